' Draws the icon list onto PictureBoxIcon as striped rows, each with a row number, a status box, a
' thumbnail, a label, a name and scrollable detail text, then overlays a scrollbar. A combo box
' switches the form between this list and the file canvas. PaintEntries reads all its data from
' AppState: IconScrollOffset picks the first row, IconSortMode maps each display position through
' IconSortOrders to an IconItems index, and the TargetAndIcon sizes set the row height and fonts.
' Column widths scale with TargetAndIconRowHeight against a 25 px baseline, and each text font
' shrinks in a loop until the text fits. Painting also writes back _checkBoxLeft and
' AppState.SourcePath, while OnViewSelectionChanged toggles which picture box is visible and sets
' IconListShown.
Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Paints the visible rows of the list. It draws nothing while animating, connected or
    ''' hidden. TargetAndIconRowHeight serves as the row height in pixels here.
    ''' </summary>
    Private Sub PaintEntries(sender As Object, e As PaintEventArgs) Handles PictureBoxIcon.Paint
        ' The only guards are these three flags: painting stops before any drawing while
        ' _isStartingUp, IsReloadingLists or IsRewritingShortcut is set.
        If _isStartingUp Then
            Return
        End If
        If AppState.IsReloadingLists Then
            Return
        End If
        If AppState.IsRewritingShortcut Then
            Return
        End If
        Dim nameWidth, iconWidth As Integer
        Dim fitsTwoLines As Boolean
        Dim twoLineSample As String
        Dim fitsThreeLines As Boolean
        Dim threeLineSample As String
        Dim labelWidth, checkOffset, checkLeft, numberWidth As Integer
        ' Int floors the quotient, so a 510 px box with 25 px rows gives 20 full rows; the row
        ' loop adds extra rows beyond this count.
        Dim visibleRows As Integer = CInt(Int(PictureBoxIcon.Height / AppState.TargetAndIconRowHeight))
        Dim scrollRemainder, topRow As Integer
        Dim padding As String
        Dim detailFont As Font
        Dim fontRatio, scale As Single
        Dim numberFont As New Font(" ", 10 * ScaleFactor)
        ' scale is the row height over a 25 px baseline. At 50 px rows it is 2, giving checkOffset
        ' 34, labelWidth 80, iconWidth 60 and nameWidth 240, while numberWidth stays at 30 px.
        scale = CSng(1 * AppState.TargetAndIconRowHeight / 25)
        checkOffset = CInt(17 * scale)
        labelWidth = CInt(40 * scale)
        numberWidth = 30
        iconWidth = CInt(30 * scale)
        nameWidth = CInt(120 * scale)
        ' padding is TargetAndIconTextScroll+1 spaces, so a TextScroll of 3 gives four spaces,
        ' which keeps the Mid start position inside the detail text.
        padding = StrDup(AppState.TargetAndIconTextScroll + 1, " ")
        twoLineSample = "■" & vbCrLf & "■"
        threeLineSample = "■" & vbCrLf & "■" & vbCrLf & "■"
        fitsTwoLines = False
        fitsThreeLines = False
        detailFont = New Font(Control.DefaultFont.Name, 9)
        Dim rowHeight As Integer
        Dim sampleSize As SizeF
        Dim sampleFont As Font
        Dim fontSize As Integer
        Dim trialFont As Font
        ' In multi-line mode, 9pt samples decide whether two or three lines fit the row.
        ' fitsTwoLines later selects the path-over-info layout.
        If _multiLineRows Then
            sampleFont = New Font(Control.DefaultFont.Name, 9)
            sampleSize = e.Graphics.MeasureString(threeLineSample, sampleFont)
            If sampleSize.Height < AppState.TargetAndIconRowHeight Then
                fitsThreeLines = True
            End If
            sampleSize = e.Graphics.MeasureString(twoLineSample, sampleFont)
            If sampleSize.Height < AppState.TargetAndIconRowHeight Then
                fitsTwoLines = True
            End If
            ' Sizes 8 to 30 are tried in order, keeping the last one whose three-line sample fits.
            ' The first size that does not fit is disposed, and fontSize is set to 10000 to end
            ' the loop. If three lines do not fit at 9pt, detailFont stays at 9pt.
            If fitsThreeLines Then
                For fontSize = 8 To 30
                    trialFont = New Font(Control.DefaultFont.Name, fontSize)
                    sampleSize = e.Graphics.MeasureString(threeLineSample, trialFont)
                    If sampleSize.Height < AppState.TargetAndIconRowHeight Then
                        detailFont.Dispose()
                        detailFont = trialFont
                    Else
                        trialFont.Dispose()
                        fontSize = 10000
                    End If
                Next
            End If
        End If
        rowHeight = AppState.TargetAndIconRowHeight
        ' IconScrollOffset is the scroll offset in pixels. For example, IconScrollOffset 130 with 25 px rows gives
        ' topRow 5 and scrollRemainder 5, so every row is drawn 5 px higher.
        topRow = CInt(Int(AppState.IconScrollOffset / rowHeight))
        scrollRemainder = AppState.IconScrollOffset - topRow * rowHeight
        Dim charSize As SizeF
        Dim charFont As New Font(" ", AppState.TargetAndIconFontSize)
        charSize = e.Graphics.MeasureString("#", charFont)
        fontRatio = charSize.Height / AppState.TargetAndIconFontSize
        Dim firstRow As Integer = -1
        Dim row, itemIndex, lineNumber As Integer
        Dim dateText As String
        Dim nameFontSize, labelFontSize As Integer
        Dim labelSize, nameSize As SizeF
        Dim textBrush As SolidBrush
        Dim nameTop, labelTop, numberTop As Integer
        Dim infoText As String
        Dim highlightMode, nameLength As Integer
        Dim nameFont, labelFont As Font
        Dim fitted As Boolean
        Dim fileName, fullTitle, labelText, displayName As String
        Dim x, y As Integer
        Dim stripeBrush As SolidBrush
        Dim highlightColor As Color
        Dim useCountText, priceText, categoryText As String
        Dim measuredSize As SizeF
        Dim measureFont As Font
        Dim truncated As Boolean
        Dim truncatedName, suffix As String
        Dim length As Integer
        Dim numberSize As SizeF
        Dim priceInfo, useInfo, categoryInfo As String
        Dim detailSize As SizeF
        Dim detailTop As Integer
        Dim detailTextFont As Font
        Dim detailText As String
        Dim boxSize As Integer
        Dim boxBrush As SolidBrush
        Dim isMarked As Boolean
        Dim frameColor As Color
        Dim crossPen As Pen
        Dim checkFontSize As Single
        Dim checkX, checkY As Integer
        Dim checkSize As SizeF
        Dim checkMark As String
        Dim thumbColor, trackColor As Color
        Dim barLeft, thumbTop, thumbBottom As Integer
        ' The loop runs from one row above the top to one past visibleRows. Positions outside 0 to
        ' IconItems.Length-1 are skipped by the range check below.
        For row = firstRow To 0 + visibleRows + 1
            labelFontSize = AppState.TargetAndIconFontSize + 1
            nameFontSize = AppState.TargetAndIconFontSize + 1
            itemIndex = row + topRow
            ' lineNumber keeps the display position for the stripe parity and the row number,
            ' while itemIndex is remapped through the sort order.
            lineNumber = itemIndex
            If itemIndex <= AppState.IconItems.Length - 1 And itemIndex >= 0 Then
                ' IconSortMode picks the sort order. Values without a case leave itemIndex as the
                ' display position.
                Select Case AppState.IconSortMode
                    Case 0
                        itemIndex = AppState.IconSortOrders(itemIndex).FullPathOrder
                    Case 1
                        itemIndex = AppState.IconSortOrders(itemIndex).FileNameOrder
                    Case 2
                        itemIndex = AppState.IconSortOrders(itemIndex).ExtensionOrder
                    Case 4
                        itemIndex = AppState.IconSortOrders(itemIndex).CreatedOrder
                    Case 3
                        itemIndex = AppState.IconSortOrders(itemIndex).UpdatedOrder
                    Case 5
                        itemIndex = AppState.IconSortOrders(itemIndex).DepthOrder
                    Case 6
                        itemIndex = AppState.IconSortOrders(itemIndex).UseCountOrder
                    Case 9
                        itemIndex = AppState.IconSortOrders(itemIndex).SizeOrder
                End Select
                ' The date text shows the created date except in mode 3, which maps through
                ' UpdatedOrder and so shows the modified date.
                dateText = "作成 " & AppState.IconItems(itemIndex).CreatedText
                If AppState.IconSortMode = 3 Then
                    dateText = "更新 " & AppState.IconItems(itemIndex).ModifiedText
                End If
                fileName = AppState.IconItems(itemIndex).Name
                ' The middle term is multiplied by 0, so y is row*rowHeight minus scrollRemainder.
                ' For example, row 2 with 25 px rows and a remainder of 5 lands at 45.
                y = CInt(row * rowHeight + Int(topRow / rowHeight) * 0 - scrollRemainder)
                x = 0
                highlightMode = 0
                textBrush = New SolidBrush(Color.Black)
                ' Stripes follow the display position, so every other on-screen row is shaded
                ' whatever the sort. The stripe uses PictureBoxLink's width and LinkRowHeight, not
                ' this box's sizes.
                If lineNumber Mod 2 = 0 Then
                    stripeBrush = New SolidBrush(Color.FromArgb(255, 240, 240, 240))
                    e.Graphics.FillRectangle(stripeBrush, 0, y, PictureBoxLink.Width, AppState.LinkRowHeight)
                End If
                ' Text colour is decided in order. A missing item without a percent prefix turns
                ' grey, an unused item turns blue and overrides grey, and the selection highlight
                ' turns the text white and overrides both.
                If Not AppState.IconItems(itemIndex).HasPercentPrefix AndAlso Not AppState.IconItems(itemIndex).Exists Then
                    textBrush = New SolidBrush(Color.Gray)
                End If
                If AppState.IconItems(itemIndex).UseCount <= 0 Then
                    textBrush = New SolidBrush(Color.Blue)
                End If
                ' IconSelectedIndex holds the cache index of the selected item. A missing selected item
                ' is highlighted grey instead of blue.
                If itemIndex = AppState.IconSelectedIndex Then
                    If Not AppState.IconItems(itemIndex).Exists Then
                        highlightMode = 1
                    End If
                    highlightColor = Color.Blue
                    If highlightMode = 2 Then
                        highlightColor = Color.DarkSlateBlue
                    End If
                    If highlightMode = 1 Then
                        highlightColor = Color.Gray
                    End If
                    e.Graphics.FillRectangle(New SolidBrush(highlightColor), x, y, PictureBoxIcon.Width, AppState.TargetAndIconRowHeight + 2)
                    textBrush = New SolidBrush(Color.White)
                End If
                nameLength = Len(AppState.IconItems(itemIndex).Name)
                ' Three name forms are built: fullTitle with the extension in brackets, labelText
                ' with the lower-cased extension, and displayName as name plus extension. An
                ' Extension of ### is left off the names.
                fullTitle = "(" & AppState.IconItems(itemIndex).Extension & ")  " & AppState.IconItems(itemIndex).Name & AppState.IconItems(itemIndex).Extension
                labelText = "(" & AppState.IconItems(itemIndex).Extension.ToLower() & ")"
                displayName = AppState.IconItems(itemIndex).Name & AppState.IconItems(itemIndex).Extension
                If AppState.IconItems(itemIndex).Extension = "###" Then
                    fullTitle = "(" & AppState.IconItems(itemIndex).Extension & ")  " & AppState.IconItems(itemIndex).Name
                    displayName = AppState.IconItems(itemIndex).Name
                End If
                ' Label precedence runs as follows. The extension is replaced by (Dir) for folders
                ' or ( - ) for missing items, then by the use count, depth or size text in sort
                ' modes 6, 5 and 9, and finally by the raw itemIndex when _showIndex is set.
                If AppState.IconItems(itemIndex).IsFolder Then
                    labelText = "(Dir)"
                ElseIf Not AppState.IconItems(itemIndex).Exists Then
                    labelText = "( - )"
                End If
                If AppState.IconSortMode = 6 Then
                    useCountText = AppState.IconItems(itemIndex).UseCount.ToString()
                    labelText = "(" & useCountText & "回)"
                ElseIf AppState.IconSortMode = 5 Then
                    priceText = AppState.IconItems(itemIndex).Depth.ToString()
                    labelText = "(" & priceText & "\)"
                ElseIf AppState.IconSortMode = 9 Then
                    categoryText = AppState.IconItems(itemIndex).SizeText
                    labelText = "(" & categoryText & ")"
                End If
                If _showIndex Then
                    labelText = CStr(itemIndex)
                End If
                ' Names wider than nameWidth at 8pt are shortened. The loop starts five characters
                ' short of the full name and removes one character per pass, appending ～, until
                ' the shortened name plus suffix measures under nameWidth. Setting length to 0
                ' ends the loop. Names of five characters or fewer skip the loop and stay whole.
                measureFont = New Font(Control.DefaultFont.Name, 8)
                measuredSize = e.Graphics.MeasureString(displayName, measureFont)
                If measuredSize.Width > nameWidth Then
                    suffix = ""
                    ' The suffix is measured but not kept. Folders reserve room for the フォルダ text
                    ' added below, and files reserve room for their extension.
                    suffix = AppState.IconItems(itemIndex).Extension
                    If AppState.IconItems(itemIndex).IsFolder Then
                        suffix = " フォルダ"
                    End If
                    truncated = False
                    For length = Len(displayName) - 5 To 1 Step -1
                        truncatedName = Mid(displayName, 1, length) & "～"
                        measuredSize = e.Graphics.MeasureString(truncatedName & suffix, measureFont)
                        If measuredSize.Width < nameWidth Then
                            displayName = truncatedName
                            length = 0
                            truncated = True
                        End If
                    Next
                End If
                ' With _gridScale over 35 and a name longer than 22 characters, WrappedName
                ' replaces the name and discards any truncation. The extension is then appended
                ' unless it is ###.
                If _gridScale > 35 AndAlso nameLength > 22 Then
                    displayName = AppState.IconItems(itemIndex).WrappedName
                    If AppState.IconItems(itemIndex).Extension <> "###" Then
                        displayName &= AppState.IconItems(itemIndex).Extension
                    End If
                End If
                If AppState.IconItems(itemIndex).IsFolder Then
                    displayName &= " フォルダ"
                End If
                ' The row number is centred vertically by measuring a three-digit sample, so every
                ' row number shares one top offset.
                numberSize = e.Graphics.MeasureString("100", numberFont)
                numberTop = CInt((AppState.TargetAndIconRowHeight - numberSize.Height) / 2)
                ' An empty extension yields (), which is widened to a bracket pair with spaces
                ' inside.
                If labelText = "()" Then
                    labelText = "(     )"
                End If
                ' The label font starts at TargetAndIconFontSize and drops 1pt per pass until the label
                ' fits both labelWidth and the row height. The Font constructor rejects sizes
                ' of 0 or less, so the label must fit at some positive size.
                Do
                    labelFontSize = labelFontSize - 1
                    labelFont = New Font(Control.DefaultFont.Name, labelFontSize)
                    labelSize = e.Graphics.MeasureString(labelText, labelFont)
                Loop While labelSize.Width >= labelWidth OrElse labelSize.Height >= AppState.TargetAndIconRowHeight
                labelTop = CInt((AppState.TargetAndIconRowHeight - labelSize.Height) / 2)
                fitted = True
                ' The name font starts one point below TargetAndIconFontSize+1 and shrinks like
                ' the label, but the width test stops at 4pt; below that, only a row-height
                ' overflow keeps it shrinking. With font size 10, a name that first fits at 8pt
                ' passes 10, 9 and ends at 8.
                Do
                    nameFontSize = nameFontSize - 1
                    nameFont = New Font(" ", nameFontSize)
                    nameSize = e.Graphics.MeasureString(displayName, nameFont)
                Loop While (nameSize.Width >= nameWidth And nameFontSize > 4) OrElse nameSize.Height >= AppState.TargetAndIconRowHeight
                nameTop = CInt((AppState.TargetAndIconRowHeight - nameSize.Height) / 2)
                x = 0
                ' Columns go left to right: the number at 0, a 15 px gap, the check column, the
                ' thumbnail after checkOffset, the label after iconWidth, the name after
                ' labelWidth and the detail after nameWidth. At scale 1 these start at 0, 45, 62,
                ' 92, 132 and 252. The shown number is lineNumber plus RowNumberBase.
                e.Graphics.DrawString(" " & CStr(lineNumber + AppState.RowNumberBase), numberFont, textBrush, x, y + numberTop + 1)
                x = x + numberWidth
                x = x + 15
                checkLeft = x
                x = x + checkOffset
                ' Thumbnails 4 px wide or less are not drawn. Others are stretched to a square one
                ' pixel inside the row.
                If AppState.IconItems(itemIndex).Thumbnail.Width > 4 Then
                    e.Graphics.DrawImage(AppState.IconItems(itemIndex).Thumbnail, x + 1, y + 1, rowHeight - 2, rowHeight - 2)
                End If
                x = x + iconWidth
                e.Graphics.DrawString(labelText, labelFont, textBrush, x, y + labelTop)
                x = x + labelWidth
                e.Graphics.DrawString(displayName, nameFont, textBrush, x, y + nameTop)
                infoText = ""
                ' The info text holds depth, use count, size and date. A one-digit depth or count
                ' gets two extra spaces so the following fields line up, for example 3\ becomes
                ' "3\  ".
                If AppState.ShowTimesAndCounts Then
                    priceInfo = CStr(AppState.IconItems(itemIndex).Depth) & "\"
                    useInfo = "使用" & CStr(AppState.IconItems(itemIndex).UseCount) & "回"
                    categoryInfo = AppState.IconItems(itemIndex).SizeText
                    If Len(priceInfo) = 2 Then
                        priceInfo &= "  "
                    End If
                    If Len(useInfo) = 4 Then
                        useInfo &= "  "
                    End If
                    infoText = infoText & priceInfo & " " & useInfo & " " & categoryInfo & " " & dateText & " "
                End If
                If infoText <> "" Then
                    infoText = " ( " & infoText & " ) "
                End If
                ' The single-line detail font is 0.36 of LinkRowHeight in points, which is 9pt at
                ' 25 px. Multi-line mode uses the size fitted above instead.
                detailTextFont = New Font(Control.DefaultFont.Name, CSng(0.36 * AppState.LinkRowHeight))
                If _multiLineRows Then
                    detailTextFont = detailFont
                End If
                detailSize = e.Graphics.MeasureString("■", detailTextFont)
                detailTop = CInt((AppState.LinkRowHeight - detailSize.Height) / 2 + 1)
                detailText = AppState.IconItems(itemIndex).Path
                ' When two lines fit, the link path goes on the first line and the info on the
                ' second. Otherwise the info precedes the path on one line. Either way, Mid
                ' drops the first TargetAndIconTextScroll-1 characters. The padding keeps that start inside
                ' the string, and the length argument takes everything from TargetAndIconTextScroll onward.
                ' Mid requires TargetAndIconTextScroll to be at least 1.
                If _multiLineRows And fitsTwoLines Then
                    If infoText = "" Then
                        detailText = Mid(detailText & padding, AppState.TargetAndIconTextScroll, Len(detailText) + Len(padding) - AppState.TargetAndIconTextScroll + 1)
                    Else
                        infoText = Mid(infoText & padding, AppState.TargetAndIconTextScroll, Len(infoText) + Len(padding) - AppState.TargetAndIconTextScroll + 1)
                        detailText = Mid(detailText & padding, AppState.TargetAndIconTextScroll, Len(detailText) + Len(padding) - AppState.TargetAndIconTextScroll + 1)
                        detailText = detailText & vbCrLf & infoText
                    End If
                    detailSize = e.Graphics.MeasureString(detailText, detailTextFont)
                    detailTop = CInt((AppState.LinkRowHeight - detailSize.Height) / 2 + 1)
                    x = x + nameWidth
                    e.Graphics.DrawString(detailText, detailTextFont, textBrush, x, y + detailTop)
                Else
                    detailText = infoText & detailText
                    detailText &= padding
                    ' With a TextScroll of 3, "C:\a" plus four spaces becomes "\a    ", dropping
                    ' two characters.
                    detailText = Mid(detailText, AppState.TargetAndIconTextScroll, Len(detailText) - AppState.TargetAndIconTextScroll + 1)
                    x = x + nameWidth
                    e.Graphics.DrawString(detailText, detailTextFont, textBrush, x, y + detailTop)
                End If
                ' The status box goes back to the check column left of the icon. _checkBoxLeft
                ' records that column.
                x = checkLeft
                _checkBoxLeft = x
                ' boxSize is 15 px at scale 1. With a LinkRowHeight of 25, the box top moves 5 px
                ' down from the row top, and all later drawing in this row uses that shifted y.
                boxSize = CInt(15 * scale)
                ' The box is centred on LinkRowHeight, the same height used for the stripe.
                y = CInt(y + (AppState.LinkRowHeight / 2 - boxSize / 2))
                isMarked = False
                boxBrush = New SolidBrush(Color.White)
                ' The box fill follows the first match: used at least once, shared, missing, then
                ' a Visual Studio icon while _ignoreVsIcons is set. Any match also draws a dark
                ' diagonal.
                If AppState.IconItems(itemIndex).UseCount >= 1 Then
                    boxBrush = CType(Brushes.LightGray, SolidBrush)
                    isMarked = True
                ElseIf AppState.IconItems(itemIndex).IsShared Then
                    boxBrush = CType(Brushes.LightGray, SolidBrush)
                    isMarked = True
                ElseIf Not AppState.IconItems(itemIndex).Exists Then
                    boxBrush = CType(Brushes.MistyRose, SolidBrush)
                    isMarked = True
                ElseIf AppState.IconItems(itemIndex).IsVisualStudioIcon And _ignoreVsIcons Then
                    boxBrush = CType(Brushes.Azure, SolidBrush)
                    isMarked = True
                End If
                e.Graphics.FillRectangle(boxBrush, x, y, boxSize, boxSize)
                frameColor = Color.FromArgb(30, 80, 80, 80)
                ' The translucent frame is drawn three times so the overlapping low-alpha strokes
                ' build a darker border inside the grey outline.
                e.Graphics.DrawRectangle(New Pen(frameColor, 3), x + 1, y + 1, boxSize - 2, boxSize - 2)
                e.Graphics.DrawRectangle(New Pen(frameColor, 1), x + 1, y + 1, boxSize - 2, boxSize - 2)
                e.Graphics.DrawRectangle(New Pen(frameColor, 1), x + 1, y + 1, boxSize - 2, boxSize - 2)
                If isMarked Then
                    frameColor = Color.FromArgb(30, 0, 0, 0)
                    e.Graphics.DrawLine(New Pen(frameColor, 3), x + boxSize, y, x, y + boxSize)
                End If
                e.Graphics.DrawRectangle(Pens.Gray, x, y, boxSize, boxSize)
                ' Shared items get a red cross whatever their fill.
                If AppState.IconItems(itemIndex).IsShared Then
                    crossPen = New Pen(Color.Red, 2)
                    e.Graphics.DrawLine(crossPen, x + 1, y + 1, x + boxSize - 2, y + boxSize - 2)
                    e.Graphics.DrawLine(crossPen, x + 1, y + boxSize - 2, x + boxSize - 2, y + 1)
                End If
                ' The check mark is centred on a 17*scale box, which is larger than the 15*scale
                ' box drawn, so at scale 1 it sits one pixel right of and below the box centre.
                ' boxSize is reset at the start of the next row.
                If AppState.IconItems(itemIndex).IsChecked Then
                    checkFontSize = 11 * scale * ScaleFactor
                    boxSize = CInt(17 * scale)
                    checkMark = "✔"
                    checkSize = e.Graphics.MeasureString(checkMark, New Font(" ", checkFontSize))
                    checkX = CInt(x + boxSize / 2 - checkSize.Width / 2)
                    checkY = CInt(y + boxSize / 2 - checkSize.Height / 2)
                    e.Graphics.DrawString(checkMark, New Font(" ", checkFontSize), Brushes.Blue, checkX, checkY)
                End If
                ' SourcePath receives the shown name of the IconSelectedRow item, and only while
                ' that item's row is on screen.
                If itemIndex = AppState.IconSelectedRow Then
                    AppState.SourcePath = displayName
                End If
            End If
        Next
        thumbColor = Color.FromArgb(100, 0, 0, 0)
        ' The thumb spans three rows from the fractional top row, in proportion to the cache
        ' length. For example, IconScrollOffset 250, 25 px rows, 100 items and a 500 px height give a
        ' thumb from 50 to 65, drawn 2 px larger on each end.
        thumbTop = CInt(AppState.IconScrollOffset / rowHeight / AppState.IconItems.Length * PictureBoxIcon.Height)
        ' Both thumb ends divide by IconItems.Length, so this part needs a non-empty list.
        thumbBottom = CInt((AppState.IconScrollOffset / rowHeight + 3) / AppState.IconItems.Length * PictureBoxIcon.Height)
        barLeft = PictureBoxIcon.Width - _scrollBarWidth
        trackColor = Color.FromArgb(50, 0, 0, 0)
        e.Graphics.FillRectangle(New SolidBrush(trackColor), barLeft, 0, _scrollBarWidth, PictureBoxIcon.Height)
        e.Graphics.FillRectangle(New SolidBrush(thumbColor), barLeft, thumbTop - 1 - 1, _scrollBarWidth, thumbBottom - thumbTop + 2 + 2)
        ' The thumb turns red whenever IconScrollSpeed is non-zero or hidden items are shown.
        If Not (AppState.IconScrollSpeed = 0) Or AppState.IconScrollAnimating Then
            trackColor = Color.FromArgb(255, 255, 0, 0)
            e.Graphics.FillRectangle(New SolidBrush(trackColor), barLeft, thumbTop - 1 - 1, _scrollBarWidth, thumbBottom - thumbTop + 2 + 2)
        End If
        trackColor = Color.FromArgb(50, 0, 0, 0)
        ' The faint border is drawn last so it stays on top of the rows and the bar.
        e.Graphics.DrawRectangle(New Pen(trackColor), 0, 0, PictureBoxIcon.Width - 1, PictureBoxIcon.Height - 1)
    End Sub

    ''' <summary>
    ''' Index 0 shows the canvas and clears IconListShown. Any other index shows this list, sets
    ''' IconListShown and refreshes the icon count label.
    ''' </summary>
    Private Sub OnViewSelectionChanged(sender As Object, e As EventArgs) Handles ComboBoxアイコンorFile.SelectedIndexChanged
        Dim selected As Integer = ComboBoxアイコンorFile.SelectedIndex
        If selected = 0 Then
            AppState.IconListShown = False
            PictureBoxFile.Show()
            PictureBoxIcon.Hide()
            ' The canvas view shows the count of TargetItems here, while the list view leaves the
            ' label to UpdateIconCountLabel.
            Label全リンク先数.Text = "全リンク先数 " & CStr(AppState.TargetItems.Length)
        Else
            AppState.IconListShown = True
            PictureBoxFile.Hide()
            PictureBoxIcon.Show()
            UpdateIconCountLabel()
        End If
    End Sub

End Class
