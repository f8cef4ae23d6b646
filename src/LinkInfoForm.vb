''' <summary>
''' Dialog for one launcher item, AppState.LinkItems(AppState.LinkSelectedIndex), and its target entry in
''' AppState.TargetItems.
''' </summary>
Public Class LinkInfoForm

#Region "定義、初期設定"

    ''' <summary>
    ''' Snapshot of the selected item as loaded: LoadLinkInfo fills these unedited values, and
    ''' 書き換えマーク and the Paint handlers compare each one with its Edited* partner to decide whether
    ''' anything changed.
    ''' </summary>
    Public LinkPath As String
    Public TargetPath As String               'リンク先フルパス
    Public Arguments As String
    Public TargetFilePath As String
    Public IconPath As String
    Public WorkFolder As String
    ''' <summary>
    ''' Holds the stored window style number (1, 3 or 7) that the combo box text was derived from,
    ''' so edits can be compared numerically.
    ''' </summary>
    Public WindowStyleValue As Integer
    Public Comment As String
    Public ShortcutKeys As String
    ''' <summary>
    ''' Current values of the editable fields, written by the TextChanged and SelectedIndexChanged
    ''' handlers; LoadLinkInfo resets five of them to the snapshot at its end, while EditedComment
    ''' and EditedShortcutKeys get theirs only through their text box handlers.
    ''' </summary>
    Public EditedArguments As String
    Public EditedTargetPath As String
    Public EditedIconPath As String
    Public EditedWorkFolder As String
    Public EditedWindowStyle As Integer
    Public EditedComment As String
    Public EditedShortcutKeys As String
    ''' <summary>
    ''' First set from the shortcut file's existence, then from the target path whenever
    ''' FullPathTextBox_TextChanged runs, including when LoadLinkInfo fills that box, so after
    ''' loading it describes the target path.
    ''' </summary>
    Public LinkPathExists As Boolean = False
    ''' <summary>
    ''' Starts False and is set only by IconTextBox_TextChanged, so the overwrite button stays
    ''' disabled until that handler has accepted the icon text.
    ''' </summary>
    Public IconValid As Boolean = False
    ''' <summary>
    ''' True when the edited working folder exists or is empty; LoadLinkInfo and
    ''' WorkFolderTextBox_TextChanged apply the same rule.
    ''' </summary>
    Public WorkFolderValid As Boolean = False

    '枠の色
    Private unchangedPen As New Pen(Color.Green)
    ''' <summary>
    ''' Frame colours: green for a field equal to its snapshot, blue for a changed one, red for an
    ''' invalid one; they are fields, so each paint reuses the same pens.
    ''' </summary>
    Private changedPen As New Pen(Color.Blue)
    Private invalidPen As New Pen(Color.Red)

    'キー設定
    Private keyModifierText As String = ""

    ''' <summary>
    ''' Mirror the modifier check boxes; each CheckedChanged handler copies its box here and then
    ''' rebuilds the key text in UpdateShortcutKeyText.
    ''' </summary>
    Private ctrlKeyOn As Boolean = False
    Private altKeyOn As Boolean = False
    Private shiftKeyOn As Boolean = False
    Private capsKeyOn As Boolean = False
    Private winKeyOn As Boolean = False
    ''' <summary>
    ''' The non-modifier part of the hotkey, e.g. "K" or "Insert"; when it is empty the key text box
    ''' is cleared, not given a bare modifier string.
    ''' </summary>
    Private mainKeyText As String = ""


    'フォームサイズ可変のため
    Private formSizeHolder As Label = New Label()
    ''' <summary>
    ''' Neither label is placed on the form; SetControlLayout recognises them by reference and sets
    ''' the client size or resolves the base font instead of positioning a control.
    ''' </summary>
    Private fontHolder As Label = New Label()
    ''' <summary>
    ''' Layout coordinates are written for an 800-pixel grid; Load sets this to the screen's shorter
    ''' side divided by 800, e.g. 1080 / 800 = 1.35.
    ''' </summary>
    Private layoutScale As Single = 1               '初期設定は1
    ''' <summary>
    ''' Set while ApplyLayout runs so a nested call returns at once.
    ''' </summary>
    Private layoutRunning As Boolean = False


#End Region

