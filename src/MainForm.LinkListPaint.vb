Partial Public Class MainForm : Inherits System.Windows.Forms.Form



    Private Sub DrawShortcutList(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles PictureBoxLink.Paint



        If Me._isAnimated Then Exit Sub
        If AppState.IsConnected Then Exit Sub
        If AppState.IsHidden Then Exit Sub

        '表示行数を求める
        Dim rowCount As Integer = Int(Me.PictureBoxLink.Height / AppState.MaxVisibleRows)


        'フォント

        Dim unit As Single = 1 * AppState.MaxVisibleRows / 25
        Dim indexFont As New Font(" ", 10 * Me.ScaleFactor)


        '基本となるサイズ
        Dim checkWidth As Integer
        Dim categoryWidth As Integer

        Dim spaceWidth As Integer
        Dim iconWidth As Integer

        Dim nameWidth As Integer

        checkWidth = 17 * unit  'チェックボックス
        categoryWidth = 40 * unit  '分類
        spaceWidth = 30  'スペース
        iconWidth = 30 * unit  'アイコン
        nameWidth = 120 * unit  '名前


        '最初以外の空白
        Dim spacer As String = StrDup(AppState.Generation + 1, " ")

        '行の高さを測る文字列
        Dim twoLines As String = "■" & vbCrLf & "■"
        Dim threeLines As String = "■" & vbCrLf & "■" & vbCrLf & "■"

        Dim fitsTwoLines As Boolean = False
        Dim fitsThreeLines As Boolean = False
        Dim compactFont As Font = New Font(Control.DefaultFont.Name, 9)
        ' Multi-line info is used only once loaded, and only if two or three 9 pt lines fit within
        ' a row.
        If Me._isLoaded Then
            '複数行が収まるか判断する
            Dim measured As SizeF = e.Graphics.MeasureString(threeLines, compactFont)
            If measured.Height < AppState.MaxVisibleRows Then
                fitsThreeLines = True
            End If

            measured = e.Graphics.MeasureString(twoLines, compactFont)
            If measured.Height < AppState.MaxVisibleRows Then
                fitsTwoLines = True
            End If

            If fitsThreeLines Then
                ' This picks the largest size from 8 to 30 whose three lines still fit. Setting
                ' fontSize to 10000 ends the loop at the first size that does not fit.
                For fontSize As Integer = 8 To 30
                    Dim candidateFont As Font = New Font(Control.DefaultFont.Name, fontSize)
                    measured = e.Graphics.MeasureString(threeLines, candidateFont)
                    If measured.Height < AppState.MaxVisibleRows Then
                        compactFont = candidateFont
                    Else
                        fontSize = 10000
                    End If
                Next
            End If

        End If

        ' Returning here also keeps the scrollbar code below from dividing by a length of zero.
        If AppState.LinkItems.Length < 1 Then
            Dim message As String = "ショートカット見つからず"
            Dim messageFont As New Font(Control.DefaultFont.Name, 15)
            Dim messageSize As SizeF = e.Graphics.MeasureString(message, messageFont)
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

        rowHeight = AppState.MaxVisibleRows
        ' Width holds the scroll position in pixels. It splits into whole rows and a pixel
        ' remainder. For example, Width 130 with 25 px rows gives firstRow 5 and offset 5, so
        ' every row is drawn 5 px higher.
        firstRow = Int(AppState.Width / rowHeight)
        offset = AppState.Width - (firstRow * rowHeight)

        Dim sampleFont As New Font(" ", AppState.MinVisibleRows)
        Dim sampleSize As SizeF
        sampleSize = e.Graphics.MeasureString("#", sampleFont)
        Dim lineRatio As Single
        lineRatio = sampleSize.Height / AppState.MinVisibleRows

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

        ' One extra row is painted above and below the visible count so that rows cut off by the
        ' remainder at either edge are still drawn.
        For row = -1 To rowCount + 1
            categoryFontSize = AppState.MinVisibleRows + 1
            nameFontSize = AppState.MinVisibleRows + 1

            itemIndex = row + firstRow
            position = itemIndex

            ' position keeps the on-screen sequence for numbering and striping, while itemIndex is
            ' then mapped through the current order to the data index.
            If itemIndex <= AppState.LinkItems.Length - 1 And itemIndex >= 0 Then


                ' The numbering here must match GetSortValue: 3 is the update order and 4 is
                ' usage. Any ItemCount not listed leaves itemIndex equal to the screen position.
                Select Case AppState.ItemCount

                    Case 0
                        itemIndex = AppState.SavedBounds(itemIndex).FullPathOrder

                    Case 1
                        itemIndex = AppState.SavedBounds(itemIndex).FileNameOrder

                    Case 2
                        itemIndex = AppState.SavedBounds(itemIndex).ExtensionOrder

                    Case 4
                        itemIndex = AppState.SavedBounds(itemIndex).CreatedOrder

                    Case 3
                        itemIndex = AppState.SavedBounds(itemIndex).UpdatedOrder

                    Case 5
                        itemIndex = AppState.SavedBounds(itemIndex).DepthOrder

                    Case 6
                        itemIndex = AppState.SavedBounds(itemIndex).UseCountOrder

                    Case 7
                        itemIndex = AppState.SavedBounds(itemIndex).TargetPathOrder

                    Case 8
                        itemIndex = AppState.SavedBounds(itemIndex).ShortcutNameOrder

                    Case 10
                        itemIndex = AppState.SavedBounds(itemIndex).ArgumentsOrder

                    Case 9
                        itemIndex = AppState.SavedBounds(itemIndex).SizeOrder

                    Case 11
                        itemIndex = AppState.SavedBounds(itemIndex).HotkeyOrder


                End Select


                dateText = "作成 " & AppState.LinkItems(itemIndex).CreatedText
                ' The date shown switches to the update date only in sort mode 3. Otherwise the
                ' creation date is shown.
                If AppState.ItemCount = 3 Then dateText = "更新 " & AppState.LinkItems(itemIndex).ModifiedText

                If AppState.ItemCount = 8 Then
                    accessedText = AppState.LinkItems(itemIndex).DisplayName
                End If

                folderIndex = AppState.LinkItems(itemIndex).FolderIndex

                folderName = AppState.Folders(folderIndex).Name
                If AppState.IsSorted Then folderName = AppState.LinkItems(itemIndex).DisplayName

                y = (row * rowHeight) + (Int(firstRow / rowHeight) * 0) - offset
                x = 0
                state = 0

                textBrush = New SolidBrush(Color.Black)
                If AppState.LinkItems(itemIndex).LinkExists = False Then
                    textBrush = New SolidBrush(Color.Gray)
                    textBrush = New SolidBrush(Color.Red)

                End If

                ' Stripes follow the screen position rather than the data index, so they keep
                ' alternating in every sort order.
                If position Mod 2 = 0 Then
                    Dim stripeBrush As New SolidBrush(System.Drawing.Color.FromArgb(255, 240, 240, 240))
                    e.Graphics.FillRectangle(stripeBrush, 0, y, PictureBoxLink.Width, AppState.MaxVisibleRows)
                End If

                If AppState.LinkItems(itemIndex).LinkExists = False Then
                    state = 1
                End If

                ' A folder that is both disabled and missing sets state 2, overriding the invalid
                ' state 1. The highlight colour below depends on this.
                If AppState.Folders(folderIndex).IsSpecial = False Then
                    If AppState.Folders(folderIndex).Exists = False Then
                        textBrush = New SolidBrush(Color.Gray)
                        state = 2
                    End If
                End If

                ' The row and y position of the selected item are kept so the markers after the
                ' loop can be placed around it.
                If itemIndex = AppState.Top Then
                    Me._lastClickX = row
                    Dim highlightColor As System.Drawing.Color

                    highlightColor = Color.Blue
                    If state = 1 Then highlightColor = Color.Red
                    If state = 2 Then highlightColor = Color.Gray

                    e.Graphics.FillRectangle(New SolidBrush(highlightColor), x, y, Me.PictureBoxFile.Width, AppState.MaxVisibleRows + 2)
                    textBrush = New SolidBrush(Color.White)
                    Me._hoverY = y

                End If


                folderNameLength = Len(AppState.Folders(folderIndex).Name)
                displayNameLength = Len(AppState.LinkItems(itemIndex).DisplayName)

                fullLabel = "(" & AppState.Folders(folderIndex).Extension & ")  " & AppState.Folders(folderIndex).Name & AppState.Folders(folderIndex).Extension
                categoryText = "(" & AppState.Folders(folderIndex).Extension & ")"
                nameText = AppState.Folders(folderIndex).Name & AppState.Folders(folderIndex).Extension

                ' An extension of "###" means no extension is appended to the name.
                If AppState.Folders(folderIndex).Extension = "###" Then
                    fullLabel = "(" & AppState.Folders(folderIndex).Extension & ")  " & AppState.Folders(folderIndex).Name
                    nameText = AppState.Folders(folderIndex).Name
                End If


                If AppState.Folders(folderIndex).IsFolder Then
                    categoryText = "(Dir)"
                ElseIf AppState.Folders(folderIndex).Exists = False Then
                    categoryText = "( - )"
                End If


                ' In these sort modes the category column shows the value being sorted on,
                ' replacing the Dir or missing marker.
                If AppState.ItemCount = 6 Then
                    useCountText = AppState.Folders(folderIndex).UseCount.ToString
                    categoryText = "(" & useCountText & "回)"
                ElseIf AppState.ItemCount = 5 Then
                    amountText = AppState.LinkItems(itemIndex).Depth.ToString
                    categoryText = "(" & amountText & "\)"
                ElseIf AppState.ItemCount = 9 Then
                    fileTypeText = AppState.Folders(folderIndex).SizeText.ToString
                    categoryText = "(" & fileTypeText & ")"
                ElseIf AppState.ItemCount = 11 Then
                    ' Only the last character of the hot key is shown. An empty key shows "( - )".
                    Dim lastKey As String = Microsoft.VisualBasic.Right(AppState.LinkItems(itemIndex).Hotkey, 1)
                    If lastKey = "" Then
                        categoryText = "( - )"
                    Else
                        categoryText = "[ " & lastKey & " ]"
                    End If

                End If
                If Me._showIndex Then categoryText = itemIndex
                If AppState.IsSorted Then nameText = AppState.LinkItems(itemIndex).DisplayName


                measureFont = New Font(Control.DefaultFont.Name, 9)
                nameMeasure = e.Graphics.MeasureString(nameText, measureFont)
                If nameMeasure.Width > nameWidth Then
                    suffix = ""
                    suffix = AppState.Folders(folderIndex).Extension
                    If AppState.Folders(folderIndex).IsFolder Then
                        suffix = " フォルダ"
                    End If
                    ' Cutting starts five characters short and steps down one at a time until the
                    ' shortened name plus the suffix measures under nameWidth. Setting cutLength
                    ' to 0 ends the loop. If nothing fits, the name is kept whole. The suffix is
                    ' only measured here; the folder word is appended later.
                    For cutLength = Len(nameText) - 5 To 1 Step -1
                        shortened = Mid(nameText, 1, cutLength) & "～"
                        nameMeasure = e.Graphics.MeasureString(shortened & suffix, measureFont)

                        If nameMeasure.Width < nameWidth Then
                            nameText = shortened
                            cutLength = 0
                        End If
                    Next

                End If


                ' At a grid scale above 35, a name longer than 22 characters is replaced by its
                ' short form. This overrides the truncation above.
                If Me._gridScale > 35 Then
                    If AppState.IsSorted = False Then
                        If folderNameLength > 22 Then
                            nameText = AppState.Folders(folderIndex).WrappedName
                            If AppState.Folders(folderIndex).Extension <> "###" Then nameText = nameText & AppState.Folders(folderIndex).Extension
                        End If
                    Else
                        If displayNameLength > 22 Then
                            nameText = AppState.LinkItems(itemIndex).WrappedName
                        End If
                    End If


                End If


                If AppState.Folders(folderIndex).IsFolder Then If AppState.IsSorted = False Then nameText = nameText & " フォルダ"


                indexSize = e.Graphics.MeasureString("100", indexFont)
                indexTop = (AppState.ItemsPerPage - indexSize.Height) / 2

                ' An empty extension produces "()", which is widened so the column keeps a visible
                ' width.
                If categoryText = "()" Then
                    categoryText = "(     )"

                End If

' Starting one above MinVisibleRows, the size steps down until the category text fits both the
' column width and the row height.
ShrinkCategoryFont:
                categoryFontSize = categoryFontSize - 1
                categoryFont = New Font(Control.DefaultFont.Name, categoryFontSize)
                categorySize = e.Graphics.MeasureString(categoryText, categoryFont)

                If categorySize.Width >= categoryWidth Then GoTo ShrinkCategoryFont
                If categorySize.Height >= AppState.MaxVisibleRows Then GoTo ShrinkCategoryFont

                categoryTop = (AppState.MaxVisibleRows / 2) - (categorySize.Height / 2)

ShrinkNameFont:
                nameFontSize = nameFontSize - 1


                nameFont = New Font(" ", nameFontSize)

                nameSize = e.Graphics.MeasureString(nameText, nameFont)
                ' The width check gives up at size 4, but the height check still keeps shrinking.
                If nameSize.Width >= nameWidth And nameFontSize > 4 Then GoTo ShrinkNameFont
                If nameSize.Height >= AppState.MaxVisibleRows Then GoTo ShrinkNameFont

                nameTop = (AppState.MaxVisibleRows / 2) - (nameSize.Height / 2)

                x = 0
                ' The displayed number is the screen position shifted by Zoom, not the data index.
                e.Graphics.DrawString(" " & (position + AppState.Zoom).ToString, indexFont, textBrush, x, y + indexTop + 1)
                x += spaceWidth

                x += 15
                Dim boxLeft As Integer = x

                'アイコンの描画

                x += checkWidth
                ' No icon is drawn when the folder icon is 4 px wide or less. In sorted mode the
                ' item's own icon is used instead of the folder's.
                If AppState.Folders(folderIndex).Thumbnail.Width > 4 Then

                    If AppState.IsSorted Then
                        e.Graphics.DrawImage(AppState.LinkItems(itemIndex).Icon, x + 1, y + 1, rowHeight - 2, rowHeight - 2)

                        If AppState.LinkItems(itemIndex).LinkExists = False Then

                            ' The cross line scales with the row: a 25 px row gives 3 px.
                            Dim crossWidth As Integer = 3 * AppState.MaxVisibleRows / 25
                            Dim crossPen As New Pen(Color.FromArgb(100, 0, 0, 0), crossWidth)
                            e.Graphics.DrawLine(crossPen, x + 1, y + 1, x + 1 + rowHeight - 2, y + 1 + rowHeight - 2)
                            e.Graphics.DrawLine(crossPen, x + 1 + rowHeight - 2, y + 1, x + 1, y + 1 + rowHeight - 2)

                        End If

                    Else
                        e.Graphics.DrawImage(AppState.Folders(folderIndex).Thumbnail, x + 1, y + 1, rowHeight - 2, rowHeight - 2)
                    End If


                End If

                x += iconWidth

                'タスク分類
                e.Graphics.DrawString(categoryText, categoryFont, textBrush, x, y + categoryTop)

                '分類余白
                x += categoryWidth


                'タスク名
                e.Graphics.DrawString(nameText, nameFont, textBrush, x, y + nameTop)

                'タスク情報
                Dim infoFont As New Font(Control.DefaultFont.Name, 0.36 * AppState.MaxVisibleRows)

                ' The info font is 0.36 of the row height, so a 25 px row gives 9 pt. Once loaded,
                ' the fitted compact font replaces it.
                If Me._isLoaded Then infoFont = compactFont
                Dim markSize As SizeF
                markSize = e.Graphics.MeasureString("■", infoFont)
                Dim infoTop As Integer
                infoTop = (AppState.MaxVisibleRows - markSize.Height) / 2 + 1

                info = AppState.LinkItems(itemIndex).LinkPath
                details = ""
                If AppState.ConfirmDelete Then
                    amountLabel = AppState.LinkItems(itemIndex).Depth & "\"
                    useLabel = "使用" & AppState.Folders(folderIndex).UseCount & "回"
                    keyLabel = ""
                    fileType = AppState.Folders(folderIndex).SizeText
                    If AppState.ItemCount = 9 Then
                        keyLabel = AppState.Folders(folderIndex).SizeText & " "
                    ElseIf AppState.ItemCount = 11 Then
                        Dim keyText As String
                        keyText = AppState.LinkItems(itemIndex).Hotkey.ToString
                        If keyText = "" Then
                            keyLabel = "[キーなし]"
                        Else
                            keyLabel = "[" & keyText & "]"
                        End If
                    End If
                    If Len(amountLabel) = 2 Then amountLabel = amountLabel & "  "
                    If Len(useLabel) = 3 Then useLabel = useLabel & "  "
                    details = keyLabel & " " & amountLabel & " " & useLabel & " " & dateText & " "
                End If

                commentText = "( " & AppState.LinkItems(itemIndex).Arguments & " )"

                ' With three lines the layout is details, then info, then the comment. With two
                ' lines, a comment is joined to the info on one line; without one, details go
                ' above the info.
                If Me._isLoaded And fitsTwoLines Then  '複数行表示

                    info = Mid((info & spacer), AppState.Generation, Len(info) + Len(spacer) - AppState.Generation + 1)
                    If details <> "" Then
                        details = " ( " & details & " ) "
                        details = Mid((details & spacer), AppState.Generation, Len(details) + Len(spacer) - AppState.Generation + 1)
                    End If

                    If fitsThreeLines Then


                        If AppState.LinkItems(itemIndex).Arguments <> "" Then
                            If details <> "" Then
                                commentText = Mid((commentText & spacer), AppState.Generation, Len(commentText) + Len(spacer) - AppState.Generation + 1)
                                info = details & vbCrLf & info & vbCrLf & commentText
                            Else
                                commentText = Mid((commentText & spacer), AppState.Generation, Len(commentText) + Len(spacer) - AppState.Generation + 1)
                                info = info & vbCrLf & commentText
                            End If
                        Else
                            If details <> "" Then
                                info = details & vbCrLf & info
                            End If
                        End If

                    Else
                        If AppState.LinkItems(itemIndex).Arguments <> "" Then

                            info = Mid((info & commentText & spacer), AppState.Generation, Len(info) + Len(commentText) + Len(spacer) - AppState.Generation + 1)
                        Else
                            info = details & vbCrLf & info

                        End If

                    End If

                    infoSize = e.Graphics.MeasureString(info, infoFont)
                    infoTop = (AppState.MaxVisibleRows / 2) - (infoSize.Height / 2)

                    x += nameWidth
                    e.Graphics.DrawString(info, infoFont, textBrush, x, y + infoTop)

                Else
                    ' On a single line, AutoRefresh puts the comment before the info. Otherwise
                    ' the details are bracketed and the comment goes after the info.
                    If AppState.AutoRefresh Then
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


                    info = info & spacer
                    info = Mid(info, AppState.Generation, Len(info) - AppState.Generation + 1)

                    x += nameWidth
                    e.Graphics.DrawString(info, infoFont, textBrush, x, y + infoTop)
                End If

                ' The status box goes back into the gap left after the number column, and its left
                ' edge is stored for later use.
                x = boxLeft
                Me._barLeft = x


                boxSize = 15 * unit
                ' From here y is the top of the centred box, not the row top.
                y = y + ((AppState.MaxVisibleRows / 2) - (boxSize / 2))


                Dim isGrayed As Boolean = False
                Dim boxBrush As SolidBrush = New SolidBrush(System.Drawing.Color.White)

                ' Excluded or invalid items get a grey box with a diagonal stroke. Excluded items
                ' also get a red cross.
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


                ' The check mark is centred in a 17 unit square, larger than the 15 unit box, and
                ' its font also scales with ScaleFactor.
                If AppState.LinkItems(itemIndex).IsSelected Then
                    Dim checkFontSize As Single = 11 * unit * Me.ScaleFactor
                    boxSize = 17 * unit
                    checkMark = "✔"

                    checkSize = e.Graphics.MeasureString(checkMark, New Font(" ", checkFontSize))
                    checkX = (x) + (boxSize / 2) - (checkSize.Width / 2)
                    checkY = (y) + (boxSize / 2) - (checkSize.Height / 2)
                    e.Graphics.DrawString(checkMark, New Font(" ", checkFontSize), Brushes.Red, checkX, checkY)
                End If


                ' The row whose data index equals Left publishes its displayed text, which may be
                ' shortened or carry the folder word, into SourcePath. This happens only if that
                ' row is painted.
                If itemIndex = AppState.Left Then
                    AppState.SourcePath = nameText
                End If

            End If

        Next


        ' The markers sit one row above and one row below the selected row's last painted y. If
        ' the selected row is off screen, the previous y is reused.
        If Me._hasChanges Then
            halfRow = AppState.MaxVisibleRows / 2
            markerSize = 12
            repeatCount = 1
            If Me._isClosing Then repeatCount = 3
            ' Repeated draws stack, so any partial transparency in the images shows stronger when
            ' closing.
            For repeatIndex = 1 To repeatCount
                e.Graphics.DrawImage(Me._bufferImage, 0, Me._hoverY - AppState.MaxVisibleRows + halfRow - markerSize, markerSize + markerSize, markerSize + markerSize)
                e.Graphics.DrawImage(Me._backImage, 0, Me._hoverY + AppState.MaxVisibleRows + halfRow - markerSize, markerSize + markerSize, markerSize + markerSize)

            Next
        End If


        'スクロールバーの描画

        barColor = Color.FromArgb(100, 0, 0, 0)
        ' The thumb top is the first visible row as a fraction of the item count. The thumb spans
        ' three rows. For example, Width 250, 25 px rows, 100 items and a 400 px box give a top of
        ' 40 and a bottom of 52.
        barTop = (AppState.Width / rowHeight / AppState.LinkItems.Length) * Me.PictureBoxLink.Height
        barBottom = (((AppState.Width / rowHeight) + 3) / AppState.LinkItems.Length) * Me.PictureBoxLink.Height
        barLeft = Me.PictureBoxFile.Width - Me._scrollBarWidth

        trackColor = Color.FromArgb(50, 0, 0, 0)
        e.Graphics.FillRectangle(New SolidBrush(trackColor), barLeft, 0, Me._scrollBarWidth, Me.PictureBoxLink.Height)

        e.Graphics.FillRectangle(New SolidBrush(barColor), barLeft, barTop - 1 - 1, Me._scrollBarWidth, (barBottom - barTop + 2 + 2))


        ' The thumb is drawn red when Height is nonzero or the state is saved.
        If AppState.Height <> 0 Or AppState.IsSaved Then
            trackColor = Color.FromArgb(255, 255, 0, 0)
            e.Graphics.FillRectangle(New SolidBrush(trackColor), barLeft, barTop - 1 - 1, Me._scrollBarWidth, (barBottom - barTop + 2 + 2))
        End If

        trackColor = Color.FromArgb(50, 0, 0, 0)
        e.Graphics.DrawRectangle(New Pen(trackColor), 0, 0, Me.PictureBoxLink.Width - 1, Me.PictureBoxLink.Height - 1)


    End Sub


    Private Sub OnSortByNameClick(ByVal sender As Object, ByVal e As System.EventArgs) _
           Handles Buttonフォルダ.Click

        ' This changes only the order and repaints. Unlike the radio handlers, the selection and
        ' scroll position are not recalculated.
        AppState.ItemCount = 0
        PictureBoxLink.Refresh()

    End Sub

    Private Sub OnSortByCreatedClick(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Buttonファイル.Click

        AppState.ItemCount = 1
        PictureBoxLink.Refresh()

    End Sub

    Private Sub OnSortByCategoryClick(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Button拡張子.Click
        AppState.ItemCount = 2
        PictureBoxLink.Refresh()
    End Sub

    Private Sub OnSortByUsageClick(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Button作成日時.Click
        AppState.ItemCount = 4
        PictureBoxLink.Refresh()
    End Sub
    Private Sub OnSortByUpdatedClick(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Button更新日時.Click
        AppState.ItemCount = 3
        PictureBoxLink.Refresh()
    End Sub

    ''' <summary>
    ''' The value comes from Bounds, chosen by SelectedIndex. Modes not listed return 0.
    ''' </summary>
    Public Function GetItemValue(ByVal index As Integer)

        Dim result As Integer

        Select Case AppState.SelectedIndex

            Case 1
                result = AppState.Bounds(index).FileNameOrder

            Case 0
                result = AppState.Bounds(index).FullPathOrder

            Case 2
                result = AppState.Bounds(index).ExtensionOrder

            Case 3
                result = AppState.Bounds(index).UpdatedOrder

            Case 4
                result = AppState.Bounds(index).CreatedOrder

            Case 5
                result = AppState.Bounds(index).DepthOrder

            Case 6
                result = AppState.Bounds(index).UseCountOrder

            Case 9
                result = AppState.Bounds(index).SizeOrder

        End Select

        Return result

    End Function


    ''' <summary>
    ''' This must follow the same mode numbering as the paint loop. Modes not listed return 0.
    ''' </summary>
    Public Function GetSortValue(ByVal index As Integer) As Integer
        Dim result As Integer
        Select Case AppState.ItemCount

            Case 1
                result = AppState.SavedBounds(index).FileNameOrder

            Case 0
                result = AppState.SavedBounds(index).FullPathOrder

            Case 2
                result = AppState.SavedBounds(index).ExtensionOrder

            Case 3
                result = AppState.SavedBounds(index).UpdatedOrder

            Case 4
                result = AppState.SavedBounds(index).CreatedOrder

            Case 5
                result = AppState.SavedBounds(index).DepthOrder

            Case 6
                result = AppState.SavedBounds(index).UseCountOrder

            Case 7
                result = AppState.SavedBounds(index).TargetPathOrder

            Case 8
                result = AppState.SavedBounds(index).ShortcutNameOrder

            Case 10
                result = AppState.SavedBounds(index).ArgumentsOrder

            Case 9
                result = AppState.SavedBounds(index).SizeOrder

            Case 11
                result = AppState.SavedBounds(index).HotkeyOrder

        End Select
        Return result
    End Function

    Private Sub OnSortByNameChecked(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles RadioButtonL短切フォルダ.CheckedChanged

        ' CheckedChanged fires both on the radio being cleared and on the one being set, so only
        ' the newly checked option goes on.
        If Me.RadioButtonL短切フォルダ.Checked = False Then Exit Sub
        Dim targetY As Integer
        Dim startY As Integer = AppState.Width
        Me.CheckBox短切表示.Checked = True
        Me.CheckBoxオプション前に.Checked = False
        Me.CheckBox時間と回数表示.Checked = False

        Dim currentValue As Integer = AppState.Left
        ' GetSortValue must run before ItemCount changes, because it reads the data index of the
        ' selected row under the old order. The loop then finds the row holding that same data
        ' index under the new order. Setting index to 1000000 stops at the first match, and if
        ' nothing matches, Left keeps its old value.
        currentValue = Me.GetSortValue(AppState.Left)
        For index As Integer = 0 To AppState.LinkItems.Length - 1
            Dim value As Integer
            value = AppState.SavedBounds(index).FullPathOrder
            If currentValue = value Then AppState.Left = index : index = 1000000
        Next
        ' The scroll offset is the row number times the row height in pixels, so the selected row
        ' ends up at the top. For example, Left 8 with 25 px rows gives 200.
        AppState.Width = AppState.Left * AppState.MaxVisibleRows
        targetY = AppState.Width
        AppState.ItemCount = 0

        Me.AnimateVerticalScroll(startY, targetY)

    End Sub

    Private Sub OnSortByCreatedChecked(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles RadioButtonLファイル.CheckedChanged
        If Me.RadioButtonLファイル.Checked = False Then Exit Sub
        Dim targetY As Integer
        Dim startY As Integer = AppState.Width
        Me.CheckBox短切表示.Checked = False
        Dim currentValue As Integer = AppState.Left
        currentValue = Me.GetSortValue(AppState.Left)
        For index As Integer = 0 To AppState.LinkItems.Length - 1
            Dim value As Integer
            value = AppState.SavedBounds(index).FileNameOrder
            If currentValue = value Then AppState.Left = index : index = 1000000
        Next
        AppState.Width = AppState.Left * AppState.MaxVisibleRows
        targetY = AppState.Width
        AppState.ItemCount = 1

        Me.AnimateVerticalScroll(startY, targetY)

    End Sub
    Private Sub OnSortByCategoryChecked(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles RadioButtonL拡張子.CheckedChanged
        If Me.RadioButtonL拡張子.Checked = False Then Exit Sub
        Dim targetY As Integer
        Dim startY As Integer = AppState.Width
        Dim currentValue As Integer = AppState.Left
        currentValue = Me.GetSortValue(AppState.Left)
        For index As Integer = 0 To AppState.LinkItems.Length - 1
            Dim value As Integer
            value = AppState.SavedBounds(index).ExtensionOrder
            If currentValue = value Then AppState.Left = index : index = 1000000
        Next
        AppState.Width = AppState.Left * AppState.MaxVisibleRows
        targetY = AppState.Width
        AppState.ItemCount = 2

        Me.AnimateVerticalScroll(startY, targetY)
    End Sub


    Private Sub OnSortByUsageChecked(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles RadioButtonL作成日時.CheckedChanged
        If Me.RadioButtonL作成日時.Checked = False Then Exit Sub

        Dim targetY As Integer
        Dim startY As Integer = AppState.Width
        Dim currentValue As Integer = AppState.Left
        currentValue = Me.GetSortValue(AppState.Left)
        For index As Integer = 0 To AppState.LinkItems.Length - 1
            Dim value As Integer
            value = AppState.SavedBounds(index).CreatedOrder
            If currentValue = value Then AppState.Left = index : index = 1000000
        Next
        AppState.Width = AppState.Left * AppState.MaxVisibleRows
        targetY = AppState.Width
        AppState.ItemCount = 4
        Me.CheckBox時間と回数表示.Checked = True

        Me.AnimateVerticalScroll(startY, targetY)

    End Sub


    Private Sub OnSortByUpdatedChecked(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles RadioButtonL更新日時.CheckedChanged

        If Me.RadioButtonL更新日時.Checked = False Then Exit Sub

        Dim targetY As Integer
        Dim startY As Integer = AppState.Width
        Dim currentValue As Integer = AppState.Left
        currentValue = Me.GetSortValue(AppState.Left)
        For index As Integer = 0 To AppState.LinkItems.Length - 1
            Dim value As Integer
            value = AppState.SavedBounds(index).UpdatedOrder
            If currentValue = value Then AppState.Left = index : index = 1000000
        Next
        AppState.Width = AppState.Left * AppState.MaxVisibleRows
        targetY = AppState.Width
        AppState.ItemCount = 3
        Me.CheckBox時間と回数表示.Checked = True

        Me.AnimateVerticalScroll(startY, targetY)

    End Sub

    Private Sub OnSortByCountChecked(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles RadioButtonL階層.CheckedChanged

        If Me.RadioButtonL階層.Checked = False Then Exit Sub

        Dim targetY As Integer
        Dim startY As Integer = AppState.Width
        Dim currentValue As Integer = AppState.Left
        currentValue = Me.GetSortValue(AppState.Left)
        For index As Integer = 0 To AppState.LinkItems.Length - 1
            Dim value As Integer
            value = AppState.SavedBounds(index).DepthOrder
            If currentValue = value Then AppState.Left = index : index = 1000000
        Next
        AppState.Width = AppState.Left * AppState.MaxVisibleRows
        targetY = AppState.Width
        AppState.ItemCount = 5

        Me.AnimateVerticalScroll(startY, targetY)
    End Sub

End Class
