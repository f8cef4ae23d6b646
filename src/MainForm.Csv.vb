' Writes the shortcut list, the target list and, when IconSurveyEnabled is set, the icon list as
' quoted CSV files on the desktop, and handles display checkboxes, window layout and scaled
' control geometry. ExportCsvFiles writes the files one after another through a single file
' number, raising _exporting while rows are written so that FormatCsvField prefixes a leading
' hyphen with a space. Each row updates the shared AppState progress fields and the progress
' window. ApplyInitialLayout sizes the client area once through SetControlGeometry, then
' InitializeControls and LayoutControls run, and LayoutControls places panels relative to the
' form's width.
Imports System.Media
Imports System.Threading

Partial Public Class MainForm
    Inherits Form

    Private Sub ExportCsvFiles(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCSV出力.Click
        ' Answering No returns before any file is opened or the progress window is shown.
        If MsgBox("ショートカット一覧をEXCELで読み込める形式で出力しますか", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim fileNumber As Integer
        Dim filePath As String
        ' OpenMode.Output replaces any existing file with this name on the desktop.
        filePath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\" + "短切一覧.csv"
        ' One number serves all the files, because each file is closed before the next FileOpen
        ' reuses it.
        fileNumber = FreeFile()
        Try
            ' If the open fails, for example because the file is held open elsewhere, the message
            ' shows and the sub returns before _exporting is set or the progress window appears.
            FileOpen(fileNumber, filePath, OpenMode.Output)
        Catch ex As Exception
            MsgBox("ＣＳＶファイルが開いているので保存できません")
            Exit Sub
        End Try
        ' FormatCsvField reads this flag, so it must be set before the rows that call it are
        ' written.
        _exporting = True
        AppState.ProgressWindow.Show()
        Dim quote As String
        Dim line, status As String
        Dim index, itemIndex, targetIndex As Integer
        Dim extension, iconExtension As String
        ' Every field is wrapped in this quote character, but only the Arguments column passes
        ' through FormatCsvField, which doubles embedded quotes.
        quote = Chr(34)
        line = ""
        status = ""
        line += quote + "番号" + quote
        line += "," + quote + "短切名" + quote
        line += "," + quote + "拡張子" + quote
        line += "," + quote + "ファイル名" + quote
        line += "," + quote + "サイズ短" + quote
        line += "," + quote + "サイズ" + quote
        line += "," + quote + "\の数" + quote
        line += "," + quote + "使用回数" + quote
        line += "," + quote + "作成日時" + quote
        line += "," + quote + "更新日時" + quote
        line += "," + quote + "オプション" + quote
        line += "," + quote + "短切名SC" + quote
        line += "," + quote + "フルパス" + quote
        PrintLine(fileNumber, line)
        For index = 0 To AppState.LinkItems.Length - 1
            ' Rows follow the order GetLinkIndexAtRow returns. The 番号 column is the row position plus
            ' one, not the item index.
            itemIndex = GetLinkIndexAtRow(index)
            ' FolderIndex links the shortcut to its TargetItems entry, so the file name, size and
            ' use-count columns describe the target while name, dates and arguments come from the
            ' shortcut.
            targetIndex = AppState.LinkItems(itemIndex).FolderIndex
            extension = AppState.TargetItems(targetIndex).Extension
            If AppState.TargetItems(targetIndex).IsFolder = True Then
                extension = "フォルダ"
            End If
            ' This check runs after the folder check, so a shortcut whose target is missing shows
            ' 存在せず even when the target is marked as a folder.
            If AppState.LinkItems(itemIndex).IsTargetFile = False Then
                extension = "存在せず"
            End If
            line = ""
            status = ""
            ' The 番号 column is the row position plus one, so index 0 writes "1".
            line += quote & (index + 1) & quote
            line += "," + quote + AppState.LinkItems(itemIndex).ShortcutName + quote
            line += "," + quote + extension + quote
            line += "," + quote + Path.GetFileName(AppState.TargetItems(targetIndex).Path) + quote
            line += "," + quote + AppState.TargetItems(targetIndex).SizeText + quote
            line += "," & quote & AppState.TargetItems(targetIndex).Bytes & quote
            ' The depth value is followed by a literal backslash, so a depth of 3 is written as
            ' 3\.
            line += "," & quote & AppState.LinkItems(itemIndex).Depth & "\" & quote
            line += "," & quote & AppState.TargetItems(targetIndex).UseCount & "回" & quote
            line += "," + quote + "作成" + AppState.LinkItems(itemIndex).CreatedText + quote
            line += "," + quote + "更新" + AppState.LinkItems(itemIndex).ModifiedText + quote
            line += "," + quote + FormatCsvField(AppState.LinkItems(itemIndex).Arguments) + quote
            line += "," + quote + Path.GetFileName(AppState.LinkItems(itemIndex).LinkPath) + quote
            line += "," + quote + AppState.LinkItems(itemIndex).LinkPath + quote
            status = index & " " & AppState.TargetItems(targetIndex).Name
            PrintLine(fileNumber, line)
            ' The caption shows the zero-based index against the total, so the last of 10 rows
            ' reads 9/10.
            AppState.ProgressCaption = "短切　ＣＳＶ出力中　" & index & "/" & AppState.LinkItems.Length
            AppState.ProgressMessage = status
            AppState.ProgressDetail = ""
            AppState.ProgressWindow.UpdateElapsedTime()
            ' DoEvents lets the progress window repaint and lets other queued UI events run
            ' between rows.
            Application.DoEvents()
        Next index
        FileClose(fileNumber)
        AppState.ProgressWindow.UpdateElapsedTime()
        Application.DoEvents()
        My.Computer.Audio.PlaySystemSound(SystemSounds.Asterisk)
        ' The flag stays cleared between this point and the reopen below.
        _exporting = False
        filePath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\" + "リンク先一覧.csv"
        Try
            ' A failed open here exits after the shortcut list has already been written and
            ' closed.
            FileOpen(fileNumber, filePath, OpenMode.Output)
        Catch ex As Exception
            MsgBox("ＣＳＶファイルが開いているので保存できません")
            Exit Sub
        End Try
        _exporting = True
        line = ""
        status = ""
        line += quote + "番号" + quote
        line += "," + quote + "拡張子" + quote
        line += "," + quote + "ファイル名" + quote
        line += "," + quote + "サイズ" + quote
        line += "," + quote + "\の数" + quote
        line += "," + quote + "使用回数" + quote
        line += "," + quote + "作成日時" + quote
        line += "," + quote + "更新日時" + quote
        line += "," + quote + "フルパス" + quote
        PrintLine(fileNumber, line)
        For index = 0 To AppState.TargetItems.Length - 1
            ' The row-order index from GetTargetIndexAtRow passes through CInt before it is used.
            targetIndex = CInt(GetTargetIndexAtRow(index))
            extension = AppState.TargetItems(targetIndex).Extension
            If AppState.TargetItems(targetIndex).IsFolder = True Then
                extension = "フォルダ"
            End If
            ' As in the first list, a missing target overrides the folder label with 存在せず.
            If AppState.TargetItems(targetIndex).Exists = False Then
                extension = "存在せず"
            End If
            line = ""
            status = ""
            line += quote & (index + 1) & quote
            line += "," + quote + extension + quote
            line += "," + quote + Path.GetFileName(AppState.TargetItems(targetIndex).Path) + quote
            line += "," + quote + AppState.TargetItems(targetIndex).SizeText + quote
            line += "," & quote & AppState.TargetItems(targetIndex).Depth & "\" & quote
            line += "," & quote & AppState.TargetItems(targetIndex).UseCount & "回" & quote
            line += "," + quote + "作成" + AppState.TargetItems(targetIndex).CreatedText + quote
            line += "," + quote + "更新" + AppState.TargetItems(targetIndex).ModifiedText + quote
            line += "," + quote + AppState.TargetItems(targetIndex).Path + quote
            status = index & " " & AppState.TargetItems(targetIndex).Name
            PrintLine(fileNumber, line)
            AppState.ProgressCaption = "リンク先　ＣＳＶ出力中　" & index & "/" & AppState.TargetItems.Length
            AppState.ProgressMessage = status
            AppState.ProgressDetail = ""
            AppState.ProgressWindow.UpdateElapsedTime()
            Application.DoEvents()
        Next index
        FileClose(fileNumber)
        ' The icon list is written only when IconSurveyEnabled is set; otherwise the export ends
        ' after the second file.
        If AppState.IconSurveyEnabled = False Then
        Else
            AppState.ProgressWindow.UpdateElapsedTime()
            Application.DoEvents()
            My.Computer.Audio.PlaySystemSound(SystemSounds.Asterisk)
            ' The icon list uses the same nine columns as the target list.
            filePath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\" + "アイコン一覧.csv"
            Try
                FileOpen(fileNumber, filePath, OpenMode.Output)
            Catch ex As Exception
                MsgBox("ＣＳＶファイルが開いているので保存できません")
                Exit Sub
            End Try
            _exporting = True
            line = ""
            status = ""
            line += quote + "番号" + quote
            line += "," + quote + "拡張子" + quote
            line += "," + quote + "ファイル名" + quote
            line += "," + quote + "サイズ" + quote
            line += "," + quote + "\の数" + quote
            line += "," + quote + "使用回数" + quote
            line += "," + quote + "作成日時" + quote
            line += "," + quote + "更新日時" + quote
            line += "," + quote + "フルパス" + quote
            PrintLine(fileNumber, line)
            For index = 0 To AppState.IconItems.Length - 1
                targetIndex = CInt(GetIconIndexAtRow(index))
                ' Icon rows have no folder check, so the extension is replaced only when Exists is
                ' False.
                iconExtension = AppState.IconItems(targetIndex).Extension
                If AppState.IconItems(targetIndex).Exists = False Then
                    iconExtension = "存在せず"
                End If
                line = ""
                status = ""
                line += quote & (index + 1) & quote
                line += "," + quote + iconExtension + quote
                line += "," + quote + Path.GetFileName(AppState.IconItems(targetIndex).Path) + quote
                line += "," + quote + AppState.IconItems(targetIndex).SizeText + quote
                line += "," & quote & AppState.IconItems(targetIndex).Depth & "\" & quote
                line += "," & quote & AppState.IconItems(targetIndex).UseCount & "回" & quote
                line += "," + quote + "作成" + AppState.IconItems(targetIndex).CreatedText + quote
                line += "," + quote + "更新" + AppState.IconItems(targetIndex).ModifiedText + quote
                line += "," + quote + AppState.IconItems(targetIndex).Path + quote
                status = index & " " & AppState.IconItems(targetIndex).Name
                PrintLine(fileNumber, line)
                AppState.ProgressCaption = "アイコン　ＣＳＶ出力中　" & index & "/" & AppState.IconItems.Length
                AppState.ProgressMessage = status
                AppState.ProgressDetail = ""
                AppState.ProgressWindow.UpdateElapsedTime()
                Application.DoEvents()
            Next index
            FileClose(fileNumber)
        End If
        AppState.ProgressCaption = "ＣＳＶ出力終了"
        AppState.ProgressMessage = "保存終了"
        AppState.ProgressWindow.UpdateElapsedTime()
        Application.DoEvents()
        My.Computer.Audio.PlaySystemSound(SystemSounds.Asterisk)
        ' The UI thread is blocked for two seconds while the finished caption remains on screen,
        ' then the window is hidden.
        Thread.Sleep(2000)
        _exporting = False
        AppState.ProgressWindow.Hide()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The result is the field text with one surrounding pair of quotes removed and each embedded
    ''' quote doubled. For example, "a"b" becomes a""b. During an export, a value such as -x becomes
    ''' " -x".
    ''' </summary>
    Private Function FormatCsvField(ByVal field As Object) As String
        ' An empty field yields a single space rather than an empty string.
        If field = "" Then Return " "
        Dim result As String = ""
        Dim quote As String
        Dim position As Integer
        Dim character As String
        quote = Chr(34)
        ' A surrounding pair is stripped only when both the first and the last characters are
        ' quotes.
        If Mid(CStr(field), 1, 1) = quote And Mid(CStr(field), Len(field), 1) = quote Then
            field = Mid(CStr(field), 2, Len(field) - 2)
        End If
        ' This step only applies while _exporting is True, so the same input formats differently
        ' outside an export.
        If _exporting Then If Mid(CStr(field), 1, 1) = "-" Then field = " " & field
        ' The loop copies one character at a time and appends an extra quote after each quote
        ' character.
        For position = 1 To Len(field)
            character = Mid(CStr(field), position, 1)
            result = result & character
            If character = quote Then
                result = result & quote
            End If
        Next position
        Return result
    End Function

    ''' <summary>
    ''' Each checkbox handler copies its state into AppState and refreshes the picture boxes that
    ''' draw from it.
    ''' </summary>
    Private Sub OnShowShortcutNamesCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox短切表示.CheckedChanged
        AppState.ShowShortcutNames = CheckBox短切表示.Checked
        PictureBoxLink.Refresh()
        PictureBoxFile.Refresh()
    End Sub

    ''' <summary>
    ''' This option affects only the link drawing, so only PictureBoxLink is repainted.
    ''' </summary>
    Private Sub OnArgumentsFirstCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxオプション前に.CheckedChanged
        AppState.ArgumentsFirst = CheckBoxオプション前に.Checked
        PictureBoxLink.Refresh()
    End Sub

    Private Sub OnShowTimesAndCountsCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox時間と回数表示.CheckedChanged
        AppState.ShowTimesAndCounts = CheckBox時間と回数表示.Checked
        PictureBoxLink.Refresh()
        PictureBoxFile.Refresh()
    End Sub

    Private Sub OnAutoSlidePanelsCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox出し入れ自動.CheckedChanged
        AppState.AutoSlidePanels = CheckBox出し入れ自動.Checked
        ' The checkbox's background is returned to the default control color whenever it toggles.
        CheckBox出し入れ自動.BackColor = Control.DefaultBackColor
    End Sub

    ''' <summary>
    ''' The main form is hidden while the modal dialog is open, and the dialog is disposed before
    ''' the main form is shown again.
    ''' </summary>
    Private Sub ShowLinkInfoForm(ByVal sender As Object, ByVal e As EventArgs) Handles リンク詳細情報ToolStripMenuItem.Click
        Me.Hide()
        Dim infoForm As New LinkInfoForm
        infoForm.ShowDialog()
        infoForm.Dispose()
        Me.Show()
    End Sub

    Private Sub ApplyInitialLayout()
        Static firstRun As Boolean = True

        ' The Static flag survives between calls, so the client size is set only on the first
        ' layout and later calls keep the window's current size. With UiScale 1.25 the size becomes
        ' 1008 by 714.
        If firstRun Then
            firstRun = False
            SetControlGeometry(SizeLabel, "-", "-", 806, 571, "-", "-", "-")
        End If

        ' These two run on every call, while the size step above runs only on the first.
        InitializeControls()
        LayoutControls()
    End Sub

    Private Sub LayoutControls()
        Dim edgeGap, rightOffset As Integer
        Dim arrows As String
        ' One arrow followed by two line breaks is repeated eight times and then three times, so
        ' the text holds 24 arrows after a leading space.
        arrows = "←" + vbNewLine + vbNewLine
        arrows = arrows + arrows + arrows + arrows + arrows + arrows + arrows + arrows
        arrows = arrows + arrows + arrows
        Label動き.Text = " " + arrows
        Label動きLink.Text = " " + arrows
        edgeGap = 2
        rightOffset = Me.Width - ClientSize.Width + edgeGap
        ' Each panel's left edge sits rightOffset pixels inside the form's outer width, and each
        ' motion label is placed immediately to the left of that edge.
        rightOffset = _borderWidth + edgeGap
        Label隠す.Left = Me.Width - rightOffset
        Label動きLink.Left = Me.Width - rightOffset - Label動きLink.Width
        Label動き.Left = Me.Width - rightOffset - Label動き.Width
        PanelLink.Left = Me.Width - rightOffset
        PanelFile.Left = Me.Width - rightOffset
        Label動き検索.Left = Label動き.Left - PanelFile.Width - Label動き検索.Width
        Panel全体.Width = Me.Width - rightOffset - Label動きLink.Width
        Panel検索.Left = Label動き検索.Left
        ' A negative Top equal to its height places the search panel entirely above the visible
        ' area.
        Panel検索.Top = 0 - Panel検索.Height
        ContentPanel01.Width = Panel全体.Width
        ' Panelボタン moves only while its right edge is inside the client area. Half the gap
        ' between the two buttons is added, and CInt rounds the result.
        If Panelボタン.Width + Panelボタン.Left < ClientSize.Width Then
            Dim buttonGap As Integer
            buttonGap = Button次を検索.Left - Buttonヘルプ.Left - Buttonヘルプ.Width
            Panelボタン.Left = CInt(Label動き検索.Left + Label動き検索.Width - Panelボタン.Width + Button次を検索.Width + buttonGap / 2)
            Panelボタン.Refresh()
        End If
        PictureBoxLink.Width = Panel全体.Width
        PictureBoxFile.Width = Panel全体.Width
        PictureBoxLink.Refresh()
        PictureBoxFile.Refresh()
        ' The icon picture box is resized only when the icon survey is on.
        If AppState.IconSurveyEnabled = True Then
            PictureBoxIcon.Width = Panel全体.Width
            PictureBoxIcon.Refresh()
        End If
        ' All three slide states return to 0 after every layout.
        AppState.SearchPanelSlideState = 0
        AppState.LinkPanelSlideState = 0
        AppState.FilePanelSlideState = 0
        ' Each scroll bar keeps its left edge and ends where Panel全体's width ends.
        HScrollBarFileX.Width = Panel全体.Width - HScrollBarFileX.Left
        HScrollBarLinkX.Width = Panel全体.Width - HScrollBarLinkX.Left
    End Sub

    ''' <summary>
    ''' ScaleFactor is the ratio of a fixed reference width to the measured width of "■" at 80
    ''' points, drawn on a 96 by 96 bitmap. If the measured width is 150, the ratio 1.04236133 is
    ''' cut to 1.042361.
    ''' </summary>
    Private Sub ComputeFontScale()
        Dim precision As Single
        Dim measured As SizeF
        Dim measureBitmap As New Bitmap(96, 96)
        Dim referenceWidth As Single
        Dim measuredWidth As Single
        Dim measureGraphics As Graphics = Graphics.FromImage(measureBitmap)
        Dim measureFont As New Font(" ", 80)
        measured = measureGraphics.MeasureString("■", measureFont)
        ' The font, the graphics object and the bitmap are disposed as soon as the measurement is
        ' taken.
        measureFont.Dispose()
        measureGraphics.Dispose()
        measureBitmap.Dispose()
        referenceWidth = 156.3542
        measuredWidth = measured.Width
        precision = 1000000
        ScaleFactor = referenceWidth / measuredWidth
        ' Int floors the scaled value, which for a positive ratio cuts it to six decimal places.
        ScaleFactor = Int(ScaleFactor * precision) / precision
        measuredWidth = Control.DefaultFont.Size * ScaleFactor * UiScale
    End Sub

    ''' <summary>
    ''' SizeLabel and FontLabel act as markers: SizeLabel sets the scaled client size, and FontLabel
    ''' calls only ResolveFont with True. Any other target gets location, size and font through late
    ''' binding. A "-" skips a pair only when both of its values are "-". If only one is "-",
    ''' Val("-") gives 0, so that coordinate becomes 0.
    ''' </summary>
    Public Sub SetControlGeometry(ByVal target As Object, ByVal posX As String, ByVal posY As String,
                   ByVal sizeW As String, ByVal sizeH As String,
                   ByVal fontName As String, ByVal fontSize As String, ByVal fontStyle As String)
        Dim scaledX, scaledY As Single
        Dim resolvedFont As Font
        If target.Equals(SizeLabel) Then
            If sizeW = "-" And sizeH = "-" Then
            Else
                scaledX = Val(sizeW) * UiScale
                scaledY = Val(sizeH) * UiScale
                Me.ClientSize = New Size(CInt(scaledX), CInt(scaledY))
            End If
            ' The form is refreshed even when both size values are "-" and the client size is left
            ' as it was.
            Me.Refresh()
            Exit Sub
        End If
        If target.Equals(FontLabel) Then
            resolvedFont = ResolveFont(fontName, fontSize, fontStyle, True)
            Exit Sub
        End If
        With target
            If posX = "-" And posY = "-" Then
            Else
                ' A position of 100 at UiScale 1.25 becomes 125.
                scaledX = Val(posX) * UiScale
                scaledY = Val(posY) * UiScale
                .Location = New Point(CInt(scaledX), CInt(scaledY))
            End If
            If sizeW = "-" And sizeH = "-" Then
            Else
                ' Positions and sizes are multiplied by UiScale. CInt rounds halves to even, so 5 ×
                ' 1.5 = 7.5 gives 8.
                scaledX = Val(sizeW) * UiScale
                scaledY = Val(sizeH) * UiScale
                .Size = New Point(CInt(scaledX), CInt(scaledY))
            End If
            ' The font is left alone only when all three font arguments are "-"; otherwise
            ' ResolveFont builds it with False.
            If fontName = "-" And fontSize = "-" And fontStyle = "-" Then
            Else
                .font = ResolveFont(fontName, fontSize, fontStyle, False)
            End If
        End With
    End Sub

End Class