#Region "画面起動（基本動作）"

    ''' <summary>
    ''' Load runs in a fixed order: compute the scale, lay out the controls, fill them from
    ''' AppState, nudge a few boxes, centre the form, lock editing for protected items, show and
    ''' scroll the panel, then leave edit mode off with the focus on the name box.
    ''' </summary>
    Private Sub LinkInfoForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        'フォームサイズ可変のため に使用
        Dim wsi As System.Drawing.Rectangle = My.Computer.Screen.Bounds
        Dim wid As Integer = wsi.Width
        Dim hei As Integer = wsi.Height

        ' Both orientations use the shorter side: 1920x1080 gives 1080 / 800 = 1.35, and a
        ' 1080x1920 portrait screen also gives 1.35.
        If wid >= hei Then
            layoutScale = CSng(hei / 800)               '高さが基準
        Else
            layoutScale = CSng(wid / 800)
        End If

        'フォームサイズ可変のため に使用
        Call ApplyLayout()

        '初期設定
        Call LoadLinkInfo()

        '枠修正用
        OptionsTextBox.Top = OptionsTextBox.Top + 1
        ' These nudges are raw pixels applied after ApplyLayout has scaled the positions, so they
        ' do not grow with layoutScale.
        FullPathTextBox.Top = FullPathTextBox.Top + 1
        ShortFullPathTextBox.Top = ShortFullPathTextBox.Top - 2
        ExtensionTextBox.Top = ExtensionTextBox.Top - 4
        CommentTextBox.Top = CommentTextBox.Top + 2
        CommentTextBox.Height = CommentTextBox.Height - 4

        ' The combo box is only enabled by AllowShortcutEditCheckBox_CheckedChanged when editing
        ' is allowed.
        WindowStyleComboBox.Enabled = False

        '書き換え
        OptionsTextBox.Refresh()

        FullPathTextBox.Refresh()

        ' Painting the label's text in the background colour hides it while the label still exists
        ' as the scroll target used below.
        LimitLabel.ForeColor = Me.DefaultBackColor

        Dim rect As Rectangle = My.Computer.Screen.WorkingArea

        ' Centres on the working area's size; "/" gives a Double that is rounded on assignment,
        ' e.g. width 1920 and form 600 give 960 - 300 = 660.
        Dim xx As Integer = rect.Width / 2 - Me.Width / 2
        Dim yy As Integer = rect.Height / 2 - Me.Height / 2

        Me.Location = New Point(xx, yy)

        '新規ユーザーメニューは書き換え不能
        If AppState.LinkItems(AppState.LinkSelectedIndex).IsSpecial = True Then
            ' Leaving the edit check box disabled keeps every field locked, because each edit
            ' handler and label click first tests that box.
            AllowShortcutEditCheckBox.Enabled = False

            '###は 何もできないようにしておく
        ElseIf AppState.LinkItems(AppState.LinkSelectedIndex).TargetExtension = "###" Then
            ' Items whose TargetExtension is "###" get neither editing nor the target folder button.
            AllowShortcutEditCheckBox.Enabled = False
            ' Without a usable target these items also lose the button that opens the target's
            ' folder.
            OpenLinkFolderButton.Enabled = False
        Else
            ' Links whose path begins with this prefix keep editing disabled.
            Dim sistemno As String = "C:\Users\Public"

            Dim hikaku As String = AppState.LinkItems(AppState.LinkSelectedIndex).LinkPath
            ' The length test skips paths shorter than the prefix; e.g.
            ' "C:\Users\Public\Desktop\a.lnk" matches on its first 15 characters and is locked.
            Dim nagasa As Integer = Len(sistemno)
            If nagasa <= Len(hikaku) Then
                If Mid(hikaku, 1, nagasa) = sistemno Then
                    AllowShortcutEditCheckBox.Enabled = False        'システム関係は書き換えできない
                End If
            End If
        End If

        With AppState.LinkItems(AppState.LinkSelectedIndex)

            'フォーム表示
            Me.Show()

            ' Only the first time the dialog opens in a session does the panel scroll down to
            ' LimitLabel and then animate back to the top; InfoScrollShown is set afterwards, so
            ' later openings skip the animation.
            If AppState.InfoScrollShown = True Then
            Else
                MainPanel.ScrollControlIntoView(LimitLabel)

                'パネル表示更新
                MainPanel.Refresh()
                Application.DoEvents()

                ' AutoScrollPosition reads back negative, e.g. Y = -120 after scrolling down 120
                ' pixels.
                Dim spos As Point = MainPanel.AutoScrollPosition
                Dim startpos As Integer = spos.Y

                ' Steps from -120 to 0 by 2 and sets positions 120, 118 … 0, since the setter
                ' takes positive values; Refresh and DoEvents on each step make the movement
                ' visible.
                For i As Integer = startpos To 0 Step 2

                    spos = New Point(0, 0 - i)
                    MainPanel.AutoScrollPosition = spos
                    MainPanel.Refresh()
                    Application.DoEvents()

                Next
            End If

            '最終的な位置にパネルをスクロール
            MainPanel.ScrollControlIntoView(ShortFullPathTextBox)

        End With

        ' The flag lives in AppState, so it outlasts this form instance.
        AppState.InfoScrollShown = True

        ' Edit mode always starts off; if this changes the value, the CheckedChanged handler makes
        ' the boxes read-only again.
        AllowShortcutEditCheckBox.Checked = False

        '短切上書き書き換えボタン
        OverwriteShortcutButton.Enabled = False

        ' フォーカス、スタート地点 短切名TextBoxに置く
        With ShortNameTextBox
            ' Placing the caret at the start with no selection stops the name text from showing as
            ' highlighted when the form gets focus.
            .SelectionStart = 0
            .SelectionLength = 0
            .Focus()

        End With


    End Sub

    '====================
    Private Sub LoadLinkInfo()
        '=====================

        '短切フルパス
        Dim tangiriフルパス As String

        ' LoadLinkInfo copies the selected link item and its TargetItems entry into the controls
        ' and snapshot fields; it runs at load and again after a successful overwrite. Filling a
        ' text box raises its TextChanged handler, which computes the Edited* value and validity
        ' flags as a side effect.
        tangiriフルパス = AppState.LinkItems(AppState.LinkSelectedIndex).LinkPath
        LinkPath = tangiriフルパス
        ShortFullPathTextBox.Text = tangiriフルパス

        '短切フルパスが存在するか判断
        If System.IO.File.Exists(tangiriフルパス) = True Then
            ' This reflects the shortcut file itself; the later FullPathTextBox assignment
            ' replaces it with the target's existence.
            LinkPathExists = True
        ElseIf System.IO.Directory.Exists(tangiriフルパス) = True Then
            LinkPathExists = True
        Else
            LinkPathExists = False
        End If

        '短切名
        Dim tangiri名 As String = System.IO.Path.GetFileNameWithoutExtension(tangiriフルパス)
        ' Shows the name without folder or extension, e.g. "D:\Links\Editor.lnk" gives "Editor".
        ShortNameTextBox.Text = tangiri名

        'オプション
        Dim オプション As String
        オプション = AppState.LinkItems(AppState.LinkSelectedIndex).Arguments
        OptionsTextBox.Text = オプション
        ' Arguments keeps the stored value even if the text box handler trims it at a line break,
        ' and EditedArguments is reset to it at the end.
        Arguments = オプション

        '作成日時、更新日時、円数、重複数

        Dim 作成日時 As String = AppState.LinkItems(AppState.LinkSelectedIndex).CreatedText
        CreatedValueLabel.Text = 作成日時
        Dim 更新日時 As String = AppState.LinkItems(AppState.LinkSelectedIndex).ModifiedText
        UpdatedValueLabel.Text = 更新日時

        ' Builds e.g. "￥数 3個" from Depth 3.
        Dim 円 As String = "￥数 " & AppState.LinkItems(AppState.LinkSelectedIndex).Depth & "個"
        PriceValueLabel.Text = 円
        ' FolderIndex is the index into AppState.TargetItems; that entry supplies the usage count
        ' and the whole lower half of the dialog.
        Dim tangiri番号 As Integer = AppState.LinkItems(AppState.LinkSelectedIndex).FolderIndex
        ' Shows how many link items use this target, e.g. UseCount 2 gives "使用 2回".
        Dim 重複数 As String = "使用 " & AppState.TargetItems(tangiri番号).UseCount & "回"
        UseCountLabel.Text = 重複数

        '短切アイコン
        LinkPictureBox.Image = AppState.LinkItems(AppState.LinkSelectedIndex).Icon

        '作業フォルダ
        Dim 作業フォルダ As String = AppState.LinkItems(AppState.LinkSelectedIndex).WorkingDir
        ' The assignment runs WorkFolderTextBox_TextChanged, which sets EditedWorkFolder and the
        ' button state; the test below sets WorkFolderValid for the loaded value by the same rule.
        WorkFolderTextBox.Text = 作業フォルダ
        WorkFolder = 作業フォルダ


        ' An existing folder or an empty string is valid, e.g. "" is valid, while a folder that no
        ' longer exists is not.
        If System.IO.Directory.Exists(作業フォルダ) = True Then
            WorkFolderValid = True
        ElseIf 作業フォルダ = "" Then
            WorkFolderValid = True
        Else
            WorkFolderValid = False

        End If

        ' ショートカットキー
        Dim tangiri_receシ_キー As String = AppState.LinkItems(AppState.LinkSelectedIndex).Hotkey

        ' No stored key checks Alt and Ctrl. Their handlers run with no main key and clear the
        ' text box until TextBoxSet below. Modifier names are found case-insensitively, and the
        ' main key is what follows the last "+", e.g. "Ctrl+Alt+K" gives "K" and "Ctrl+Insert"
        ' gives "Insert".
        If tangiri_receシ_キー = "" Then
            AltKeyCheckBox.Checked = True
            CtrlKeyCheckBox.Checked = True
        Else
            If InStr(tangiri_receシ_キー, "Alt", CompareMethod.Text) >= 1 Then
                AltKeyCheckBox.Checked = True
            End If

            If InStr(tangiri_receシ_キー, "Ctrl", CompareMethod.Text) >= 1 Then
                CtrlKeyCheckBox.Checked = True
            End If

            If InStr(tangiri_receシ_キー, "Shift", CompareMethod.Text) >= 1 Then
                ShiftKeyCheckBox.Checked = True
            End If

            ' InStrRev gives 0 when there is no "+", so Mid then starts at 1 and keeps the whole
            ' string, e.g. "F" stays "F".
            mainKeyText = Mid(tangiri_receシ_キー, InStrRev(tangiri_receシ_キー, "+") + 1)
        End If

        ' Restores the stored string verbatim over whatever the check box handlers built, so
        ' EditedShortcutKeys, set by the text box handler, matches ShortcutKeys and loading alone
        ' shows no change.
        TextBoxSet(tangiri_receシ_キー)

        ShortcutKeys = tangiri_receシ_キー

        'コメント
        Dim tangiri_rece_コメント As String = AppState.LinkItems(AppState.LinkSelectedIndex).Comment
        CommentTextBox.Text = tangiri_rece_コメント
        ' Assigning CommentTextBox.Text above gives EditedComment its value through
        ' CommentTextBox_TextChanged.
        Comment = tangiri_rece_コメント

        'ウインドウスタイル　1: 通常サイズ、3: 最大化、7: 最小化
        Dim tangiriWinスタイル As Integer = AppState.LinkItems(AppState.LinkSelectedIndex).WindowStyle
        Dim tangiriWinウインドウ As String = ""

        ' Only 1, 3 and 7 have names; any other stored value leaves both style boxes blank.
        Select Case tangiriWinスタイル
            Case 1
                tangiriWinウインドウ = "通常サイズ"
            Case 3
                tangiriWinウインドウ = "最大化"
            Case 7
                tangiriWinウインドウ = "最小化"
        End Select

        ' The numeric value, not the text, is what 書き換えマーク and MainPanel_Paint compare against
        ' EditedWindowStyle.
        WindowStyleValue = tangiriWinスタイル          '数値で保持

        WindowStyleComboBox.Text = tangiriWinウインドウ

        ' A second, read-only display of the same style name.
        WindowStyleTextBox.Text = tangiriWinウインドウ

        'アイコン
        Dim tangiriアイコン As String = AppState.LinkItems(AppState.LinkSelectedIndex).IconLocation
        ' Assigning IconTextBox.Text next runs IconTextBox_TextChanged, which validates the text
        ' and sets EditedIconPath and IconValid.
        IconPath = tangiriアイコン
        IconTextBox.Text = tangiriアイコン

        'アイコンの場所
        Dim tangiriでフォルダ名 As String = System.IO.Path.GetDirectoryName(tangiriアイコン)
        Dim tangiri名前 As String = System.IO.Path.GetFileName(tangiriアイコン)     'ファイル名

        Dim tangiri拡張子 As String = System.IO.Path.GetExtension(tangiriアイコン)   'ファイル拡張子


        ' ,0を　調べるため入れる
        Dim tangiriカンマ位置 As Integer = -1

        ' Finds the first comma in the extension and keeps its offset as the length before it;
        ' setting i to 10000 ends the loop, e.g. ".exe,0" has the comma at 5, giving 4.
        For i As Integer = 1 To Len(tangiri拡張子)
            Dim tangiri_moji As String = Mid(tangiri拡張子, i, 1)
            If tangiri_moji = "," Then
                tangiriカンマ位置 = i - 1
                i = 10000

            End If

        Next


        ' No comma means the file name can be used unchanged.
        If tangiriカンマ位置 = -1 Then

        Else
            ' With the example above, Mid keeps ".exe" and the name becomes "tool" & ".exe" =
            ' "tool.exe", without the icon index.
            tangiri拡張子 = Mid(tangiri拡張子, 1, tangiriカンマ位置)

            'アイコンファイル名
            tangiri名前 = System.IO.Path.GetFileNameWithoutExtension(tangiriアイコン) & tangiri拡張子
        End If

        '------------------------------------------------------------------------------------
        '初期表示アイコン

        IconFileDialog.InitialDirectory = tangiriでフォルダ名
        ' The icon dialog opens in the icon's folder with the cleaned file name preselected.
        IconFileDialog.FileName = tangiri名前
        ' Restricts selection to .exe, .ico and .dll, the same extensions IconTextBox_TextChanged
        ' accepts as icon files.
        IconFileDialog.Filter = "アイコン|*.exe;*.ico;*.dll;"
        IconFileDialog.Title = "アイコン選択"

        ' The target path comes from the TargetItems entry, not from the link item's own Target
        ' field.
        Dim tangiriリンク先フルパス As String = AppState.TargetItems(tangiri番号).Path


        Dim tangiriリンク先でフォルダ As String = System.IO.Path.GetDirectoryName(tangiriリンク先フルパス)
        Dim tangiriリンク先ファイル As String = System.IO.Path.GetFileName(tangiriリンク先フルパス)

        '初期表示
        LinkFileDialog.InitialDirectory = tangiriリンク先でフォルダ
        ' The file dialog likewise opens on the target's folder with its file name preselected.
        LinkFileDialog.FileName = tangiriリンク先ファイル
        LinkFileDialog.Title = "ファイル選択"

        TargetPath = tangiriリンク先フルパス
        ' TargetPath is what the target-folder button opens; TargetFilePath is the value compared
        ' with EditedTargetPath.
        TargetFilePath = tangiriリンク先フルパス

        'ファイル名
        Dim tangiriリンク先ファイル_表示 As String = System.IO.Path.GetFileName(tangiriリンク先フルパス)
        FileNameTextBox.Text = tangiriリンク先ファイル_表示

        ' The target's thumbnail is the cached image from its TargetItems entry.
        FilePictureBox.Image = AppState.TargetItems(tangiri番号).Thumbnail      'アイコン貼り付け

        'フルパス
        FullPathTextBox.Text = tangiriリンク先フルパス


        '作成日時
        FileCreatedValueLabel.Text = AppState.TargetItems(tangiri番号).CreatedText

        '更新日時
        FileUpdatedValueLabel.Text = AppState.TargetItems(tangiri番号).ModifiedText

        '円数
        Dim en As String = "￥数 " & AppState.TargetItems(tangiri番号).Depth & "個"
        ' Same "￥数 n個" format as the link's own value, here from the target's Depth.
        FilePriceLabel.Text = en

        'ファイルサイズ
        Dim filesize As String = ""

        ' Format with "#,#" groups thousands, e.g. 1234567 gives "1,234,567"; a byte count of 0
        ' formats as an empty string.
        filesize = AppState.TargetItems(tangiri番号).SizeText & "  ( " & Format(AppState.TargetItems(tangiri番号).Bytes, "#,#") & "バイト )"
        ' For folders the size text is replaced by a fixed dash label.
        If AppState.TargetItems(tangiri番号).IsFolder = True Then
            filesize = "－　( フォルダ )"        'フォルダの場合はファイルサイズ変動するため書かない
        End If
        FileSizeValueLabel.Text = filesize


        'リンク先拡張子
        Dim kakutyousi As String = AppState.LinkItems(AppState.LinkSelectedIndex).TargetExtension
        ExtensionTextBox.Text = kakutyousi

        If kakutyousi <> "" Then
            If kakutyousi.ToLower = ".exe" Then

                Try
                    Dim myFileVer As System.Diagnostics.FileVersionInfo
                    ' A missing file throws, and a file without a version resource returns Nothing
                    ' for FileVersion, whose ToString throws; both land in Catch, which restores
                    ' the plain extension.
                    myFileVer = System.Diagnostics.FileVersionInfo.GetVersionInfo(tangiriリンク先フルパス)

                    Dim バージョン As String = myFileVer.FileVersion.ToString()

                    ExtensionTextBox.Text = ExtensionTextBox.Text & "  バージョン " & バージョン

                Catch ex As Exception
                    ExtensionTextBox.Text = kakutyousi

                End Try


            End If
        End If

        ' Runs after the version step, so a folder always shows the folder label and the title
        ' switches to folder name.
        If System.IO.Directory.Exists(tangiriリンク先フルパス) = True Then
            kakutyousi = "－　( フォルダ )"
            ExtensionTextBox.Text = kakutyousi
            FileNameTitleLabel.Text = "フォルダ名"
        End If

        'リンク先なし----------
        If System.IO.File.Exists(tangiriリンク先フルパス) = False Then
            ' Only when the target is neither a file nor a folder does the size label become a
            ' warning, and "###" in the extension box selects the system message.
            If System.IO.Directory.Exists(tangiriリンク先フルパス) = False Then
                'ファイルが存在せず、システム関係は書き換えできない
                If ExtensionTextBox.Text = "###" Then
                    FileSizeValueLabel.Text = "** システム関係は変更できず **"
                Else
                    FileSizeValueLabel.Text = "** リンク先は存在せず **"
                End If

                ' The warning uses the default font name two points above the label's current
                ' size, in bold.
                FileSizeValueLabel.Font = New Font(Control.DefaultFont.Name, FileSizeValueLabel.Font.Size + 2, FontStyle.Bold)
                FileSizeValueLabel.BackColor = Color.Red

                FileSizeValueLabel.ForeColor = Color.Yellow
            End If
        End If

        ' Making the edited values equal to the snapshot means 書き換えマーク sees no change until the
        ' user edits something, even though the text box handlers above already ran.
        EditedTargetPath = TargetFilePath
        EditedArguments = Arguments
        EditedIconPath = IconPath
        EditedWorkFolder = WorkFolder
        EditedWindowStyle = WindowStyleValue

    End Sub

    ''' <summary>
    ''' Assigning the text raises ShortcutKeyTextBox_TextChanged, which copies it into
    ''' EditedShortcutKeys.
    ''' </summary>
    Private Sub TextBoxSet(ByVal shortcutKey As String)
        ShortcutKeyTextBox.Text = shortcutKey
    End Sub

#End Region

#Region "クリック"

    ''' <summary>
    ''' Opens Explorer with the shortcut file selected, then closes this dialog and minimises the
    ''' main form.
    ''' </summary>
    Private Sub OpenShortcutFolderButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenShortcutFolderButton.Click

        ' The path is wrapped in double quotes so spaces survive, e.g. " /select, " then the
        ' quoted shortcut path.
        Dim stUname As String = """"
        'Windowsコマンド系

        Dim filepath As String = "Explorer.exe"

        Dim cmdline As String = " /select, " & stUname & LinkPath & stUname
        Call System.Diagnostics.Process.Start(filepath, cmdline)

        Me.Close()

        My.Forms.MainForm.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Selects the target in Explorer when it exists; otherwise opens its parent folder, and when
    ''' that is missing too only the button is disabled before the dialog closes.
    ''' </summary>
    Private Sub OpenLinkFolderButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenLinkFolderButton.Click

        Dim stUname As String = """"
        'Windowsコマンド系

        Dim filepath As String = "Explorer.exe"

        Dim cmdline As String = " /select, " & stUname & TargetPath & stUname

        'ファイル名指定の場合
        If System.IO.File.Exists(TargetPath) = True Or System.IO.Directory.Exists(TargetPath) = True Then
            Call System.Diagnostics.Process.Start(filepath, cmdline)

        Else
            'フォルダ選択の場合
            Dim フォルダ As String = System.IO.Path.GetDirectoryName(TargetPath)
            ' GetDirectoryName strips the last path part, so a deleted file still opens the folder
            ' that held it.
            If System.IO.Directory.Exists(フォルダ) = True Then
                Call Shell("Explorer.exe " & stUname & フォルダ & stUname, AppWinStyle.NormalFocus)
            Else
                'ボタン非表示
                OpenLinkFolderButton.Enabled = False

            End If
        End If


        Me.Close()

        My.Forms.MainForm.WindowState = FormWindowState.Minimized
    End Sub

#End Region

#Region "書き換え許可　チェックボックス"

    ''' <summary>
    ''' Toggling the box switches every editable field between read-only and writable and then
    ''' recomputes the overwrite button.
    ''' </summary>
    Private Sub AllowShortcutEditCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AllowShortcutEditCheckBox.CheckedChanged
        '---------------------------------------------------------------------

        If AppState.EditHintShown = False Then
            ' EditHintShown serves here as a shown-once flag for the message; the overwrite
            ' handler sets it True again.
            AppState.EditHintShown = True
            MsgBox("書き換えを許可しました" & Chr(13) & Chr(10) & "色枠付の部分を変更すると書き換えボタンがアクティブになります")

        End If

        ' Read-only is the inverse of the check box, so unchecking locks the boxes again.
        Dim 書き換え不許可 As Boolean = Not (AllowShortcutEditCheckBox.Checked)

        OptionsTextBox.ReadOnly = 書き換え不許可
        FullPathTextBox.ReadOnly = 書き換え不許可
        IconTextBox.ReadOnly = 書き換え不許可
        CommentTextBox.ReadOnly = 書き換え不許可
        WindowStyleComboBox.Enabled = Not (書き換え不許可)
        WorkFolderTextBox.ReadOnly = 書き換え不許可
        ' The key box is read-only in both states because its text is built in KeyDown from the
        ' key pressed, not typed; only its background colour shows whether editing is on.
        ShortcutKeyTextBox.ReadOnly = True

        If 書き換え不許可 Then
            ShortcutKeyTextBox.BackColor = Me.DefaultBackColor
        Else
            ShortcutKeyTextBox.BackColor = Color.White
        End If

        ' The button state depends on the check box, so it must be recomputed on every toggle.
        Call 書き換えマーク()

        '書き換え
        Me.Refresh()

    End Sub

#End Region

#Region "オプション  OptionsTextBox"

    ''' <summary>
    ''' Records the edited arguments, cutting the text at the first line break.
    ''' </summary>
    Private Sub OptionsTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptionsTextBox.TextChanged
        Dim tangiriオプション As String = OptionsTextBox.Text

        Dim i As Integer
        Dim str As String

        '改行制限
        If tangiriオプション <> "" Then
            ' Scans character by character for CR or LF; setting i to 10000 stops the loop.
            For i = 1 To Len(tangiriオプション)
                str = Mid(tangiriオプション, i, 1)
                If str = Chr(13) Or str = Chr(10) Then
                    tangiriオプション = Mid(tangiriオプション, 1, i - 1)
                    i = 10000
                    ' Assigning Text raises this handler again with the trimmed value, and that
                    ' pass records EditedArguments, so this pass exits. Only the first line is kept,
                    ' e.g. "ab" CR LF "c" becomes "ab".
                    OptionsTextBox.Text = tangiriオプション
                    'ボタン色更新
                    MainPanel.Refresh()
                    Exit Sub
                End If
            Next
        End If


        ' Only a text without line breaks reaches here, so EditedArguments never holds a CR or LF
        ' from this box.
        EditedArguments = tangiriオプション
        Call 書き換えマーク()

        'ボタン色更新
        MainPanel.Refresh()

    End Sub

