''' <summary>
''' Lets the user tick folders in a checked list, then stores the ticked paths in
''' AppState.IncludedFolders and closes. Load scales every control from a fixed design size by a
''' ratio taken from the primary screen, then records the scaled sizes so ResizeEnd can stretch the
''' list and move the lower controls. Each item check restarts a one-shot timer. Its tick recounts
''' how many items share the first item's three-character prefix and how many of those are ticked.
''' Those counts decide whether ticking the icon-scan box auto-ticks that group, and whether a later
''' tick clears the icon-scan box again.
''' </summary>
Public Class FolderSelectionForm

#Region "初期化"
    ''' <summary>
    ''' Sizes and positions captured at the end of Load, after scaling; ResizeEnd measures growth
    ''' against these.
    ''' </summary>
    Private Define_フォー用_フォー幅 As Integer
    Private Define_フォー用_フォー高 As Integer
    Private Define_フォー用_CheckedListBox1幅 As Integer
    Private Define_フォー用_CheckedListBox1高 As Integer
    Private Define_フォー用_Label簡易説明top As Integer
    Private Define_フォー用_Buttonフォルダ決定して続行top As Integer

    ''' <summary>
    ''' Stays True until Load finishes, so item checks raised during setup do not trigger a recount.
    ''' </summary>
    Private Initial_作成中 As Boolean = True
    Private F0diim_調査初期値容率 As Single = 1.0F '----調査モードでスクリーンを作る時とかの資料に。
    Public _fontScale As Single = 1.0F
    ''' <summary>
    ''' Re-entry guard so Form_リサイズ cannot run inside itself.
    ''' </summary>
    Private Initial_分割作成中 As Boolean = False

    ''' <summary>
    ''' Number of list items whose first three characters match the first item's, counted by
    ''' チェック数集計.
    ''' </summary>
    Private F0diim_前回フォルダ数 As Integer = 0  '---チェックが必要か調べる時用
    ''' <summary>
    ''' How many of those prefix-matching items are ticked.
    ''' </summary>
    Private F0diim_今回チェック数 As Integer = 0  'チェック開始時にチェック済み項目数を格納される。
    ''' <summary>
    ''' How many ticked items do not match the prefix.
    ''' </summary>
    Private F0diim_結果一致する数 As Integer = 0
    ''' <summary>
    ''' True only while the timer tick runs チェック数集計, so only the timer path may clear the icon-scan
    ''' box.
    ''' </summary>
    Private F0diim_調査エラーか As Boolean = False
    '----------------------------------------------------------------------------
    Private Sub Form1_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        '-----調査モードなら---------------
        If AppState.IconSurveyTestMode = True Then
            Me.IconScanCheckBox.Text = Me.IconScanCheckBox.Text & "テストMode.後で" & "消す"
        End If
        '---------------------------------------------------------------------------
        Dim MY As System.Windows.Forms.Screen = System.Windows.Forms.Screen.PrimaryScreen
        Dim Rect As System.Drawing.Rectangle = MY.Bounds
        '--------------------------------------------------------------------------------考察などでメモ。拡大縮小に合わせる時は何かを基準に。。---
        'ざくり　--基本大きさを画面400　100%の時の縦は５００と6つで考える、それに応じて倍率を調整してみようって考え。---
        '-------判断画像設定の付箋とオリジナルファイルがその考え
        Dim DefName As Integer = Rect.Width
        Dim DefHeight As Integer = Rect.Height
        ' Takes the shorter screen side over 800. For example, 1920x1080 gives 1080/800 = 1.35,
        ' then ×1.5 = 2.025. That makes the outer size 942x855 after CInt.
        If DefName >= DefHeight Then
            F0diim_調査初期値容率 = DefHeight / 800  '-----100%の時と同じ大きさを考える。
        Else
            F0diim_調査初期値容率 = DefName / 800  '-----100%の時と同じ大きさを考える。1024用
        End If

        '------自作フォー基本値---１番だと200%扱いになるから封印。0.5を目安に出来るか状況を見て考える
        F0diim_調査初期値容率 = F0diim_調査初期値容率 * 1.5

        '------文字率---B用と共用-----
        _fontScale = Global.App.My.Forms.MainForm.ScaleFactor

        'フォーム表示全体を２４インチに合わせた大きさで見る。
        Form_リサイズ()

        'ユーザー状態に応じて調整
        Me.Size = New System.Drawing.Size(CInt(465 * F0diim_調査初期値容率), CInt(422 * F0diim_調査初期値容率))

        Dim Desktop_Workingは_x As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width
        Dim Desktop_Workingは_y As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height

        ' Centres the form in the primary working area. With a 1920x1040 area and a 942-wide form,
        ' x = 960 - 471 = 489.
        Me.Location = New System.Drawing.Point(Desktop_Workingは_x / 2 - Me.Width / 2, Desktop_Workingは_y / 2 - Me.Height / 2)

        ' Captured only after Form_リサイズ and the Size assignment, so the baselines are the scaled
        ' sizes.
        Me.Define_フォー用_フォー幅 = Me.Width
        Me.Define_フォー用_フォー高 = Me.Height
        Me.Define_フォー用_CheckedListBox1幅 = Me.FolderList.Width
        Me.Define_フォー用_CheckedListBox1高 = Me.FolderList.Height
        Me.Define_フォー用_Label簡易説明top = Me.HintLabel.Top
        Me.Define_フォー用_Buttonフォルダ決定して続行top = Me.ConfirmButton.Top

        Dim 調査用テスト文字列 As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop)
        調査用テスト文字列 = System.IO.Path.GetDirectoryName(調査用テスト文字列)
        調査用テスト文字列 = System.IO.Path.GetDirectoryName(調査用テスト文字列)

        ' From here item checks can trigger チェック数集計 via the timer.
        Initial_作成中 = False
        ' Runs after Form_リサイズ, so on XP the list keeps a plain 9-point default font instead of
        ' the scaled one.
        If AppState.WindowsVersionName = "XP" Then
            Me.FolderList.Font = New System.Drawing.Font(System.Windows.Forms.Control.DefaultFont.Name, 9)
        End If
        '起動時にスクリーンを作る資料。。もっと上のルーチンでやっても良さそう。。
        If AppState.IconSurveyTestMode = True Then
            ' Shows and paints the form before the modal message box blocks the UI thread.
            Me.Show()
            System.Windows.Forms.Application.DoEvents()
            MsgBox("調査テストモード　後で" & "消す")
        End If

    End Sub
#End Region

#Region "ボタンイベント"
    Private Sub Buttonフォルダ決定して続行_Click(sender As Object, e As System.EventArgs) Handles ConfirmButton.Click
        Dim Wチェックしたデスクトップの数 As Integer
        Dim W_Or条件 As Boolean = False
        ' Starts the progress window's clock and timer before the selection is validated.
        AppState.ProgressWindow._startTime = Now
        AppState.ProgressWindow.TickTimer.Enabled = True
        ' Starting at -1 lets the first ticked item land in slot 0 of the one-slot array. If
        ' nothing is ticked, that slot stays unset.
        Wチェックしたデスクトップの数 = -1 '-----カウンタースターと
        Dim Wあらかじめ取得している値() As String
        Dim WデスクトップのC As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop)
        ReDim Wあらかじめ取得している値(0)
        For Windex As Integer = 0 To FolderList.Items.Count - 1
            Dim W文字列 As String = FolderList.Items(Windex)
            Dim Wチェック状況 As Boolean = FolderList.GetItemChecked(Windex)
            If Wチェック状況 = False Then
                W_Or条件 = True
            End If
            If Wチェック状況 = True Then
                ' Adds the ticked path, and if it is the user's desktop, also adds one shared
                ' Public desktop. The shared desktop is looked for two levels up, e.g.
                ' C:\Users\name\Desktop → C:\Users\Public\Desktop, or else three levels up.
                ' Continue Do re-enters the loop to append that path. On the next pass it no
                ' longer equals the user's desktop, so the loop exits.
                Do
                    Wチェックしたデスクトップの数 = Wチェックしたデスクトップの数 + 1
                    ReDim Preserve Wあらかじめ取得している値(Wチェックしたデスクトップの数)
                    Wあらかじめ取得している値(Wチェックしたデスクトップの数) = W文字列

                    '----アカウント直下のデスクトップを見てMicrosoftアカウントだと0件、でもPublicに２つは出来る
                    If W文字列 <> WデスクトップのC Then
                        Exit Do
                    End If
                    Dim Wこれプラスアルマ As String = System.IO.Path.GetDirectoryName(WデスクトップのC)
                    Wこれプラスアルマ = System.IO.Path.GetDirectoryName(Wこれプラスアルマ)
                    W文字列 = Wこれプラスアルマ & "\" & "Public" & "\Desktop"
                    If System.IO.Directory.Exists(W文字列) = True Then
                        Continue Do
                    End If
                    Wこれプラスアルマ = System.IO.Path.GetDirectoryName(Wこれプラスアルマ)
                    W文字列 = Wこれプラスアルマ & "\" & "Public" & "\Desktop"
                    If System.IO.Directory.Exists(W文字列) = False Then
                        Exit Do
                    End If
                Loop
            End If
        Next Windex

        ' Outside investigation mode, the icon checkbox handler has already set IconSurveyEnabled.
        If AppState.IconSurveyTestMode Then
            If Me.IconScanCheckBox.Checked = True Then
                AppState.IconSurveyEnabled = True
            End If
        End If

        ' A length of 1 with an unset first slot means no item was ticked. The app then exits
        ' through MainForm.
        If Wあらかじめ取得している値.Length <= 1 Then
            If Wあらかじめ取得している値(0) = "" Then
                MainForm.ScheduleForcedExit()
                MsgBox("フォルダが選択されていないので強制終了します")
                MainForm.EndApplication()
            End If
        End If

        ' The array is cloned, so IncludedFolders holds its own copy of the collected paths.
        AppState.IncludedFolders = New String(Wあらかじめ取得している値.Length - 1) {}
        AppState.IncludedFolders = Wあらかじめ取得している値.Clone

        Me.Close()

    End Sub

    ''' <summary>
    ''' End stops the whole process at once, without closing this form normally.
    ''' </summary>
    Private Sub Button実行しないで終了_Click(sender As System.Object, e As System.EventArgs) Handles CancelButton.Click
        End
    End Sub

