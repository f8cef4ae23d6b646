' Handles the icon list's context menu: opening or inspecting the selected icon file, checking and
' unchecking entries in bulk, and deleting one entry or all checked entries through
' AppState.RecycleBin; MoveSelection scrolls the link list's selection. Every handler reads and
' writes the shared AppState arrays and picks the current entry through
' AppState.IconSelectedIndex, or through LinkSelectedRow and LinkSelectedIndex for the link list.
' OnIconMenuOpening sets which items are enabled before any click handler runs, and DeleteIcon
' checks the same refusal rules again at click time. The check handlers follow each IsChecked
' change with UpdateIconCountLabel and a PictureBoxIcon refresh so the count and the drawing match
' the array.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts on the current entry at index AppState.IconSelectedIndex and opens it with its associated
    ''' program only for .ico or .icon files. Every rejection shows the same failure message.
    ''' </summary>
    Private Sub OpenIconFile(ByVal 送り主 As Object, ByVal e As System.EventArgs) Handles アイコンを開くToolStripMenuItem.Click
        Dim I_Path As String
        Dim I_Ext As String
        I_Path = AppState.IconItems(AppState.IconSelectedIndex).Path 'ファイルパス
        ' Paths for which CountPathSeparators returns 1 or less are rejected before any
        ' file-system call is made.
        If CountPathSeparators(I_Path) <= 1 Then
            MsgBox("失敗しました")
            Exit Sub
        End If
        If Not File.Exists(I_Path) Then
            MsgBox("失敗しました")
            Exit Sub
        End If
        ' Path.GetExtension includes the leading dot and returns an empty string when the name has
        ' no extension, so "" here means there is nothing to test.
        I_Ext = Path.GetExtension(I_Path)
        If I_Ext = "" Then
            MsgBox("失敗しました")
            Exit Sub
        End If
        ' ToLower makes the test case-insensitive, so "Icon.ICO" is accepted; every other
        ' extension ends in the failure message without starting anything.
        If (I_Ext.ToLower = ".ico") Or (I_Ext.ToLower = ".icon") Then
            Try
                System.Diagnostics.Process.Start(I_Path)
            Catch ex As Exception
                MsgBox("失敗しました")
                Exit Sub
            End Try
        Else
            MsgBox("失敗しました")
            Exit Sub
        End If


    End Sub


    ''' <summary>
    ''' Returns silently when WindowsVersionName is "XP"; OnIconMenuOpening hides this menu item in that case.
    ''' </summary>
    Private Sub ShowIconFileDetails(ByVal 送り主 As Object, ByVal e As System.EventArgs) Handles アイコンの詳細情報ToolStripMenuItem.Click
        Dim I_Path As String
        Dim I_Ext As String
        If AppState.WindowsVersionName = "XP" Then Exit Sub
        I_Path = AppState.IconItems(AppState.IconSelectedIndex).Path 'ファイルパス
        ' These are the same checks as in OpenIconFile, but the extension test comes before
        ' File.Exists and any extension is accepted.
        If CountPathSeparators(I_Path) <= 1 Then
            MsgBox("失敗しました")
            Exit Sub
        End If
        I_Ext = Path.GetExtension(I_Path)
        If I_Ext = "" Then
            MsgBox("失敗しました")
            Exit Sub
        End If
        If Not File.Exists(I_Path) Then
            MsgBox("失敗しました")
            Exit Sub
        End If

        Try
            ' The path is wrapped in double quotes so that a path containing spaces reaches
            ' AppState.FileDetailsExeName as a single argument.
            System.Diagnostics.Process.Start(AppState.FileDetailsExeName, """" & I_Path & """")
        Catch ex As Exception
            MsgBox("失敗しました")
            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Checks every existing entry that is not shared and has UseCount 0; while _ignoreVsIcons is
    ''' on, Visual Studio icons keep whatever state they had. Entries that are already checked stay
    ''' checked, because nothing here sets IsChecked to False.
    ''' </summary>
    Private Sub CheckUnusedIcons(ByVal 送り主 As Object, ByVal e As System.EventArgs) Handles 未使用アイコンにチェックいれるToolStripMenuItem.Click
        Dim I_CntH As Integer

        '表示チェックON
        For I_CntH = 0 To AppState.IconItems.Length - 1
            If AppState.IconItems(I_CntH).Exists = True Then
                If (AppState.IconItems(I_CntH).IsShared = False) And (AppState.IconItems(I_CntH).UseCount = 0) Then
                    If Me._ignoreVsIcons = True Then
                        If AppState.IconItems(I_CntH).IsVisualStudioIcon = False Then
                            AppState.IconItems(I_CntH).IsChecked = True
                        End If
                    Else
                        AppState.IconItems(I_CntH).IsChecked = True
                    End If
                End If

            End If

        Next

        UpdateIconCountLabel()
        PictureBoxIcon.Refresh()

    End Sub

    Private Sub UncheckAllIcons(ByVal 送り主 As Object, ByVal e As System.EventArgs) Handles 全アイコンのチェックを外すToolStripMenuItem.Click
        Dim I_CntH As Integer

        '表示チェックOFF
        For I_CntH = 0 To AppState.IconItems.Length - 1
            ' IsChecked is cleared on every entry, including entries whose file no longer exists.
            AppState.IconItems(I_CntH).IsChecked = False
        Next

        PictureBoxIcon.Refresh()
        UpdateIconCountLabel()

    End Sub

    Private Sub ToggleIgnoreVsIcons(ByVal 送り主 As Object, ByVal e As System.EventArgs) Handles VisualStudioのアイコンを無視するToolStripMenuItem.Click
        Dim I_CntH As Integer

        Me._ignoreVsIcons = Not Me._ignoreVsIcons
        Me.VisualStudioのアイコンを無視するToolStripMenuItem.Checked = Me._ignoreVsIcons
        ' Turning the flag on unchecks every Visual Studio icon; turning it off leaves all checks
        ' as they are, so the earlier checks are not restored.
        If Me._ignoreVsIcons = True Then
            For I_CntH = 0 To AppState.IconItems.Length - 1
                If AppState.IconItems(I_CntH).IsVisualStudioIcon = True Then
                    AppState.IconItems(I_CntH).IsChecked = False
                End If
            Next
        End If

        UpdateIconCountLabel()
        PictureBoxIcon.Refresh()
        UpdateIconCountLabel()


    End Sub

    ''' <summary>
    ''' The four "cannot delete" rules here match DeleteCheckedIcons and the アイコン1行を削除ToolStripMenuItem enabling in
    ''' OnIconMenuOpening, so a change must be made in all three places.
    ''' </summary>
    Private Sub DeleteIcon(ByVal 送り主 As Object, ByVal e As System.EventArgs) Handles アイコン1行を削除ToolStripMenuItem.Click
        Dim bl As Boolean
        Dim I_FilePath As String

        '出来ないのチェック
        bl = False
        ' bl collects the four refusal reasons, and any one of them stops the delete before the
        ' confirmation prompt appears.
        If AppState.IconItems(AppState.IconSelectedIndex).Exists = False Then bl = True
        If AppState.IconItems(AppState.IconSelectedIndex).IsShared = True Then bl = True
        If AppState.IconItems(AppState.IconSelectedIndex).IsVisualStudioIcon = True And Me._ignoreVsIcons = True Then bl = True
        If AppState.IconItems(AppState.IconSelectedIndex).UseCount >= 1 Then bl = True
        If bl = True Then
            MsgBox("この行は削除できません")
            Exit Sub
        End If

        '今選択しているアイコンを削除する
        If MsgBox("この項目を削除しますか", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
            '継続

        Else
            Exit Sub
        End If

        I_FilePath = AppState.IconItems(AppState.IconSelectedIndex).Path

        ' The progress text is held in AppState and reaches the window only when UpdateElapsedTime
        ' copies it, so these fields are set before that call.
        AppState.ProgressCaption = "アイコン削除"
        AppState.ProgressMessage = "アイコン削除中"
        AppState.ProgressDetail = I_FilePath
        AppState.ProgressCountText = ""
        AppState.ProgressWindow.Show()
        AppState.ProgressWindow.CenterOnScreen()
        AppState.ProgressWindow.UpdateElapsedTime()

        bl = False
        ' If the file is already gone, nothing is moved and bl stays False, so the final check
        ' reports the delete as successful.
        If File.Exists(I_FilePath) = True Then

            Dim I_Idx As Integer
            ' The index is taken once, so the entry marked as deleted is the one whose path was
            ' passed to MoveToRecycleBin.
            I_Idx = AppState.IconSelectedIndex
            Try
                ' When _moveFilesToTrash is False, no file is touched; the file still exists at
                ' the end and the delete is reported as failed.
                If Me._moveFilesToTrash = True Then
                    AppState.RecycleBin.MoveToRecycleBin(I_FilePath)
                    ' The 200 ms pause comes before File.Exists is checked again; only when the
                    ' file is gone does the entry get the default thumbnail and become missing and
                    ' unchecked.
                    System.Threading.Thread.Sleep(200)
                    If Not File.Exists(I_FilePath) Then
                        ' Clone gives this entry its own copy of DefaultIcon instead of the shared
                        ' Bitmap.
                        AppState.IconItems(I_Idx).Thumbnail = CType(Me.DefaultIcon.Clone(), Bitmap)
                        AppState.IconItems(I_Idx).Exists = False
                        AppState.IconItems(I_Idx).IsChecked = False
                    End If

                End If
            Catch ex As Exception
                ' An exception only sets bl; the lists are still rebuilt below before the result
                ' is shown.
                bl = True
            End Try

        End If

        ' Both picture boxes stay disabled while the lists are marked as reloading and re-sorted,
        ' and they are enabled again together below.
        PictureBoxIcon.Enabled = False
        PictureBoxLink.Enabled = False

        '短切する
        Me.SelectNextLinkUsingIcon()

        '読込中にする
        AppState.IsReloadingLists = True

        AppState.ProgressWindow.Show()
        AppState.ProgressWindow.CenterOnScreen()
        ' Thread.Sleep blocks the UI thread, so TickTimer cannot update the progress window during
        ' these pauses; only the explicit UpdateElapsedTime call repaints it.
        System.Threading.Thread.Sleep(2000)
        AppState.ProgressWindow.Show()
        AppState.ProgressWindow.CenterOnScreen()

        AppState.ProgressCaption = "短切削除"
        AppState.ProgressMessage = "短切削除終了"
        AppState.ProgressDetail = ""
        AppState.ProgressCountText = ""
        AppState.ProgressWindow.UpdateElapsedTime()
        System.Threading.Thread.Sleep(2000)

        '一覧表の再取得
        Me.SortIcons()
        ' IsReloadingLists is cleared before the second SelectNextLinkUsingIcon call, so that call
        ' runs with the lists marked as loaded, unlike the call made before SortIcons.
        AppState.IsReloadingLists = False
        Me.SelectNextLinkUsingIcon()
        PictureBoxIcon.Refresh()
        Me.UpdateIconCountLabel()
        PictureBoxIcon.Enabled = True
        PictureBoxLink.Enabled = True
        AppState.IsReloadingLists = False
        AppState.ProgressWindow.Hide()

        ' A file still there after the move was not deleted either.
        If File.Exists(I_FilePath) Then bl = True
        If bl Then
            MsgBox("削除に失敗しました")
        Else
            MsgBox("削除しました")
        End If
    End Sub

    ''' <summary>
    ''' Makes two passes over IconItems with the same four refusal rules. The first pass only counts
    ''' eligible checked entries into I_MoveCnt for the prompt; the second moves each eligible file
    ''' and reports progress. Unlike DeleteIcon, these rules block an entry on IsFolder rather than
    ''' IsShared.
    ''' </summary>
    Private Sub DeleteCheckedIcons(ByVal 送り主 As Object, ByVal e As System.EventArgs) Handles チェックのあるアイコンを全部削除ToolStripMenuItem.Click
        Dim I_CntH As Integer
        Dim I_CntF As Integer
        Dim I_MoveCnt As Integer
        I_MoveCnt = 0
        Dim I_MosCnt As Integer
        I_MosCnt = 0
        Dim bl As Boolean


        '出来ないのチェック
        For I_CntH = 0 To AppState.IconItems.Length - 1
            If AppState.IconItems(I_CntH).IsChecked = True Then

                bl = False
                If AppState.IconItems(I_CntH).Exists = False Then bl = True
                If AppState.IconItems(I_CntH).IsFolder = True Then bl = True
                If AppState.IconItems(I_CntH).IsVisualStudioIcon = True And Me._ignoreVsIcons = True Then bl = True
                If AppState.IconItems(I_CntH).UseCount >= 1 Then bl = True
                If bl = False Then
                    I_MoveCnt = I_MoveCnt + 1
                End If

            End If
        Next

        ' With zero eligible entries the handler ends before any control is disabled or the
        ' progress window is shown.
        If I_MoveCnt = 0 Then
            MsgBox("選択項目のアイコンがないので削除できません")
            Exit Sub
        End If

        If MsgBox("選択項目のアイコン" & I_MoveCnt & " 個を全て削除しますか", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
            '継続

        Else
            Exit Sub
        End If

        PictureBoxFile.Enabled = False
        PictureBoxIcon.Enabled = False
        PictureBoxLink.Enabled = False

        AppState.ProgressCaption = "アイコン削除"
        AppState.ProgressMessage = "アイコン削除中"
        AppState.ProgressDetail = ""
        AppState.ProgressCountText = ""
        AppState.ProgressWindow.Show()
        AppState.ProgressWindow.CenterOnScreen()
        AppState.ProgressWindow.UpdateElapsedTime()


        Dim bl_Err As Boolean
        bl_Err = False

        I_MosCnt = 0
        Dim I_ErrCnt As Integer

        I_ErrCnt = 0
        For I_CntF = 0 To AppState.IconItems.Length - 1

            Dim I_FilePath As String
            I_FilePath = AppState.IconItems(I_CntF).Path

            If AppState.IconItems(I_CntF).IsChecked = True Then

                bl = False
                If AppState.IconItems(I_CntF).Exists = False Then bl = True
                If AppState.IconItems(I_CntF).IsFolder = True Then bl = True
                If AppState.IconItems(I_CntF).IsVisualStudioIcon = True And Me._ignoreVsIcons = True Then bl = True
                If AppState.IconItems(I_CntF).UseCount >= 1 Then bl = True

                If bl = False Then

                    ' An eligible entry whose file is already missing is skipped without being
                    ' counted, so I_MosCnt + I_ErrCnt can finish below I_MoveCnt.
                    If File.Exists(I_FilePath) = True Then

                        Try


                            If Me._moveFilesToTrash = True Then
                                AppState.RecycleBin.MoveToRecycleBin(I_FilePath)

                                If Not File.Exists(I_FilePath) Then
                                    AppState.IconItems(I_CntF).Thumbnail = CType(Me.DefaultIcon.Clone(), Bitmap)
                                    AppState.IconItems(I_CntF).Exists = False
                                    AppState.IconItems(I_CntF).IsChecked = False
                                    ' I_MosCnt counts only entries whose file is gone after
                                    ' MoveToRecycleBin. I_ErrCnt counts only exceptions. A file that
                                    ' survives without an exception adds to neither.
                                    I_MosCnt = I_MosCnt + 1
                                End If
                            End If

                        Catch ex As Exception
                            I_ErrCnt = I_ErrCnt + 1
                            bl_Err = True
                        End Try


                    End If

                End If

                ' The progress shows "+done/total", where done is successes plus exceptions; for
                ' example, 3 moved and 1 exception out of 5 eligible gives "+4/5". It is updated
                ' for every checked entry, eligible or not, and DoEvents lets the window repaint
                ' between files.
                AppState.ProgressCountText = "+" & (I_MosCnt + I_ErrCnt)
                AppState.ProgressCountText = AppState.ProgressCountText & "/" & I_MoveCnt
                AppState.ProgressMessage = I_FilePath
                AppState.ProgressDetail = ""
                AppState.ProgressWindow.UpdateElapsedTime()
                Application.DoEvents()
            End If

        Next


        System.Threading.Thread.Sleep(2000)

        AppState.ProgressWindow.Show()
        AppState.ProgressWindow.CenterOnScreen()

        AppState.ProgressCaption = "アイコン削除"
        AppState.ProgressMessage = "アイコン削除終了"
        AppState.ProgressDetail = ""
        AppState.ProgressCountText = ""
        AppState.ProgressWindow.UpdateElapsedTime()

        '短切する
        System.Threading.Thread.Sleep(2000)
        ' BuildIconList and SortLinks run on every batch delete, after the finishing progress text
        ' is set and before the window is hidden.
        Me.BuildIconList()
        Me.SortLinks()

        ' SortIcons runs here only when IconSurveyEnabled is True.
        If AppState.IconSurveyEnabled = True Then
            Me.SortIcons()
        End If


        AppState.ProgressWindow.Hide()

        'アイコン一覧作成
        Me.UpdateIconCountLabel()

        PictureBoxFile.Enabled = True
        PictureBoxIcon.Enabled = True
        PictureBoxLink.Enabled = True
        AppState.IsReloadingLists = False

        '順序も作成
        Me.SelectNextLinkToTarget()
        Me.JumpToSelectedLinkTarget()
        Me.SelectNextLinkToTarget()


        Dim s_Msg As String
        ' The total in the mixed message is Me._checkedCount, not I_MoveCnt. When no exception
        ' occurred, only the success count is shown; for example, 5 moved with 0 errors gives the
        ' short message with 5.
        s_Msg = "チェックの入った " & Me._checkedCount & " 個の内 " & I_MosCnt & " 個の削除に成功し、" & I_ErrCnt & " 個の削除に失敗しました"
        If I_ErrCnt = 0 Then
            s_Msg = I_MosCnt & "個のアイコンを削除しました"
        End If
        MsgBox(s_Msg)

    End Sub

    ''' <summary>
    ''' Sets the label and the enabled state of the items from the entry at IconSelectedIndex each
    ''' time the menu opens.
    ''' </summary>
    Private Sub OnIconMenuOpening(ByVal 送り主 As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripIcon.Opening
        Dim I_FileP As String
        Dim I_FileN As String
        Dim I_FileExt As String

        I_FileP = AppState.IconItems(AppState.IconSelectedIndex).Path
        I_FileN = AppState.IconItems(AppState.IconSelectedIndex).Name
        ' An empty or single-space name, or an Extension equal to a single space, shows the
        ' placeholder label; otherwise the label is the name followed by Extension, so Name "app"
        ' with Extension ".ico" gives "app.ico".
        If I_FileN = "" Then
            I_FileN = "アイコン名なし"
        ElseIf I_FileN = " " Then
            I_FileN = "アイコン名なし"
        ElseIf AppState.IconItems(AppState.IconSelectedIndex).Extension = " " Then
            I_FileN = "アイコン名なし"
        Else
            I_FileN = I_FileN & AppState.IconItems(AppState.IconSelectedIndex).Extension
        End If
        アイコン名ToolStripMenuItem.Text = I_FileN

        ' Batch delete is enabled only when _checkedIconCount is non-zero.
        If Me._checkedIconCount = 0 Then
            チェックのあるアイコンを全部削除ToolStripMenuItem.Enabled = False
        Else
            チェックのあるアイコンを全部削除ToolStripMenuItem.Enabled = True
        End If

        ' This ElseIf chain applies the same four refusals as DeleteIcon, so the item is enabled
        ' only for an existing, unshared, unused entry that is not an ignored Visual Studio icon.
        If AppState.IconItems(AppState.IconSelectedIndex).Exists = False Then
            アイコン1行を削除ToolStripMenuItem.Enabled = False
        ElseIf AppState.IconItems(AppState.IconSelectedIndex).IsShared = True Then
            アイコン1行を削除ToolStripMenuItem.Enabled = False
        ElseIf AppState.IconItems(AppState.IconSelectedIndex).UseCount >= 1 Then
            アイコン1行を削除ToolStripMenuItem.Enabled = False
        ElseIf AppState.IconItems(AppState.IconSelectedIndex).IsVisualStudioIcon = True And Me._ignoreVsIcons = True Then
            アイコン1行を削除ToolStripMenuItem.Enabled = False
        Else
            アイコン1行を削除ToolStripMenuItem.Enabled = True
        End If

        ' アイコンのあるフォルダ開くToolStripMenuItemアイコンから starts disabled and is enabled only when the path has an extension and its
        ' directory exists.
        アイコンのあるフォルダ開くToolStripMenuItemアイコンから.Enabled = False


        '拡張子を取得する
        I_FileExt = ""
        ' With 1 or fewer separators, the extension and directory are never examined, so both the
        ' details item and the folder item stay disabled.
        If CountPathSeparators(I_FileP) <= 1 Then

            アイコンの詳細情報ToolStripMenuItem.Enabled = False
        Else

            I_FileExt = Path.GetExtension(I_FileP)
            Dim I_FileD As String
            I_FileD = ""
            Try
                ' If GetDirectoryName throws, the catch lets the handler go on with an empty
                ' directory string.
                I_FileD = Path.GetDirectoryName(I_FileP)

            Catch ex As Exception
                I_FileD = ""
            End Try

            If I_FileExt = "" Then
                アイコンの詳細情報ToolStripMenuItem.Enabled = False
            Else
                If File.Exists(I_FileP) = False Then
                    アイコンの詳細情報ToolStripMenuItem.Enabled = False
                Else
                    アイコンの詳細情報ToolStripMenuItem.Enabled = True
                End If
                If Directory.Exists(I_FileD) = True Then
                    アイコンのあるフォルダ開くToolStripMenuItemアイコンから.Enabled = True
                End If
            End If

        End If

        ' On XP the details item is hidden rather than disabled, which matches the early return in
        ' ShowIconFileDetails. On other versions, Depth <= 1 or a missing entry disables it even
        ' after the file checks above enabled it.
        If AppState.WindowsVersionName = "XP" Then
            アイコンの詳細情報ToolStripMenuItem.Visible = False
        Else


            If AppState.IconItems(AppState.IconSelectedIndex).Depth <= 1 Then
                アイコンの詳細情報ToolStripMenuItem.Enabled = False
            ElseIf AppState.IconItems(AppState.IconSelectedIndex).Exists = False Then
                アイコンの詳細情報ToolStripMenuItem.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Scans from AppState.LinkSelectedRow forward when I_Y is below _selectedRowY, otherwise backward, while
    ''' entries share the group key (sorted) or the folder name (unsorted). Setting I_Cnt to I_End
    ''' makes the next step leave the loop.
    ''' </summary>
    Private Sub MoveSelection(ByVal I_Y As Integer)
        Dim I_End As Integer
        Dim I_Found As Integer
        Dim I_Step As Integer
        Dim I_NewY As Integer
        Dim I_OldY As Integer
        Dim I_Cnt As Integer
        Dim I_Sort As Integer
        Dim s_Name As String
        Dim s_Key As String
        Dim s_Key2 As String
        Dim s_Name2 As String

        ' s_Key and s_Name come from the current selection, and the scan starts at LinkSelectedRow
        ' itself.
        s_Key = AppState.LinkItems(AppState.LinkSelectedIndex).DisplayName
        s_Name = AppState.TargetItems(AppState.LinkItems(AppState.LinkSelectedIndex).FolderIndex).Name
        I_Step = -1
        I_End = 0
        ' An I_Y equal to _selectedRowY counts as upward, because only a strictly greater value
        ' selects the forward scan.
        If I_Y > Me._selectedRowY Then
            I_End = AppState.LinkItems.Length - 1
            I_Step = 1
        End If
        I_Found = AppState.LinkSelectedRow

        For I_Cnt = AppState.LinkSelectedRow To I_End Step I_Step
            I_Sort = GetLinkIndexAtRow(I_Cnt)
            If AppState.ShowShortcutNames Then
                s_Key2 = AppState.LinkItems(I_Sort).DisplayName
                If s_Key = s_Key2 Then
                    I_Found = I_Cnt
                Else
                    I_Cnt = I_End
                End If
            Else
                s_Name2 = AppState.TargetItems(AppState.LinkItems(I_Sort).FolderIndex).Name
                If s_Name = s_Name2 Then
                    I_Found = I_Cnt
                Else
                    I_Cnt = I_End
                End If
            End If
        Next

        ' No neighbour matched, so the view scrolls one LinkRowHeight unit and LinkSelectedRow moves by one.
        If I_Found = AppState.LinkSelectedRow Then
            ' For example, with LinkScrollOffset 60 and LinkRowHeight 20, moving down gives 80,
            ' capped at the scroll limit, and moving up gives 40, floored at 0.
            I_OldY = AppState.LinkScrollOffset
            If I_Step >= 1 Then
                I_NewY = I_OldY + AppState.LinkRowHeight
                ' The scroll limit is (LinkSortOrders.Length - 3) * LinkRowHeight; with 10 bounds
                ' and 20 rows that is 140.
                If I_NewY > (AppState.LinkSortOrders.Length - 1 - 2) * AppState.LinkRowHeight Then
                    I_NewY = (AppState.LinkSortOrders.Length - 1 - 2) * AppState.LinkRowHeight
                End If
                AnimateLinkScroll(I_OldY, I_NewY)
                AppState.LinkSelectedRow = I_Found + 1
            Else
                I_NewY = I_OldY - AppState.LinkRowHeight
                If I_NewY < 0 Then
                    I_NewY = 0
                End If
                AnimateLinkScroll(I_OldY, I_NewY)
                AppState.LinkSelectedRow = I_Found - 1
            End If
            ' These clamps keep LinkSelectedRow inside LinkSortOrders when the one-row move passes
            ' either end; for example, row 0 moving up stays at 0.
            If AppState.LinkSelectedRow < 0 Then
                AppState.LinkSelectedRow = 0
            End If
            If AppState.LinkSelectedRow > AppState.LinkSortOrders.Length - 1 Then
                AppState.LinkSelectedRow = AppState.LinkSortOrders.Length - 1
            End If
            ' LinkSelectedIndex is always re-derived from LinkSelectedRow through GetLinkIndexAtRow so the two stay consistent.
            AppState.LinkSelectedIndex = GetLinkIndexAtRow(AppState.LinkSelectedRow)
            PictureBoxLink.Refresh()
            Exit Sub
        End If

        I_OldY = AppState.LinkScrollOffset
        ' Both directions subtract one row: with I_Found 5 and LinkRowHeight 20 the offset is 100
        ' - 20 = 80, which is then clamped between 0 and the scroll limit.
        I_NewY = I_Found * AppState.LinkRowHeight
        If I_Step = -1 Then
            I_NewY = I_NewY - AppState.LinkRowHeight
        End If
        If I_Step = 1 Then
            I_NewY = I_NewY - AppState.LinkRowHeight
        End If
        If I_NewY < 0 Then
            I_NewY = 0
        End If
        If I_NewY > (AppState.LinkSortOrders.Length - 1 - 2) * AppState.LinkRowHeight Then
            I_NewY = (AppState.LinkSortOrders.Length - 1 - 2) * AppState.LinkRowHeight
        End If
        ' AnimateLinkScroll runs before the selection fields change, and PictureBoxLink.Refresh
        ' comes last so the final draw uses the new selection.
        AnimateLinkScroll(I_OldY, I_NewY)
        AppState.LinkSelectedRow = I_Found
        If AppState.LinkSelectedRow < 0 Then
            AppState.LinkSelectedRow = 0
        End If
        If AppState.LinkSelectedRow > AppState.LinkSortOrders.Length - 1 Then
            AppState.LinkSelectedRow = AppState.LinkSortOrders.Length - 1
        End If
        AppState.LinkSelectedIndex = GetLinkIndexAtRow(AppState.LinkSelectedRow)
        PictureBoxLink.Refresh()

    End Sub

End Class