#End Region

#Region "(textbox)リンク先フルパス"

    ''' <summary>
    ''' Copies the edited target path, checks that it exists as a file or folder, and recomputes the
    ''' button.
    ''' </summary>
    Private Sub FullPathTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FullPathTextBox.TextChanged
        EditedTargetPath = FullPathTextBox.Text

        LinkPathExists = True

        If System.IO.File.Exists(EditedTargetPath) = False Then
            If System.IO.Directory.Exists(EditedTargetPath) = False Then
                LinkPathExists = False
                ' フォルダ、ファイル存在せず
            End If
        End If

        Call 書き換えマーク()

        ' The form, not MainPanel, is refreshed because this box's frame is drawn by
        ' LinkInfoForm_Paint.
        Me.Refresh()

    End Sub

#End Region

#Region "書き換えボタン更新"

    ''' <summary>
    ''' 書き換えマーク enables the overwrite button only when every rule holds: even quote counts in target
    ''' and arguments, existing target, valid icon and working folder, at least one of the seven
    ''' fields changed, and editing allowed. It is called from each field's change handler.
    ''' </summary>
    Private Sub 書き換えマーク()
        '=========================
        Dim r As Boolean

        r = True

        '引用符の数の確認
        Dim stu_moji_suu As Integer
        ' An odd count means an unclosed quote, e.g. a target starting with a quote but not ending
        ' with one has one quote and disables the button.
        stu_moji_suu = Me.CountQuotes(EditedTargetPath)

        If stu_moji_suu Mod 2 = 1 Then
            r = False
        End If

        stu_moji_suu = Me.CountQuotes(EditedArguments)

        If stu_moji_suu Mod 2 = 1 Then
            r = False
        End If

        If LinkPathExists = False Then
            r = False
        End If

        If IconValid = False Then
            r = False
        End If

        If WorkFolderValid = False Then
            r = False
        End If

        '変更がない場合は書き換え不可
        If Arguments = EditedArguments Then
            ' The nested tests are true only when all seven fields equal their snapshots, and then
            ' there is nothing to write.
            If TargetFilePath = EditedTargetPath Then
                If IconPath = EditedIconPath Then
                    If WorkFolder = EditedWorkFolder Then
                        If Comment = EditedComment Then
                            If WindowStyleValue = EditedWindowStyle Then
                                If ShortcutKeys = EditedShortcutKeys Then
                                    r = False
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If


        ' This test comes last, so no other result can enable the button while editing is off.
        If AllowShortcutEditCheckBox.Checked = False Then
            r = False
        End If

        '  ＊＊＊＊＊＊＊  利用可・不可
        OverwriteShortcutButton.Enabled = r

    End Sub
    '==================
    Private Function CountQuotes(ByVal moji As Object) As Integer
        '==================
        '引用符の数

        Dim suu As Integer = 0

        ' Counts double quote characters one by one, e.g. a path in quotes followed by " -a" gives
        ' 2, an even count.
        Dim stUname As String = """"

        ' Len of Nothing is 0, so a field that was never set counts as zero quotes.
        For i As Integer = 1 To Len(moji)
            Dim moji1 As String = Mid(moji, i, 1)
            If moji1 = stUname Then
                suu = suu + 1
            End If
        Next
        Return suu
    End Function
#End Region

#Region "書き換えButton"

#Region "書き換えボタンclick"

    ''' <summary>
    ''' After a Yes, writes the edited values to the shortcut file, moves the item's usage count to
    ''' the new target, updates the in-memory item, re-sorts the main lists, reloads this dialog,
    ''' scrolls the main lists to the item and target, and closes.
    ''' </summary>
    Private Sub OverwriteShortcutButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OverwriteShortcutButton.Click

        Dim res As MsgBoxResult = MsgBox("このショートカットを変更した情報で上書きしますか", MsgBoxStyle.YesNo)
        If res = MsgBoxResult.No Then
            Exit Sub
        End If

        ' The shortcut file's path comes from the read-only path box filled by LoadLinkInfo.
        Dim path As String = ShortFullPathTextBox.Text

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        AppState.ProgressCaption = "短切書き換え"
        AppState.ProgressMessage = "短切書き換え中"
        AppState.ProgressDetail = path
        AppState.ProgressCountText = ""

        Call AppState.ProgressWindow.Show()
        ' The progress window is shown and centred before the shortcut is read and written.
        Call AppState.ProgressWindow.CenterOnScreen()

        '短切替工程_表示内容書き換え
        Call AppState.ProgressWindow.UpdateElapsedTime()

        Dim at_ As String = Nothing

        Dim oooo As Boolean
        Dim zz As String = Nothing

        ' ReadShortcut runs before the AppState.Shortcut* values below are assigned, so those
        ' assignments carry the edited values into WriteShortcut.
        Call My.Forms.MainForm.ReadShortcut(path, at_, zz, oooo)

        ' The edited icon location, including its ",index" part, is what WriteShortcut receives as
        ' its third argument.
        Dim NameOption As String = EditedIconPath

        '変更内容を保存する

        AppState.ShortcutArguments = EditedArguments

        ' Description, hotkey, window style and working folder reach WriteShortcut through
        ' AppState rather than as arguments.
        AppState.ShortcutDescription = EditedComment
        AppState.ShortcutHotkey = EditedShortcutKeys

        AppState.ShortcutWindowStyle = EditedWindowStyle
        AppState.ShortcutWorkingDirectory = EditedWorkFolder
        '###########
        Try
            ' On failure the progress window and dialog are hidden for the message, then shown
            ' again, and the handler returns before any count or list is changed.
            Call My.Forms.MainForm.WriteShortcut(path, EditedTargetPath, NameOption)

        Catch ex As Exception
            AppState.ProgressWindow.Hide()
            Me.Hide()
            MsgBox("書き換えに失敗しました")
            Me.Show()
            AppState.ProgressWindow.Show()
            Exit Sub

        End Try

        ' Raised while the in-memory lists are being changed, and lowered again after the dialog
        ' is hidden.
        AppState.IsRewritingShortcut = True

        ' Stays -1 when no target entry matches the edited path, which selects the append branch
        ' below.
        Dim 番号 As Integer = -1

        '書き換え処理は　番号変わっても番号の抜け、詰めは自動更新

        Dim tangiri番号 As Integer = AppState.LinkItems(AppState.LinkSelectedIndex).FolderIndex


        '   番号解放はしていないが　　重複数 －１
        AppState.TargetItems(tangiri番号).UseCount = AppState.TargetItems(tangiri番号).UseCount - 1

        'リンク先を探して新しい番号セット

        For tangiri As Integer = 0 To AppState.TargetItems.Length - 1
            ' Every entry is checked and the loop does not stop, so with duplicate paths the last
            ' matching index wins, e.g. matches at 2 and 7 give 7.
            Dim アドレス As String = AppState.TargetItems(tangiri).Path         'link先フルパス
            If アドレス = EditedTargetPath Then
                AppState.LinkItems(AppState.LinkSelectedIndex).FolderIndex = tangiri
                番号 = tangiri
            End If
        Next

        '   新規登録
        If 番号 = -1 Then

            '       新しいリンク先をセット
            番号 = AppState.TargetPaths.Length
            ' A target not yet listed is appended. TargetPaths, TargetSortOrders and TargetItems are kept the
            ' same length, so the new index is valid in all three once TargetItems is grown below.
            ReDim Preserve AppState.TargetPaths(番号)
            ReDim Preserve AppState.TargetSortOrders(番号)
            AppState.TargetPaths(番号) = EditedTargetPath

            ' TargetItems is grown after TargetPaths so LoadFileInfo can fill the new slot at the
            ' same index.
            ReDim Preserve AppState.TargetItems(AppState.TargetPaths.Length - 1)              'link先

            ' LoadFileInfo fills the new entry before its UseCount is increased below.
            Call My.Forms.MainForm.LoadFileInfo(番号)

            '                   新しい番号を登録
            AppState.LinkItems(AppState.LinkSelectedIndex).FolderIndex = 番号
        End If

        ' Net effect on the counts: the old target lost one use and the chosen one gains one. With
        ' an unchanged target, e.g. UseCount 3, it goes 3 to 2 and back to 3.
        AppState.TargetItems(番号).UseCount = AppState.TargetItems(番号).UseCount + 1             'リンク先重複数+

        'main 制御情報変更

        Dim tangiri瞬断_番号 As Integer = AppState.LinkItems(AppState.LinkSelectedIndex).FolderIndex


        'windowsオプション、作業フォルダetc

        Dim 短切オリジナル_オプション As String = AppState.LinkItems(AppState.LinkSelectedIndex).Arguments       'オプション

        '------------------------------------
        AppState.LinkItems(AppState.LinkSelectedIndex).Arguments = EditedArguments

        ' The item's Target, icon and arguments take the edited values directly, while the four
        ' fields below are read back from AppState.Shortcut*.
        AppState.LinkItems(AppState.LinkSelectedIndex).Target = EditedTargetPath
        AppState.LinkItems(AppState.LinkSelectedIndex).IconLocation = EditedIconPath

        AppState.LinkItems(AppState.LinkSelectedIndex).Comment = AppState.ShortcutDescription         'コメント
        AppState.LinkItems(AppState.LinkSelectedIndex).Hotkey = AppState.ShortcutHotkey   'キー

        AppState.LinkItems(AppState.LinkSelectedIndex).WindowStyle = AppState.ShortcutWindowStyle   'windowスタイル
        AppState.LinkItems(AppState.LinkSelectedIndex).WorkingDir = AppState.ShortcutWorkingDirectory   '作業フォルダー

        'フォルダかどうかチェック
        If System.IO.Directory.Exists(EditedTargetPath) = True Then
            ' The folder flag is recomputed from the edited target, since a new target may be a
            ' file where the old one was a folder.
            AppState.LinkItems(AppState.LinkSelectedIndex).IsTargetFolder = True
        Else
            AppState.LinkItems(AppState.LinkSelectedIndex).IsTargetFolder = False

        End If
        'アイコン取得
        If AppState.LinkItems(AppState.LinkSelectedIndex).LinkExists = True Then
            ' With the shortcut present, its icon is read from the file again and given the
            ' outline effect; any exception leaves a blank 16x16 bitmap instead.
            Dim tangiri_short As String = path
            Try
                AppState.LinkItems(AppState.LinkSelectedIndex).Icon = My.Forms.MainForm.GetFileIcon(tangiri_short)
                My.Forms.MainForm.ApplyOutlineEffect(AppState.LinkItems(AppState.LinkSelectedIndex).Icon)
            Catch ex As Exception
                '           アイコン
                AppState.LinkItems(AppState.LinkSelectedIndex).Icon = New Bitmap(16, 16)
            End Try
        Else
            '       アイコン
            AppState.LinkItems(AppState.LinkSelectedIndex).Icon = CType(My.Forms.MainForm.DefaultIcon.Clone(), Bitmap)

        End If

        ' ReadLinkItem is called with the selected index once the item fields above are set.
        Call My.Forms.MainForm.ReadLinkItem(AppState.LinkSelectedIndex)

        '    Ini書き込み
        '   --------------------------
        Me.Enabled = False
        ' The form is disabled and the thread sleeps 1.5 seconds twice, about 3 seconds in all,
        ' while the progress window shows the finishing message.
        System.Threading.Thread.Sleep(1500)

        AppState.ProgressCaption = "短切書き換え"
        AppState.ProgressMessage = "短切書き換え終了"
        AppState.ProgressDetail = ""
        AppState.ProgressCountText = ""

        AppState.ProgressWindow.Show()

        '短切替工程_表示内容書き換え
        Call AppState.ProgressWindow.UpdateElapsedTime()

        System.Threading.Thread.Sleep(1500)

        AppState.ProgressWindow.Show()

        ' The lists are sorted again only after the item and the counts are updated, so they hold
        ' the new values.
        My.Forms.MainForm.SortLinks()
        My.Forms.MainForm.SortFiles()

        If AppState.IconSurveyEnabled = True Then
            ' The icon list is re-sorted only when the icon survey is enabled.
            My.Forms.MainForm.SortIcons()
        End If

        AppState.ProgressWindow.Hide()

        Me.Enabled = True

        Me.Hide()

        ' After the in-memory update the picture boxes take the refreshed link icon and the
        ' thumbnail of the target now in use.
        LinkPictureBox.Image = AppState.LinkItems(AppState.LinkSelectedIndex).Icon
        FilePictureBox.Image = AppState.TargetItems(番号).Thumbnail      'アイコン貼り付け

        AppState.IsRewritingShortcut = False

        My.Forms.MainForm.PictureBoxLink.Refresh()
        My.Forms.MainForm.PictureBoxFile.Refresh()

        ' Reloading makes the snapshots equal the written values, so the overwrite button turns
        ' off and the frames return to green.
        Call LoadLinkInfo()

        ' Unchecking relocks the fields; EditEditHintShown being True stops the hint from
        ' appearing on the next check.
        AllowShortcutEditCheckBox.Checked = False
        AppState.EditHintShown = True

        '----------------------------------------------------------------------------

        '   前のｼｮｰﾄｶｯﾄを一時取得

        Dim 一時短切 As Integer = AppState.LinkSelectedIndex

        AppState.LinkSelectedIndex = 一時短切                            ' main短切制御
        ' The row is set to the index first and corrected below once the row that shows this item
        ' is found.
        AppState.LinkSelectedRow = AppState.LinkSelectedIndex                           'main カーソル表示制御

        Dim 一時_バックで削除_結果 As Integer

        ' Looks for the row whose item index equals the selected one; setting tangiri to 100000
        ' ends the loop, and if no row matches the result keeps its default 0, the top row.
        For tangiri As Integer = 0 To AppState.LinkItems.Length - 1

            Dim 一時res As Integer = My.Forms.MainForm.GetLinkIndexAtRow(tangiri)

            If 一時res = 一時短切 Then
                一時_バックで削除_結果 = tangiri
                tangiri = 100000
            End If
        Next

        ' The current offset is kept as the start of the scroll animation.
        Dim 一時_Y軸 As Integer = AppState.LinkScrollOffset

        AppState.LinkSelectedIndex = 一時短切                      ' main短切制御
        AppState.LinkSelectedRow = 一時_バックで削除_結果              'main カーソル表示制御
        ' The scroll offset is the row times LinkRowHeight, e.g. row 5 with 20 gives 100. The old
        ' LinkScrollOffset is passed as the start.
        AppState.LinkScrollOffset = 一時_バックで削除_結果 * AppState.LinkRowHeight

        Dim 一時_y可変 As Integer = AppState.LinkScrollOffset

        Call My.Forms.MainForm.AnimateLinkScroll(一時_Y軸, 一時_y可変)

        '----------------------------------------------
        '前のリンク先の表示位置を決定

        Dim 一時番号 As Integer = tangiri番号
        ' The target list is positioned on the target the item used before the overwrite,
        ' tangiri番号, found by the same row search; without a match the row stays 0.
        Dim tangiri2 As Integer

        For tangiri1 As Integer = 0 To AppState.TargetItems.Length - 1
            Dim 一時再現 As Integer = CInt(My.Forms.MainForm.GetTargetIndexAtRow(tangiri1))
            If 一時再現 = 一時番号 Then
                tangiri2 = tangiri1
                tangiri1 = 100000
            End If
        Next

        AppState.TargetSelectedIndex = 一時番号
        AppState.TargetSelectedRow = tangiri2

        Dim win_X定位 As Integer = AppState.TargetScrollOffset               '前の座標を残す
        ' Same rule as the link list, e.g. row 3 with TargetAndIconRowHeight 16 gives 48. The old TargetScrollOffset
        ' is passed as the start.
        AppState.TargetScrollOffset = tangiri2 * AppState.TargetAndIconRowHeight
        Dim win_Y可変 As Integer = AppState.TargetScrollOffset

        ' Animates the target list from its old offset to the new one.
        Call My.Forms.MainForm.AnimateTargetScroll(win_X定位, win_Y可変)            'main選択窓表示定位

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        'main表示更新
        My.Forms.MainForm.PictureBoxLink.Refresh()
        My.Forms.MainForm.PictureBoxFile.Refresh()

        ' The dialog closes only after both main lists have been refreshed.
        Me.Close()


    End Sub

