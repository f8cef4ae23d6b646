' Draws the shortcut list into PictureBoxLink and switches its sort order, all through the shared
' AppState. The paint handler turns each screen row into a data index through LinkSortOrders under
' LinkSortMode. It then lays out number, checkbox, icon, category, name and info columns, and
' leaves _selectedRowY, _lastClickX, _checkBoxLeft and SourcePath behind for other code. The sort
' buttons only set LinkSortMode and repaint. The sort radio buttons first read the selected row's
' data index under the old order through GetLinkIndexAtRow, find that item's row under the new
' order and set the scroll offset to it, and only then change LinkSortMode before animating the
' scroll.
Partial Public Class MainForm : Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Each visible row gets a stripe, the selection highlight, its number, a checkbox, an icon, a
    ''' category, a name and an info line. The move markers, the scroll bar and a frame are drawn
    ''' after the loop. Every coordinate is derived from LinkRowHeight and LinkScrollOffset, so
    ''' changing either and repainting relayouts the whole list.
    ''' </summary>
    Private Sub DrawShortcutList(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles PictureBoxLink.Paint



        ' Any of these three flags ends the paint before anything at all is drawn.
        If Me._isStartingUp Then Exit Sub
        If AppState.IsReloadingLists Then Exit Sub
        If AppState.IsRewritingShortcut Then Exit Sub

        '表示行数を求める
        Dim rowCount As Integer = Int(Me.PictureBoxLink.Height / AppState.LinkRowHeight)


        'フォント

        Dim unit As Single = 1 * AppState.LinkRowHeight / 25
        ' Row numbers use this fixed-size font scaled by ScaleFactor, independent of the row
        ' height.
        Dim indexFont As New Font(" ", 10 * Me.ScaleFactor)


        '基本となるサイズ
        Dim checkWidth As Integer
        Dim categoryWidth As Integer

        Dim spaceWidth As Integer
        Dim iconWidth As Integer

        Dim nameWidth As Integer

        ' Column widths scale with unit, which is LinkRowHeight / 25. For 50 px rows that gives
        ' checkWidth 34, categoryWidth 80, iconWidth 60 and nameWidth 240. spaceWidth stays a
        ' fixed 30 px whatever the row height.
        checkWidth = 17 * unit  'チェックボックス
        categoryWidth = 40 * unit  '分類
        spaceWidth = 30  'スペース
        iconWidth = 30 * unit  'アイコン
        nameWidth = 120 * unit  '名前


        '最初以外の空白
        Dim spacer As String = StrDup(AppState.LinkTextScroll + 1, " ")

        '行の高さを測る文字列
        Dim twoLines As String = "■" & vbCrLf & "■"
        Dim threeLines As String = "■" & vbCrLf & "■" & vbCrLf & "■"

        ' Both flags stay False unless _multiLineRows is set. Later they decide whether the info
        ' column is split over two or three lines.
        Dim fitsTwoLines As Boolean = False
        Dim fitsThreeLines As Boolean = False
        ' compactFont starts at 9 points and is only replaced below when three lines already fit
        ' at that size.
        Dim compactFont As Font = New Font(Control.DefaultFont.Name, 9)
        If Me._multiLineRows Then
            '複数行が収まるか判断する
            Dim measured As SizeF = e.Graphics.MeasureString(threeLines, compactFont)
            ' The test is strictly less-than, so a measured height equal to the row height counts
            ' as not fitting.
            If measured.Height < AppState.LinkRowHeight Then
                fitsThreeLines = True
            End If

            measured = e.Graphics.MeasureString(twoLines, compactFont)
            If measured.Height < AppState.LinkRowHeight Then
                fitsTwoLines = True
            End If

            If fitsThreeLines Then
                ' Sizes are tried upward from 8 to 30 points, and compactFont keeps the last one
                ' whose three lines stay under the row height. Setting fontSize to 10000 ends the
                ' For loop at the first size that overflows. For example, if 12 pt fits and 13 pt
                ' does not, compactFont ends at 12 pt.
                For fontSize As Integer = 8 To 30
                    Dim candidateFont As Font = New Font(Control.DefaultFont.Name, fontSize)
                    measured = e.Graphics.MeasureString(threeLines, candidateFont)
                    If measured.Height < AppState.LinkRowHeight Then
                        compactFont = candidateFont
                    Else
                        fontSize = 10000
                    End If
                Next
            End If

        End If

        ' With no items only a centred message is drawn, and the sub ends before the scroll bar.
        ' That also keeps the scroll bar code, which divides by LinkItems.Length, from running
        ' with zero.
        If AppState.LinkItems.Length < 1 Then
            Dim message As String = "ショートカット見つからず"
            Dim messageFont As New Font(Control.DefaultFont.Name, 15)
            Dim messageSize As SizeF = e.Graphics.MeasureString(message, messageFont)
            ' The text is centred by halving the leftover space. For example, a 400 px box and 200
            ' px of text give messageX 100.
            Dim messageX As Integer = (Me.PictureBoxLink.Width - messageSize.Width) / 2
            Dim messageY As Integer = (Me.PictureBoxLink.Height - messageSize.Height) / 2
            e.Graphics.DrawString(message, messageFont, Brushes.Black, messageX, messageY)

            Exit Sub
        End If


        'ループ
        Dim row As Integer
        Dim firstRow As Integer
        Dim offset As Integer
        Dim rowHeight As Integer

        rowHeight = AppState.LinkRowHeight
        ' LinkScrollOffset holds the scroll position in pixels. It splits into whole rows and a pixel
        ' remainder. For example, LinkScrollOffset 130 with 25 px rows gives firstRow 5 and offset 5, so
        ' every row is drawn 5 px higher.
        firstRow = Int(AppState.LinkScrollOffset / rowHeight)
        offset = AppState.LinkScrollOffset - (firstRow * rowHeight)

        Dim sampleFont As New Font(" ", AppState.LinkFontSize)
        Dim sampleSize As SizeF
        sampleSize = e.Graphics.MeasureString("#", sampleFont)
        Dim lineRatio As Single
        lineRatio = sampleSize.Height / AppState.LinkFontSize

        Dim nameFontSize As Integer
        Dim itemIndex As Integer
        Dim position As Integer
        Dim dateText As String

        Dim categoryFontSize As Integer
        Dim accessedText As String

        Dim nameSize As SizeF
        Dim textBrush As SolidBrush

        Dim nameTop As Integer
        Dim categoryTop As Integer
        Dim state As Integer
        Dim nameFont As Font

        Dim folderName, fullLabel, categoryText, nameText As String
        Dim folderIndex As Integer
        Dim x As Integer
        Dim y As Integer
        Dim displayNameLength As Integer
        Dim folderNameLength As Integer

        Dim useCountText, amountText, fileTypeText As String
        Dim nameMeasure As SizeF
        Dim measureFont As Font
        Dim categoryFont As Font
        Dim shortened, suffix As String
        Dim cutLength As Integer
        Dim indexTop As Integer

        Dim categorySize As SizeF

        Dim indexSize As SizeF
        Dim boxSize As Integer
        Dim info, details, commentText, amountLabel, useLabel, keyLabel, fileType As String
        Dim infoSize As SizeF


        Dim markerSize As Integer
        Dim halfRow As Integer
        Dim checkSize As SizeF
        Dim checkMark As String
        Dim checkX As Integer
        Dim checkY As Integer
        Dim repeatCount As Integer
        Dim repeatIndex As Integer
        Dim barColor As Color
        Dim trackColor As Color

        Dim barLeft As Integer
        Dim barTop As Single
        Dim barBottom As Single

        ' The rows run from -1 to rowCount + 1, one past each edge, so rows that are only partly
        ' visible above or below are still drawn when the scroll offset leaves a pixel remainder.
        For row = -1 To rowCount + 1
            ' Both sizes reset each row to one above LinkFontSize, because the shrink loops below
            ' subtract one before their first measurement.
            categoryFontSize = AppState.LinkFontSize + 1
            nameFontSize = AppState.LinkFontSize + 1

            ' position stays the screen-order index and drives the stripes and the displayed
            ' number. itemIndex becomes the data index after the Select.
            itemIndex = row + firstRow
            position = itemIndex

            ' Bounds are checked on the screen index before it is used to index LinkSortOrders, so
            ' the spare rows above and below the list are skipped.
            If itemIndex <= AppState.LinkItems.Length - 1 And itemIndex >= 0 Then


                ' The numbering here must match GetLinkIndexAtRow: 3 is the update order and 4 is
                ' usage. Any LinkSortMode not listed leaves itemIndex equal to the screen position.
                Select Case AppState.LinkSortMode

                    Case 0
                        itemIndex = AppState.LinkSortOrders(itemIndex).FullPathOrder

                    Case 1
                        itemIndex = AppState.LinkSortOrders(itemIndex).FileNameOrder

                    Case 2
                        itemIndex = AppState.LinkSortOrders(itemIndex).ExtensionOrder

                    Case 4
                        itemIndex = AppState.LinkSortOrders(itemIndex).CreatedOrder

                    Case 3
                        itemIndex = AppState.LinkSortOrders(itemIndex).UpdatedOrder

                    Case 5
                        itemIndex = AppState.LinkSortOrders(itemIndex).DepthOrder

                    Case 6
                        itemIndex = AppState.LinkSortOrders(itemIndex).UseCountOrder

                    Case 7
                        itemIndex = AppState.LinkSortOrders(itemIndex).TargetPathOrder

                    Case 8
                        itemIndex = AppState.LinkSortOrders(itemIndex).ShortcutNameOrder

                    Case 10
                        itemIndex = AppState.LinkSortOrders(itemIndex).ArgumentsOrder

                    Case 9
                        itemIndex = AppState.LinkSortOrders(itemIndex).SizeOrder

                    Case 11
                        itemIndex = AppState.LinkSortOrders(itemIndex).HotkeyOrder


                End Select


                ' The row shows the created time, except in sort mode 3, where it shows the
                ' modified time instead.
                dateText = "作成 " & AppState.LinkItems(itemIndex).CreatedText
                If AppState.LinkSortMode = 3 Then dateText = "更新 " & AppState.LinkItems(itemIndex).ModifiedText

                If AppState.LinkSortMode = 8 Then
                    accessedText = AppState.LinkItems(itemIndex).DisplayName
                End If

                ' FolderIndex ties the shortcut to its entry in TargetItems. Category, name,
                ' thumbnail, use count and the target's existence all come from that entry.
                folderIndex = AppState.LinkItems(itemIndex).FolderIndex

                folderName = AppState.TargetItems(folderIndex).Name
                If AppState.ShowShortcutNames Then folderName = AppState.LinkItems(itemIndex).DisplayName

                ' y is the row top in pixels: row times rowHeight minus the pixel remainder. Row
                ' -1 with 25 px rows and offset 5 gives -30, above the box.
                y = (row * rowHeight) + (Int(firstRow / rowHeight) * 0) - offset
                x = 0
                state = 0

                ' Later assignments win. Text is black by default, red when the link is missing,
                ' gray when a non-special target is missing, and white on the selected row.
                textBrush = New SolidBrush(Color.Black)
                If AppState.LinkItems(itemIndex).LinkExists = False Then
                    textBrush = New SolidBrush(Color.Gray)
                    textBrush = New SolidBrush(Color.Red)

                End If

                ' Even screen positions get a light stripe, so the stripes follow the screen and
                ' not the data order.
                If position Mod 2 = 0 Then
                    Dim stripeBrush As New SolidBrush(System.Drawing.Color.FromArgb(255, 240, 240, 240))
                    e.Graphics.FillRectangle(stripeBrush, 0, y, PictureBoxLink.Width, AppState.LinkRowHeight)
                End If

                ' state records why a row is dimmed: 1 for a missing link, 2 for a missing target.
                ' The value 2 overrides 1, and state picks the highlight colour.
                If AppState.LinkItems(itemIndex).LinkExists = False Then
                    state = 1
                End If

                ' Targets marked IsSpecial are never treated as missing here.
                If AppState.TargetItems(folderIndex).IsSpecial = False Then
                    If AppState.TargetItems(folderIndex).Exists = False Then
                        textBrush = New SolidBrush(Color.Gray)
                        state = 2
                    End If
                End If

                ' Selection is matched on the data index, so it follows the item through
                ' resorting. The highlight is 2 px taller than the row. _selectedRowY feeds the
                ' move markers after the loop; if the selected row is not painted, it keeps the
                ' value from an earlier paint.
                If itemIndex = AppState.LinkSelectedIndex Then
                    Me._lastClickX = row
                    Dim highlightColor As System.Drawing.Color

                    highlightColor = Color.Blue
                    If state = 1 Then highlightColor = Color.Red
                    If state = 2 Then highlightColor = Color.Gray

                    e.Graphics.FillRectangle(New SolidBrush(highlightColor), x, y, Me.PictureBoxFile.Width, AppState.LinkRowHeight + 2)
                    textBrush = New SolidBrush(Color.White)
                    Me._selectedRowY = y

                End If


                ' Both lengths are taken from the raw names before nameText is trimmed, for the
                ' wrapping test further down.
                folderNameLength = Len(AppState.TargetItems(folderIndex).Name)
                displayNameLength = Len(AppState.LinkItems(itemIndex).DisplayName)

                fullLabel = "(" & AppState.TargetItems(folderIndex).Extension & ")  " & AppState.TargetItems(folderIndex).Name & AppState.TargetItems(folderIndex).Extension
                categoryText = "(" & AppState.TargetItems(folderIndex).Extension & ")"
                nameText = AppState.TargetItems(folderIndex).Name & AppState.TargetItems(folderIndex).Extension

                ' An extension of "###" is kept out of the name and the full label, though the
                ' category still shows it in parentheses.
                If AppState.TargetItems(folderIndex).Extension = "###" Then
                    fullLabel = "(" & AppState.TargetItems(folderIndex).Extension & ")  " & AppState.TargetItems(folderIndex).Name
                    nameText = AppState.TargetItems(folderIndex).Name
                End If


                ' For folders the extension in the category is replaced by "(Dir)", and for
                ' missing targets by "( - )".
                If AppState.TargetItems(folderIndex).IsFolder Then
                    categoryText = "(Dir)"
                ElseIf AppState.TargetItems(folderIndex).Exists = False Then
                    categoryText = "( - )"
                End If


                ' Sort modes 6, 5, 9 and 11 show the value being sorted on in the category: the
                ' use count with 回, the depth with a backslash, the size text, or the hotkey's
                ' last character. For example, a hotkey ending in K gives "[ K ]", and an empty
                ' hotkey gives "( - )".
                If AppState.LinkSortMode = 6 Then
                    useCountText = AppState.TargetItems(folderIndex).UseCount.ToString
                    categoryText = "(" & useCountText & "回)"
                ElseIf AppState.LinkSortMode = 5 Then
                    amountText = AppState.LinkItems(itemIndex).Depth.ToString
                    categoryText = "(" & amountText & "\)"
                ElseIf AppState.LinkSortMode = 9 Then
                    fileTypeText = AppState.TargetItems(folderIndex).SizeText.ToString
                    categoryText = "(" & fileTypeText & ")"
                ElseIf AppState.LinkSortMode = 11 Then
                    Dim lastKey As String = Microsoft.VisualBasic.Right(AppState.LinkItems(itemIndex).Hotkey, 1)
                    If lastKey = "" Then
                        categoryText = "( - )"
                    Else
                        categoryText = "[ " & lastKey & " ]"
                    End If

                End If
                ' _showIndex overrides every category choice above with the data index, turned
                ' into text by implicit conversion.
                If Me._showIndex Then categoryText = itemIndex
                If AppState.ShowShortcutNames Then nameText = AppState.LinkItems(itemIndex).DisplayName


                ' A name wider than nameWidth at 9 pt is cut from the end, starting 5 characters
                ' short of its length, until the cut text plus a tilde plus the suffix measures
                ' under nameWidth. The suffix is only measured, which reserves room for it.
                ' Setting cutLength to 0 ends the loop. A name of six or fewer characters is never
                ' cut.
                measureFont = New Font(Control.DefaultFont.Name, 9)
                nameMeasure = e.Graphics.MeasureString(nameText, measureFont)
                If nameMeasure.Width > nameWidth Then
                    suffix = ""
                    suffix = AppState.TargetItems(folderIndex).Extension
                    If AppState.TargetItems(folderIndex).IsFolder Then
                        suffix = " フォルダ"
                    End If
                    For cutLength = Len(nameText) - 5 To 1 Step -1
                        shortened = Mid(nameText, 1, cutLength) & "～"
                        nameMeasure = e.Graphics.MeasureString(shortened & suffix, measureFont)

                        If nameMeasure.Width < nameWidth Then
                            nameText = shortened
                            cutLength = 0
                        End If
                    Next

                End If


                ' When _gridScale exceeds 35 and the raw name is over 22 characters, the
                ' prewrapped name replaces the trimmed one. The extension is re-added unless it is
                ' "###". This runs after trimming, so it overrides the cut.
                If Me._gridScale > 35 Then
                    If AppState.ShowShortcutNames = False Then
                        If folderNameLength > 22 Then
                            nameText = AppState.TargetItems(folderIndex).WrappedName
                            If AppState.TargetItems(folderIndex).Extension <> "###" Then nameText = nameText & AppState.TargetItems(folderIndex).Extension
                        End If
                    Else
                        If displayNameLength > 22 Then
                            nameText = AppState.LinkItems(itemIndex).WrappedName
                        End If
                    End If


                End If


                ' The folder word is appended after trimming and wrapping, so it is never cut off.
                ' It is added only when target names are shown.
                If AppState.TargetItems(folderIndex).IsFolder Then If AppState.ShowShortcutNames = False Then nameText = nameText & " フォルダ"


                ' The row number is centred against TargetAndIconRowHeight, not LinkRowHeight.
                indexSize = e.Graphics.MeasureString("100", indexFont)
                indexTop = (AppState.TargetAndIconRowHeight - indexSize.Height) / 2

                ' An empty extension leaves "()", which is swapped for a wider blank placeholder.
                If categoryText = "()" Then
                    categoryText = "(     )"

                End If

' Starting one above LinkFontSize, the size steps down until the category text fits both the
' column width and the row height.
ShrinkCategoryFont:
                categoryFontSize = categoryFontSize - 1
                categoryFont = New Font(Control.DefaultFont.Name, categoryFontSize)
                categorySize = e.Graphics.MeasureString(categoryText, categoryFont)

                ' Each GoTo tries one point smaller. Width and height must both be strictly under
                ' their limits before the loop stops.
                If categorySize.Width >= categoryWidth Then GoTo ShrinkCategoryFont
                If categorySize.Height >= AppState.LinkRowHeight Then GoTo ShrinkCategoryFont

                ' The category is centred vertically: a 25 px row and 15 px text give categoryTop
                ' 5.
                categoryTop = (AppState.LinkRowHeight / 2) - (categorySize.Height / 2)

ShrinkNameFont:
                nameFontSize = nameFontSize - 1


                nameFont = New Font(" ", nameFontSize)

                nameSize = e.Graphics.MeasureString(nameText, nameFont)
                ' Width-driven shrinking stops once the size reaches 4 points, but height-driven
                ' shrinking has no such floor. With LinkFontSize 10, the first size measured is
                ' 10.
                If nameSize.Width >= nameWidth And nameFontSize > 4 Then GoTo ShrinkNameFont
                If nameSize.Height >= AppState.LinkRowHeight Then GoTo ShrinkNameFont

                nameTop = (AppState.LinkRowHeight / 2) - (nameSize.Height / 2)

                x = 0
                ' The displayed number is the screen position shifted by RowNumberBase, not the data index.
                e.Graphics.DrawString(" " & (position + AppState.RowNumberBase).ToString, indexFont, textBrush, x, y + indexTop + 1)
                ' The x position advances in fixed steps: 30 px for the number, 15 px of gap, then
                ' the checkbox column, the icon, the category, the name and finally the info text.
                x += spaceWidth

                x += 15
                ' boxLeft keeps the checkbox column's left edge. The box is drawn there after the
                ' text, and the value is published in _checkBoxLeft.
                Dim boxLeft As Integer = x

                'アイコンの描画

                x += checkWidth
                ' Icons are drawn only when the target's thumbnail is wider than 4 px, as a square
                ' one pixel inside the row. With ShowShortcutNames the shortcut's own icon is
                ' used, crossed by a translucent X when the link is missing; the X's pen is 3 px
                ' wide at 25 px rows.
                If AppState.TargetItems(folderIndex).Thumbnail.Width > 4 Then

                    If AppState.ShowShortcutNames Then
                        e.Graphics.DrawImage(AppState.LinkItems(itemIndex).Icon, x + 1, y + 1, rowHeight - 2, rowHeight - 2)

                        If AppState.LinkItems(itemIndex).LinkExists = False Then

                            Dim crossWidth As Integer = 3 * AppState.LinkRowHeight / 25
                            Dim crossPen As New Pen(Color.FromArgb(100, 0, 0, 0), crossWidth)
                            e.Graphics.DrawLine(crossPen, x + 1, y + 1, x + 1 + rowHeight - 2, y + 1 + rowHeight - 2)
                            e.Graphics.DrawLine(crossPen, x + 1 + rowHeight - 2, y + 1, x + 1, y + 1 + rowHeight - 2)

                        End If

                    Else
                        e.Graphics.DrawImage(AppState.TargetItems(folderIndex).Thumbnail, x + 1, y + 1, rowHeight - 2, rowHeight - 2)
                    End If


                End If

                ' After the icon column, x points at the category, which is followed by
                ' categoryWidth before the name.
                x += iconWidth

                'タスク分類
                e.Graphics.DrawString(categoryText, categoryFont, textBrush, x, y + categoryTop)

                '分類余白
                x += categoryWidth


                'タスク名
                e.Graphics.DrawString(nameText, nameFont, textBrush, x, y + nameTop)

                'タスク情報
                Dim infoFont As New Font(Control.DefaultFont.Name, 0.36 * AppState.LinkRowHeight)

                ' The info font is 0.36 of the row height in points, so 9 pt at 25 px rows. In
                ' multi-line mode compactFont replaces it.
                If Me._multiLineRows Then infoFont = compactFont
                Dim markSize As SizeF
                markSize = e.Graphics.MeasureString("■", infoFont)
                Dim infoTop As Integer
                ' This centres a single line using the height of one mark. The multi-line branch
                ' recomputes it from the whole block.
                infoTop = (AppState.LinkRowHeight - markSize.Height) / 2 + 1

                ' info starts as LinkPath. When ShowTimesAndCounts is on, details join an optional
                ' size or hotkey label, the depth, the use count and the date.
                info = AppState.LinkItems(itemIndex).LinkPath
                details = ""
                If AppState.ShowTimesAndCounts Then
                    amountLabel = AppState.LinkItems(itemIndex).Depth & "\"
                    useLabel = "使用" & AppState.TargetItems(folderIndex).UseCount & "回"
                    keyLabel = ""
                    fileType = AppState.TargetItems(folderIndex).SizeText
                    If AppState.LinkSortMode = 9 Then
                        keyLabel = AppState.TargetItems(folderIndex).SizeText & " "
                    ElseIf AppState.LinkSortMode = 11 Then
                        Dim keyText As String
                        keyText = AppState.LinkItems(itemIndex).Hotkey.ToString
                        If keyText = "" Then
                            keyLabel = "[キーなし]"
                        Else
                            keyLabel = "[" & keyText & "]"
                        End If
                    End If
                    ' Labels of exactly these lengths get two spaces appended so that the columns
                    ' line up. For example, a depth of "3\" becomes "3\  ".
                    If Len(amountLabel) = 2 Then amountLabel = amountLabel & "  "
                    If Len(useLabel) = 3 Then useLabel = useLabel & "  "
                    details = keyLabel & " " & amountLabel & " " & useLabel & " " & dateText & " "
                End If

                ' The arguments are wrapped in parentheses but only added to the output when they
                ' are not empty.
                commentText = "( " & AppState.LinkItems(itemIndex).Arguments & " )"

                ' LinkTextScroll is a 1-based start position, and the Mid length runs to the end
                ' of the string. For example, "C:\a\b" with LinkTextScroll 3 and four spacer
                ' spaces becomes "\a\b    ", with the first two characters dropped.
                If Me._multiLineRows And fitsTwoLines Then  '複数行表示

                    info = Mid((info & spacer), AppState.LinkTextScroll, Len(info) + Len(spacer) - AppState.LinkTextScroll + 1)
                    If details <> "" Then
                        details = " ( " & details & " ) "
                        details = Mid((details & spacer), AppState.LinkTextScroll, Len(details) + Len(spacer) - AppState.LinkTextScroll + 1)
                    End If

                    ' With three lines, the details, the path and the arguments each get a line,
                    ' and any part that is empty is left out. With only two lines, arguments are
                    ' joined to the path and the details are dropped; without arguments the
                    ' details sit above the path.
                    If fitsThreeLines Then


                        If AppState.LinkItems(itemIndex).Arguments <> "" Then
                            If details <> "" Then
                                commentText = Mid((commentText & spacer), AppState.LinkTextScroll, Len(commentText) + Len(spacer) - AppState.LinkTextScroll + 1)
                                info = details & vbCrLf & info & vbCrLf & commentText
                            Else
                                commentText = Mid((commentText & spacer), AppState.LinkTextScroll, Len(commentText) + Len(spacer) - AppState.LinkTextScroll + 1)
                                info = info & vbCrLf & commentText
                            End If
                        Else
                            If details <> "" Then
                                info = details & vbCrLf & info
                            End If
                        End If

                    Else
                        If AppState.LinkItems(itemIndex).Arguments <> "" Then

                            info = Mid((info & commentText & spacer), AppState.LinkTextScroll, Len(info) + Len(commentText) + Len(spacer) - AppState.LinkTextScroll + 1)
                        Else
                            info = details & vbCrLf & info

                        End If

                    End If

                    ' The block is re-centred on its full measured height, so two or three lines
                    ' sit in the middle of the row.
                    infoSize = e.Graphics.MeasureString(info, infoFont)
                    infoTop = (AppState.LinkRowHeight / 2) - (infoSize.Height / 2)

                    x += nameWidth
                    e.Graphics.DrawString(info, infoFont, textBrush, x, y + infoTop)

                Else
                    ' On a single line, ArgumentsFirst puts the comment before the info. Otherwise
                    ' the details are bracketed and the comment goes after the info.
                    If AppState.ArgumentsFirst Then
                        If AppState.LinkItems(itemIndex).Arguments <> "" Then
                            info = details & " " & commentText & "  " & info
                        Else
                            info = details & " " & info

                        End If

                    Else
                        If details <> "" Then details = " ( " & details & " ) "

                        If AppState.LinkItems(itemIndex).Arguments <> "" Then
                            info = details & info & "  " & commentText

                        Else
                            info = details & info

                        End If
                    End If


                    ' The spacer is appended before cutting so the line always has trailing text
                    ' after it is scrolled. A LinkTextScroll of 1 leaves the line whole.
                    info = info & spacer
                    info = Mid(info, AppState.LinkTextScroll, Len(info) - AppState.LinkTextScroll + 1)

                    x += nameWidth
                    e.Graphics.DrawString(info, infoFont, textBrush, x, y + infoTop)
                End If

                ' The checkbox is drawn last, back at boxLeft, on top of whatever is already in
                ' that column.
                x = boxLeft
                Me._checkBoxLeft = x


                boxSize = 15 * unit
                ' y is moved from the row top to the box top: a 25 px row and a 15 px box add 5.
                y = y + ((AppState.LinkRowHeight / 2) - (boxSize / 2))


                Dim isGrayed As Boolean = False
                Dim boxBrush As SolidBrush = New SolidBrush(System.Drawing.Color.White)

                ' Special items and items with missing links get a light gray box and a
                ' translucent diagonal. Special items also get a red X.
                If AppState.LinkItems(itemIndex).IsSpecial Then
                    boxBrush = Brushes.LightGray
                    isGrayed = True
                Else
                    If AppState.LinkItems(itemIndex).LinkExists = False Then
                        boxBrush = Brushes.LightGray
                        isGrayed = True
                    End If
                End If

                e.Graphics.FillRectangle(boxBrush, x, y, boxSize, boxSize)
                Dim frameColor As Color
                frameColor = Color.FromArgb(30, 80, 80, 80)
                ' Translucent pens give a soft inner frame, and a solid gray outline is drawn
                ' around the box afterwards.
                e.Graphics.DrawRectangle(New Pen(frameColor, 3), x + 1, y + 1, boxSize - 2, boxSize - 2)
                e.Graphics.DrawRectangle(New Pen(frameColor, 1), x + 1, y + 1, boxSize - 2, boxSize - 2)
                e.Graphics.DrawRectangle(New Pen(frameColor, 1), x + 1, y + 1, boxSize - 2, boxSize - 2)

                If isGrayed Then
                    frameColor = Color.FromArgb(30, 0, 0, 0)
                    e.Graphics.DrawLine(New Pen(frameColor, 3), x + boxSize, y, x, y + boxSize)
                End If

                e.Graphics.DrawRectangle(Pens.Gray, x, y, boxSize, boxSize)
                If AppState.LinkItems(itemIndex).IsSpecial Then
                    Dim markPen As New Pen(Color.Red, 2)
                    e.Graphics.DrawLine(markPen, x + 1, y + 1, x + boxSize - 2, y + boxSize - 2)
                    e.Graphics.DrawLine(markPen, x + 1, y + boxSize - 2, x + boxSize - 2, y + 1)

                End If


                ' The red check mark is centred on a 17 * unit square, which is larger than the 15
                ' * unit box drawn. Its font scales with both unit and ScaleFactor.
                If AppState.LinkItems(itemIndex).IsSelected Then
                    Dim checkFontSize As Single = 11 * unit * Me.ScaleFactor
                    boxSize = 17 * unit
                    checkMark = "✔"

                    checkSize = e.Graphics.MeasureString(checkMark, New Font(" ", checkFontSize))
                    checkX = (x) + (boxSize / 2) - (checkSize.Width / 2)
                    checkY = (y) + (boxSize / 2) - (checkSize.Height / 2)
                    e.Graphics.DrawString(checkMark, New Font(" ", checkFontSize), Brushes.Red, checkX, checkY)
                End If


                ' The row whose data index equals LinkSelectedRow publishes its displayed text, which may be
                ' shortened or carry the folder word, into SourcePath. This happens only if that
                ' row is painted.
                If itemIndex = AppState.LinkSelectedRow Then
                    AppState.SourcePath = nameText
                End If

            End If

        Next


        ' Up and down marker images are drawn one row above and one row below _selectedRowY, each
        ' 24 px square. With 25 px rows and _selectedRowY 100, halfRow is 12 and the tops are 75
        ' and 125. While pressed, each image is drawn three times in the same place, which stacks
        ' its transparency.
        If Me._showMoveMarkers Then
            halfRow = AppState.LinkRowHeight / 2
            markerSize = 12
            repeatCount = 1
            If Me._isMarkerPressed Then repeatCount = 3
            For repeatIndex = 1 To repeatCount
                e.Graphics.DrawImage(Me._upMarkerImage, 0, Me._selectedRowY - AppState.LinkRowHeight + halfRow - markerSize, markerSize + markerSize, markerSize + markerSize)
                e.Graphics.DrawImage(Me._downMarkerImage, 0, Me._selectedRowY + AppState.LinkRowHeight + halfRow - markerSize, markerSize + markerSize, markerSize + markerSize)

            Next
        End If


        'スクロールバーの描画

        barColor = Color.FromArgb(100, 0, 0, 0)
        ' The thumb top is the first visible row as a fraction of the item count. The thumb spans
        ' three rows. For example, LinkScrollOffset 250, 25 px rows, 100 items and a 400 px box give a top of
        ' 40 and a bottom of 52.
        barTop = (AppState.LinkScrollOffset / rowHeight / AppState.LinkItems.Length) * Me.PictureBoxLink.Height
        ' Both ends are fractions of the item count, so with fewer items the thumb grows. The bar
        ' uses the same pixel offset as the rows.
        barBottom = (((AppState.LinkScrollOffset / rowHeight) + 3) / AppState.LinkItems.Length) * Me.PictureBoxLink.Height
        ' The bar's left edge is PictureBoxFile's width minus _scrollBarWidth.
        barLeft = Me.PictureBoxFile.Width - Me._scrollBarWidth

        trackColor = Color.FromArgb(50, 0, 0, 0)
        e.Graphics.FillRectangle(New SolidBrush(trackColor), barLeft, 0, Me._scrollBarWidth, Me.PictureBoxLink.Height)

        ' The thumb extends 2 px past each computed end.
        e.Graphics.FillRectangle(New SolidBrush(barColor), barLeft, barTop - 1 - 1, Me._scrollBarWidth, (barBottom - barTop + 2 + 2))


        ' The thumb is drawn red when LinkScrollSpeed is nonzero or the state is saved.
        If AppState.LinkScrollSpeed <> 0 Or AppState.LinkScrollAnimating Then
            trackColor = Color.FromArgb(255, 255, 0, 0)
            e.Graphics.FillRectangle(New SolidBrush(trackColor), barLeft, barTop - 1 - 1, Me._scrollBarWidth, (barBottom - barTop + 2 + 2))
        End If

        trackColor = Color.FromArgb(50, 0, 0, 0)
        ' A faint one-pixel frame is drawn around the whole box after everything else.
        e.Graphics.DrawRectangle(New Pen(trackColor), 0, 0, Me.PictureBoxLink.Width - 1, Me.PictureBoxLink.Height - 1)


    End Sub


    ''' <summary>
    ''' Unlike the radio buttons, these buttons only set LinkSortMode and repaint at once. The
    ''' selection row and scroll offset are left unchanged, so a different item may now sit under
    ''' them.
    ''' </summary>
    Private Sub OnLinkSortByFolderClick(ByVal sender As Object, ByVal e As System.EventArgs) _
           Handles Buttonフォルダ.Click

        AppState.LinkSortMode = 0
        PictureBoxLink.Refresh()

    End Sub

    Private Sub OnLinkSortByFileNameClick(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Buttonファイル.Click

        AppState.LinkSortMode = 1
        PictureBoxLink.Refresh()

    End Sub

    Private Sub OnLinkSortByExtensionClick(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Button拡張子.Click
        AppState.LinkSortMode = 2
        PictureBoxLink.Refresh()
    End Sub

    Private Sub OnLinkSortByCreatedClick(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Button作成日時.Click
        ' Mode 4 is the created order and mode 3 the updated order, matching the numbering in the
        ' paint and GetLinkIndexAtRow.
        AppState.LinkSortMode = 4
        PictureBoxLink.Refresh()
    End Sub
    Private Sub OnSortByUpdatedClick(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Button更新日時.Click
        AppState.LinkSortMode = 3
        PictureBoxLink.Refresh()
    End Sub

    ''' <summary>
    ''' The value comes from TargetSortOrders, chosen by TargetSortMode. Modes not listed return 0.
    ''' </summary>
    Public Function GetTargetIndexAtRow(ByVal index As Integer)

        Dim result As Integer

        ' Only modes 0 to 6 and 9 are mapped. An index outside TargetSortOrders throws an
        ' index-out-of-range exception.
        Select Case AppState.TargetSortMode

            Case 1
                result = AppState.TargetSortOrders(index).FileNameOrder

            Case 0
                result = AppState.TargetSortOrders(index).FullPathOrder

            Case 2
                result = AppState.TargetSortOrders(index).ExtensionOrder

            Case 3
                result = AppState.TargetSortOrders(index).UpdatedOrder

            Case 4
                result = AppState.TargetSortOrders(index).CreatedOrder

            Case 5
                result = AppState.TargetSortOrders(index).DepthOrder

            Case 6
                result = AppState.TargetSortOrders(index).UseCountOrder

            Case 9
                result = AppState.TargetSortOrders(index).SizeOrder

        End Select

        Return result

    End Function


    ''' <summary>
    ''' A screen row is turned into a data index with the same mode numbering the paint uses. The
    ''' result starts at 0, so any mode not listed returns 0.
    ''' </summary>
    Public Function GetLinkIndexAtRow(ByVal index As Integer) As Integer
        Dim result As Integer
        Select Case AppState.LinkSortMode

            Case 1
                result = AppState.LinkSortOrders(index).FileNameOrder

            Case 0
                result = AppState.LinkSortOrders(index).FullPathOrder

            Case 2
                result = AppState.LinkSortOrders(index).ExtensionOrder

            Case 3
                result = AppState.LinkSortOrders(index).UpdatedOrder

            Case 4
                result = AppState.LinkSortOrders(index).CreatedOrder

            Case 5
                result = AppState.LinkSortOrders(index).DepthOrder

            Case 6
                result = AppState.LinkSortOrders(index).UseCountOrder

            Case 7
                result = AppState.LinkSortOrders(index).TargetPathOrder

            Case 8
                result = AppState.LinkSortOrders(index).ShortcutNameOrder

            Case 10
                result = AppState.LinkSortOrders(index).ArgumentsOrder

            Case 9
                result = AppState.LinkSortOrders(index).SizeOrder

            Case 11
                result = AppState.LinkSortOrders(index).HotkeyOrder

        End Select
        Return result
    End Function

    ''' <summary>
    ''' The handler ignores the event raised when the button is unchecked. Setting the three boxes
    ''' raises their CheckedChanged handlers whenever their values change.
    ''' </summary>
    Private Sub OnLinkSortByFolderChecked(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles RadioButtonL短切フォルダ.CheckedChanged

        If Me.RadioButtonL短切フォルダ.Checked = False Then Exit Sub
        Dim targetY As Integer
        ' startY is taken before the offset changes, so the animation runs from the old position
        ' to the new one.
        Dim startY As Integer = AppState.LinkScrollOffset
        Me.CheckBox短切表示.Checked = True
        Me.CheckBoxオプション前に.Checked = False
        Me.CheckBox時間と回数表示.Checked = False

        Dim currentValue As Integer = AppState.LinkSelectedRow
        ' GetLinkIndexAtRow must run before LinkSortMode changes, because it reads the data index of the
        ' selected row under the old order. The loop then finds the row holding that same data
        ' index under the new order. Setting index to 1000000 stops at the first match, and if
        ' nothing matches, LinkSelectedRow keeps its old value.
        currentValue = Me.GetLinkIndexAtRow(AppState.LinkSelectedRow)
        ' A linear search is used: LinkSortOrders(index).FullPathOrder is the data index at row
        ' index under this order.
        For index As Integer = 0 To AppState.LinkItems.Length - 1
            Dim value As Integer
            value = AppState.LinkSortOrders(index).FullPathOrder
            If currentValue = value Then AppState.LinkSelectedRow = index : index = 1000000
        Next
        ' The scroll offset is the row number times the row height in pixels, so the selected row
        ' ends up at the top. For example, LinkSelectedRow 8 with 25 px rows gives 200.
        AppState.LinkScrollOffset = AppState.LinkSelectedRow * AppState.LinkRowHeight
        targetY = AppState.LinkScrollOffset
        ' The mode changes only after the remap, which still relies on the old mode through
        ' GetLinkIndexAtRow.
        AppState.LinkSortMode = 0

        Me.AnimateLinkScroll(startY, targetY)

    End Sub

    ''' <summary>
    ''' The handler turns shortcut-name display off and remaps the selection through FileNameOrder
    ''' before switching to mode 1.
    ''' </summary>
    Private Sub OnLinkSortByFileNameChecked(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles RadioButtonLファイル.CheckedChanged
        If Me.RadioButtonLファイル.Checked = False Then Exit Sub
        Dim targetY As Integer
        Dim startY As Integer = AppState.LinkScrollOffset
        Me.CheckBox短切表示.Checked = False
        Dim currentValue As Integer = AppState.LinkSelectedRow
        currentValue = Me.GetLinkIndexAtRow(AppState.LinkSelectedRow)
        For index As Integer = 0 To AppState.LinkItems.Length - 1
            Dim value As Integer
            value = AppState.LinkSortOrders(index).FileNameOrder
            If currentValue = value Then AppState.LinkSelectedRow = index : index = 1000000
        Next
        AppState.LinkScrollOffset = AppState.LinkSelectedRow * AppState.LinkRowHeight
        targetY = AppState.LinkScrollOffset
        AppState.LinkSortMode = 1

        Me.AnimateLinkScroll(startY, targetY)

    End Sub
    ''' <summary>
    ''' This is the same remap through ExtensionOrder for mode 2. No checkboxes are changed.
    ''' </summary>
    Private Sub OnLinkSortByExtensionChecked(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles RadioButtonL拡張子.CheckedChanged
        If Me.RadioButtonL拡張子.Checked = False Then Exit Sub
        Dim targetY As Integer
        Dim startY As Integer = AppState.LinkScrollOffset
        Dim currentValue As Integer = AppState.LinkSelectedRow
        currentValue = Me.GetLinkIndexAtRow(AppState.LinkSelectedRow)
        For index As Integer = 0 To AppState.LinkItems.Length - 1
            Dim value As Integer
            value = AppState.LinkSortOrders(index).ExtensionOrder
            If currentValue = value Then AppState.LinkSelectedRow = index : index = 1000000
        Next
        AppState.LinkScrollOffset = AppState.LinkSelectedRow * AppState.LinkRowHeight
        targetY = AppState.LinkScrollOffset
        AppState.LinkSortMode = 2

        Me.AnimateLinkScroll(startY, targetY)
    End Sub


    ''' <summary>
    ''' This is the same remap through CreatedOrder for mode 4. Times and counts are switched on
    ''' after the mode is set.
    ''' </summary>
    Private Sub OnLinkSortByCreatedChecked(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles RadioButtonL作成日時.CheckedChanged
        If Me.RadioButtonL作成日時.Checked = False Then Exit Sub

        Dim targetY As Integer
        Dim startY As Integer = AppState.LinkScrollOffset
        Dim currentValue As Integer = AppState.LinkSelectedRow
        currentValue = Me.GetLinkIndexAtRow(AppState.LinkSelectedRow)
        For index As Integer = 0 To AppState.LinkItems.Length - 1
            Dim value As Integer
            value = AppState.LinkSortOrders(index).CreatedOrder
            If currentValue = value Then AppState.LinkSelectedRow = index : index = 1000000
        Next
        AppState.LinkScrollOffset = AppState.LinkSelectedRow * AppState.LinkRowHeight
        targetY = AppState.LinkScrollOffset
        AppState.LinkSortMode = 4
        Me.CheckBox時間と回数表示.Checked = True

        Me.AnimateLinkScroll(startY, targetY)

    End Sub


    ''' <summary>
    ''' This is the same remap through UpdatedOrder for mode 3. Times and counts are switched on
    ''' after the mode is set.
    ''' </summary>
    Private Sub OnSortByUpdatedChecked(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles RadioButtonL更新日時.CheckedChanged

        If Me.RadioButtonL更新日時.Checked = False Then Exit Sub

        Dim targetY As Integer
        Dim startY As Integer = AppState.LinkScrollOffset
        Dim currentValue As Integer = AppState.LinkSelectedRow
        currentValue = Me.GetLinkIndexAtRow(AppState.LinkSelectedRow)
        For index As Integer = 0 To AppState.LinkItems.Length - 1
            Dim value As Integer
            value = AppState.LinkSortOrders(index).UpdatedOrder
            If currentValue = value Then AppState.LinkSelectedRow = index : index = 1000000
        Next
        AppState.LinkScrollOffset = AppState.LinkSelectedRow * AppState.LinkRowHeight
        targetY = AppState.LinkScrollOffset
        AppState.LinkSortMode = 3
        Me.CheckBox時間と回数表示.Checked = True

        Me.AnimateLinkScroll(startY, targetY)

    End Sub

    ''' <summary>
    ''' This is the same remap through DepthOrder for mode 5. No checkboxes are changed.
    ''' </summary>
    Private Sub OnLinkSortByDepthChecked(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles RadioButtonL階層.CheckedChanged

        If Me.RadioButtonL階層.Checked = False Then Exit Sub

        Dim targetY As Integer
        Dim startY As Integer = AppState.LinkScrollOffset
        Dim currentValue As Integer = AppState.LinkSelectedRow
        currentValue = Me.GetLinkIndexAtRow(AppState.LinkSelectedRow)
        For index As Integer = 0 To AppState.LinkItems.Length - 1
            Dim value As Integer
            value = AppState.LinkSortOrders(index).DepthOrder
            If currentValue = value Then AppState.LinkSelectedRow = index : index = 1000000
        Next
        AppState.LinkScrollOffset = AppState.LinkSelectedRow * AppState.LinkRowHeight
        targetY = AppState.LinkScrollOffset
        AppState.LinkSortMode = 5

        Me.AnimateLinkScroll(startY, targetY)
    End Sub

End Class