#End Region

#Region "チェックイベント"
    ''' <summary>
    ''' Works as a momentary button: it ticks every item, then unticks itself. That untick re-raises
    ''' CheckedChanged, which the guard above ignores.
    ''' </summary>
    Private Sub CheckBoxAllに_Click(sender As System.Object, e As System.EventArgs) Handles SelectAllCheckBox.CheckedChanged
        If Me.SelectAllCheckBox.Checked = False Then
            Exit Sub
        End If
        For Windex As Integer = 0 To FolderList.Items.Count - 1
            FolderList.SetItemChecked(Windex, True)
        Next Windex
        Me.SelectAllCheckBox.Checked = False
    End Sub

    ''' <summary>
    ''' Same momentary pattern as Select All. Outside test mode it also clears the icon-scan box,
    ''' which runs that box's handler.
    ''' </summary>
    Private Sub CheckBoxAllから_Click(sender As System.Object, e As System.EventArgs) Handles ClearAllCheckBox.CheckedChanged
        If Me.ClearAllCheckBox.Checked = False Then
            Exit Sub
        End If
        For Windex As Integer = 0 To FolderList.Items.Count - 1
            FolderList.SetItemChecked(Windex, False)
        Next Windex
        Me.ClearAllCheckBox.Checked = False

        If AppState.IconSurveyTestMode = False Then
            Me.IconScanCheckBox.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' When the box is ticked, it decides from the last recount whether to auto-tick every item
    ''' with the first item's prefix. For example, with 4 prefix items: 4 ticked → nothing to do; 0
    ''' ticked but 2 others ticked → nothing; 2 ticked → all 4 get ticked.
    ''' </summary>
    Private Sub CheckBoxアイコンC_Click(sender As Object, e As EventArgs) Handles IconScanCheckBox.CheckedChanged
        Dim W必要チェックか As Boolean = True
        If Me.IconScanCheckBox.Checked = True Then
            If F0diim_前回フォルダ数 = F0diim_今回チェック数 Then
                W必要チェックか = False
            ElseIf F0diim_今回チェック数 = 0 And F0diim_結果一致する数 >= 1 Then
                W必要チェックか = False
            ElseIf F0diim_前回フォルダ数 <> F0diim_今回チェック数 Then
                W必要チェックか = True
            End If


            If W必要チェックか = True Then
                ' Uses the first three characters of the first item as the group prefix, the same
                ' rule チェック数集計 counts with.
                Dim Wサンプルリンク As String = FolderList.Items(0)
                Wサンプルリンク = Mid(Wサンプルリンク, 1, 3)
                For Windex As Integer = 0 To FolderList.Items.Count - 1
                    Dim Wリンク文字列 As String = FolderList.Items(Windex)
                    If Mid(Wリンク文字列, 1, 3) = Wサンプルリンク Then
                        FolderList.SetItemChecked(Windex, True)
                    End If
                Next Windex
            End If
        End If
        '------調査モードならモード実行---------調査モードならCheckBoxアイコン調査
        AppState.IconSurveyEnabled = Me.IconScanCheckBox.Checked
        ' Shows the red warning only when the survey is on and the group was auto-ticked.
        ' Otherwise it restores the default text and colours.
        If AppState.IconSurveyEnabled = True And W必要チェックか = True Then
            Me.HintLabel.Text = "アカウント内の全アイコンを調査するので" & vbCrLf & "チェック項目を全選択にします" & vbCrLf & "アイコン調査はかなり時間がかかるのでおすすめしません"
            Me.HintLabel.ForeColor = Color.Red
        Else
            Me.HintLabel.Text = "検索したい項目にチェックを入れて下さい." & vbCrLf & "チェック項目が多いと検索に時間がかかります"
            Me.HintLabel.ForeColor = System.Windows.Forms.Control.DefaultForeColor
            Me.HintLabel.BackColor = System.Windows.Forms.Control.DefaultBackColor
        End If


        ' The Static flag lasts across calls, so the yellow background is applied on the first
        ' call only. Later Else branches reset it to the default.
        Static ラベルの背景色を変更 As Boolean = False
        If ラベルの背景色を変更 = True Then
            Exit Sub
        End If
        ラベルの背景色を変更 = True
        Me.HintLabel.BackColor = Color.Yellow

    End Sub
#End Region

#Region "タイマー処理"
    ''' <summary>
    ''' Recounts the prefix group and its ticks into the three shared fields. It flags an uneven
    ''' state: the group partly ticked, or nothing ticked at all. During a timer tick outside test
    ''' mode, that state clears the icon-scan box.
    ''' </summary>
    Private Sub チェック数集計()
        If Initial_作成中 = True Then
            Exit Sub
        End If
        Dim 貸しaggregate As Boolean = False
        F0diim_前回フォルダ数 = 0
        F0diim_今回チェック数 = 0
        F0diim_結果一致する数 = 0

        Dim Wサンプルリンク As String = FolderList.Items(0)
        Wサンプルリンク = Mid(Wサンプルリンク, 1, 3)
        '----サンプルリンクと繋がるリンクを流し見しながらchunclist数を計測する----------
        For Windexx As Integer = 0 To FolderList.Items.Count - 1
            Dim Wリンク文字列 As String = FolderList.Items(Windexx)
            If Mid(Wリンク文字列, 1, 3) = Wサンプルリンク Then
                F0diim_前回フォルダ数 = F0diim_前回フォルダ数 + 1
                If FolderList.GetItemChecked(Windexx) = True Then
                    F0diim_今回チェック数 = F0diim_今回チェック数 + 1
                End If
            Else
                If FolderList.GetItemChecked(Windexx) = True Then
                    F0diim_結果一致する数 = F0diim_結果一致する数 + 1
                End If
            End If
        Next Windexx

        貸しaggregate = True

        ' All group items ticked, or none of the group but some other item ticked, counts as
        ' consistent.
        If F0diim_前回フォルダ数 = F0diim_今回チェック数 Then
            貸しaggregate = False
        ElseIf F0diim_今回チェック数 = 0 And F0diim_結果一致する数 >= 1 Then
            貸しaggregate = False
        End If

        If AppState.IconSurveyTestMode = False Then
            If F0diim_調査エラーか = True Then
                If 貸しaggregate = True Then
                    ' Clearing the box runs its CheckedChanged handler, which turns the survey off
                    ' and resets the hint label.
                    Me.IconScanCheckBox.Checked = False
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' One-shot: it disables itself, then raises the flag around the recount so only this path can
    ''' clear the icon-scan box.
    ''' </summary>
    Private Sub Timer1秒後_Tick(sender As Object, e As EventArgs) Handles RefreshTimer.Tick
        RefreshTimer.Enabled = False
        F0diim_調査エラーか = True
        チェック数集計()
        F0diim_調査エラーか = False
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the item's state changes. The timer defers the recount until the new
    ''' state is visible.
    ''' </summary>
    Private Sub CheckedListBox1_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles FolderList.ItemCheck
        'ここで調査だけやっちゃいがちだけど状況を反映出来ない。
        RefreshTimer.Enabled = True
    End Sub