#End Region

#End Region

#Region "リンク先変更"

#Region "リンク先フルパス　CLICK ダイアログ"

    ''' <summary>
    ''' With editing on, lets the user pick a new target file; when it is an .exe, offers to use the
    ''' same file as the icon.
    ''' </summary>
    Private Sub LinkFullPathLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LinkFullPathLabel.Click      'label表示

        If AllowShortcutEditCheckBox.Checked = False Then
            Exit Sub
        End If

        'リンク先ファイル選択
        If LinkFileDialog.ShowDialog() = DialogResult.Cancel Then
            Exit Sub
        End If

        ' Setting the text runs FullPathTextBox_TextChanged at once, so EditedTargetPath already
        ' holds the chosen file on the next line.
        FullPathTextBox.Text = LinkFileDialog.FileName

        'link先が.exeだったらアイコンをそろえる

        Dim kakutyousi As String = System.IO.Path.GetExtension(EditedTargetPath).ToLower
        If kakutyousi = ".exe" Then
            Dim ans As Integer
            ans = MsgBox("アイコンもファイルと同一にしますか", MsgBoxStyle.YesNo)
            If ans = MsgBoxResult.Yes Then
                ' The icon text is set to the bare path without ",0"; IconTextBox_TextChanged then
                ' validates it.
                IconTextBox.Text = EditedTargetPath
            End If
        End If


    End Sub

