' Handles mouse input on the target list drawn in PictureBoxFile, and reads and writes Windows
' shortcuts through the WScript.Shell COM object. ReadShortcut copies a shortcut's arguments,
' description, hotkey, window style, working directory and icon location into shared AppState
' fields, and WriteShortcut writes those same fields back, so reading one shortcut and then
' writing another carries its properties across. A press records the pointer and stops any
' coasting. A move turns a drag into TargetScrollSpeed or a scrollbar jump, and a release snaps a
' coasting list, jumps by the scrollbar or selects the row under the pointer. A left click within
' 500 ms of the previous one calls SelectNextLinkToTarget, which finds the next link whose
' FolderIndex matches the selected target and scrolls the link list to it.
Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Each property read has its own Try with a fallback, so one unreadable property does not lose
    ''' the others. The outputs are the target path, the icon path without its index, and a flag
    ''' that is True when the target exists as either a file or a directory.
    ''' </summary>
    Public Sub ReadShortcut(ByVal ショート元フルパス As String, ByRef ショートファイル名 As String, ByRef ショート先アイコン As String, ByRef ショートディレクトリだった As Boolean) 'この関数lib

        Dim Shell As Object = CreateObject("WScript.Shell") 'シェル開始
        Dim 詳細 As Object = Nothing
        Dim ショート先 As String
        Dim 解析ショートフルパス As String = ショート元フルパス
        ' A failure here leaves 詳細 as Nothing, so the late-bound read of targetpath below throws
        ' and takes the fallback branch.
        Try
            詳細 = Shell.createshortcut(解析ショートフルパス) 'ショートカット詳細を取得し、オブジェクト（ショートカットファイル)を取得
        Catch ex As Exception

        End Try

        Try
            ショート先 = 詳細.targetpath 'ショートカットされている先はターゲットパス
            ショートファイル名 = ショート先 'このファイル名はラベル表示に利用される
        Catch ex As Exception
            ショート先 = ""
            ショートファイル名 = ""
            ' Without a readable target, every output and AppState shortcut field is reset to a
            ' default, and the working directory falls back to the folder holding the shortcut
            ' file itself.
            AppState.ShortcutArguments = ""
            AppState.ShortcutDescription = ""
            AppState.ShortcutHotkey = ""
            AppState.ShortcutWindowStyle = 1
            AppState.ShortcutWorkingDirectory = IO.Path.GetDirectoryName(ショート元フルパス)
            ショート先アイコン = ""
            AppState.ShortcutIconLocation = ""
            Exit Sub
        End Try

        Try
            AppState.ShortcutArguments = 詳細.arguments '属性文字列を取得する
        Catch ex As Exception
            AppState.ShortcutArguments = ""
        End Try

        Try
            AppState.ShortcutDescription = 詳細.Description 'ディスクリプションを取得
        Catch ex As Exception
            AppState.ShortcutDescription = ""
        End Try

        Try
            AppState.ShortcutHotkey = 詳細.Hotkey 'ホットキーを取得
        Catch ex As Exception
            AppState.ShortcutHotkey = ""
        End Try

        Try
            AppState.ShortcutWindowStyle = 詳細.windowstyle
        Catch ex As Exception
            AppState.ShortcutWindowStyle = 1
        End Try

        Try
            AppState.ShortcutWorkingDirectory = 詳細.WorkingDirectory
        Catch ex As Exception
            ' This fallback uses the target's folder, unlike the early-exit branch above, which
            ' uses the shortcut's own folder.
            AppState.ShortcutWorkingDirectory = IO.Path.GetDirectoryName(ショート先)
        End Try

        ショートディレクトリだった = False
        ' Either check sets the flag, so it is True for an existing file as well as an existing
        ' folder, and False for an empty or vanished target.
        If IO.File.Exists(ショートファイル名) = True Then ショートディレクトリだった = True
        If IO.Directory.Exists(ショートファイル名) = True Then ショートディレクトリだった = True

        ショート先アイコン = 詳細.Iconlocation.ToString
        ' ShortcutIconLocation keeps the full icon location, index included.
        AppState.ShortcutIconLocation = ショート先アイコン

        'ショート先アイコンは 0の場合に困るため、カンマまで取り出し
        Dim かんままので As String = 詳細.Iconlocation.ToString
        ' Scans backwards for the last comma and keeps everything before it, so "app.exe,3"
        ' becomes "app.exe". With no comma, 最後の位置 keeps the full length and the string is
        ' unchanged.
        Dim 最後の位置 As Integer = Len(かんままので)
        For lo As Integer = Len(かんままので) To 1 Step -1
            If Mid(かんままので, lo, 1) = "," Then
                最後の位置 = lo - 1
                ' Setting the counter to 1 ends the loop after this pass, so only the last comma
                ' counts.
                lo = 1
            End If
        Next
        かんままので = Mid(かんままので, 1, 最後の位置)
        ショート先アイコン = かんままので

    End Sub


    ''' <summary>
    ''' Opens or creates the shortcut at the save path, then sets the icon and the AppState
    ''' description, hotkey, window style and working directory, ignoring each property the object
    ''' rejects.
    ''' </summary>
    Public Sub WriteShortcut(ByVal ショート保存フルパス As Object, ByVal ショート先 As Object, ByVal ショート表示アイコン As Object) 'この関数lib

        Dim Shell As Object = CreateObject("WScript.Shell") 'シェル開始

        Dim BaseName As String = IO.Path.GetFileName(ショート先)
        Dim ExtName As String = IO.Path.GetFileNameWithoutExtension(ショート先)

        Dim ファイルフルパス As String = ショート保存フルパス

        Dim ショート先設定ファイル As Object
        Try
            ショート先設定ファイル = Shell.createshortcut(ファイルフルパス)
        Catch ex As Exception
            ' If the shortcut object cannot be created, nothing is written and the caller gets no
            ' error.
            Exit Sub
        End Try


        Try
            ショート先設定ファイル.iconlocation = ショート表示アイコン
        Catch ex As Exception

        End Try

        Try
            ショート先設定ファイル.Description = AppState.ShortcutDescription
        Catch ex As Exception

        End Try
        Try
            ショート先設定ファイル.Hotkey = AppState.ShortcutHotkey
        Catch ex As Exception

        End Try
        Try
            ショート先設定ファイル.windowstyle = AppState.ShortcutWindowStyle
        Catch ex As Exception

        End Try

        Try
            ショート先設定ファイル.WorkingDirectory = AppState.ShortcutWorkingDirectory
        Catch ex As Exception

        End Try

        ' Save sits in the same Try as the target, so a rejected target means nothing is written,
        ' and the error goes on to the caller, which has not been told the shortcut was written.
        Try
            ショート先設定ファイル.targetpath = ショート先
            ' An empty ShortcutArguments leaves any arguments already stored in an existing shortcut.
            If AppState.ShortcutArguments <> "" Then
                ショート先設定ファイル.arguments = AppState.ShortcutArguments
            End If
            ショート先設定ファイル.save() 'セーブ
        Catch ex As Exception
            Throw
        End Try

        ショート先設定ファイル = Nothing

    End Sub


    ''' <summary>
    ''' Takes only the first dropped path. For a .lnk, ReadShortcut resolves en to the shortcut's
    ''' target and also refills the AppState shortcut fields. The literals passed for the icon and
    ''' flag outputs discard what ReadShortcut writes to them. The result is True whenever the
    ''' function completes.
    ''' </summary>
    Private Function HandleFileDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) As Boolean 'この関数lib

        '1つだけドロップされても複数ファイル取得する

        Dim filename() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
        Dim en As String = ""
        ' Appending vbCrLf and then dropping the last two characters gives back filename(0)
        ' unchanged.
        Dim FN As String = filename(0) & vbCrLf

        Dim X As String 'ファイル名ではなくフルパスです
        X = Mid(FN, 1, Len(FN) - 2)
        en = X

        Dim E2 As String = IO.Path.GetExtension(X)
        If E2.ToLower = ".lnk" Then ' lnk はディレクトリを得ようとしたら属性自体を得られるのでそれを脱却してやらにゃいかん
            ReadShortcut(X, en, "", False)
            E2 = IO.Path.GetExtension(en)
        End If

        HandleFileDrop = False

        Return True
    End Function

    ''' <summary>
    ''' Searches LinkItems circularly, starting just after the previous match, for an item whose
    ''' FolderIndex equals TargetSelectedIndex, so repeated calls step through every matching link
    ''' in turn. With five items and _nextScanIndex 3, the order is 3, 4, 0, 1, 2.
    ''' </summary>
    Private Sub SelectNextLinkToTarget()
        Static _nextScanIndex As Integer = 0 '次に検索を始める項目の番号

        Dim 探す番号 As Integer = AppState.TargetSelectedIndex
        Dim 見つかった位置 As Integer = -1

        For 件 As Integer = 0 To AppState.LinkItems.Length - 1
            Dim 位置 As Integer = 件 + _nextScanIndex
            ' Wraps the position back into the array, repeating the subtraction as often as
            ' needed.
            Do While 位置 > AppState.LinkItems.Length - 1
                位置 = 位置 - AppState.LinkItems.Length
            Loop

            Dim 番号 As Integer = AppState.LinkItems(位置).FolderIndex
            ' The first match wins. It is recorded, the next start moves past it (wrapping to 0
            ' after the last item), and setting 件 to 100000 ends the loop.
            If 番号 = 探す番号 Then
                見つかった位置 = 位置
                _nextScanIndex = 位置 + 1
                If _nextScanIndex > AppState.LinkItems.Length - 1 Then
                    _nextScanIndex = 0
                End If
                件 = 100000
            End If
        Next

        ' An empty LinkItems or no match gives a beep and leaves the link selection and scroll
        ' untouched.
        If 見つかった位置 < 0 Then '見つからなかった場合
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Beep)
            Exit Sub
        End If

        Dim 表示位置 As Integer
        ' Maps the found item back to its displayed row through GetLinkIndexAtRow. If no row
        ' matches, 表示位置 keeps its default of 0.
        For 並び As Integer = 0 To AppState.LinkItems.Length - 1
            Dim 並び値 As Integer = GetLinkIndexAtRow(並び)
            If 並び値 = 見つかった位置 Then
                表示位置 = 並び
                並び = 100000
            End If
        Next

        ' The found row is brought to the top by setting the offset to row times LinkRowHeight, so
        ' row 4 with height 20 gives 80. AnimateLinkScroll is given the old and new offsets.
        Dim 移動元 As Integer = AppState.LinkScrollOffset
        AppState.LinkSelectedIndex = 見つかった位置
        AppState.LinkSelectedRow = 表示位置
        AppState.LinkScrollOffset = 表示位置 * AppState.LinkRowHeight
        Dim 移動先 As Integer = AppState.LinkScrollOffset
        AnimateLinkScroll(移動元, 移動先)
        RefreshPathStatus()

    End Sub

    ''' <summary>
    ''' A right press selects the row under the pointer at once. A left press only sets up scrollbar
    ''' dragging, double-click detection and speed capping, leaving selection to
    ''' OnTargetListMouseUp.
    ''' </summary>
    Private Sub OnTargetListMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFile.MouseDown

        _mouseDownX = e.X '現在のマウス位置を記録
        _mouseDownY = e.Y

        ' ShowPaths stays off while the button is down. OnTargetListMouseUp turns it back on only
        ' after a drag that leaves the list moving.
        AppState.ShowPaths = False
        _isScrollBarDrag = False
        _isMouseDown = True

        ' A press on the target list also stops the link list from coasting.
        If AppState.LinkScrollSpeed <> 0 Then '押し込められていた場合
            ' Floors LinkScrollOffset to a multiple of LinkRowHeight, so 37 with 5 rows becomes 35.
            AppState.LinkScrollOffset = Int(AppState.LinkScrollOffset / AppState.LinkRowHeight) * AppState.LinkRowHeight ' 押し込みをリセット
            AppState.LinkScrollSpeed = 0

            PictureBoxLink.Refresh()
        End If

        If e.Button = Windows.Forms.MouseButtons.Left Then

            ' Presses in the rightmost _scrollBarWidth pixels count as scrollbar presses, which
            ' the move and up handlers treat as jumps rather than drags.
            If e.X > PictureBoxFile.Width - _scrollBarWidth Then
                _isScrollBarDrag = True
            End If

            Static _lastClickTime As Date = DateAdd(DateInterval.Minute, -1, Now) '前回左クリックした時間

            'ダブルクリックかを調べるため
            '前回左クリックした時間と比較して500ミリ秒以内ならダブルクリック
            Dim 今 As Date = Now
            ' Times are reduced to milliseconds since midnight. A click at 12:00:01.200 after one
            ' at 12:00:00.900 gives 300, which counts as a double click. A difference that crosses
            ' midnight is taken a day on, so it stays positive. The static starts one minute back
            ' so that the first click never counts.
            Dim 開始 As Long = _lastClickTime.Millisecond + _lastClickTime.Second * 1000 + _lastClickTime.Minute * 1000 * 60 + _lastClickTime.Hour * 1000 * 3600 '開始 ＝時間でかく
            Dim 終了 As Long = 今.Millisecond + 今.Second * 1000 + 今.Minute * 1000 * 60 + 今.Hour * 1000 * 3600
            Dim 差 As Long = (終了 - 開始 + 86400000) Mod 86400000

            _lastClickTime = 今 '内容を更新

            ' The mouse-up of the first click has already set TargetSelectedIndex, so the second
            ' click looks for links belonging to the row just selected.
            If 差 < 500 Then 'ダブルクリック間隔であった場合
                SelectNextLinkToTarget()
            End If

            ' Caps a fast coasting speed at ±10 instead of stopping it, so -37 becomes -10.
            If Math.Abs(AppState.TargetScrollSpeed) > 10 Then

                AppState.TargetScrollSpeed = 10 * Math.Sign(AppState.TargetScrollSpeed)

            End If

        End If

        If e.Button = Windows.Forms.MouseButtons.Right Then

            ' Stops coasting and floors the offset to a row boundary, so the row below is computed
            ' from a settled offset.
            If AppState.TargetScrollSpeed <> 0 Then
                AppState.TargetScrollOffset = Int(AppState.TargetScrollOffset / AppState.TargetAndIconRowHeight) * AppState.TargetAndIconRowHeight
                AppState.TargetScrollSpeed = 0
            End If
            If AppState.TargetScrollSpeed = 0 Then

                ' SearchDepth under the pointer is (scroll offset + y) divided by the row height. Offset
                ' 120, y 45 and TargetAndIconRowHeight 30 give row 5, which is then clamped to the folder
                ' range.
                Dim R下った数 As Integer = Int((AppState.TargetScrollOffset + _mouseDownY) / AppState.TargetAndIconRowHeight)
                If R下った数 < 0 Then R下った数 = 0
                If R下った数 > AppState.TargetItems.Length - 1 Then R下った数 = AppState.TargetItems.Length - 1
                ' TargetSelectedRow is the displayed row, while TargetSelectedIndex is the item
                ' that GetTargetIndexAtRow maps to it.
                AppState.TargetSelectedRow = R下った数
                AppState.TargetSelectedIndex = Me.GetTargetIndexAtRow(R下った数)
                Dim Name As String = AppState.TargetItems(R下った数).Name

                PictureBoxFile.Refresh()
                RefreshPathStatus()

            End If
        End If


    End Sub

    ''' <summary>
    ''' Every time the pointer enters, focus moves to PictureBoxFile. PointerOverTargetList is set
    ''' here and cleared in OnTargetListMouseLeave.
    ''' </summary>
    Private Sub OnTargetListMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxFile.MouseEnter

        Panel全体.AutoScroll = False
        Panel全体.Refresh()
        AppState.PointerOverTargetList = True
        PictureBoxFile.Focus()

    End Sub

    Private Sub OnTargetListMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxFile.MouseLeave

        AppState.PointerOverTargetList = False

    End Sub

    Private Sub OnTargetListMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFile.MouseMove

        Dim CNOW_X As Integer = e.X
        Dim CNOW_Y As Integer = e.Y


        ' Drag input is ignored entirely while the lists are being reloaded.
        If AppState.IsReloadingLists = True Then
        Else

            If e.Button = Windows.Forms.MouseButtons.Left Then

                If _isScrollBarDrag = True Then

                    ' With InstantScroll, the list follows the pointer during the drag; otherwise
                    ' the same jump happens only on release, in OnTargetListMouseUp.
                    If _isMouseDown = True And AppState.InstantScroll = True Then
                        ' Maps the pointer's share of the control height onto the whole list
                        ' height: height 300, y 150 and 40 items of 30 give 0.5 × 40 × 30 = 600.
                        ' The / is floating division and the Integer assignment rounds, so the
                        ' next line floors the result to a row boundary.
                        Dim top As Integer = e.Y / PictureBoxFile.Height * AppState.TargetItems.Length * AppState.TargetAndIconRowHeight  '上から何番目に行くか

                        top = Int(top / AppState.TargetAndIconRowHeight) * AppState.TargetAndIconRowHeight

                        If top < 0 Then top = 0
                        ' The upper bound stops three rows before the end, so 40 items of 30 cap
                        ' the offset at 1110.
                        If top > (AppState.TargetItems.Length - 3) * AppState.TargetAndIconRowHeight Then top = (AppState.TargetItems.Length - 3) * AppState.TargetAndIconRowHeight

                        AnimateTargetScroll(AppState.TargetScrollOffset, top)

                    End If

                Else
                    ' Speed follows the distance from the press point, not the last move, so
                    ' holding still away from that point keeps the same speed.
                    If _mouseDownY - CNOW_Y <> 0 Then

                        Dim scale As Integer = 1 '一回の移動で何件動くか
                        If Math.Abs(_mouseDownY - CNOW_Y) > 250 Then scale = 32
                        ' Speed is minus the displacement divided by 8, times 32 beyond 250
                        ' pixels. Dragging 40 px down gives -5; dragging 300 px up gives 37.5 × 32
                        ' = 1200 before the MaxScrollSpeed clamp.
                        AppState.TargetScrollSpeed = -(CNOW_Y - _mouseDownY) / 2 / 4 * scale

                        If AppState.TargetScrollSpeed > AppState.MaxScrollSpeed Then
                            AppState.TargetScrollSpeed = AppState.MaxScrollSpeed
                        End If
                        If AppState.TargetScrollSpeed < -AppState.MaxScrollSpeed Then AppState.TargetScrollSpeed = -AppState.MaxScrollSpeed

                    End If


                End If

            End If

        End If


    End Sub

    ''' <summary>
    ''' A release counts as a click only at exactly the press coordinates; any movement makes it a
    ''' drag.
    ''' </summary>
    Private Sub OnTargetListMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFile.MouseUp
        _isMouseDown = False

        If e.X = _mouseDownX And e.Y = _mouseDownY Then
            ' Clicking a coasting list stops it: the offset is rounded to the nearest row and the
            ' speed set to 0. _isSnapping makes a re-entered call return at once, and the wait on
            ' _isAnimating holds the change until a running animation ends.
            If Math.Abs(AppState.TargetScrollSpeed) >= 1 Then

                If _isSnapping = True Then
                    Exit Sub

                End If

                Do While _isAnimating = True ' this is in yor UI thread class so it will hang the UI but it won't go on until the thread is done
                    System.Threading.Thread.Sleep(10)
                Loop

                _isSnapping = True

                ' Rounds to the nearest page boundary. With TargetAndIconRowHeight 30, an offset of 130
                ' becomes 120 and 140 becomes 150.
                AppState.TargetScrollOffset = Fix((AppState.TargetScrollOffset + AppState.TargetAndIconRowHeight / 2) / AppState.TargetAndIconRowHeight) * AppState.TargetAndIconRowHeight
                AppState.TargetScrollSpeed = 0
                PictureBoxFile.Refresh()

                _isSnapping = False

                Exit Sub
            End If
        End If


        If e.X > PictureBoxFile.Width - _scrollBarWidth Then 'つまみエリアがクリック

            ' With InstantScroll, OnTargetListMouseMove has already scrolled during the drag, so
            ' the release does nothing further.
            If AppState.InstantScroll = True Then '何もしない

            Else

                ' Applies the same proportional mapping and clamping as OnTargetListMouseMove,
                ' once, at release.
                Dim top As Integer = e.Y / PictureBoxFile.Height * AppState.TargetItems.Length * AppState.TargetAndIconRowHeight  '上から何番目に行くか

                top = Int(top / AppState.TargetAndIconRowHeight) * AppState.TargetAndIconRowHeight

                If top < 0 Then top = 0
                If top > (AppState.TargetItems.Length - 3) * AppState.TargetAndIconRowHeight Then top = (AppState.TargetItems.Length - 3) * AppState.TargetAndIconRowHeight

                AnimateTargetScroll(AppState.TargetScrollOffset, top)
                AppState.TargetScrollSpeed = 0

                Exit Sub

            End If

            '範囲内クリックならば
        ElseIf _mouseDownX = e.X And _mouseDownY = e.Y Then 'クリック処理

            ' Speeds of 1 or more were handled above, so here the speed is below 1 in magnitude. A
            ' still list selects the row under the press point as the right-button press does, but
            ' without RefreshPathStatus.
            If AppState.TargetScrollSpeed = 0 Then ' 動いていない場合

                Dim R下った数 As Integer = Int((AppState.TargetScrollOffset + _mouseDownY) / AppState.TargetAndIconRowHeight)
                If R下った数 < 0 Then R下った数 = 0
                If R下った数 > AppState.TargetItems.Length - 1 Then R下った数 = AppState.TargetItems.Length - 1
                AppState.TargetSelectedRow = R下った数
                AppState.TargetSelectedIndex = Me.GetTargetIndexAtRow(R下った数)
                Dim Name As String = AppState.TargetItems(R下った数).Name
                PictureBoxFile.Refresh()

            End If
            ' A nonzero speed here is under 1 in magnitude and is set to its sign, ±1.
            If AppState.TargetScrollSpeed <> 0 Then '動いていた場合
                AppState.TargetScrollSpeed = Math.Sign(AppState.TargetScrollSpeed)
                Exit Sub
            End If

            Exit Sub

        ElseIf AppState.TargetScrollSpeed <> 0 Then '動いていた場合

            ' Paths reappear only after a release away from the press point while the list is
            ' still moving; a drag that ends at speed 0 leaves them hidden.
            AppState.ShowPaths = True


        End If

    End Sub

End Class