#End Region

#Region "共用サブルーチン"
    ''' <summary>
    ''' Moves by the change since Load. Growing 100 px taller makes the list 100 px taller and moves
    ''' the label and both buttons 100 px down. Both buttons use the Confirm button's baseline,
    ''' since Form_リサイズ gives them the same top.
    ''' </summary>
    Private Sub Form_ResizeEnd(sender As Object, e As EventArgs) Handles MyBase.ResizeEnd
        Dim W幅差 As Integer = Me.Width - Me.Define_フォー用_フォー幅
        Dim W高差 As Integer = Me.Height - Me.Define_フォー用_フォー高
        Me.FolderList.Width = Me.Define_フォー用_CheckedListBox1幅 + W幅差
        Me.FolderList.Height = Me.Define_フォー用_CheckedListBox1高 + W高差
        Me.HintLabel.Top = Me.Define_フォー用_Label簡易説明top + W高差
        Me.ConfirmButton.Top = Me.Define_フォー用_Buttonフォルダ決定して続行top + W高差
        Me.CancelButton.Top = Me.Define_フォー用_Buttonフォルダ決定して続行top + W高差
    End Sub

    ''' <summary>
    ''' Lays out each control on a 449x385 design grid, multiplying positions, sizes and fonts by
    ''' the screen ratio. Fonts are also multiplied by _fontScale.
    ''' </summary>
    Private Sub Form_リサイズ()
        If Initial_分割作成中 = True Then
            Exit Sub
        End If
        Initial_分割作成中 = True

        ' Load sets the outer Size right after this, so this client size is replaced.
        Me.ClientSize = New System.Drawing.Size(449 * F0diim_調査初期値容率, 385 * F0diim_調査初期値容率)

        Dim Wフォント As System.Drawing.Font = New System.Drawing.Font(System.Windows.Forms.Control.DefaultFont.Name, 9 * _fontScale * F0diim_調査初期値容率)
        Me.FolderList.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 15 * _fontScale * F0diim_調査初期値容率, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FolderList.Location = New System.Drawing.Point(16 * F0diim_調査初期値容率, 32 * F0diim_調査初期値容率)
        Me.FolderList.Size = New System.Drawing.Size(408 * F0diim_調査初期値容率, 224 * F0diim_調査初期値容率)

        Me.CancelButton.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 14 * _fontScale * F0diim_調査初期値容率, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CancelButton.Location = New System.Drawing.Point(224 * F0diim_調査初期値容率, 328 * F0diim_調査初期値容率)
        Me.CancelButton.Size = New System.Drawing.Size(200 * F0diim_調査初期値容率, 40 * F0diim_調査初期値容率)

        Me.ConfirmButton.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 14 * _fontScale * F0diim_調査初期値容率, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ConfirmButton.Location = New System.Drawing.Point(16 * F0diim_調査初期値容率, 328 * F0diim_調査初期値容率)
        Me.ConfirmButton.Size = New System.Drawing.Size(200 * F0diim_調査初期値容率, 40 * F0diim_調査初期値容率)

        Me.HintLabel.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 13 * _fontScale * F0diim_調査初期値容率, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HintLabel.Location = New System.Drawing.Point(16 * F0diim_調査初期値容率, 272 * F0diim_調査初期値容率)
        Me.HintLabel.Size = New System.Drawing.Size(393 * F0diim_調査初期値容率, 44 * F0diim_調査初期値容率)


        Me.SelectAllCheckBox.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12 * _fontScale * F0diim_調査初期値容率, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SelectAllCheckBox.Location = New System.Drawing.Point(272 * F0diim_調査初期値容率, 8 * F0diim_調査初期値容率)
        Me.SelectAllCheckBox.Size = New System.Drawing.Size(75 * F0diim_調査初期値容率, 20 * F0diim_調査初期値容率)
        Me.ClearAllCheckBox.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12 * _fontScale * F0diim_調査初期値容率, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ClearAllCheckBox.Location = New System.Drawing.Point(360 * F0diim_調査初期値容率, 8 * F0diim_調査初期値容率)
        Me.ClearAllCheckBox.Size = New System.Drawing.Size(75 * F0diim_調査初期値容率, 20 * F0diim_調査初期値容率)
        Me.IconScanCheckBox.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12 * _fontScale * F0diim_調査初期値容率, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IconScanCheckBox.Location = New System.Drawing.Point(16 * F0diim_調査初期値容率, 8 * F0diim_調査初期値容率)
        Me.IconScanCheckBox.Size = New System.Drawing.Size(106 * F0diim_調査初期値容率, 20 * F0diim_調査初期値容率)

        Initial_分割作成中 = False
    End Sub
#End Region

End Class