#End Region

#Region "リンク先フルパス　Label色変更"

    ''' <summary>
    ''' Highlighting only happens while editing is on, showing that the label is clickable.
    ''' </summary>
    Private Sub LinkFullPathLabel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles LinkFullPathLabel.MouseEnter
        If AllowShortcutEditCheckBox.Checked = False Then
            Exit Sub
        End If

        LinkFullPathLabel.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Leaving always restores the colour, even when editing is off.
    ''' </summary>
    Private Sub LinkFullPathLabel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles LinkFullPathLabel.MouseLeave
        LinkFullPathLabel.BackColor = Me.DefaultBackColor
    End Sub

#End Region

    'ペイントイベント
    Private Sub LinkInfoForm_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
        ' Frames FullPathTextBox on the form's own surface; the colour is green or blue by whether
        ' the target changed, and red whenever the path does not exist.
        If AllowShortcutEditCheckBox.Checked Then
            Dim pen As Pen
            If EditedTargetPath = TargetFilePath Then
                pen = unchangedPen
            Else
                pen = changedPen
            End If

            If LinkPathExists = False Then
                pen = invalidPen
            End If
            Dim W As Integer = FullPathTextBox.Width
            Dim H As Integer = FullPathTextBox.Height
            Dim L As Integer = FullPathTextBox.Left
            Dim t As Integer = FullPathTextBox.Top
            ' Drawing at L-2 with width W+3 puts the lines at L-2 and L+W+1, leaving a one-pixel
            ' gap on each side of a box that spans L to L+W-1.
            e.Graphics.DrawRectangle(pen, L - 1 - 1, t - 1 - 1, W + 2 + 1, H + 2 + 1)
        End If
    End Sub

    ''' <summary>
    ''' Draws three nested red rectangles inside the overwrite button, only while editing is on and
    ''' the button is enabled.
    ''' </summary>
    Private Sub OverwriteShortcutButton_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles OverwriteShortcutButton.Paint
        If AllowShortcutEditCheckBox.Checked = False Then
            Exit Sub
        End If
        If OverwriteShortcutButton.Enabled = False Then
            Exit Sub
        End If
        ' Tracing a 144-pixel-wide button, the rectangles start at x 3, 6 and 9 with widths 137,
        ' 131 and 125, each inset symmetrically; the middle one uses a 3-pixel pen.
        Dim W As Integer
        Dim L As Integer = 0
        Dim H As Integer
        Dim T As Integer = 0
        W = OverwriteShortcutButton.Width
        H = OverwriteShortcutButton.Height
        L = L + 2
        T = T + 2
        W = W - 4
        H = H - 4

        L = L + 1
        T = T + 1
        W = W - 2
        H = H - 2

        ' This pen is created and disposed on each paint, unlike the field pens shared by the
        ' other frames.
        Dim framePen As New Pen(Color.Red, 1)
        e.Graphics.DrawRectangle(framePen, L, T, W - 1, H - 1)

        L = L + 1
        T = T + 1
        W = W - 2
        H = H - 2
        L = L + 2
        T = T + 2
        W = W - 4
        H = H - 4

        framePen.Width = 3
        e.Graphics.DrawRectangle(framePen, L, T, W - 1, H - 1)

        L = L + 1
        T = T + 1
        W = W - 2
        H = H - 2
        L = L + 2
        T = T + 2
        W = W - 4
        H = H - 4

        framePen.Width = 1
        e.Graphics.DrawRectangle(framePen, L, T, W - 1, H - 1)
        framePen.Dispose()
    End Sub

#Region "ダイアログボックス"

    ''' <summary>
    ''' With editing on, sets the icon from the file dialog unless the current text already begins
    ''' with the chosen path, so an existing index is kept.
    ''' </summary>
    Private Sub IconLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles IconLabel.Click      'label表示
        If AllowShortcutEditCheckBox.Checked = False Then
            Exit Sub
        End If

        If IconFileDialog.ShowDialog() = DialogResult.Cancel Then
            Exit Sub
        End If

        Dim 現在のアイコン As String = IconTextBox.Text.ToLower
        Dim ダイアログ結果 As String = IconFileDialog.FileName.ToLower

        ' Both are lower-cased, so e.g. current "c:\app\tool.exe,3" and chosen "C:\App\tool.exe"
        ' match and the ",3" is left alone.
        If Len(現在のアイコン) >= Len(ダイアログ結果) Then
            Dim icon部分 As String = Mid(現在のアイコン, 1, Len(ダイアログ結果))
            If icon部分 = ダイアログ結果 Then
                Exit Sub
            End If
        End If
        ' A newly chosen file always gets icon index 0.
        IconTextBox.Text = IconFileDialog.FileName & ",0"

    End Sub

