Partial Public Class MainForm
    Inherits Form

    Private Sub DeleteCheckedLinks(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionCheckBox04.CheckedChanged
        ' Resetting the box to unchecked fires this handler again, and the Checked guard makes
        ' that call a no-op. This turns the box into a one-shot trigger.
        If _isAnimated = True Then Exit Sub
        If OptionCheckBox04.Checked = False Then Exit Sub
        ' Counting first lets an empty selection exit before any control is disabled, and gives
        ' the confirmation its number.
        Dim checkedCount As Integer = 0
        Dim index As Integer
        For index = 0 To AppState.LinkItems.Length - 1
            With AppState.LinkItems(index)
                If .IsSelected = True Then checkedCount = checkedCount + 1
            End With
        Next
        If checkedCount = 0 Then OptionCheckBox04.Checked = False : Exit Sub
        If MsgBox("チェックの付いた削除候補 " & checkedCount & "個 を全て削除(ゴミ箱へ移動)しますか", MsgBoxStyle.YesNo) = MsgBoxResult.No Then OptionCheckBox04.Checked = False : Exit Sub
        ' These stay disabled until the list has been compacted and re-sorted below.
        PictureBoxCanvas.Enabled = False
        ImageBox02.Enabled = False
        PictureBoxPreview.Enabled = False
        AppState.AppTitle = "短切削除"
        AppState.SelectedPath = "短切削除中"
        AppState.LastPath = "削除数 " & checkedCount
        AppState.StatusMessage = ""
        AppState.Navigator.Show()
        AppState.Navigator.CenterOnScreen()
        AppState.Navigator.UpdateElapsedTime()


        Dim deletedFlags(AppState.LinkItems.Length - 1) As Boolean
        Dim emptiedFolders(AppState.Folders.Length - 1) As Boolean
        Dim deletedList As String = ""
        Dim successCount As Integer = 0
        Dim failCount As Integer = 0
        Dim itemIndex As Integer
        For itemIndex = 0 To AppState.LinkItems.Length - 1
            If AppState.LinkItems(itemIndex).IsSelected = True Then
                Dim linkPath As String = AppState.LinkItems(itemIndex).LinkPath
                If System.IO.File.Exists(linkPath) = True Then
                    Try
                        ' The move is attempted only when _deleteTargetFiles is set. Only a thrown
                        ' exception counts as a failure.
                        If _deleteTargetFiles = True Then AppState.Linker.MoveToRecycleBin(linkPath) : successCount = successCount + 1
                    Catch ex As Exception
                        failCount = failCount + 1
                    End Try
                    Dim folderIndex As Integer
                    folderIndex = AppState.LinkItems(itemIndex).FolderIndex

                    ' UseCount drops by one per removed link and never goes below zero. A folder that
                    ' reaches zero is recorded in emptiedFolders.
                    If AppState.Folders(folderIndex).UseCount > 0 Then
                        AppState.Folders(folderIndex).UseCount = AppState.Folders(folderIndex).UseCount - 1
                        If AppState.Folders(folderIndex).UseCount <= 0 Then
                            emptiedFolders(folderIndex) = True
                        End If
                    End If

                    ' The entry is flagged for removal from the list whenever its file existed,
                    ' whether or not it went to the recycle bin.
                    deletedFlags(itemIndex) = True
                    deletedList = deletedList & linkPath & vbCrLf
                End If
                ' Progress reads "+attempted/checked", e.g. "+3/10" after three move attempts out
                ' of ten checked links. DoEvents lets the navigator repaint during the loop.
                AppState.StatusMessage = "+" & successCount + failCount
                AppState.StatusMessage = AppState.StatusMessage & "/" & checkedCount
                AppState.SelectedPath = linkPath
                AppState.LastPath = ""
                AppState.Navigator.UpdateElapsedTime()
                Application.DoEvents()
            End If
        Next

        ApplySelection()
        AppState.IsConnected = True
        AppState.Navigator.Show()
        AppState.Navigator.CenterOnScreen()

        Dim removedCount As Integer = 0
        ' Walks backwards so that shifting later entries down never moves an entry whose flag has
        ' not been read yet. deletedFlags itself is not shifted, so its indices stay valid only
        ' for positions below the current one.
        For itemIndex = AppState.LinkItems.Length - 1 To 0 Step -1
            If deletedFlags(itemIndex) = True Then
                Dim shiftIndex As Integer
                ' Each removal leaves a copy of the last entry in the final slot. Those surplus
                ' tail slots are cut off by the ReDim Preserve below.
                For shiftIndex = itemIndex To AppState.LinkItems.Length - 2
                    AppState.LinkItems(shiftIndex) = AppState.LinkItems(shiftIndex + 1)
                    _entryPaths(shiftIndex) = _entryPaths(shiftIndex + 1)
                Next
                _linkCount = _linkCount - 1
                removedCount = removedCount + 1
            End If
        Next
        ' This is the upper index of the surviving entries, and it overwrites the decrements
        ' above. For example, 10 entries with 3 removed gives 6, and ReDim Preserve to 6 keeps 7
        ' entries.
        _linkCount = AppState.LinkItems.Length - 1 - removedCount

        ' Sleep blocks the UI thread, so the navigator message simply stays on screen for two
        ' seconds.
        Threading.Thread.Sleep(2000)


        AppState.Navigator.Show()
        AppState.Navigator.CenterOnScreen()
        AppState.AppTitle = "短切削除"
        AppState.SelectedPath = "短切削除終了"
        AppState.LastPath = ""
        AppState.StatusMessage = ""
        AppState.Navigator.UpdateElapsedTime()
        Application.DoEvents()
        Threading.Thread.Sleep(2000)


        If _linkCount <= 0 Then
            PictureBoxPreview.Enabled = False
        End If

        ' When every entry was removed, _linkCount is -1 and this leaves an empty array.
        ReDim Preserve AppState.LinkItems(_linkCount)
        If _linkCount < 0 Then
            Threading.Thread.Sleep(2000)
            ' The timer is started before the message box so that its Tick, which ends the
            ' process, still fires about 7 seconds later. This happens while the modal box is
            ' open, whether or not the user answers.
            StartDelayedTimer()
            MsgBox("初期設定選択フォルダ内のリンクが全て削除されたので強制終了します")
            EndApplication()
        End If
        If AppState.LoggingEnabled = True Then LoadFileList()
        SortLinks()
        SortFiles()
        If AppState.LoggingEnabled = True Then ApplyAllSortOrders()

        AppState.IsConnected = False

        SelectMatchingItem()
        ApplySelection()
        SelectMatchingItem()
        OptionCheckBox04.Checked = False
        OptionCheckBox03.Checked = False
        AppState.Navigator.Hide()
        PictureBoxCanvas.Enabled = True
        ImageBox02.Enabled = True
        PictureBoxPreview.Enabled = True
        UpdateShortcutCountLabel()
        AppState.IsConnected = False
        PictureBoxPreview.Refresh()
        PictureBoxCanvas.Refresh()
        ' The failure message appears only when at least one move threw.
        If failCount = 0 Then
            MsgBox(successCount & "個のリンクを削除しました")
        Else
            MsgBox(failCount & "個のリンクの削除に失敗し、" & vbCrLf & successCount & "個のリンクの削除に成功しました")
        End If

    End Sub
    ''' <summary>
    ''' Marks every link that is not a folder, not expanded, and whose folder is not a system
    ''' folder. Links already marked stay marked.
    ''' </summary>
    Private Sub SelectAllDeletable(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionCheckBox05.CheckedChanged
        If OptionCheckBox05.Checked = False Then Exit Sub
        Dim index As Integer
        For index = 0 To AppState.LinkItems.Length - 1
            Dim target As String = AppState.LinkItems(index).Target
            If AppState.LinkItems(index).TargetFound = False Then
                Dim folderIndex As Integer
                folderIndex = AppState.LinkItems(index).FolderIndex
                If AppState.LinkItems(index).IsSpecial = False Then
                    If AppState.Folders(folderIndex).IsSpecial = False Then
                        AppState.LinkItems(index).IsSelected = True
                    End If
                End If
            End If
        Next

        UpdateShortcutCountLabel()
        PictureBoxPreview.Refresh()

        ' Resetting the box re-enters this handler, which returns at the Checked guard.
        OptionCheckBox05.Checked = False
        OptionCheckBox03.Checked = True
    End Sub

    ''' <summary>
    ''' Marks pinned links that are not expanded and leaves all other marks as they are.
    ''' </summary>
    Private Sub SelectAllCandidates(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionCheckBox01.CheckedChanged
        If OptionCheckBox01.Checked = False Then Exit Sub
        Dim index As Integer

        For index = 0 To AppState.LinkItems.Length - 1
            If AppState.LinkItems(index).IsSpecial = False Then
                If AppState.LinkItems(index).LinkExists = True Then
                    AppState.LinkItems(index).IsSelected = True
                End If
            End If
        Next

        PictureBoxPreview.Refresh()
        UpdateShortcutCountLabel()
        OptionCheckBox01.Checked = False
    End Sub
    ''' <summary>
    ''' RefreshTimer's Tick ends the process, so starting it schedules termination 7 seconds later.
    ''' </summary>
    Sub StartDelayedTimer()
        RefreshTimer.Interval = 7000
        RefreshTimer.Enabled = True
    End Sub
    ''' <summary>
    ''' End terminates at once without raising form closing events.
    ''' </summary>
    Private Sub ExitApplication(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshTimer.Tick
        End
    End Sub
    Private Sub RestartApplication(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionCheckBox06.CheckedChanged
        If OptionCheckBox06.Checked = False Then Exit Sub
        If MsgBox("このソフトを再起動しますか", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            OptionCheckBox06.Checked = False
            Exit Sub
        End If
        ' The new instance is launched before End stops this one, so both run briefly.
        Shell(Application.ExecutablePath, AppWinStyle.NormalFocus)
        End
    End Sub

    ''' <summary>
    ''' AppState.Top is used as an index into LinkItems and must be in range. Only non-special
    ''' matches are marked. MenuSettings is enabled when anything matched and is otherwise left as
    ''' it was.
    ''' </summary>
    Private Sub SelectSameNameItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        Dim matchCount As Integer
        Dim target As String
        target = AppState.LinkItems(AppState.Top).Target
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
        If matchCount >= 1 Then MenuSettings.Enabled = True
        PictureBoxPreview.Refresh()
    End Sub

    ''' <summary>
    ''' Clears marks on every link with the same target, expanded or not. It then recounts all marks
    ''' so MenuSettings stays enabled only while at least one link is marked.
    ''' </summary>
    Private Sub DeselectSameNameItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFind.Click
        Dim selectedCount As Integer
        Dim target As String
        target = AppState.LinkItems(AppState.Top).Target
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
        If selectedCount = 0 Then MenuSettings.Enabled = False Else MenuSettings.Enabled = True
        PictureBoxPreview.Refresh()
    End Sub
    Sub DrawOutlinedTextOnBitmap(ByVal text As String, ByVal x As Integer, ByVal y As Integer, ByVal outlineWidth As Integer, ByVal textFont As Font, ByVal outlineColor As Color, ByVal textColor As Color, ByRef targetBitmap As Bitmap)
        Dim canvas As Graphics
        canvas = Graphics.FromImage(targetBitmap)
        DrawOutlinedText(text, x, y, outlineWidth, textFont, outlineColor, textColor, canvas)
        canvas.Dispose()
    End Sub
    ''' <summary>
    ''' Draws the text at every offset inside a diamond of radius outlineWidth (|dx|+|dy| &lt;=
    ''' outlineWidth), then draws the text itself last so it sits on top. Width 1 costs 5 outline
    ''' draws and width 2 costs 13, i.e. 2w²+2w+1.
    ''' </summary>
    Private Sub DrawOutlinedText(ByVal text As String, ByVal x As Integer, ByVal y As Integer, ByVal outlineWidth As Integer, ByVal textFont As Font, ByVal outlineColor As Color, ByVal textColor As Color, ByVal canvas As Graphics)
        Dim outlineBrush, textBrush As SolidBrush
        outlineBrush = New SolidBrush(outlineColor)
        textBrush = New SolidBrush(textColor)

        Dim offsetX As Integer
        For offsetX = -outlineWidth To outlineWidth
            Dim range As Integer = outlineWidth - Math.Abs(offsetX)
            Dim offsetY As Integer
            For offsetY = -range To range
                canvas.DrawString(text, textFont, outlineBrush, x + offsetX, y + offsetY)
            Next
        Next

        canvas.DrawString(text, textFont, textBrush, x, y)
        outlineBrush.Dispose()
        textBrush.Dispose()

    End Sub
    ''' <summary>
    ''' These menu items act by setting a checkbox; its CheckedChanged handler does the work.
    ''' </summary>
    Private Sub CheckSelectAllFlag(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuReplace.Click
        OptionCheckBox05.Checked = True
    End Sub

    Private Sub UncheckDeselectFlag(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuHelp.Click
        OptionCheckBox03.Checked = False
    End Sub

    Private Sub CheckSelectCandidatesFlag(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAbout.Click
        OptionCheckBox01.Checked = True
    End Sub
    Private Sub CheckDeleteFlag(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuSettings.Click
        OptionCheckBox04.Checked = True
    End Sub
    ''' <summary>
    ''' The path comes from AppState.Folders(AppState.MissCount). It is stored in CurrentLink for
    ''' the details and reveal commands.
    ''' </summary>
    Private Sub UpdateOpenMenuItems(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuMain.Opening
        Dim targetPath As String = AppState.Folders(AppState.MissCount).Path
        Dim fileName As String = System.IO.Path.GetFileName(targetPath)
        AppState.CurrentLink = targetPath
        MenuSaveAs.Enabled = True
        MenuExit.Enabled = True
        MenuOpen.Enabled = True
        Dim kind As String

        If System.IO.File.Exists(targetPath) = True Then
            kind = "ファイル"
            MenuSaveAs.Text = kind & "を開く"
            MenuExit.Text = "ファイルの詳細情報"
            MenuOpen.Text = "ファイルのあるフォルダを開く"
        ElseIf System.IO.Directory.Exists(targetPath) = True Then
            kind = "フォルダ"
            MenuSaveAs.Text = "該当フォルダを開く"
            MenuExit.Text = "フォルダの詳細情報"
            MenuOpen.Text = "フォルダのある親フォルダを開く"
        ElseIf AppState.Folders(AppState.MissCount).Extension = "###" Then
            MenuSaveAs.Enabled = False
            MenuSaveAs.Text = "システム関係は開けず"
            MenuExit.Text = "詳細情報"
            MenuExit.Enabled = False
            MenuOpen.Enabled = False
        Else
            kind = "存在しない"
            Dim extension As String = System.IO.Path.GetExtension(targetPath).ToLower
            ' A missing path with no extension is treated as a folder, unless the path is exactly
            ' 5 characters long.
            If extension = "" And Len(targetPath) <> 5 Then
                MenuSaveAs.Text = "該当フォルダを開けません"
                MenuOpen.Text = "フォルダのある親フォルダを開く"
            Else
                MenuSaveAs.Text = "ファイルを開けません"
                MenuOpen.Text = "ファイルのあるフォルダを開く"
            End If
            MenuSaveAs.Enabled = False
            MenuExit.Text = "詳細情報"
            MenuExit.Enabled = False
            MenuOpen.Enabled = False
            ' For a missing target, opening the containing folder stays available as long as the
            ' parent directory exists.
            Dim parentFolder As String = System.IO.Path.GetDirectoryName(targetPath)
            If System.IO.Directory.Exists(parentFolder) = True Then MenuOpen.Enabled = True
        End If
        MenuFile.Text = kind & " : " & fileName
    End Sub
    Private Sub OpenSelectedPath(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuExit.Click
        Dim quote As String
        quote = Chr(&H22)
        ' Passes the path in double quotes so spaces in it stay one argument.
        Shell(AppState.FileDetailsExeName & "  " & quote & AppState.CurrentLink & quote, AppWinStyle.NormalFocus)
    End Sub
    Private Sub MarkSameTargetDeletable(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuExport.Click
        Dim folderPath As String = AppState.Folders(AppState.MissCount).Path
        Dim index As Integer
        For index = 0 To AppState.LinkItems.Length - 1
            If AppState.LinkItems(index).Target = folderPath Then
                AppState.LinkItems(index).IsSelected = True
            End If
        Next
        UpdateShortcutCountLabel()
        SelectMatchingItem()
    End Sub

    Private Sub UnmarkSameTarget(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuImport.Click
        Dim folderPath As String = AppState.Folders(AppState.MissCount).Path
        Dim index As Integer
        For index = 0 To AppState.LinkItems.Length - 1
            If AppState.LinkItems(index).Target = folderPath Then
                AppState.LinkItems(index).IsSelected = False
            End If
        Next
        UpdateShortcutCountLabel()
        SelectMatchingItem()
    End Sub
    ''' <summary>
    ''' /select opens the parent folder with the item highlighted. A missing target falls back to
    ''' opening its parent folder, and nothing happens if that is gone too.
    ''' </summary>
    Private Sub RevealInExplorer(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuOpen.Click
        Dim quote As String
        quote = Chr(&H22)

        If System.IO.File.Exists(AppState.CurrentLink) = True Then
            Shell("Explorer.exe /select, " & quote & AppState.CurrentLink & quote, AppWinStyle.NormalFocus)
        ElseIf System.IO.Directory.Exists(AppState.CurrentLink) = True Then
            Shell("Explorer.exe /select, " & quote & AppState.CurrentLink & quote, AppWinStyle.NormalFocus)
        Else
            Dim parentFolder As String
            parentFolder = System.IO.Path.GetDirectoryName(AppState.CurrentLink)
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
        If major = 5 Then osName = "XP"
        If major = 6 And minor = 0 Then osName = "Vista"
        If major = 6 And minor = 1 Then osName = "Windows7"
        If major = 6 And minor = 2 Then osName = "Windows8"
        AppState.Note = osName
    End Sub
    Private Sub OnOptionToggled(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionCheckBox07.CheckedChanged
        _showIndex = OptionCheckBox07.Checked
        PictureBoxCanvas.Refresh()
        PictureBoxPreview.Refresh()
    End Sub

    ''' <summary>
    ''' Disables every criterion control first, then enables only the group for the chosen item, so
    ''' exactly one group is editable. "重複回数" and "使用回数" share SortColumn 4. Any other item leaves
    ''' every group disabled and SortColumn unchanged.
    ''' </summary>
    Private Sub OnFilterChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectionComboBox01.SelectedIndexChanged
        Dim selectedText As String = CStr(SelectionComboBox01.SelectedItem)
        Dim isEnabled As Boolean = False

        TitleLabel04.Enabled = isEnabled
        InputTextBox01.Enabled = isEnabled
        TitleLabel05.Enabled = isEnabled
        InputTextBox02.Enabled = isEnabled


        TitleLabel06.Enabled = isEnabled
        NumberInput01.Enabled = isEnabled
        NumberInput03.Enabled = isEnabled
        NumberInput02.Enabled = isEnabled
        NumberInput04.Enabled = isEnabled
        TitleLabel10.Enabled = isEnabled
        TitleLabel11.Enabled = isEnabled
        NumberInput07.Enabled = isEnabled
        NumberInput09.Enabled = isEnabled
        NumberInput08.Enabled = isEnabled
        NumberInput10.Enabled = isEnabled
        TitleLabel12.Enabled = isEnabled


        TitleLabel08.Enabled = isEnabled
        NumberInput06.Enabled = isEnabled

        TitleLabel07.Enabled = isEnabled
        NumberInput05.Enabled = isEnabled

        TitleLabel09.Enabled = isEnabled
        InputTextBox03.Enabled = isEnabled

        TitleLabel14.Enabled = isEnabled
        InputTextBox04.Enabled = isEnabled

        isEnabled = True
        Select Case selectedText
            Case "ファイル名"
                AppState.SortColumn = 0
                TitleLabel04.Enabled = isEnabled
                InputTextBox01.Enabled = isEnabled
            Case "拡張子"
                AppState.SortColumn = 1
                TitleLabel05.Enabled = isEnabled
                InputTextBox02.Enabled = isEnabled
            Case "作成日時"
                AppState.SortColumn = 2
                TitleLabel06.Enabled = isEnabled
                NumberInput01.Enabled = isEnabled
                NumberInput03.Enabled = isEnabled
                NumberInput02.Enabled = isEnabled
                NumberInput04.Enabled = isEnabled
                TitleLabel10.Enabled = isEnabled

            Case "更新日時"
                AppState.SortColumn = 3
                TitleLabel11.Enabled = isEnabled
                NumberInput07.Enabled = isEnabled
                NumberInput09.Enabled = isEnabled
                NumberInput08.Enabled = isEnabled
                NumberInput10.Enabled = isEnabled
                TitleLabel12.Enabled = isEnabled

            Case "重複回数", "使用回数"
                AppState.SortColumn = 4
                TitleLabel08.Enabled = isEnabled
                NumberInput06.Enabled = isEnabled

            Case "階層"
                AppState.SortColumn = 5
                TitleLabel07.Enabled = isEnabled
                NumberInput05.Enabled = isEnabled

            Case "短切名"
                AppState.SortColumn = 6
                TitleLabel09.Enabled = isEnabled
                InputTextBox03.Enabled = isEnabled

            Case "オプション"
                AppState.SortColumn = 7
                TitleLabel14.Enabled = isEnabled
                InputTextBox04.Enabled = isEnabled
        End Select

        UpdateSearchConditionLabel()

    End Sub
    Private Sub UpdateSearchConditionLabel()
        TitleLabel13.Text = "= "
        TitleLabel01.Text = "検索条件 "
        Dim quote As String = Chr(&H22)
        Dim head As String


        Select Case AppState.SortColumn
            Case 0
                AppState.DisplayName = InputTextBox01.Text
                TitleLabel13.Text = TitleLabel13.Text & quote & AppState.DisplayName & quote
                TitleLabel01.Text = TitleLabel01.Text & "ファイル名 "
            Case 1
                AppState.Description = InputTextBox02.Text
                ' Normalizes the extension to one leading dot. "txt" becomes ".txt", and "..txt"
                ' or "...txt" loses two dots per pass until ".txt" remains. Input shorter than 2
                ' characters is kept as typed.
                Do While Len(AppState.Description) >= 2
                    head = Mid(AppState.Description, 1, 1)
                    If head <> "." Then
                        AppState.Description = ("." & AppState.Description)
                    End If
                    head = Mid(AppState.Description, 1, 2)
                    If head <> ".." Then
                        Exit Do
                    End If
                    AppState.Description = Mid(AppState.Description, 3, Len(AppState.Description) - 2)

                Loop
                ' The loop turns "###" into ".###"; this line restores "###" unchanged.
                If AppState.Description = ".###" Then AppState.Description = "###"
                TitleLabel13.Text = TitleLabel13.Text & quote & AppState.Description & quote
                TitleLabel01.Text = TitleLabel01.Text & "拡張子 "
            Case 2
                ' Keeps the last two digits of the year and a zero-padded month, e.g. 2013 and 5
                ' give "13/05". The label adds "20" back, so it reads 2013/05 only for years 2000
                ' to 2099.
                AppState.IconKey = Mid(NumberInput01.Value, 3, 2) & "/" & Microsoft.VisualBasic.Right("00" & CStr(NumberInput02.Value), 2)
                AppState.Tooltip = Mid(NumberInput03.Value, 3, 2) & "/" & Microsoft.VisualBasic.Right("00" & CStr(NumberInput04.Value), 2)
                TitleLabel13.Text = TitleLabel13.Text & "20" & AppState.IconKey & "～20" & AppState.Tooltip
                TitleLabel01.Text = TitleLabel01.Text & "作成日時 "
            Case 3
                AppState.Separator = Mid(NumberInput07.Value, 3, 2) & "/" & Microsoft.VisualBasic.Right("00" & CStr(NumberInput08.Value), 2)
                AppState.Prefix = Mid(NumberInput09.Value, 3, 2) & "/" & Microsoft.VisualBasic.Right("00" & CStr(NumberInput10.Value), 2)
                TitleLabel13.Text = TitleLabel13.Text & "20" & AppState.Separator & "～20" & AppState.Prefix
                TitleLabel01.Text = TitleLabel01.Text & "更新日時 "
            ' Case 5 reads the level input into Row, and case 4 reads the use count into Column.
            ' The order of the cases does not matter.
            Case 5
                AppState.Row = Convert.ToInt32(NumberInput05.Value)
                TitleLabel13.Text = TitleLabel13.Text & CStr(AppState.Row)
                TitleLabel01.Text = TitleLabel01.Text & "階層 "
            Case 4
                AppState.Column = Convert.ToInt32(NumberInput06.Value)
                TitleLabel13.Text = TitleLabel13.Text & CStr(AppState.Column)
                TitleLabel01.Text = TitleLabel01.Text & "使用回数 "
            Case 6
                AppState.Title = InputTextBox03.Text
                TitleLabel13.Text = TitleLabel13.Text & quote & AppState.Title & quote
                TitleLabel01.Text = TitleLabel01.Text & "短切名 "
            Case 7
                AppState.Footer = InputTextBox04.Text
                TitleLabel13.Text = TitleLabel13.Text & quote & AppState.Footer & quote
                TitleLabel01.Text = TitleLabel01.Text & "オプション "
        End Select
        TitleLabel01.Text = TitleLabel01.Text & TitleLabel13.Text
    End Sub

    Private Sub OnNameTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InputTextBox01.TextChanged
        If _isAnimated = True Then Exit Sub
        UpdateSearchConditionLabel()
    End Sub

    Private Sub OnExtensionTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InputTextBox02.TextChanged
        If _isAnimated = True Then Exit Sub
        UpdateSearchConditionLabel()
    End Sub

    Private Sub OnDateValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InputTextBox03.TextChanged
        If _isAnimated = True Then Exit Sub
        UpdateSearchConditionLabel()
    End Sub

    Private Sub AdjustOptionTextFont(ByVal sender As Object, ByVal e As System.EventArgs) Handles InputTextBox04.TextChanged
        If _isAnimated = True Then Exit Sub
        Dim optionText As String
        optionText = InputTextBox04.Text
        ' A single leading space is dropped when the text is longer than 2 characters and does not
        ' end in a space. Setting Text fires this handler again, which finishes the work on the
        ' trimmed text, so this call stops here.
        If Len(optionText) > 2 Then
            If Mid(optionText, Len(optionText), 1) <> " " Then
                If Mid(optionText, 1, 1) = " " Then
                    optionText = Mid(optionText, 2, Len(optionText) - 1)
                    InputTextBox04.Text = optionText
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

        ' Static, so the starting size and face are taken once, on the first call. Each later
        ' shrink restarts from them, not from the current, possibly smaller font.
        Static cachedFontSize As Integer = TitleLabel14.Font.Size
        Static cachedFontName As String = InputTextBox04.Font.Name
        measureFont = New Font(cachedFontName, cachedFontSize)
        textSize = measureGraphics.MeasureString(InputTextBox04.Text, measureFont)
        If textSize.Width > InputTextBox04.Width Then
            ' Tries sizes from the cached size down to 8 and keeps the first that fits; setting
            ' fontSize to 0 ends the loop. If none fits, size 8 is kept. If the text fits at once,
            ' the cached size is used.
            For fontSize = cachedFontSize To 8 Step -1
                measureFont.Dispose()
                measureFont = New Font(cachedFontName, fontSize)
                textSize = measureGraphics.MeasureString(InputTextBox04.Text, measureFont)
                If textSize.Width < InputTextBox04.Width Then
                    fontSize = 0
                End If
            Next
        End If
        measureGraphics.Dispose()
        measureBitmap.Dispose()
        InputTextBox04.Font = measureFont
        InputTextBox04.Refresh()
    End Sub

    Private Sub OnLevelValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumberInput05.ValueChanged
        If _isAnimated = True Then Exit Sub
        UpdateSearchConditionLabel()
    End Sub
    Private Sub OnUsageValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumberInput06.ValueChanged
        If _isAnimated = True Then Exit Sub
        UpdateSearchConditionLabel()
    End Sub
    Private Sub ReadCreatedDateRange()
        _fontSizeStep = Convert.ToInt32(NumberInput01.Value)
        _endYear = Convert.ToInt32(NumberInput03.Value)
        _startMonth = Convert.ToInt32(NumberInput02.Value)
        _endMonth = Convert.ToInt32(NumberInput04.Value)
        ' Turns year and month into one month count so ranges compare in a single step, e.g.
        ' 2013/05 is 2013*12+5 = 24161. The same fields serve both the created and the updated
        ' range.
        _minDepth = _fontSizeStep * 12 + _startMonth
        _endMonthIndex = _endYear * 12 + _endMonth
    End Sub
    Private Sub ReadUpdatedDateRange()
        _fontSizeStep = Convert.ToInt32(NumberInput07.Value)
        _endYear = Convert.ToInt32(NumberInput09.Value)
        _startMonth = Convert.ToInt32(NumberInput08.Value)
        _endMonth = Convert.ToInt32(NumberInput10.Value)
        _minDepth = _fontSizeStep * 12 + _startMonth
        _endMonthIndex = _endYear * 12 + _endMonth
    End Sub
    Private Sub OnCreatedStartYearChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumberInput01.ValueChanged
        If _isAnimated = True Then Exit Sub
        If _isMinimized = True Then Exit Sub
        ' _isMinimized guards against re-entry. Setting the other inputs below fires their
        ' ValueChanged handlers, which return at the line above.
        _isMinimized = True
        ReadCreatedDateRange()
        ' When the start moves past the end, the end is pulled up to the start. For example, start
        ' 2013/05 (24161) against end 2012/11 (24155) sets the end to 2013/05.
        If _minDepth > _endMonthIndex Then
            NumberInput03.Value = NumberInput01.Value
            NumberInput04.Value = NumberInput02.Value
        End If
        _isMinimized = False
        UpdateSearchConditionLabel()
    End Sub

    Private Sub OnCreatedStartMonthChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumberInput02.ValueChanged
        If _isAnimated = True Then Exit Sub
        If _isMinimized = True Then Exit Sub
        _isMinimized = True
        ReadCreatedDateRange()
        If _minDepth > _endMonthIndex Then
            NumberInput03.Value = NumberInput01.Value
            NumberInput04.Value = NumberInput02.Value
        End If
        _isMinimized = False
        UpdateSearchConditionLabel()
    End Sub

    Private Sub OnCreatedEndYearChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumberInput03.ValueChanged
        If _isAnimated = True Then Exit Sub
        If _isMinimized = True Then Exit Sub
        _isMinimized = True
        ReadCreatedDateRange()
        ' When the end moves before the start, the start is pulled back to the end.
        If _minDepth > _endMonthIndex Then
            NumberInput01.Value = NumberInput03.Value
            NumberInput02.Value = NumberInput04.Value
        End If
        _isMinimized = False
        UpdateSearchConditionLabel()
    End Sub

    Private Sub OnCreatedEndMonthChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumberInput04.ValueChanged
        If _isAnimated = True Then Exit Sub
        If _isMinimized = True Then Exit Sub
        _isMinimized = True
        ReadCreatedDateRange()
        If _minDepth > _endMonthIndex Then
            NumberInput01.Value = NumberInput03.Value
            NumberInput02.Value = NumberInput04.Value
        End If
        _isMinimized = False
        UpdateSearchConditionLabel()
    End Sub

    Private Sub OnUpdatedStartYearChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumberInput07.ValueChanged
        If _isAnimated = True Then Exit Sub
        If _isMinimized = True Then Exit Sub
        _isMinimized = True
        ' Same rule as the created range, applied to inputs 07 to 10.
        ReadUpdatedDateRange()
        If _minDepth > _endMonthIndex Then
            NumberInput09.Value = NumberInput07.Value
            NumberInput10.Value = NumberInput08.Value
        End If
        _isMinimized = False
        UpdateSearchConditionLabel()
    End Sub
    Private Sub OnUpdatedStartMonthChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumberInput08.ValueChanged
        If _isAnimated = True Then Exit Sub
        If _isMinimized = True Then Exit Sub
        _isMinimized = True
        ReadUpdatedDateRange()
        If _minDepth > _endMonthIndex Then
            NumberInput09.Value = NumberInput07.Value
            NumberInput10.Value = NumberInput08.Value
        End If
        _isMinimized = False
        UpdateSearchConditionLabel()
    End Sub
    Private Sub OnUpdatedEndYearChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumberInput09.ValueChanged
        If _isAnimated = True Then Exit Sub
        If _isMinimized = True Then Exit Sub
        _isMinimized = True
        ReadUpdatedDateRange()
        If _minDepth > _endMonthIndex Then
            NumberInput07.Value = NumberInput09.Value
            NumberInput08.Value = NumberInput10.Value
        End If
        _isMinimized = False
        UpdateSearchConditionLabel()
    End Sub
    Private Sub OnUpdatedEndMonthChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumberInput10.ValueChanged
        If _isAnimated = True Then Exit Sub
        If _isMinimized = True Then Exit Sub
        _isMinimized = True
        ReadUpdatedDateRange()
        If _minDepth > _endMonthIndex Then
            NumberInput07.Value = NumberInput09.Value
            NumberInput08.Value = NumberInput10.Value
        End If
        _isMinimized = False
        UpdateSearchConditionLabel()
    End Sub

End Class
