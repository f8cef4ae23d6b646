' Handles the marking and deletion of link entries, the context menu for the selected target, and
' the search-criteria panel of the main window. Links are marked through IsSelected on
' AppState.LinkItems. Checkbox handlers act like buttons: they run when checked and uncheck
' themselves afterwards, and menu items trigger them by checking those boxes. DeleteCheckedLinks
' passes each marked .lnk file to AppState.RecycleBin, then compacts LinkItems and _entryPaths in
' step and re-sorts the lists. The file context menu saves the selected target path in
' AppState.ContextTargetPath when it opens, and its commands read that value later. The criteria
' combo box enables one group of inputs and sets AppState.SearchField, after which
' UpdateSearchConditionLabel copies that group's values into AppState and rebuilds both condition
' labels; the date handlers also keep each start month no later than its end month.
Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Runs when CheckBox消したい候補を全て削除 becomes checked, either directly or through CheckDeleteFlag.
    ''' The box is set back to unchecked when the user cancels, when nothing is marked, and at the
    ''' end of a run. Each reset fires this handler again, but it returns at the Checked test below.
    ''' </summary>
    Private Sub DeleteCheckedLinks(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox消したい候補を全て削除.CheckedChanged
        If _isStartingUp = True Then Exit Sub
        If CheckBox消したい候補を全て削除.Checked = False Then Exit Sub
        Dim checkedCount As Integer = 0
        Dim index As Integer
        ' This pass only counts marked entries. The count drives the confirmation prompt and is
        ' the denominator of the progress text.
        For index = 0 To AppState.LinkItems.Length - 1
            With AppState.LinkItems(index)
                If .IsSelected = True Then checkedCount = checkedCount + 1
            End With
        Next
        ' With nothing marked, the box is cleared and the handler returns before any dialog is
        ' shown.
        If checkedCount = 0 Then CheckBox消したい候補を全て削除.Checked = False : Exit Sub
        If MsgBox("チェックの付いた削除候補 " & checkedCount & "個 を全て削除(ゴミ箱へ移動)しますか", MsgBoxStyle.YesNo) = MsgBoxResult.No Then CheckBox消したい候補を全て削除.Checked = False : Exit Sub
        ' The three picture boxes stay disabled while DoEvents runs below and the arrays are
        ' rewritten, so they cannot take clicks until they are re-enabled near the end.
        PictureBoxFile.Enabled = False
        PictureBoxIcon.Enabled = False
        PictureBoxLink.Enabled = False
        AppState.ProgressCaption = "短切削除"
        AppState.ProgressMessage = "短切削除中"
        AppState.ProgressDetail = "削除数 " & checkedCount
        AppState.ProgressCountText = ""
        AppState.ProgressWindow.Show()
        AppState.ProgressWindow.CenterOnScreen()
        AppState.ProgressWindow.UpdateElapsedTime()


        ' deletedFlags runs parallel to LinkItems and records which entries the compaction pass
        ' must remove. emptiedFolders runs parallel to TargetItems.
        Dim deletedFlags(AppState.LinkItems.Length - 1) As Boolean
        Dim emptiedFolders(AppState.TargetItems.Length - 1) As Boolean
        Dim deletedList As String = ""
        Dim successCount As Integer = 0
        Dim failCount As Integer = 0
        Dim itemIndex As Integer
        For itemIndex = 0 To AppState.LinkItems.Length - 1
            If AppState.LinkItems(itemIndex).IsSelected = True Then
                Dim linkPath As String = AppState.LinkItems(itemIndex).LinkPath
                ' A marked link whose .lnk file no longer exists is skipped here: it is not
                ' counted as a success or a failure, it is not flagged, and it stays in the list
                ' with its mark.
                If System.IO.File.Exists(linkPath) = True Then
                    Try
                        ' The move is attempted only when _moveFilesToTrash is set. Only a thrown
                        ' exception counts as a failure.
                        If _moveFilesToTrash = True Then AppState.RecycleBin.MoveToRecycleBin(linkPath) : successCount = successCount + 1
                    Catch ex As Exception
                        failCount = failCount + 1
                    End Try
                    Dim folderIndex As Integer
                    ' FolderIndex is used as an index into AppState.TargetItems, so it must lie
                    ' within that array.
                    folderIndex = AppState.LinkItems(itemIndex).FolderIndex

                    ' UseCount drops by one per removed link and never goes below zero. A folder that
                    ' reaches zero is recorded in emptiedFolders.
                    If AppState.TargetItems(folderIndex).UseCount > 0 Then
                        AppState.TargetItems(folderIndex).UseCount = AppState.TargetItems(folderIndex).UseCount - 1
                        If AppState.TargetItems(folderIndex).UseCount <= 0 Then
                            emptiedFolders(folderIndex) = True
                        End If
                    End If

                    ' The entry is flagged for removal whenever its file existed, whatever the
                    ' outcome of the move above.
                    deletedFlags(itemIndex) = True
                    deletedList = deletedList & linkPath & vbCrLf
                End If
                ' Numeric + binds before &, so the counts are added first. For example, 2
                ' successes and 1 failure out of 5 marked give "+3/5". Skipped missing files add
                ' nothing to the first number.
                AppState.ProgressCountText = "+" & successCount + failCount
                AppState.ProgressCountText = AppState.ProgressCountText & "/" & checkedCount
                AppState.ProgressMessage = linkPath
                AppState.ProgressDetail = ""
                AppState.ProgressWindow.UpdateElapsedTime()
                ' DoEvents lets the progress window repaint and pending messages run between
                ' items, because the loop runs on the UI thread.
                Application.DoEvents()
            End If
        Next

        JumpToSelectedLinkTarget()
        AppState.IsReloadingLists = True
        AppState.ProgressWindow.Show()
        AppState.ProgressWindow.CenterOnScreen()

        Dim removedCount As Integer = 0
        ' The loop runs from the last index down. Removing an entry shifts only the entries after
        ' it, which have already been visited, so deletedFlags(itemIndex) still refers to the
        ' entry now at itemIndex. For example, with 5 entries flagged at 1 and 3, index 3 takes
        ' entry 4, then index 1 takes entries 2, 3 and 4. Slots 0 to 2 then hold original entries
        ' 0, 2 and 4.
        For itemIndex = AppState.LinkItems.Length - 1 To 0 Step -1
            If deletedFlags(itemIndex) = True Then
                Dim shiftIndex As Integer
                ' Each later entry moves down one slot in LinkItems and _entryPaths together,
                ' which keeps the two arrays aligned. The last slot keeps a duplicate until the
                ' ReDim below trims it.
                For shiftIndex = itemIndex To AppState.LinkItems.Length - 2
                    AppState.LinkItems(shiftIndex) = AppState.LinkItems(shiftIndex + 1)
                    _entryPaths(shiftIndex) = _entryPaths(shiftIndex + 1)
                Next
                _linkCount = _linkCount - 1
                removedCount = removedCount + 1
            End If
        Next
        ' _linkCount ends as the highest index of the surviving entries. With 5 entries and 2
        ' removed, it is 5 - 1 - 2 = 2, so the ReDim below keeps 3 elements.
        _linkCount = AppState.LinkItems.Length - 1 - removedCount

        ' Sleep blocks the UI thread for two seconds while the progress window stays on screen.
        Threading.Thread.Sleep(2000)


        AppState.ProgressWindow.Show()
        AppState.ProgressWindow.CenterOnScreen()
        AppState.ProgressCaption = "短切削除"
        AppState.ProgressMessage = "短切削除終了"
        AppState.ProgressDetail = ""
        AppState.ProgressCountText = ""
        AppState.ProgressWindow.UpdateElapsedTime()
        Application.DoEvents()
        Threading.Thread.Sleep(2000)


        If _linkCount <= 0 Then
            PictureBoxLink.Enabled = False
        End If

        ' ReDim Preserve trims LinkItems to indices 0 through _linkCount. When every entry was
        ' removed, _linkCount is -1 and the array becomes empty.
        ReDim Preserve AppState.LinkItems(_linkCount)
        ' An empty list starts the seven-second exit timer first, so the process ends on the
        ' timer's Tick even while the message box below is still open.
        If _linkCount < 0 Then
            Threading.Thread.Sleep(2000)
            ScheduleForcedExit()
            MsgBox("初期設定選択フォルダ内のリンクが全て削除されたので強制終了します")
            EndApplication()
        End If
        ' The icon list is rebuilt only when icon surveying is on, and the sorts then run against
        ' the trimmed arrays.
        If AppState.IconSurveyEnabled = True Then BuildIconList()
        SortLinks()
        SortFiles()
        If AppState.IconSurveyEnabled = True Then SortIcons()

        AppState.IsReloadingLists = False

        ' IsReloadingLists is already cleared here, so these selection calls run in normal mode.
        SelectNextLinkToTarget()
        JumpToSelectedLinkTarget()
        SelectNextLinkToTarget()
        CheckBox消したい候補を全て削除.Checked = False
        CheckBox消したい.Checked = False
        AppState.ProgressWindow.Hide()
        PictureBoxFile.Enabled = True
        PictureBoxIcon.Enabled = True
        PictureBoxLink.Enabled = True
        UpdateShortcutCountLabel()
        AppState.IsReloadingLists = False
        PictureBoxLink.Refresh()
        PictureBoxFile.Refresh()
        ' A run with no failures reports only the success count; otherwise both counts are shown
        ' on two lines.
        If failCount = 0 Then
            MsgBox(successCount & "個のリンクを削除しました")
        Else
            MsgBox(failCount & "個のリンクの削除に失敗し、" & vbCrLf & successCount & "個のリンクの削除に成功しました")
        End If

    End Sub
    ''' <summary>
    ''' Marks every link whose target was not found, unless the link or its target is a special
    ''' place. Links already marked stay marked.
    ''' </summary>
    Private Sub MarkLinksWithMissingTarget(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxリンク先がない時チェック付け.CheckedChanged
        If CheckBoxリンク先がない時チェック付け.Checked = False Then Exit Sub
        Dim index As Integer
        For index = 0 To AppState.LinkItems.Length - 1
            Dim target As String = AppState.LinkItems(index).Target
            ' Only links whose target was not found are considered. Both the link's own IsSpecial
            ' flag and the IsSpecial flag of its TargetItems entry are checked before a mark is
            ' set.
            If AppState.LinkItems(index).TargetFound = False Then
                Dim folderIndex As Integer
                folderIndex = AppState.LinkItems(index).FolderIndex
                If AppState.LinkItems(index).IsSpecial = False Then
                    If AppState.TargetItems(folderIndex).IsSpecial = False Then
                        AppState.LinkItems(index).IsSelected = True
                    End If
                End If
            End If
        Next

        UpdateShortcutCountLabel()
        PictureBoxLink.Refresh()

        ' Clearing the box lets it act as a button again. The CheckedChanged event this raises
        ' returns at the first test.
        CheckBoxリンク先がない時チェック付け.Checked = False
        CheckBox消したい.Checked = True
    End Sub

    ''' <summary>
    ''' Marks links whose .lnk exists and that are not special, and leaves all other marks as they are.
    ''' </summary>
    Private Sub SelectAllCandidates(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox全部.CheckedChanged
        ' The handler returns on uncheck, so its own reset at the end does not repeat the marking.
        If CheckBox全部.Checked = False Then Exit Sub
        Dim index As Integer

        For index = 0 To AppState.LinkItems.Length - 1
            If AppState.LinkItems(index).IsSpecial = False Then
                If AppState.LinkItems(index).LinkExists = True Then
                    AppState.LinkItems(index).IsSelected = True
                End If
            End If
        Next

        PictureBoxLink.Refresh()
        UpdateShortcutCountLabel()
        ' Clearing the box here means the next check, from the user or CheckSelectCandidatesFlag,
        ' raises CheckedChanged again.
        CheckBox全部.Checked = False
    End Sub
    ''' <summary>
    ''' Reuses RefreshTimer as an exit countdown. After 7000 ms its Tick runs ExitApplication.
    ''' </summary>
    Sub ScheduleForcedExit()
        RefreshTimer.Interval = 7000
        RefreshTimer.Enabled = True
    End Sub
    ''' <summary>
    ''' Any Tick of RefreshTimer ends the process at once through the End statement.
    ''' </summary>
    Private Sub ExitApplication(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshTimer.Tick
        End
    End Sub
    ''' <summary>
    ''' After the user confirms, a new instance of the same executable is started through Shell, and
    ''' End stops this process. The checkbox is cleared only when the user declines.
    ''' </summary>
    Private Sub RestartApplication(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxこのソフトを再起動.CheckedChanged
        If CheckBoxこのソフトを再起動.Checked = False Then Exit Sub
        If MsgBox("このソフトを再起動しますか", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            CheckBoxこのソフトを再起動.Checked = False
            Exit Sub
        End If
        Shell(Application.ExecutablePath, AppWinStyle.NormalFocus)
        End
    End Sub

    ''' <summary>
    ''' AppState.LinkSelectedIndex is used as an index into LinkItems and must be in range. Only non-special
    ''' matches are marked. ToolStripMenuItem消したい候補を全て削除 is enabled when anything matched and is otherwise left as
    ''' it was.
    ''' </summary>
    Private Sub MarkLinksWithSameTarget(ByVal sender As Object, ByVal e As System.EventArgs) Handles _削除候補に追加ToolStripMenuItem.Click
        Dim matchCount As Integer
        Dim target As String
        ' The target string of the selected link is the match key. The comparison below is a plain
        ' string equality over every entry, including the selected one.
        target = AppState.LinkItems(AppState.LinkSelectedIndex).Target
        matchCount = 0
        Dim index As Integer
        For index = 0 To AppState.LinkItems.Length - 1
            If AppState.LinkItems(index).Target = target Then
                If AppState.LinkItems(index).IsSpecial = False Then
                    AppState.LinkItems(index).IsSelected = True
                    matchCount = matchCount + 1
                End If
            End If
        Next
        UpdateShortcutCountLabel()
        ' The delete-all menu item is only ever enabled here, never disabled, so an earlier
        ' enabled state survives a run with no matches.
        If matchCount >= 1 Then ToolStripMenuItem消したい候補を全て削除.Enabled = True
        PictureBoxLink.Refresh()
    End Sub

    ''' <summary>
    ''' Clears marks on every link with the same target, special or not. It then recounts all marks
    ''' so ToolStripMenuItem消したい候補を全て削除 stays enabled only while at least one link is marked.
    ''' </summary>
    Private Sub UnmarkLinksWithSameTarget(ByVal sender As Object, ByVal e As System.EventArgs) Handles _削除候補から除外ToolStripMenuItem.Click
        Dim selectedCount As Integer
        Dim target As String
        target = AppState.LinkItems(AppState.LinkSelectedIndex).Target
        Dim index, countIndex As Integer
        For index = 0 To AppState.LinkItems.Length - 1
            If AppState.LinkItems(index).Target = target Then
                AppState.LinkItems(index).IsSelected = False
            End If
        Next
        UpdateShortcutCountLabel()
        selectedCount = 0
        For countIndex = 0 To AppState.LinkItems.Length - 1
            If AppState.LinkItems(countIndex).IsSelected = True Then
                selectedCount = selectedCount + 1
            End If
        Next
        ' The recount covers every entry, not just the ones cleared above, so marks set by other
        ' commands keep the menu item enabled.
        If selectedCount = 0 Then ToolStripMenuItem消したい候補を全て削除.Enabled = False Else ToolStripMenuItem消したい候補を全て削除.Enabled = True
        PictureBoxLink.Refresh()
    End Sub
    ''' <summary>
    ''' Wraps the bitmap in a temporary Graphics, draws through DrawOutlinedText, and disposes the
    ''' Graphics. The bitmap itself is drawn on in place and not replaced.
    ''' </summary>
    Sub DrawOutlinedTextOnBitmap(ByVal text As String, ByVal x As Integer, ByVal y As Integer, ByVal outlineWidth As Integer, ByVal textFont As Font, ByVal outlineColor As Color, ByVal textColor As Color, ByRef targetBitmap As Bitmap)
        Dim canvas As Graphics
        canvas = Graphics.FromImage(targetBitmap)
        DrawOutlinedText(text, x, y, outlineWidth, textFont, outlineColor, textColor, canvas)
        canvas.Dispose()
    End Sub
    ''' <summary>
    ''' Draws the text in outlineColor at every offset (dx, dy) with |dx| + |dy| &lt;= outlineWidth,
    ''' a diamond around (x, y), and then draws textColor once on top. Width 1 gives 5 outline draws
    ''' and width 2 gives 13, that is 2w² + 2w + 1 in general. A width of 0 gives one outline draw
    ''' under the text, and a negative width skips the outline entirely.
    ''' </summary>
    Private Sub DrawOutlinedText(ByVal text As String, ByVal x As Integer, ByVal y As Integer, ByVal outlineWidth As Integer, ByVal textFont As Font, ByVal outlineColor As Color, ByVal textColor As Color, ByVal canvas As Graphics)
        Dim outlineBrush, textBrush As SolidBrush
        outlineBrush = New SolidBrush(outlineColor)
        textBrush = New SolidBrush(textColor)

        Dim offsetX As Integer
        For offsetX = -outlineWidth To outlineWidth
            ' range shrinks as |offsetX| grows. With outlineWidth 2 and offsetX -1, range is 1, so
            ' offsetY runs from -1 to 1.
            Dim range As Integer = outlineWidth - Math.Abs(offsetX)
            Dim offsetY As Integer
            For offsetY = -range To range
                canvas.DrawString(text, textFont, outlineBrush, x + offsetX, y + offsetY)
            Next
        Next

        ' The fill is drawn last so that it covers the centre of the outline copies.
        canvas.DrawString(text, textFont, textBrush, x, y)
        outlineBrush.Dispose()
        textBrush.Dispose()

    End Sub
    ''' <summary>
    ''' These four menu handlers only check a checkbox. The checkbox's CheckedChanged handler does
    ''' the work and then unchecks it, so each menu click triggers exactly one run.
    ''' </summary>
    Private Sub CheckSelectAllFlag(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemリンク先がないもの全部チェック付け.Click
        CheckBoxリンク先がない時チェック付け.Checked = True
    End Sub

    Private Sub UncheckDeselectFlag(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem消したい候補を全て除外.Click
        CheckBox消したい.Checked = False
    End Sub

    Private Sub CheckSelectCandidatesFlag(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem全部選択.Click
        CheckBox全部.Checked = True
    End Sub
    Private Sub CheckDeleteFlag(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem消したい候補を全て削除.Click
        CheckBox消したい候補を全て削除.Checked = True
    End Sub
    ''' <summary>
    ''' The path comes from AppState.TargetItems(AppState.TargetSelectedIndex). It is stored in ContextTargetPath for
    ''' the details and reveal commands.
    ''' </summary>
    Private Sub UpdateOpenMenuItems(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripFile.Opening
        ' TargetSelectedIndex must be a valid index into TargetItems. The path saved here is the
        ' one ShowTargetFileDetails and RevealInExplorer use later, so the menu must have opened
        ' before those commands run.
        Dim targetPath As String = AppState.TargetItems(AppState.TargetSelectedIndex).Path
        Dim fileName As String = System.IO.Path.GetFileName(targetPath)
        AppState.ContextTargetPath = targetPath
        ' All three commands start enabled. The file and folder branches only change their text,
        ' and the other branches disable them.
        ToolStripMenuItemFファイルを開く.Enabled = True
        ToolStripMenuItemFファイルの詳細情報.Enabled = True
        ToolStripMenuItemFファイルのあるフォルダを開く.Enabled = True
        Dim kind As String

        If System.IO.File.Exists(targetPath) = True Then
            kind = "ファイル"
            ToolStripMenuItemFファイルを開く.Text = kind & "を開く"
            ToolStripMenuItemFファイルの詳細情報.Text = "ファイルの詳細情報"
            ToolStripMenuItemFファイルのあるフォルダを開く.Text = "ファイルのあるフォルダを開く"
        ElseIf System.IO.Directory.Exists(targetPath) = True Then
            kind = "フォルダ"
            ToolStripMenuItemFファイルを開く.Text = "該当フォルダを開く"
            ToolStripMenuItemFファイルの詳細情報.Text = "フォルダの詳細情報"
            ToolStripMenuItemFファイルのあるフォルダを開く.Text = "フォルダのある親フォルダを開く"
        ElseIf AppState.TargetItems(AppState.TargetSelectedIndex).Extension = "###" Then
            ToolStripMenuItemFファイルを開く.Enabled = False
            ToolStripMenuItemFファイルを開く.Text = "システム関係は開けず"
            ToolStripMenuItemFファイルの詳細情報.Text = "詳細情報"
            ToolStripMenuItemFファイルの詳細情報.Enabled = False
            ToolStripMenuItemFファイルのあるフォルダを開く.Enabled = False
        Else
            kind = "存在しない"
            Dim extension As String = System.IO.Path.GetExtension(targetPath).ToLower
            ' A missing path with no extension and a length other than 5 gets the folder wording.
            ' For example, "C:\Missing" has no extension and length 10.
            If extension = "" And Len(targetPath) <> 5 Then
                ToolStripMenuItemFファイルを開く.Text = "該当フォルダを開けません"
                ToolStripMenuItemFファイルのあるフォルダを開く.Text = "フォルダのある親フォルダを開く"
            Else
                ToolStripMenuItemFファイルを開く.Text = "ファイルを開けません"
                ToolStripMenuItemFファイルのあるフォルダを開く.Text = "ファイルのあるフォルダを開く"
            End If
            ToolStripMenuItemFファイルを開く.Enabled = False
            ToolStripMenuItemFファイルの詳細情報.Text = "詳細情報"
            ToolStripMenuItemFファイルの詳細情報.Enabled = False
            ToolStripMenuItemFファイルのあるフォルダを開く.Enabled = False
            ' The reveal command is re-enabled when the missing path's parent folder exists, and
            ' RevealInExplorer then opens that parent. GetDirectoryName of a root gives Nothing,
            ' for which Directory.Exists returns False.
            Dim parentFolder As String = System.IO.Path.GetDirectoryName(targetPath)
            If System.IO.Directory.Exists(parentFolder) = True Then ToolStripMenuItemFファイルのあるフォルダを開く.Enabled = True
        End If
        ToolStripMenuItemFファイル名.Text = kind & " : " & fileName
    End Sub
    ''' <summary>
    ''' Runs AppState.FileDetailsExeName with the saved path wrapped in double quotes (character
    ''' &amp;H22), so a path containing spaces reaches the program as one argument.
    ''' </summary>
    Private Sub ShowTargetFileDetails(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFファイルの詳細情報.Click
        Dim quote As String
        quote = Chr(&H22)
        Shell(AppState.FileDetailsExeName & "  " & quote & AppState.ContextTargetPath & quote, AppWinStyle.NormalFocus)
    End Sub
    ''' <summary>
    ''' Marks every link whose Target equals the selected target's Path. Unlike
    ''' MarkLinksWithSameTarget, this does not skip special links.
    ''' </summary>
    Private Sub MarkSameTargetDeletable(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemF削除候補に追加.Click
        Dim folderPath As String = AppState.TargetItems(AppState.TargetSelectedIndex).Path
        Dim index As Integer
        For index = 0 To AppState.LinkItems.Length - 1
            If AppState.LinkItems(index).Target = folderPath Then
                AppState.LinkItems(index).IsSelected = True
            End If
        Next
        UpdateShortcutCountLabel()
        SelectNextLinkToTarget()
    End Sub

    ''' <summary>
    ''' Clears marks on every link whose Target equals the selected target's Path, then refreshes
    ''' the count label and the selection.
    ''' </summary>
    Private Sub UnmarkSameTarget(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemF削除候補から除外.Click
        Dim folderPath As String = AppState.TargetItems(AppState.TargetSelectedIndex).Path
        Dim index As Integer
        For index = 0 To AppState.LinkItems.Length - 1
            If AppState.LinkItems(index).Target = folderPath Then
                AppState.LinkItems(index).IsSelected = False
            End If
        Next
        UpdateShortcutCountLabel()
        SelectNextLinkToTarget()
    End Sub
    Private Sub RevealInExplorer(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFファイルのあるフォルダを開く.Click
        Dim quote As String
        quote = Chr(&H22)

        ' An existing file or folder is opened in Explorer with /select, which shows it
        ' highlighted inside its parent. A missing path opens its parent folder when that folder
        ' exists, and otherwise nothing happens.
        If System.IO.File.Exists(AppState.ContextTargetPath) = True Then
            Shell("Explorer.exe /select, " & quote & AppState.ContextTargetPath & quote, AppWinStyle.NormalFocus)
        ElseIf System.IO.Directory.Exists(AppState.ContextTargetPath) = True Then
            Shell("Explorer.exe /select, " & quote & AppState.ContextTargetPath & quote, AppWinStyle.NormalFocus)
        Else
            Dim parentFolder As String
            parentFolder = System.IO.Path.GetDirectoryName(AppState.ContextTargetPath)
            If System.IO.Directory.Exists(parentFolder) = True Then Shell("Explorer.exe  " & quote & parentFolder & quote, AppWinStyle.NormalFocus)
        End If
    End Sub

    ''' <summary>
    ''' Reads only the first and third characters of OSVersion; e.g. "6.1.7601..." gives 6 and 1 and
    ''' so "Windows7". A two-digit major such as "10.0..." reads as 1 and a dot, which Val makes 0,
    ''' and stays "不明", as does 6.3.
    ''' </summary>
    Sub DetectOsName()
        Dim version As String
        version = My.Computer.Info.OSVersion
        Dim major, minor As Integer
        major = Val(Mid(version, 1, 1))
        minor = Val(Mid(version, 3, 1))
        Dim osName As String = "不明"
        ' Major 5 gives "XP" whatever the minor digit, so "5.1..." and "5.2..." both give "XP".
        If major = 5 Then osName = "XP"
        If major = 6 And minor = 0 Then osName = "Vista"
        If major = 6 And minor = 1 Then osName = "Windows7"
        If major = 6 And minor = 2 Then osName = "Windows8"
        AppState.WindowsVersionName = osName
    End Sub
    ''' <summary>
    ''' _showIndex follows the checkbox, and both picture boxes are redrawn so the change shows at
    ''' once.
    ''' </summary>
    Private Sub OnShowIndexCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox通し番号表示Test.CheckedChanged
        _showIndex = CheckBox通し番号表示Test.Checked
        PictureBoxFile.Refresh()
        PictureBoxLink.Refresh()
    End Sub

    ''' <summary>
    ''' Disables every criterion control first, then enables only the group for the chosen item, so
    ''' exactly one group is editable. "重複回数" and "使用回数" share SearchField 4. Any other item leaves
    ''' every group disabled and SearchField unchanged.
    ''' </summary>
    Private Sub OnFilterChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox検索条件.SelectedIndexChanged
        Dim selectedText As String = CStr(ComboBox検索条件.SelectedItem)
        Dim isEnabled As Boolean = False

        ' isEnabled is False at this point, so every criterion control starts disabled before one
        ' group is enabled again below.
        LabelKファイル名.Enabled = isEnabled
        TextBoxKファイル名.Enabled = isEnabled
        LabelK拡張子.Enabled = isEnabled
        TextBoxK拡張子.Enabled = isEnabled


        LabelK作成日時.Enabled = isEnabled
        NumericUpDownK作成年から.Enabled = isEnabled
        NumericUpDownK作成年まで.Enabled = isEnabled
        NumericUpDownK作成月から.Enabled = isEnabled
        NumericUpDownK作成月まで.Enabled = isEnabled
        LabelK作成波.Enabled = isEnabled
        LabelK更新日時.Enabled = isEnabled
        NumericUpDownK更新年から.Enabled = isEnabled
        NumericUpDownK更新年まで.Enabled = isEnabled
        NumericUpDownK更新月から.Enabled = isEnabled
        NumericUpDownK更新月まで.Enabled = isEnabled
        LabelK更新波.Enabled = isEnabled


        LabelK重複回数.Enabled = isEnabled
        NumericUpDownK重複回数.Enabled = isEnabled

        LabelK階層.Enabled = isEnabled
        NumericUpDownK階層.Enabled = isEnabled

        LabelK短切名.Enabled = isEnabled
        TextBoxK短切名.Enabled = isEnabled

        LabelKオプション.Enabled = isEnabled
        TextBoxKオプション.Enabled = isEnabled

        ' From here on isEnabled is True and enables only the group that matches the selected
        ' text.
        isEnabled = True
        Select Case selectedText
            Case "ファイル名"
                AppState.SearchField = 0
                LabelKファイル名.Enabled = isEnabled
                TextBoxKファイル名.Enabled = isEnabled
            Case "拡張子"
                AppState.SearchField = 1
                LabelK拡張子.Enabled = isEnabled
                TextBoxK拡張子.Enabled = isEnabled
            Case "作成日時"
                AppState.SearchField = 2
                LabelK作成日時.Enabled = isEnabled
                NumericUpDownK作成年から.Enabled = isEnabled
                NumericUpDownK作成年まで.Enabled = isEnabled
                NumericUpDownK作成月から.Enabled = isEnabled
                NumericUpDownK作成月まで.Enabled = isEnabled
                LabelK作成波.Enabled = isEnabled

            Case "更新日時"
                AppState.SearchField = 3
                LabelK更新日時.Enabled = isEnabled
                NumericUpDownK更新年から.Enabled = isEnabled
                NumericUpDownK更新年まで.Enabled = isEnabled
                NumericUpDownK更新月から.Enabled = isEnabled
                NumericUpDownK更新月まで.Enabled = isEnabled
                LabelK更新波.Enabled = isEnabled

            Case "重複回数", "使用回数"
                AppState.SearchField = 4
                LabelK重複回数.Enabled = isEnabled
                NumericUpDownK重複回数.Enabled = isEnabled

            Case "階層"
                AppState.SearchField = 5
                LabelK階層.Enabled = isEnabled
                NumericUpDownK階層.Enabled = isEnabled

            Case "短切名"
                AppState.SearchField = 6
                LabelK短切名.Enabled = isEnabled
                TextBoxK短切名.Enabled = isEnabled

            Case "オプション"
                AppState.SearchField = 7
                LabelKオプション.Enabled = isEnabled
                TextBoxKオプション.Enabled = isEnabled
        End Select

        ' The label is rebuilt from the newly enabled group's current values, which also stores
        ' them in AppState. When no case matched, it is rebuilt for the previous SearchField.
        UpdateSearchConditionLabel()

    End Sub
    ''' <summary>
    ''' Copies the inputs of the group chosen by AppState.SearchField into AppState and writes
    ''' Label条件表示 as "= " plus the value, and Label条件表示2 as "検索条件 " plus the field name plus that
    ''' same text. Each criterion input's change handler calls this after startup.
    ''' </summary>
    Private Sub UpdateSearchConditionLabel()
        Label条件表示.Text = "= "
        Label条件表示2.Text = "検索条件 "
        Dim quote As String = Chr(&H22)
        Dim head As String


        Select Case AppState.SearchField
            Case 0
                AppState.SearchFileName = TextBoxKファイル名.Text
                Label条件表示.Text = Label条件表示.Text & quote & AppState.SearchFileName & quote
                Label条件表示2.Text = Label条件表示2.Text & "ファイル名 "
            Case 1
                AppState.SearchExtension = TextBoxK拡張子.Text
                ' Normalises the extension to a single leading dot. "txt" becomes ".txt", "..txt"
                ' loses both dots, becomes "txt" and then ".txt", and "...txt" becomes ".txt".
                ' Text of one character or less skips the loop, so "x" stays "x" and "" stays "".
                Do While Len(AppState.SearchExtension) >= 2
                    head = Mid(AppState.SearchExtension, 1, 1)
                    If head <> "." Then
                        AppState.SearchExtension = ("." & AppState.SearchExtension)
                    End If
                    head = Mid(AppState.SearchExtension, 1, 2)
                    If head <> ".." Then
                        Exit Do
                    End If
                    AppState.SearchExtension = Mid(AppState.SearchExtension, 3, Len(AppState.SearchExtension) - 2)

                Loop
                ' "###" turns into ".###" in the loop, and this line puts it back to "###" so it
                ' can match the Extension value of special targets.
                If AppState.SearchExtension = ".###" Then AppState.SearchExtension = "###"
                Label条件表示.Text = Label条件表示.Text & quote & AppState.SearchExtension & quote
                Label条件表示2.Text = Label条件表示2.Text & "拡張子 "
            Case 2
                ' The year's characters 3 and 4 plus a zero-padded month give "yy/MM". For
                ' example, 2015 and 3 give "15/03", and the label adds "20" in front to show
                ' "2015/03".
                AppState.SearchCreatedFrom = Mid(NumericUpDownK作成年から.Value, 3, 2) & "/" & Microsoft.VisualBasic.Right("00" & CStr(NumericUpDownK作成月から.Value), 2)
                AppState.SearchCreatedTo = Mid(NumericUpDownK作成年まで.Value, 3, 2) & "/" & Microsoft.VisualBasic.Right("00" & CStr(NumericUpDownK作成月まで.Value), 2)
                Label条件表示.Text = Label条件表示.Text & "20" & AppState.SearchCreatedFrom & "～20" & AppState.SearchCreatedTo
                Label条件表示2.Text = Label条件表示2.Text & "作成日時 "
            Case 3
                AppState.SearchModifiedFrom = Mid(NumericUpDownK更新年から.Value, 3, 2) & "/" & Microsoft.VisualBasic.Right("00" & CStr(NumericUpDownK更新月から.Value), 2)
                AppState.SearchModifiedTo = Mid(NumericUpDownK更新年まで.Value, 3, 2) & "/" & Microsoft.VisualBasic.Right("00" & CStr(NumericUpDownK更新月まで.Value), 2)
                Label条件表示.Text = Label条件表示.Text & "20" & AppState.SearchModifiedFrom & "～20" & AppState.SearchModifiedTo
                Label条件表示2.Text = Label条件表示2.Text & "更新日時 "
            ' Case 5 reads the level input into SearchDepth, and case 4 reads the use count into SearchUseCount.
            ' The order of the cases does not matter.
            Case 5
                AppState.SearchDepth = Convert.ToInt32(NumericUpDownK階層.Value)
                Label条件表示.Text = Label条件表示.Text & CStr(AppState.SearchDepth)
                Label条件表示2.Text = Label条件表示2.Text & "階層 "
            Case 4
                AppState.SearchUseCount = Convert.ToInt32(NumericUpDownK重複回数.Value)
                Label条件表示.Text = Label条件表示.Text & CStr(AppState.SearchUseCount)
                Label条件表示2.Text = Label条件表示2.Text & "使用回数 "
            Case 6
                AppState.SearchShortcutName = TextBoxK短切名.Text
                Label条件表示.Text = Label条件表示.Text & quote & AppState.SearchShortcutName & quote
                Label条件表示2.Text = Label条件表示2.Text & "短切名 "
            Case 7
                AppState.SearchArguments = TextBoxKオプション.Text
                Label条件表示.Text = Label条件表示.Text & quote & AppState.SearchArguments & quote
                Label条件表示2.Text = Label条件表示2.Text & "オプション "
        End Select
        ' Label条件表示2 ends with the text of Label条件表示. For example, a name search for abc reads
        ' 検索条件 ファイル名 = "abc".
        Label条件表示2.Text = Label条件表示2.Text & Label条件表示.Text
    End Sub

    Private Sub OnNameTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxKファイル名.TextChanged
        ' The three text handlers and the two number handlers below do nothing while _isStartingUp
        ' is set, so values loaded at startup do not rebuild the label or overwrite AppState.
        If _isStartingUp = True Then Exit Sub
        UpdateSearchConditionLabel()
    End Sub

    Private Sub OnExtensionTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxK拡張子.TextChanged
        If _isStartingUp = True Then Exit Sub
        UpdateSearchConditionLabel()
    End Sub

    Private Sub OnShortcutNameTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxK短切名.TextChanged
        If _isStartingUp = True Then Exit Sub
        UpdateSearchConditionLabel()
    End Sub

    Private Sub AdjustOptionTextFont(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxKオプション.TextChanged
        If _isStartingUp = True Then Exit Sub
        Dim optionText As String
        optionText = TextBoxKオプション.Text
        ' A leading space is removed only when the text is longer than 2 characters and does not
        ' end in a space. Setting Text raises this handler again, so "  -x" becomes " -x" and then
        ' "-x", where the length test stops it. " -a " keeps its space until something other than
        ' a space is typed at the end.
        If Len(optionText) > 2 Then
            If Mid(optionText, Len(optionText), 1) <> " " Then
                If Mid(optionText, 1, 1) = " " Then
                    optionText = Mid(optionText, 2, Len(optionText) - 1)
                    TextBoxKオプション.Text = optionText
                    Exit Sub
                End If
            End If
        End If

        UpdateSearchConditionLabel()

        Dim textSize As SizeF
        Dim measureBitmap As New Bitmap(5, 5)
        Dim measureFont As Font
        Dim measureGraphics As Graphics = Graphics.FromImage(measureBitmap)
        Dim fontSize As Integer

        ' Static locals are initialised on the first call only, so later font changes to the label
        ' or the text box do not change the starting size or the font name.
        Static cachedFontSize As Integer = LabelKオプション.Font.Size
        Static cachedFontName As String = TextBoxKオプション.Font.Name
        measureFont = New Font(cachedFontName, cachedFontSize)
        textSize = measureGraphics.MeasureString(TextBoxKオプション.Text, measureFont)
        ' The font shrinks one point at a time from the starting size down to 8. Setting fontSize
        ' to 0 ends the loop after Next steps it to -1. The result is the largest size whose width
        ' fits inside the box, or 8 when none fits. Text exactly as wide as the box does not
        ' trigger shrinking.
        If textSize.Width > TextBoxKオプション.Width Then
            For fontSize = cachedFontSize To 8 Step -1
                measureFont.Dispose()
                measureFont = New Font(cachedFontName, fontSize)
                textSize = measureGraphics.MeasureString(TextBoxKオプション.Text, measureFont)
                If textSize.Width < TextBoxKオプション.Width Then
                    fontSize = 0
                End If
            Next
        End If
        measureGraphics.Dispose()
        measureBitmap.Dispose()
        ' The last measured font becomes the text box font. A short text therefore returns to the
        ' starting size.
        TextBoxKオプション.Font = measureFont
        TextBoxKオプション.Refresh()
    End Sub

    Private Sub OnLevelValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownK階層.ValueChanged
        If _isStartingUp = True Then Exit Sub
        UpdateSearchConditionLabel()
    End Sub
    Private Sub OnUsageValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownK重複回数.ValueChanged
        If _isStartingUp = True Then Exit Sub
        UpdateSearchConditionLabel()
    End Sub
    ''' <summary>
    ''' Year times 12 plus month gives one number for comparisons across years. For example, 2019/12
    ''' is 24240 and 2020/05 is 24245. ReadUpdatedDateRange writes the same fields, so they hold
    ''' whichever range was read last.
    ''' </summary>
    Private Sub ReadCreatedDateRange()
        _startYear = Convert.ToInt32(NumericUpDownK作成年から.Value)
        _endYear = Convert.ToInt32(NumericUpDownK作成年まで.Value)
        _startMonth = Convert.ToInt32(NumericUpDownK作成月から.Value)
        _endMonth = Convert.ToInt32(NumericUpDownK作成月まで.Value)
        _startMonthIndex = _startYear * 12 + _startMonth
        _endMonthIndex = _endYear * 12 + _endMonth
    End Sub
    Private Sub ReadUpdatedDateRange()
        _startYear = Convert.ToInt32(NumericUpDownK更新年から.Value)
        _endYear = Convert.ToInt32(NumericUpDownK更新年まで.Value)
        _startMonth = Convert.ToInt32(NumericUpDownK更新月から.Value)
        _endMonth = Convert.ToInt32(NumericUpDownK更新月まで.Value)
        _startMonthIndex = _startYear * 12 + _startMonth
        _endMonthIndex = _endYear * 12 + _endMonth
    End Sub
    Private Sub OnCreatedStartYearChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownK作成年から.ValueChanged
        If _isStartingUp = True Then Exit Sub
        If _isSyncingDateRange = True Then Exit Sub
        ' _isSyncingDateRange guards against re-entry. Setting the other inputs below fires their
        ' ValueChanged handlers, which return at the line above.
        _isSyncingDateRange = True
        ReadCreatedDateRange()
        ' A start later than the end pulls the end up to the start. Start 2021/06 (24258) against
        ' end 2020/03 (24243) sets the end to 2021/06.
        If _startMonthIndex > _endMonthIndex Then
            NumericUpDownK作成年まで.Value = NumericUpDownK作成年から.Value
            NumericUpDownK作成月まで.Value = NumericUpDownK作成月から.Value
        End If
        _isSyncingDateRange = False
        UpdateSearchConditionLabel()
    End Sub

    Private Sub OnCreatedStartMonthChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownK作成月から.ValueChanged
        If _isStartingUp = True Then Exit Sub
        If _isSyncingDateRange = True Then Exit Sub
        _isSyncingDateRange = True
        ReadCreatedDateRange()
        If _startMonthIndex > _endMonthIndex Then
            NumericUpDownK作成年まで.Value = NumericUpDownK作成年から.Value
            NumericUpDownK作成月まで.Value = NumericUpDownK作成月から.Value
        End If
        _isSyncingDateRange = False
        UpdateSearchConditionLabel()
    End Sub

    ''' <summary>
    ''' Moving the end before the start pulls the start down to the end instead, so the control the
    ''' user just changed keeps its value.
    ''' </summary>
    Private Sub OnCreatedEndYearChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownK作成年まで.ValueChanged
        If _isStartingUp = True Then Exit Sub
        If _isSyncingDateRange = True Then Exit Sub
        _isSyncingDateRange = True
        ReadCreatedDateRange()
        If _startMonthIndex > _endMonthIndex Then
            NumericUpDownK作成年から.Value = NumericUpDownK作成年まで.Value
            NumericUpDownK作成月から.Value = NumericUpDownK作成月まで.Value
        End If
        _isSyncingDateRange = False
        ' The label is rebuilt for the current SearchField, which need not be the created-date
        ' group being edited.
        UpdateSearchConditionLabel()
    End Sub

    Private Sub OnCreatedEndMonthChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownK作成月まで.ValueChanged
        If _isStartingUp = True Then Exit Sub
        If _isSyncingDateRange = True Then Exit Sub
        _isSyncingDateRange = True
        ReadCreatedDateRange()
        If _startMonthIndex > _endMonthIndex Then
            NumericUpDownK作成年から.Value = NumericUpDownK作成年まで.Value
            NumericUpDownK作成月から.Value = NumericUpDownK作成月まで.Value
        End If
        _isSyncingDateRange = False
        UpdateSearchConditionLabel()
    End Sub

    ''' <summary>
    ''' These four handlers apply the same clamping to the modified-date inputs, reading them
    ''' through ReadUpdatedDateRange.
    ''' </summary>
    Private Sub OnUpdatedStartYearChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownK更新年から.ValueChanged
        If _isStartingUp = True Then Exit Sub
        If _isSyncingDateRange = True Then Exit Sub
        _isSyncingDateRange = True
        ReadUpdatedDateRange()
        If _startMonthIndex > _endMonthIndex Then
            NumericUpDownK更新年まで.Value = NumericUpDownK更新年から.Value
            NumericUpDownK更新月まで.Value = NumericUpDownK更新月から.Value
        End If
        _isSyncingDateRange = False
        UpdateSearchConditionLabel()
    End Sub
    Private Sub OnUpdatedStartMonthChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownK更新月から.ValueChanged
        If _isStartingUp = True Then Exit Sub
        If _isSyncingDateRange = True Then Exit Sub
        _isSyncingDateRange = True
        ReadUpdatedDateRange()
        If _startMonthIndex > _endMonthIndex Then
            NumericUpDownK更新年まで.Value = NumericUpDownK更新年から.Value
            NumericUpDownK更新月まで.Value = NumericUpDownK更新月から.Value
        End If
        _isSyncingDateRange = False
        UpdateSearchConditionLabel()
    End Sub
    Private Sub OnUpdatedEndYearChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownK更新年まで.ValueChanged
        If _isStartingUp = True Then Exit Sub
        If _isSyncingDateRange = True Then Exit Sub
        _isSyncingDateRange = True
        ReadUpdatedDateRange()
        If _startMonthIndex > _endMonthIndex Then
            NumericUpDownK更新年から.Value = NumericUpDownK更新年まで.Value
            NumericUpDownK更新月から.Value = NumericUpDownK更新月まで.Value
        End If
        _isSyncingDateRange = False
        UpdateSearchConditionLabel()
    End Sub
    Private Sub OnUpdatedEndMonthChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownK更新月まで.ValueChanged
        If _isStartingUp = True Then Exit Sub
        If _isSyncingDateRange = True Then Exit Sub
        _isSyncingDateRange = True
        ReadUpdatedDateRange()
        If _startMonthIndex > _endMonthIndex Then
            NumericUpDownK更新年から.Value = NumericUpDownK更新年まで.Value
            NumericUpDownK更新月から.Value = NumericUpDownK更新月まで.Value
        End If
        _isSyncingDateRange = False
        UpdateSearchConditionLabel()
    End Sub

End Class