#End Region


#End Region

#Region "Labelアイコン色変更"

    ''' <summary>
    ''' Highlighted only while editing is on, like the other clickable labels.
    ''' </summary>
    Private Sub IconLabel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles IconLabel.MouseEnter
        If AllowShortcutEditCheckBox.Checked = False Then
            Exit Sub
        End If

        IconLabel.BackColor = Color.Yellow

    End Sub

    ''' <summary>
    ''' This handler also returns while editing is off, so the colour is reset only during editing.
    ''' </summary>
    Private Sub IconLabel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles IconLabel.MouseLeave
        If AllowShortcutEditCheckBox.Checked = False Then
            Exit Sub
        End If

        IconLabel.BackColor = Me.DefaultBackColor
    End Sub

#End Region


#Region "アイコン IconTextBox"

    ''' <summary>
    ''' Validates the icon text and sets EditedIconPath and IconValid. Empty-like inputs are
    ''' rewritten to ",0", which raises this handler again; ",0" alone is valid; ",0" plus Enter
    ''' copies an .exe target path; otherwise the part before the comma must be an existing .exe,
    ''' .dll or .ico file or an existing folder, with only digits after the comma.
    ''' </summary>
    Private Sub IconTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles IconTextBox.TextChanged
        '============================================================================================
        Dim LINE As String

        Dim アイコン As String = IconTextBox.Text
        IconTextBox.Text = アイコン

        ' Blank, a single space or " ,0" are all rewritten to ",0"; that assignment reruns the
        ' handler, which takes the ",0" branch.
        If アイコン = "" Then
            IconTextBox.Text = ",0"
            Exit Sub
        End If

        If アイコン = " " Then
            IconTextBox.Text = ",0"
            Exit Sub
        End If

        If アイコン = " ,0" Then
            IconTextBox.Text = ",0"
            Exit Sub
        End If

        'ファイル部分（カンマより前）
        Dim アイコン_first As String = アイコン

        '   「,0」だけは有効
        If アイコン = ",0" Then
            EditedIconPath = アイコン
            IconValid = True
        Else

            '      書いて　改行だけの場合
            If Len(アイコン) <= 2 Then
                ' A lone Enter, CR or CR LF, is turned into ",0" & CR so the test below treats it
                ' like ",0" followed by Enter.
                If アイコン = Chr(13) Then
                    アイコン = ",0" & Chr(13)
                End If
                If アイコン = Chr(13) & Chr(10) Then
                    アイコン = ",0" & Chr(13)
                End If
            End If

            ' Padding with "######" lets Mid read positions 1 to 3 of a short text.
            If Mid(アイコン & "######", 1, 2) = ",0" Then
                If Mid(アイコン & "######", 3, 1) = Chr(13) Or Mid(アイコン & "######", 3, 1) = Chr(10) Then
                    'ファイル存在チェック
                    If LinkPathExists = True Then
                        ' Only an existing .exe target is copied; the assignment reruns this
                        ' handler with the target path as the icon text.
                        Dim extension As String = System.IO.Path.GetExtension(EditedTargetPath).ToLower
                        If extension = ".exe" Then
                            アイコン = EditedTargetPath
                            IconTextBox.Text = アイコン

                            GoTo ExitTo

                        End If
                    End If
                End If
            End If

            Dim EEE As Integer
            EEE = InStr(アイコン, "あ")
            Dim camma As Integer
            camma = InStr(アイコン, ",")

            ' A comma at position 3 or later, e.g. after "C:", is checked: a trailing comma is
            ' rejected, and everything after the first comma must be digits, e.g. ",12" passes but
            ' ",-3" fails on "-".
            If camma >= 3 Then
                If Mid(アイコン, Len(アイコン), 1) = "," Then
                    OverwriteShortcutButton.Enabled = False
                    IconValid = False
                    GoTo ExitTo
                End If

                アイコン_first = Strings.Left(アイコン, camma - 1)
                ' Strings.Right takes all characters after the first comma, so a second comma also
                ' fails the digit check.
                Dim Option_camma前なし As String = Strings.Right(アイコン, Len(アイコン) - camma)
                For i As Integer = 1 To Len(Option_camma前なし)

                    Dim option_moji As String = Mid(Option_camma前なし, i, 1)
                    If "0" <= option_moji And option_moji <= "9" Then

                    Else
                        OverwriteShortcutButton.Enabled = False
                        IconValid = False
                        GoTo ExitTo
                    End If
                Next


            End If
            ' Short texts get six spaces so the line break scan below, which starts at position 4
            ' and reads five characters around a match, stays within the string.
            If Len(アイコン) <= 6 Then
                アイコン = アイコン & "      "
            End If


            '       改行出てくるか
            Dim CR_tangiri As String
            ' Cuts the text at the first CR or LF found from position 4 on; setting tangiri to
            ' 10000 ends the loop.
            For tangiri As Integer = 4 To Len(アイコン)
                CR_tangiri = Mid(アイコン, tangiri, 1)
                If CR_tangiri = Chr(13) Or CR_tangiri = Chr(10) Then
                    LINE = Mid(アイコン, tangiri - 3, 5)
                    アイコン = Mid(アイコン, 1, tangiri - 1)
                    tangiri = 10000

                End If
            Next

            Dim hani As Integer
            hani = My.Forms.MainForm.CountPathSeparators(アイコン)

            ' CountPathSeparators results (the number of path separators in the icon path) of 2 or
            ' below reject the icon.
            If hani <= 2 Then
                'ボタンFalseにする
                OverwriteShortcutButton.Enabled = False
                IconValid = False
                GoTo ExitTo
            Else

                '    拡張子


                Dim tangiri文字ファイル As String = アイコン_first

                ' Path parts come from アイコン_first, the text before the comma when one was found at
                ' position 3 or later, otherwise the whole text.
                Dim folder_name As String = System.IO.Path.GetDirectoryName(tangiri文字ファイル)

                Dim tangiriwin_name As String = System.IO.Path.GetFileName(tangiri文字ファイル)   'ファイル名全部
                Dim extension As String = System.IO.Path.GetExtension(tangiri文字ファイル)

                ' EditedIconPath keeps the full text, including any ",index" suffix.
                EditedIconPath = アイコン

                Dim tangiri文字拡張子カンマ As Integer = -1

                For i As Integer = 1 To Len(extension)
                    Dim tangiri_moji_ As String = Mid(extension, i, 1)
                    If tangiri_moji_ = "," Then
                        tangiri文字拡張子カンマ = i - 1
                        i = 10000
                    End If
                Next

                '    自動修正     カンマより後の数字部分を除去
                If tangiri文字拡張子カンマ <> -1 Then

                    ' When the comma is the last character of the extension, e.g. ".exe,", a "0"
                    ' is appended so the stored location reads ".exe,0".
                    If Len(extension) = tangiri文字拡張子カンマ + 1 Then   'カンマが最後の場合は0を付ける
                        EditedIconPath = EditedIconPath & "0"
                    End If

                    extension = Mid(extension, 1, tangiri文字拡張子カンマ)
                    '               アイコンファイル名
                    tangiriwin_name = System.IO.Path.GetFileNameWithoutExtension(アイコン) & extension
                End If

                If extension <> "" Then
                    extension = extension.ToLower
                End If

                ' .exe, .dll and .ico go on to the existence check; any other extension is
                ' accepted only when the whole path is an existing folder.
                If extension = ".exe" Or extension = ".dll" Or extension = ".ico" Then
                Else

                    If System.IO.Directory.Exists(tangiri文字ファイル) = False Then
                        OverwriteShortcutButton.Enabled = False

                        IconValid = False
                        GoTo ExitTo


                    End If
                End If

                Dim アイコン存在チェック As String

                アイコン存在チェック = folder_name & "\" & tangiriwin_name
                ' The rebuilt folder\name path, without the icon index, must exist as a file or
                ' folder for the icon to be valid.
                If System.IO.File.Exists(アイコン存在チェック) = True Then
                    IconValid = True
                ElseIf System.IO.Directory.Exists(アイコン存在チェック) = True Then
                    IconValid = True
                Else
                    IconValid = False
                End If

            End If
        End If
        ' Only paths that reach here recompute the button; the GoTo ExitTo exits disable it
        ' directly.
        Call 書き換えマーク()

ExitTo:

        ' MainPanel is refreshed on every path so its frames show the new icon state.
        MainPanel.Refresh()


    End Sub

#End Region

#Region "パネル枠表示"

    ''' <summary>
    ''' Frames six boxes on MainPanel while editing is on: green when equal to the snapshot, blue
    ''' when changed, and red for an invalid icon or working folder; arguments, comment, window
    ''' style and hotkey have no red state.
    ''' </summary>
    Private Sub MainPanel_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MainPanel.Paint
        If AllowShortcutEditCheckBox.Checked Then
            Dim pen As Pen
            Dim W As Integer
            Dim H As Integer
            Dim L As Integer
            Dim t As Integer

            'オプション
            If EditedArguments = Arguments Then
                pen = unchangedPen
            Else
                pen = changedPen
            End If
            With OptionsTextBox
                W = .Width
                H = .Height
                L = .Left
            End With
            t = OptionsTextBox.Top
            ' Same geometry as the form frame: two pixels outside the box with a one-pixel gap on
            ' each side.
            e.Graphics.DrawRectangle(pen, L - 1 - 1, t - 1 - 1, W + 2 + 1, H + 2 + 1)

            'アイコン
            If EditedIconPath = IconPath Then
                pen = unchangedPen
            Else
                pen = changedPen
            End If
            If IconValid = False Then
                pen = invalidPen
            End If
            With IconTextBox
                W = .Width
                H = .Height
                L = .Left
                t = .Top
            End With
            e.Graphics.DrawRectangle(pen, L - 1 - 1, t - 1 - 1, W + 2 + 1, H + 2 + 1)

            '作業フォルダ
            If EditedWorkFolder = WorkFolder Then
                pen = unchangedPen
            Else
                pen = changedPen
            End If
            If WorkFolderValid = False Then
                pen = invalidPen
            End If
            With WorkFolderTextBox
                W = .Width
                H = .Height
                L = .Left
                t = .Top
            End With
            e.Graphics.DrawRectangle(pen, L - 1 - 1, t - 1 - 1, W + 2 + 1, H + 2 + 1)

            'コメント
            If EditedComment = Comment Then
                pen = unchangedPen
            Else
                pen = changedPen
            End If
            With CommentTextBox
                W = .Width
                H = .Height
                L = .Left
                t = .Top
            End With
            e.Graphics.DrawRectangle(pen, L - 1 - 1, t - 1 - 1, W + 2 + 1, H + 2 + 1)

            'ウインドウスタイル
            If EditedWindowStyle = WindowStyleValue Then
                pen = unchangedPen
            Else
                pen = changedPen
            End If
            With WindowStyleComboBox
                W = .Width
                H = .Height
                L = .Left
                t = .Top
            End With
            e.Graphics.DrawRectangle(pen, L - 1 - 1, t - 1 - 1, W + 2 + 1, H + 2 + 1)

            'ショートカットキー
            If ShortcutKeys = EditedShortcutKeys Then
                pen = unchangedPen
            Else
                pen = changedPen
            End If
            With ShortcutKeyTextBox
                W = .Width
                H = .Height
                L = .Left
                t = .Top
            End With
            e.Graphics.DrawRectangle(pen, L - 1 - 1, t - 1 - 1, W + 2 + 1, H + 2 + 1)
        End If
    End Sub

#End Region

#Region "作業フォルダ"

    ''' <summary>
    ''' After a Yes, sets the working folder to the folder holding the shortcut file, which runs
    ''' WorkFolderTextBox_TextChanged.
    ''' </summary>
    Private Sub WorkFolderLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WorkFolderLabel.Click      'label表示

        If AllowShortcutEditCheckBox.Checked = False Then
            Exit Sub
        End If

        Dim ans As Integer
        ans = MsgBox("作業フォルダを短切格納フォルダにしますか", MsgBoxStyle.YesNo)
        If ans = MsgBoxResult.No Then
            Exit Sub
        End If
        ' E.g. "D:\Links\Editor.lnk" gives "D:\Links".
        Dim フォルダ名 As String = System.IO.Path.GetDirectoryName(ShortFullPathTextBox.Text)
        WorkFolderTextBox.Text = フォルダ名


    End Sub

#Region "作業フォルダ色変更"

    ''' <summary>
    ''' Highlighted only while editing is on.
    ''' </summary>
    Private Sub WorkFolderLabel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles WorkFolderLabel.MouseEnter

        If AllowShortcutEditCheckBox.Checked = False Then
            Exit Sub
        End If
        WorkFolderLabel.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' The colour is only reset while editing is on.
    ''' </summary>
    Private Sub WorkFolderLabel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles WorkFolderLabel.MouseLeave
        If AllowShortcutEditCheckBox.Checked = False Then
            Exit Sub
        End If
        WorkFolderLabel.BackColor = Me.DefaultBackColor

    End Sub

#End Region


#End Region

#Region "作業フォルダTextBox"

#Region "作業フォルダ"

    ''' <summary>
    ''' Records the edited working folder and revalidates it.
    ''' </summary>
    Private Sub WorkFolderTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles WorkFolderTextBox.TextChanged
        Dim tangiri_作業 As String

        tangiri_作業 = WorkFolderTextBox.Text
        EditedWorkFolder = tangiri_作業

        ' Assumed valid, then cleared if the folder is missing; the empty-string test comes after
        ' and can set it back.
        WorkFolderValid = True
        'フォルダの実在確認
        If System.IO.Directory.Exists(EditedWorkFolder) = False Then
            WorkFolderValid = False
        End If

        If EditedWorkFolder = "" Then
            WorkFolderValid = True      '無しはシステムに任せる
        End If

        Call 書き換えマーク()

        MainPanel.Refresh()


    End Sub

#End Region

#Region "コメント CommentTextBox"

    ''' <summary>
    ''' Comments have no validity rule; any change only affects the changed check and the frame
    ''' colour.
    ''' </summary>
    Private Sub CommentTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CommentTextBox.TextChanged


        Dim tangiri_Com As String
        tangiri_Com = CommentTextBox.Text
        EditedComment = tangiri_Com


        Call 書き換えマーク()


        MainPanel.Refresh()
    End Sub

#End Region

#Region "ウインドウスタイル　WindowStyleComboBox"

    ''' <summary>
    ''' Maps the chosen name to its style number; text not in the list, or no selection, leaves
    ''' EditedWindowStyle unchanged.
    ''' </summary>
    Private Sub WindowStyleComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles WindowStyleComboBox.SelectedIndexChanged

        '通常ウィンドウサイズ　1
        '最大化          3
        '最小化　7

        Dim winSTAート As String = WindowStyleComboBox.SelectedItem

        Select Case winSTAート
            Case "通常サイズ"
                EditedWindowStyle = 1
            Case "最小化"
                EditedWindowStyle = 7
            Case "最大化"
                EditedWindowStyle = 3
        End Select


        Call 書き換えマーク()

        MainPanel.Refresh()


    End Sub
#End Region


#End Region

#Region "ショートカットキー"
    ''' <summary>
    ''' With editing on, builds the hotkey from the pressed key: letters A–Z, the top-row digits 0–9
    ''' and Insert are accepted, and any other key, including Ctrl, Alt or Shift pressed alone,
    ''' clears the box.
    ''' </summary>
    Private Sub ShortcutKeyTextBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ShortcutKeyTextBox.KeyDown
        '=============================================================================================

        If AllowShortcutEditCheckBox.Checked = False Then
            Exit Sub

        End If

        ' Cleared first, so any key not listed in the Select Case leaves it empty.
        mainKeyText = ""

        Select Case e.KeyCode

            Case Keys.A
                mainKeyText = "A"
            Case Keys.B
                mainKeyText = "B"
            Case Keys.C
                mainKeyText = "C"
            Case Keys.D
                mainKeyText = "D"
            Case Keys.E
                mainKeyText = "E"
            Case Keys.F
                mainKeyText = "F"
            Case Keys.G
                mainKeyText = "G"
            Case Keys.H
                mainKeyText = "H"
            Case Keys.I
                mainKeyText = "I"
            Case Keys.J
                mainKeyText = "J"
            Case Keys.K
                mainKeyText = "K"
            Case Keys.L
                mainKeyText = "L"
            Case Keys.M
                mainKeyText = "M"
            Case Keys.N
                mainKeyText = "N"
            Case Keys.O
                mainKeyText = "O"
            Case Keys.P
                mainKeyText = "P"
            Case Keys.Q
                mainKeyText = "Q"
            Case Keys.R
                mainKeyText = "R"
            Case Keys.S
                mainKeyText = "S"
            Case Keys.T
                mainKeyText = "T"
            Case Keys.U
                mainKeyText = "U"
            Case Keys.V
                mainKeyText = "V"
            Case Keys.W
                mainKeyText = "W"
            Case Keys.X
                mainKeyText = "X"
            Case Keys.Y
                mainKeyText = "Y"
            Case Keys.Z
                mainKeyText = "Z"

            Case Keys.D0
                mainKeyText = "0"
            Case Keys.D1
                mainKeyText = "1"
            Case Keys.D2
                mainKeyText = "2"
            Case Keys.D3
                mainKeyText = "3"
            Case Keys.D4
                mainKeyText = "4"
            Case Keys.D5
                mainKeyText = "5"
            Case Keys.D6
                mainKeyText = "6"
            Case Keys.D7
                mainKeyText = "7"
            Case Keys.D8
                mainKeyText = "8"
            Case Keys.D9
                mainKeyText = "9"
            Case Keys.Insert
                mainKeyText = "Insert"

        End Select

        ' An empty box also empties EditedShortcutKeys through the TextChanged handler.
        If mainKeyText = "" Then
            ShortcutKeyTextBox.Text = ""
        Else

            ' keyModifierText already ends in "+" once UpdateShortcutKeyText has run, e.g.
            ' "Ctrl+Alt+" and "K" give "Ctrl+Alt+K".
            ShortcutKeyTextBox.Text = keyModifierText & mainKeyText
        End If

    End Sub

    Private Sub ShortcutKeyTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles ShortcutKeyTextBox.KeyPress

    End Sub

    Private Sub ShortcutKeyTextBox_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ShortcutKeyTextBox.MouseDown

    End Sub

    ''' <summary>
    ''' Every change to the key text, whether from KeyDown, the check boxes or LoadLinkInfo, passes
    ''' through here into EditedShortcutKeys.
    ''' </summary>
    Private Sub ShortcutKeyTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ShortcutKeyTextBox.TextChanged
        EditedShortcutKeys = ShortcutKeyTextBox.Text

        Call 書き換えマーク()


        MainPanel.Refresh()
    End Sub

#End Region

#Region "表示位置・大きさ設定"

    ''' <summary>
    ''' Places one control from 800-grid values given as strings, where "-" skips that group:
    ''' position and size are parsed with Val and multiplied by layoutScale, e.g. Val("48") * 1.35 =
    ''' 64.8 is stored as 65.
    ''' </summary>
    Public Sub SetControlLayout(ByVal target As Object, ByVal 位置x As String, ByVal y位置 As String, ByVal size_x As String, ByVal size_y As String, ByVal _fontフォント As String, ByVal _font As String, ByVal _fontRB As String)

        '倍率を一時的に切り替える
        Dim MCcount As Single = My.Forms.MainForm.UiScale
        ' MainForm.ScaleY is swapped for this form's scale during the call, and every return
        ' path restores it.
        My.Forms.MainForm.UiScale = layoutScale

        ' MainForm.UiScale is held in MCcount and put back on each of the three return paths
        ' below.
        Dim xx As Integer
        Dim yy As Integer

        Dim w As Integer
        Dim h As Integer

        ' For the form-size sentinel, 589x531 at scale 1.35 gives a client area of 795x717.
        If target.Equals(formSizeHolder) Then

            If size_x = "-" And size_y = "-" Then
            Else

                w = Val(size_x) * layoutScale
                h = Val(size_y) * layoutScale

                Me.ClientSize = New Size(w, h)

            End If

            Me.Refresh()
            My.Forms.MainForm.UiScale = MCcount
            Exit Sub
        ElseIf target.Equals(fontHolder) Then

            ' The font sentinel calls ResolveFont with True as its last argument, while controls
            ' pass False.
            Dim fontSample As Font = My.Forms.MainForm.ResolveFont(_fontフォント, _font, _fontRB, True)
            My.Forms.MainForm.UiScale = MCcount
            Exit Sub
        Else

            ' target is an Object, so Location, Size and font are resolved late at run time and
            ' the control must expose them.
            With target

                If 位置x = "-" And y位置 = "-" Then
                Else

                    xx = Val(位置x) * layoutScale
                    yy = Val(y位置) * layoutScale
                    .Location = New Point(xx, yy)
                End If

                If size_x = "-" And size_y = "-" Then
                Else

                    w = Val(size_x) * layoutScale
                    h = Val(size_y) * layoutScale

                    .Size = New Point(w, h)

                End If

                ' When all three font values are "-", the control gets the default control font at
                ' its default size with style "R".
                If _fontフォント = "-" And _font = "-" And _fontRB = "-" Then
                    .font = My.Forms.MainForm.ResolveFont(Control.DefaultFont.Name, CStr(Control.DefaultFont.Size), "R", False)
                Else
                    .font = My.Forms.MainForm.ResolveFont(_fontフォント, _font, _fontRB, False)

                End If

            End With
        End If
        My.Forms.MainForm.UiScale = MCcount
    End Sub

    '    フォームサイズ可変のため に使用
    Private Sub ApplyLayout()
        ' layoutRunning makes a nested call return without redoing the layout.
        If layoutRunning = True Then
            Exit Sub
        End If
        layoutRunning = True

        ' The font and form-size sentinels are handled before the controls.
        SetControlLayout(fontHolder, "-", "-", "-", "-", "MS UI Gothic", 9, "R")
        SetControlLayout(formSizeHolder, "-", "-", 589, 531, "-", "-", "-")


        ' Each call gives x, y, width, height, font name, size and style code on the 800 grid.
        SetControlLayout(ShortNameLabel, 48, 40, 69, 20, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(ShortPathLabel, 16, 24, 111, 20, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(OptionsLabel, 16, 72, 80, 20, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(CreatedLabel, 16, 104, 89, 20, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(CreatedValueLabel, 152, 104, 208, 24, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(UpdatedLabel, 16, 136, 89, 20, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(UpdatedValueLabel, 152, 136, 208, 24, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(PriceValueLabel, 152, 168, 94, 20, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(UseCountLabel, 256, 168, 134, 20, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(LinkFullPathLabel, 48, 344, 134, 32, "MS UI Gothic", 14.0!, "R")
        SetControlLayout(FileNameTitleLabel, 48, 288, 85, 20, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(ExtensionLabel, 48, 320, 69, 20, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(FileSizeValueLabel, 184, 504, 156, 20, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(FilePriceLabel, 48, 464, 105, 20, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(FileUpdatedTitleLabel, 48, 432, 89, 20, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(FileUpdatedValueLabel, 184, 432, 208, 24, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(FileCreatedTitleLabel, 48, 400, 89, 20, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(FileCreatedValueLabel, 184, 400, 208, 24, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(FileSizeTitleLabel, 48, 504, 111, 20, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(LinkPictureBox, 8, 32, 40, 40, "-", "-", "-")
        SetControlLayout(FilePictureBox, 8, 280, 40, 40, "-", "-", "-")
        SetControlLayout(ShortNameTextBox, 184, 40, 360, 27, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(ShortFullPathTextBox, 151, 15, 360, 42, "MS UI Gothic", 9.0!, "R")

        SetControlLayout(OptionsTextBox, 152, 64, 360, 32, "MS UI Gothic", 10.0!, "R")
        SetControlLayout(FileNameTextBox, 184, 288, 360, 27, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(ExtensionTextBox, 184, 320, 360, 27, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(FullPathTextBox, 184, 344, 360, 48, "MS UI Gothic", 10.0!, "R")
        SetControlLayout(OpenShortcutFolderButton, 368, 104, 144, 56, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(OpenLinkFolderButton, 400, 400, 144, 48, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(AllowShortcutEditCheckBox, 184, 8, 235, 24, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(OverwriteShortcutButton, 400, 456, 144, 48, "MS UI Gothic", 13.0!, "R")

        SetControlLayout(IconTextBox, 152, 208, 360, 32, "MS UI Gothic", 10.0!, "R")
        SetControlLayout(IconLabel, 16, 208, 128, 28, "MS UI Gothic", 15.0!, "R")

        SetControlLayout(MainPanel, 32, 72, 536, 200, "MS UI Gothic", 10.0!, "R")
        SetControlLayout(ReservedKeyCheckBox, 328, 408, 112, 24, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(WinKeyCheckBox, 240, 408, 57, 24, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(CapsKeyCheckBox, 152, 408, 70, 24, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(ShiftKeyCheckBox, 288, 332, 66, 23, "MS UI Gothic", 14.0!, "R")
        SetControlLayout(AltKeyCheckBox, 224, 332, 51, 23, "MS UI Gothic", 14.0!, "R")
        SetControlLayout(CtrlKeyCheckBox, 152, 332, 59, 23, "MS UI Gothic", 14.0!, "R")
        ' LimitLabel gets "-" for all font values, so SetControlLayout gives it the default font.
        SetControlLayout(LimitLabel, 112, 416, 36, 14, "-", "-", "-")
        SetControlLayout(WindowStyleComboBox, 16, 168, 128, 28, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(CommentLabel, 16, 356, 128, 28, "MS UI Gothic", 15.0!, "R")

        SetControlLayout(ShortcutKeyLabel, 16, 303, 128, 28, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(WorkFolderLabel, 16, 249, 128, 28, "MS UI Gothic", 15.0!, "R")

        SetControlLayout(CommentTextBox, 152, 356, 360, 48, "MS UI Gothic", 15.0!, "R")

        SetControlLayout(ShortcutKeyTextBox, 152, 304, 360, 24, "MS UI Gothic", 15.0!, "R")
        SetControlLayout(WorkFolderTextBox, 152, 248, 360, 45, "MS UI Gothic", 10.0!, "R")

        SetControlLayout(WindowStyleTextBox, 624, 240, 360, 45, "-", "-", "-")
        SetControlLayout(WindowStyleLabel, 624, 296, 128, 28, "MS UI Gothic", 15.0!, "R")


        'フォームサイズ可変のため に使用
        layoutRunning = False

    End Sub

#End Region

#Region "キー設定"

    ''' <summary>
    ''' Rebuilds the modifier prefix in the fixed order Ctrl, Shift, Alt, WindowsLogo, then the
    ''' visible key text. With no modifier it falls back to "Alt+Ctrl" and checks both boxes; their
    ''' handlers call back in and return at once because of the static flag.
    ''' </summary>
    Private Sub UpdateShortcutKeyText()
        Static isUpdating As Boolean = False

        If isUpdating = True Then
            Exit Sub
        End If
        isUpdating = True

        keyModifierText = ""
        If ctrlKeyOn Then
            If keyModifierText = "" Then
                keyModifierText = keyModifierText & "Ctrl"

            Else
                keyModifierText = keyModifierText & "+Ctrl"
            End If

        End If

        If shiftKeyOn Then

            If keyModifierText = "" Then
                keyModifierText = keyModifierText & "Shift"

            Else
                keyModifierText = keyModifierText & "+Shift"
            End If

        End If


        If altKeyOn Then
            If keyModifierText = "" Then
                keyModifierText = keyModifierText & "Alt"

            Else
                keyModifierText = keyModifierText & "+Alt"
            End If

        End If


        If winKeyOn Then
            If keyModifierText = "" Then
                keyModifierText = keyModifierText & "WindowsLogo"

            Else
                keyModifierText = keyModifierText & "+WindowsLogo"
            End If

        End If


        If keyModifierText = "" Then
            keyModifierText = "Alt+Ctrl"
            CtrlKeyCheckBox.Checked = True
            AltKeyCheckBox.Checked = True
        End If


        ' The trailing "+" means the prefix is always ready for a main key, e.g. Ctrl and Shift
        ' give "Ctrl+Shift+".
        keyModifierText = keyModifierText & "+"

        ' With no main key the box stays empty rather than showing only modifiers.
        If mainKeyText = "" Then
            ShortcutKeyTextBox.Text = ""
        Else

            ShortcutKeyTextBox.Text = keyModifierText & mainKeyText
        End If

        isUpdating = False
    End Sub


    ''' <summary>
    ''' Each modifier box copies its state into its flag and rebuilds the key text; the text change
    ''' then updates EditedShortcutKeys.
    ''' </summary>
    Private Sub CtrlKeyCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CtrlKeyCheckBox.CheckedChanged
        ctrlKeyOn = CtrlKeyCheckBox.Checked
        Call UpdateShortcutKeyText()
    End Sub

    Private Sub AltKeyCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AltKeyCheckBox.CheckedChanged
        altKeyOn = AltKeyCheckBox.Checked
        Call UpdateShortcutKeyText()
    End Sub
    Private Sub ShiftKeyCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ShiftKeyCheckBox.CheckedChanged
        shiftKeyOn = ShiftKeyCheckBox.Checked
        Call UpdateShortcutKeyText()
    End Sub
    Private Sub CapsKeyCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CapsKeyCheckBox.CheckedChanged
        capsKeyOn = CapsKeyCheckBox.Checked
        Call UpdateShortcutKeyText()
    End Sub
    Private Sub WinKeyCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles WinKeyCheckBox.CheckedChanged
        winKeyOn = WinKeyCheckBox.Checked
        Call UpdateShortcutKeyText()
    End Sub


    Private Sub ReservedKeyCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ReservedKeyCheckBox.CheckedChanged

    End Sub
#End Region

End Class
