' Paints the target list and handles mouse input on the link list, with all shared state held in
' AppState. DrawList runs on each PictureBoxFile paint. It maps every visible display row through
' TargetSortOrders to an item, then draws a row number, thumbnail, bracketed tag, name and
' scrolled path text, and finishes with a scrollbar. The link-list handlers work as a sequence.
' MouseDown records the press point and can trigger JumpToSelectedLinkTarget on a second press
' within 500 ms. MouseMove turns drag distance into LinkScrollSpeed, and MouseUp compares the
' release point with the press point to snap, select or toggle a mark. ApplyAlpha swaps a bitmap
' for a copy with scaled transparency.
Imports System.Threading

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' While any of the three flags is set, the handler returns without drawing anything, so
    ''' nothing reads AppState's lists during that time.
    ''' </summary>
    Private Sub DrawList(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBoxFile.Paint
        If _isStartingUp Then
            Exit Sub
        End If

        If AppState.IsReloadingLists Then
            Exit Sub
        End If

        If AppState.IsRewritingShortcut Then
            Exit Sub
        End If

        ' Holds the number of whole rows that fit in the box. The loop below runs from -1 to count
        ' + 1 so that part-visible rows at both edges are covered: with a 300 px box and 25 px
        ' rows, count is 12 and rows -1 to 13 are drawn.
        Dim count As Integer = Int(PictureBoxFile.Height / AppState.TargetAndIconRowHeight)

        Dim W As Integer
        Dim H As Integer

        Dim ratio As Single
        Dim font9 As Font = New Font(" ", 10 * ScaleFactor)

        Dim wc1 As Integer
        Dim wc2 As Integer
        Dim xc1 As Integer
        Dim xc2 As Integer
        Dim bu As String
        Dim mark2 As String
        Dim mark3 As String
        Dim fits2 As Boolean
        Dim fits3 As Boolean
        Dim fontSmall As Font

        ' Column widths scale with row height against a 25 px base. With 50 px rows, ratio is 2,
        ' so the tag column wc2 is 80, the thumbnail column xc2 is 60 and the name column wc1 is
        ' 240.
        ratio = 1 * AppState.TargetAndIconRowHeight / 25
        wc2 = 40 * ratio
        xc1 = 30
        xc2 = 30 * ratio
        wc1 = 120 * ratio
        ' TargetAndIconTextScroll + 1 spaces of padding keep every string passed to Mid longer than its start
        ' position, so a short comment still draws as blanks instead of an empty string.
        bu = StrDup(AppState.TargetAndIconTextScroll + 1, " ")
        ' Two and three stacked squares are used only to measure how tall two or three text lines
        ' would be in the current font.
        mark2 = "■" + vbCrLf + "■"
        mark3 = "■" + vbCrLf + "■" + vbCrLf + "■"
        fits2 = False
        fits3 = False
        fontSmall = New Font(Control.DefaultFont.Name, 9)

        Dim lineH As Integer
        Dim szChk As SizeF
        Dim fontChk As Font
        Dim fs As Integer
        Dim fontTry As Font

        ' In multi-line mode, fits3 and fits2 record whether three or two lines of 9 pt text fit
        ' inside a row. When three fit, fontSmall grows from 8 pt to the largest size whose
        ' three-line height still stays below the row height. Setting fs to 10000 ends the loop at
        ' the first size that does not fit.
        If _multiLineRows Then
            fontChk = New Font(Control.DefaultFont.Name, 9)
            szChk = e.Graphics.MeasureString(mark3, fontChk)
            If szChk.Height < AppState.TargetAndIconRowHeight Then
                fits3 = True
            End If
            szChk = e.Graphics.MeasureString(mark2, fontChk)
            If szChk.Height < AppState.TargetAndIconRowHeight Then
                fits2 = True
            End If
            If fits3 Then
                For fs = 8 To 30
                    fontTry = New Font(Control.DefaultFont.Name, fs)
                    szChk = e.Graphics.MeasureString(mark3, fontTry)
                    If szChk.Height < AppState.TargetAndIconRowHeight Then
                        fontSmall = fontTry
                    Else
                        fs = 10000
                    End If
                Next
            End If
        End If

        Dim rowTop As Integer
        Dim rowOffset As Integer

        lineH = AppState.TargetAndIconRowHeight
        ' TargetScrollOffset is the list's scroll offset in pixels. It splits into whole rows and a
        ' pixel remainder: 130 px at 25 px rows gives rowTop 5 and rowOffset 5.
        rowTop = Int(AppState.TargetScrollOffset / lineH)
        rowOffset = AppState.TargetScrollOffset - rowTop * lineH

        Dim fontb As Font

        Dim fontGh As Font
        Dim fontGhq As SizeF

        Dim i As Integer
        Dim j As Integer

        Dim fy11 As Single

        Dim n As Integer
        Dim m As Integer

        Dim strS As String

        Dim strT As String

        Dim FontForDate As Font
        Dim FontForName As Font

        Dim y As Integer

        Dim x As Integer

        Dim hc1 As Integer

        Dim szSize As SizeF

        Dim szSize2 As SizeF
        Dim szSize3 As SizeF
        Dim q7 As SolidBrush

        Dim wc3 As Integer
        Dim wc4 As Integer
        Dim wc8 As Integer
        Dim dsp As Integer

        Dim wwe As Integer
        Dim hgw As Integer

        Dim strAVt As String
        Dim hj As String

        Dim fontUm As Font
        Dim wc5 As String
        Dim wc7 As String

        Dim strTi As String

        Dim shi As String
        Dim sig As String

        Dim sat As String
        Dim shig As String

        Dim col As Color

        fontGh = New Font(" ", AppState.TargetAndIconFontSize)
        fontGhq = e.Graphics.MeasureString("#", fontGh)
        fy11 = fontGhq.Height / AppState.TargetAndIconFontSize

        'リスト表示
        j = -1

        For i = j To count + 1

            H = AppState.TargetAndIconFontSize + 1

            W = AppState.TargetAndIconFontSize + 1

            ' n starts as the display row and is remapped into an item index for the current sort
            ' mode. m keeps the display row for the row number and the stripe parity. Sort modes
            ' without a Case leave n unchanged, so display order equals item order.
            n = i + rowTop
            m = n
            If (n <= AppState.TargetItems.Length - 1) And (n >= 0) Then

                '情報表示モード
                Select Case AppState.TargetSortMode

                    Case 0
                        n = AppState.TargetSortOrders(n).FullPathOrder
                    Case 1
                        n = AppState.TargetSortOrders(n).FileNameOrder
                    Case 2
                        n = AppState.TargetSortOrders(n).ExtensionOrder
                    Case 4
                        n = AppState.TargetSortOrders(n).CreatedOrder

                    Case 3
                        n = AppState.TargetSortOrders(n).UpdatedOrder

                    Case 5
                        n = AppState.TargetSortOrders(n).DepthOrder
                    Case 6
                        n = AppState.TargetSortOrders(n).UseCountOrder
                    Case 9
                        n = AppState.TargetSortOrders(n).SizeOrder

                End Select

                ' The date label shows the created time, except in sort mode 3 (updated order),
                ' where it shows the modified time.
                strS = "作成 " + AppState.TargetItems(n).CreatedText
                '情報表示モードの時
                If AppState.TargetSortMode = 3 Then
                    strS = "更新 " + AppState.TargetItems(n).ModifiedText
                End If

                ' y is the row's top edge shifted up by the pixel remainder. With rowOffset 5, row
                ' 0 starts at y -5 and is partly hidden.
                y = CInt(i * lineH + Int(rowTop / lineH) * 0 - rowOffset)
                x = 0
                hgw = 0
                q7 = New SolidBrush(Color.Black)

                ' Even display rows get a light gray stripe. The stripe takes its width and height
                ' from the link list's box and LinkRowHeight.
                If m Mod 2 = 0 Then

                    Dim l0 As SolidBrush
                    l0 = New SolidBrush(Color.FromArgb(255, 240, 240, 240))

                    e.Graphics.FillRectangle(l0, 0, y, PictureBoxLink.Width, AppState.LinkRowHeight)

                End If

                '文字色 ディレクトに含まれる項目
                If Not AppState.TargetItems(n).IsSpecial Then
                    If Not AppState.TargetItems(n).Exists Then
                        q7 = New SolidBrush(Color.Gray)
                    End If
                End If

                If AppState.TargetItems(n).UseCount <= 0 Then
                    q7 = New SolidBrush(Color.Blue)
                End If

                '選択している時
                If n = AppState.TargetSelectedIndex Then

                    If Not AppState.TargetItems(n).Exists Then
                        hgw = 1
                    End If
                    col = Color.Blue
                    If hgw = 2 Then
                        col = Color.DarkSlateBlue
                    End If
                    If hgw = 1 Then
                        col = Color.Gray
                    End If
                    e.Graphics.FillRectangle(New SolidBrush(col), x, y, PictureBoxFile.Width, AppState.TargetAndIconRowHeight + 2)
                    q7 = New SolidBrush(Color.White)
                End If

                ' The name's length in characters is kept to decide further down whether
                ' WrappedName replaces the name.
                wwe = Len(AppState.TargetItems(n).Name)

                ' strAVt becomes the bracketed tag: the lowercase extension by default, "(Dir)"
                ' for folders and "( - )" for missing items. Sort modes 6, 5 and 9 replace it with
                ' use count, depth and size, and _showIndex replaces it with the item index. An
                ' Extension of "###" means no extension is appended to the name.
                strAVt = "(" + AppState.TargetItems(n).Extension.ToLower + ")"

                hj = AppState.TargetItems(n).Name + AppState.TargetItems(n).Extension
                If AppState.TargetItems(n).Extension = "###" Then
                    hj = AppState.TargetItems(n).Name
                End If

                If AppState.TargetItems(n).IsFolder Then
                    strAVt = "(Dir)"

                ElseIf Not AppState.TargetItems(n).Exists Then
                    strAVt = "( - )"
                End If

                '使用回数
                If AppState.TargetSortMode = 6 Then
                    sig = AppState.TargetItems(n).UseCount.ToString
                    strAVt = "(" + sig + "回)"
                ElseIf AppState.TargetSortMode = 5 Then
                    sat = AppState.TargetItems(n).Depth.ToString

                    strAVt = "(" + sat + "\)"
                    '使用日
                ElseIf AppState.TargetSortMode = 9 Then
                    shig = AppState.TargetItems(n).SizeText

                    strAVt = "(" + shig + ")"
                End If

                If _showIndex Then
                    strAVt = CStr(n)
                End If

                fontUm = New Font(Control.DefaultFont.Name, 8)
                szSize = e.Graphics.MeasureString(hj, fontUm)

                ' When the name at 8 pt is wider than the name column, it is shortened. Prefixes
                ' are tried from five characters short down to one character, each with "～" added
                ' and measured with the extension or folder label appended. The first prefix that
                ' fits is kept, and dsp = 0 ends the loop. A 20-character name starts with a
                ' 15-character prefix. If no prefix fits, or the name has fewer than six
                ' characters, hj stays as it was.
                If szSize.Width > wc1 Then
                    strT = ""
                    strT = AppState.TargetItems(n).Extension

                    If AppState.TargetItems(n).IsFolder Then
                        strT = " フォルダ"
                    End If

                    For dsp = Len(hj) - 5 To 1 Step -1
                        strTi = Mid(hj, 1, dsp) + "～"
                        szSize = e.Graphics.MeasureString(strTi + strT, fontUm)
                        If szSize.Width < wc1 Then
                            hj = strTi
                            dsp = 0
                        End If
                    Next
                End If

                ' At a _gridScale above 35, names longer than 22 characters switch to WrappedName
                ' plus extension, which replaces any shortening done above.
                If _gridScale > 35 Then
                    If wwe > 22 Then
                        hj = AppState.TargetItems(n).WrappedName
                        If AppState.TargetItems(n).Extension <> "###" Then
                            hj = hj + AppState.TargetItems(n).Extension
                        End If
                    End If
                End If

                If AppState.TargetItems(n).IsFolder Then
                    hj = hj + " フォルダ"
                End If

                ' wc8 centers the row number vertically in the row.
                szSize3 = e.Graphics.MeasureString("100", font9)
                wc8 = CInt((AppState.TargetAndIconRowHeight - szSize3.Height) / 2)

                ' An empty tag, from an item without an extension, is padded so it still takes
                ' some width.
                If strAVt = "()" Then
                    strAVt = "(     )"
                End If

                'サイズをはかりながら縮小
SrinkFont30:
                H = H - 1
                FontForDate = New Font(Control.DefaultFont.Name, H)
                szSize = e.Graphics.MeasureString(strAVt, FontForDate)
                If szSize.Width >= wc2 Then
                    GoTo SrinkFont30
                End If
                If szSize.Height >= AppState.TargetAndIconRowHeight Then
                    GoTo SrinkFont30
                End If

                ' wc4 is the offset that centers the tag vertically in the row.
                wc4 = CInt((AppState.TargetAndIconRowHeight - szSize.Height) / 2)

                '名前
SrinkFont10:
                W = W - 1
                FontForName = New Font(" ", W)
                szSize2 = e.Graphics.MeasureString(hj, FontForName)
                If szSize2.Width >= wc1 And W > 4 Then
                    GoTo SrinkFont10
                End If
                If szSize2.Height >= AppState.TargetAndIconRowHeight Then
                    GoTo SrinkFont10
                End If

                wc3 = CInt((AppState.TargetAndIconRowHeight - szSize2.Height) / 2)

                x = 0

                ' Columns run left to right: row number at 0, thumbnail at 40 (xc1 + 10), tag at
                ' 40 + xc2, name at that plus wc2, and path text at that plus wc1. At ratio 1
                ' these positions are 40, 70, 110 and 230.
                e.Graphics.DrawString(" " + CStr(m + AppState.RowNumberBase), font9, q7, x, y + wc8 + 1)

                x = x + xc1
                x = x + 10

                ' The thumbnail is drawn as a square 2 px smaller than the row, and only when its
                ' width is over 4 px.
                If AppState.TargetItems(n).Thumbnail.Width > 4 Then
                    e.Graphics.DrawImage(AppState.TargetItems(n).Thumbnail, x + 1, y + 1, lineH - 2, lineH - 2)
                End If

                x = x + xc2
                e.Graphics.DrawString(strAVt, FontForDate, q7, x, y + wc4)

                x = x + wc2

                e.Graphics.DrawString(hj, FontForName, q7, x, y + wc3)

                strT = ""

                ' When times and counts are shown, the comment holds depth, use count and the date
                ' label. A one-digit depth such as "3\" is padded with two spaces.
                If AppState.ShowTimesAndCounts Then
                    wc5 = CStr(AppState.TargetItems(n).Depth) + "\"
                    wc7 = "使用" + CStr(AppState.TargetItems(n).UseCount) + "回"

                    If Len(wc5) = 2 Then
                        wc5 = wc5 + "  "

                    End If

                    If Len(wc7) = 3 Then
                        wc7 = wc7 + "  "
                    End If

                    strT = strT + wc5 + " " + wc7 + " " + strS + " "
                End If

                If strT <> "" Then
                    strT = " ( " + strT + " ) "
                End If

                ' The path font is 0.36 of LinkRowHeight, or fontSmall in multi-line mode, and hc1
                ' centers one line of it vertically.
                fontb = New Font(Control.DefaultFont.Name, 0.36 * AppState.LinkRowHeight)

                If _multiLineRows Then
                    fontb = fontSmall
                End If

                szSize = e.Graphics.MeasureString("■", fontb)

                hc1 = CInt((AppState.LinkRowHeight - szSize.Height) / 2 + 1)
                shi = AppState.TargetItems(n).Path

                ' When two lines fit, the path goes on the first line and the comment on the
                ' second, each scrolled sideways on its own. Otherwise, in the Else branch, the
                ' comment and path are joined on one line and scrolled together.
                If _multiLineRows And fits2 Then

                    If strT = "" Then
                        ' Mid keeps the text from character TargetAndIconTextScroll onward, which scrolls the
                        ' comment sideways by TargetAndIconTextScroll - 1 characters. With TargetAndIconTextScroll 3, "abcdef"
                        ' padded to "abcdef    " becomes "cdef    ". TargetAndIconTextScroll must be at least
                        ' 1, because Mid needs a start of 1 or more.
                        shi = Mid(shi + bu, AppState.TargetAndIconTextScroll, Len(shi) + Len(bu) - AppState.TargetAndIconTextScroll + 1)
                    Else

                        strT = Mid(strT + bu, AppState.TargetAndIconTextScroll, Len(strT) + Len(bu) - AppState.TargetAndIconTextScroll + 1)
                        shi = Mid(shi + bu, AppState.TargetAndIconTextScroll, Len(shi) + Len(bu) - AppState.TargetAndIconTextScroll + 1)

                        shi = shi + vbCrLf + strT
                    End If
                    ' The height is measured again so the whole two-line block is centered in the
                    ' row.
                    szSize = e.Graphics.MeasureString(shi, fontb)
                    hc1 = CInt((AppState.LinkRowHeight - szSize.Height) / 2 + 1)

                    x = x + wc1
                    e.Graphics.DrawString(shi, fontb, q7, x, y + hc1)
                Else

                    ' Single-line form: the comment goes in front of the path, and the padding
                    ' keeps the Mid start inside the string.
                    shi = strT + shi

                    shi = shi + bu

                    shi = Mid(shi, AppState.TargetAndIconTextScroll, Len(shi) - AppState.TargetAndIconTextScroll + 1)

                    x = x + wc1
                    e.Graphics.DrawString(shi, fontb, q7, x, y + hc1)
                End If

                ' Painting has a side effect: SourcePath takes the name as drawn, possibly
                ' shortened, of the item at TargetSelectedRow. It stays current only after a repaint.
                If n = AppState.TargetSelectedRow Then
                    AppState.SourcePath = hj
                End If
            End If
        Next

        Dim Colors As Color
        Colors = Color.FromArgb(100, 0, 0, 0)

        Dim hg, hdw As Integer

        ' The scrollbar thumb runs from the first visible row's share of the list to the share
        ' three rows further down. With offset 250, 25 px rows, 100 items and a 400 px box, hdw is
        ' 40 and hg is 52. The fill starts at 38 and is 16 px tall, with 2 px of padding on each
        ' side.
        hdw = CInt(AppState.TargetScrollOffset / lineH / AppState.TargetItems.Length * PictureBoxFile.Height)
        hg = CInt(((AppState.TargetScrollOffset / lineH) + 3) / AppState.TargetItems.Length * PictureBoxFile.Height)

        Dim W2 As Integer
        W2 = PictureBoxFile.Width - _scrollBarWidth

        Dim xxc As Color
        xxc = Color.FromArgb(50, 0, 0, 0)
        ' A translucent track covers the full height of the right-hand strip before the thumb is
        ' drawn over it.
        e.Graphics.FillRectangle(New SolidBrush(xxc), W2, 0, _scrollBarWidth, PictureBoxFile.Height)

        e.Graphics.FillRectangle(New SolidBrush(Colors), W2, hdw - 1 - 1, _scrollBarWidth, hg - hdw + 2 + 2)

        ' The thumb turns red while TargetScrollSpeed is non-zero or TargetScrollAnimating is set. MouseDown
        ' clears TargetScrollSpeed.
        If ((AppState.TargetScrollSpeed = 0) = False) Or AppState.TargetScrollAnimating Then
            xxc = Color.FromArgb(255, 255, 0, 0)
            e.Graphics.FillRectangle(New SolidBrush(xxc), W2, hdw - 1 - 1, _scrollBarWidth, hg - hdw + 2 + 2)
        End If

        xxc = Color.FromArgb(50, 0, 0, 0)
        ' A faint frame is drawn around the whole box.
        e.Graphics.DrawRectangle(New Pen(xxc), 0, 0, PictureBoxFile.Width - 1, PictureBoxFile.Height - 1)
    End Sub

    ''' <summary>
    ''' Draws the image into a new bitmap through a ColorMatrix whose Matrix33 (alpha scale) is
    ''' alpha / 255, so every pixel's alpha is multiplied by it. An alpha of 128 gives about half
    ''' opacity. The other entries keep the identity values, so colors pass through unchanged. The
    ''' ByRef argument then receives a clone of the result.
    ''' </summary>
    Private Sub ApplyAlpha(ByRef image As Bitmap, ByVal alpha As Integer)
        Dim j As Single
        j = alpha / 255

        Dim W3 As Integer
        W3 = image.Width
        Dim H3 As Integer
        H3 = image.Height

        Dim a4 As Bitmap
        a4 = New Bitmap(W3, H3)

        Dim cm As System.Drawing.Imaging.ColorMatrix
        cm = New System.Drawing.Imaging.ColorMatrix

        Dim g As Graphics
        g = Graphics.FromImage(a4)

        Dim ia As System.Drawing.Imaging.ImageAttributes
        ia = New System.Drawing.Imaging.ImageAttributes

        Dim r As Rectangle
        r = New Rectangle(0, 0, W3, H3)

        cm.Matrix33 = j

        ia.SetColorMatrix(cm)

        g.DrawImage(image, r, 0, 0, W3, H3, GraphicsUnit.Pixel, ia)
        g.Dispose()
        ia.Dispose()

        image = CType(a4.Clone, Bitmap)
        a4.Dispose()
    End Sub

    ''' <summary>
    ''' Finds the target-list display row that shows the selected link's FolderIndex, and the
    ''' icon-list display row that shows its IconIndex. Each search ends at the first match by
    ''' pushing i past the limit. When nothing matches, vw or index stays 0. Both lists get the new
    ''' selection with the matched row scrolled to the top, but only the list currently in view is
    ''' animated. The other list's offset is set directly.
    ''' </summary>
    Private Sub JumpToSelectedLinkTarget()

        ' LinkSelectedIndex is clamped to the last link so the lookups below stay in range.
        If AppState.LinkSelectedIndex >= AppState.LinkItems.Length - 1 Then
            AppState.LinkSelectedIndex = AppState.LinkItems.Length - 1
        End If

        Dim i As Integer
        Dim vw As Integer
        Dim sw As Integer

        sw = AppState.LinkItems(AppState.LinkSelectedIndex).FolderIndex
        For i = 0 To AppState.TargetItems.Length - 1
            Dim ki As Integer
            ki = CInt(GetTargetIndexAtRow(i))
            If ki = sw Then

                vw = i
                i = 100000

            End If

        Next

        Dim sc As Integer

        Dim index As Integer
        sc = AppState.LinkItems(AppState.LinkSelectedIndex).IconIndex

        For i = 0 To AppState.IconItems.Length - 1
            Dim fd As Integer
            fd = CInt(GetIconIndexAtRow(i))
            If fd = sc Then
                index = i

                i = 100000

            End If

        Next

        If Not AppState.IconListShown Then
            Dim t1 As Integer
            ' The old offset is read before TargetScrollOffset changes, so the animation starts from
            ' where the list was. TargetScrollOffset = vw * TargetAndIconRowHeight puts row vw at the top.
            t1 = AppState.TargetScrollOffset

            AppState.TargetSelectedIndex = sw
            AppState.TargetSelectedRow = vw
            AppState.TargetScrollOffset = vw * AppState.TargetAndIconRowHeight
            Dim t2 As Integer
            t2 = AppState.TargetScrollOffset
            AnimateTargetScroll(t1, t2)

            ' The path status is refreshed after the target selection changes and before the icon
            ' list is updated.
            RefreshPathStatus()

            AppState.IconSelectedIndex = sc

            AppState.IconSelectedRow = index
            AppState.IconScrollOffset = index * AppState.TargetAndIconRowHeight

            Exit Sub
        End If

        ' Icon list in view: the icon scroll is animated from the old offset, and the target list
        ' is then set without animation.
        Dim t11 As Integer
        t11 = AppState.IconScrollOffset

        AppState.IconSelectedIndex = sc
        AppState.IconSelectedRow = index

        AppState.IconScrollOffset = index * AppState.TargetAndIconRowHeight

        Dim t3 As Integer
        t3 = AppState.IconScrollOffset
        AnimateIconScroll(t11, t3)

        AppState.TargetSelectedIndex = sw
        AppState.TargetSelectedRow = vw
        AppState.TargetScrollOffset = vw * AppState.TargetAndIconRowHeight

    End Sub

    Private Sub OnLinkListClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxLink.Click
        If AppState.LinkScrollSpeed = 0 Then
            Exit Sub
        End If

        If AppState.LinkScrollSpeed = 0 Then

            Dim hi As Integer

            hi = Int((AppState.LinkScrollOffset + _mouseDownY) / AppState.LinkRowHeight)

            If hi < 0 Then
                hi = 0
            End If

            If hi > AppState.LinkItems.Length - 1 Then
                hi = AppState.LinkItems.Length - 1
            End If
            AppState.LinkSelectedRow = hi
            AppState.LinkSelectedIndex = GetLinkIndexAtRow(hi)
            Dim hlk As String
            hlk = AppState.LinkItems(AppState.LinkSelectedIndex).LinkPath
            PictureBoxFile.Refresh()

            RefreshPathStatus()
        End If
    End Sub

    ''' <summary>
    ''' Stores the press point. MouseMove measures drag distance from it, and MouseUp checks it to
    ''' tell a click from a drag. IsLoaded is cleared here and may be set again on release.
    ''' </summary>
    Private Sub OnLinkListMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxLink.MouseDown

        _mouseDownX = e.X
        _mouseDownY = e.Y

        AppState.IsLoaded = False

        _isLinkScrollBarDrag = False
        _isMouseDown = True

        _isMarkerPressed = False

        ' Any non-zero TargetScrollSpeed counts as True. The target list's movement stops and its
        ' offset snaps down to a row boundary, so 130 at 25 px rows becomes 125.
        If AppState.TargetScrollSpeed Then

            AppState.TargetScrollOffset = Int(AppState.TargetScrollOffset / AppState.TargetAndIconRowHeight) * AppState.TargetAndIconRowHeight

            AppState.TargetScrollSpeed = 0

            PictureBoxFile.Refresh()
        End If
        ' A press inside the rightmost _scrollBarWidth pixels starts a scrollbar drag.
        If e.X > PictureBoxLink.Width - _scrollBarWidth Then
            '終点
            _isLinkScrollBarDrag = True
        End If

        Dim x As Integer

        ' While markers are shown and the list is still, a press in the left 24 px strip arms
        ' _isMarkerPressed. The press must fall within one row above or below the selected row,
        ' but not on that row. The actual move happens in MouseUp, and the rest of this handler is
        ' skipped.
        If _showMoveMarkers Then
            If AppState.LinkScrollSpeed = 0 Then
                x = 4 + 4 + 4
                If e.X < x + x Then
                    If _selectedRowY - AppState.LinkRowHeight < e.Y And e.Y < _selectedRowY + (AppState.LinkRowHeight * 2) Then
                        If Not (_selectedRowY < e.Y And e.Y < _selectedRowY + (AppState.LinkRowHeight * 1)) Then
                            _isMarkerPressed = True
                            PictureBoxLink.Refresh()
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If

        Dim ticksa As Long

        ' The Static time survives between calls. It starts a minute in the past so the first
        ' press cannot count as a double press. Two left presses under 500 ms apart play the
        ' asterisk sound and jump to the selected link's target.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            '初期化
            Static _lastWheelTime As Date = DateAdd(DateInterval.Minute, -1, Now)

            Dim cn As Date
            cn = Now
            Dim s As Long
            Dim sp As Long

            ' Times are reduced to milliseconds since midnight. Presses at .200 and .600 of
            ' the same second are 400 ms apart, which is under the 500 ms limit. A difference
            ' that crosses midnight is taken a day on, so it stays positive.
            s = _lastWheelTime.Millisecond + (_lastWheelTime.Second * 1000) + (_lastWheelTime.Minute * 60000) + (_lastWheelTime.Hour * 3600000)
            sp = cn.Millisecond + (cn.Second * 1000) + (cn.Minute * 60000) + (cn.Hour * 3600000)
            ticksa = (sp - s + 86400000) Mod 86400000
            '記録
            _lastWheelTime = cn

            If ticksa < 500 Then

                '実行
                My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Asterisk)
                JumpToSelectedLinkTarget()
            End If

            ' For the left button, the right 26 px also count as the scrollbar. A fling faster
            ' than 10 is cut to 10 in the same direction, which slows it rather than stopping it.
            If e.X > PictureBoxLink.Width - 8 - 8 - 10 Then

                _isLinkScrollBarDrag = True

            End If

            If Math.Abs(AppState.LinkScrollSpeed) > 10 Then
                AppState.LinkScrollSpeed = 10 * Math.Sign(AppState.LinkScrollSpeed)
            End If

        End If

        ' A right press stops any fling by snapping down to a row, then selects the row under the
        ' press. The row is (offset + y) / LinkRowHeight, clamped to the list, so offset 100 and y
        ' 60 at 25 px rows give row 6. It then copies the link path into SourcePath, and the link
        ' target into TargetPath when IconSurveyEnabled is set.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            '右クリック
            If AppState.LinkScrollSpeed <> 0 Then

                AppState.LinkScrollOffset = Int(AppState.LinkScrollOffset / AppState.LinkRowHeight) * AppState.LinkRowHeight
                AppState.LinkScrollSpeed = 0
            End If

            If AppState.LinkScrollSpeed = 0 Then

                Dim hi As Integer

                hi = Int((AppState.LinkScrollOffset + _mouseDownY) / AppState.LinkRowHeight)

                If hi < 0 Then
                    hi = 0
                End If

                If hi > AppState.LinkItems.Length - 1 Then
                    hi = AppState.LinkItems.Length - 1

                End If

                AppState.LinkSelectedRow = hi
                AppState.LinkSelectedIndex = GetLinkIndexAtRow(hi)
                Dim hlk As String
                hlk = AppState.LinkItems(AppState.LinkSelectedIndex).LinkPath
                AppState.SourcePath = AppState.LinkItems(AppState.LinkSelectedIndex).LinkPath

                If AppState.IconSurveyEnabled Then
                    AppState.TargetPath = AppState.LinkItems(AppState.LinkSelectedIndex).Target
                End If

                PictureBoxFile.Refresh()

                RefreshPathStatus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' The outer panel stops auto-scrolling and the link box takes focus.
    ''' </summary>
    Private Sub OnLinkListMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxLink.MouseEnter

        Panel全体.AutoScroll = False

        Panel全体.Refresh()

        AppState.PointerOverLinkList = True

        PictureBoxLink.Focus()

    End Sub

    Private Sub OnLinkListMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxLink.MouseLeave

        AppState.PointerOverLinkList = False

    End Sub

    ''' <summary>
    ''' The Static _isMouseHandling flag makes a move that arrives while one is still being
    ''' processed return at once. Every path that sets the flag clears it before leaving.
    ''' </summary>
    Private Sub OnLinkListMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxLink.MouseMove
        '初期化
        Static _isMouseHandling As Boolean = False

        If _isMouseHandling Then Exit Sub

        ' With no button held, markers show only while the pointer is in the left strip (x up to
        ' LinkRowHeight) within one row of the selected row and the list is still. The box is
        ' repainted only when this state changes.
        If e.Button = Windows.Forms.MouseButtons.None Then
            Dim sa As Boolean
            sa = False
            If e.X > AppState.LinkRowHeight Then
                sa = False
            Else
                If e.Y >= _selectedRowY - AppState.LinkRowHeight And e.Y <= _selectedRowY + (AppState.LinkRowHeight * 2) Then
                    If AppState.LinkScrollSpeed = 0 Then
                        sa = True
                    End If
                End If
            End If

            If _showMoveMarkers <> sa Then
                _showMoveMarkers = sa
                PictureBoxLink.Refresh()

            End If
            Exit Sub
        End If

        _isMouseHandling = True
        Dim wc As Integer
        Dim wc2 As Integer
        wc = e.X
        wc2 = e.Y

        If Not AppState.IsReloadingLists Then

            If e.Button = Windows.Forms.MouseButtons.Left Then

                ' A scrollbar drag with InstantScroll maps y to the same fraction of the list's
                ' full height, rounds down to a row and clamps to between 0 and three rows before
                ' the end. With y 200 in a 400 px box, 60 links and 25 px rows, the target offset
                ' is 750. TimerRefresh is off while the animation runs. Without InstantScroll the
                ' drag does nothing here, and MouseUp makes the jump instead.
                If _isLinkScrollBarDrag Then

                    '拡張ボタンだったら
                    If _isMouseDown And AppState.InstantScroll Then

                        Dim sh As Integer

                        sh = e.Y / PictureBoxLink.Height * AppState.LinkItems.Length * AppState.LinkRowHeight

                        sh = Int(sh / AppState.LinkRowHeight) * AppState.LinkRowHeight
                        If sh < 0 Then
                            sh = 0
                        End If

                        If sh > (AppState.LinkItems.Length - 3) * AppState.LinkRowHeight Then
                            sh = (AppState.LinkItems.Length - 3) * AppState.LinkRowHeight

                        End If

                        Dim ay1 As Integer
                        ay1 = AppState.LinkScrollOffset

                        TimerRefresh.Enabled = False

                        AnimateLinkScroll(ay1, sh)
                        TimerRefresh.Enabled = True

                        _isMouseHandling = False
                        Exit Sub
                    End If
                    _isMouseHandling = False
                    Exit Sub
                End If

                ' When the pointer is back at the press height, LinkScrollSpeed keeps its current
                ' value.
                If _mouseDownY - wc2 = 0 Then
                Else
                    ' The drag distance sets the speed: distance / 8, times 1, then 32 past
                    ' 250 px, then 128 past 500 px. Dragging up 80 px gives +10. The result is
                    ' clamped to plus or minus MaxScrollSpeed.
                    Dim sa = 1
                    If Math.Abs(_mouseDownY - wc2) > 250 Then
                        sa = 32
                    End If
                    If Math.Abs(_mouseDownY - wc2) > 500 Then
                        sa = 128
                    End If

                    AppState.LinkScrollSpeed = ((-(wc2 - _mouseDownY)) / 2 / 4 * sa)

                    If AppState.LinkScrollSpeed > AppState.MaxScrollSpeed Then
                        AppState.LinkScrollSpeed = AppState.MaxScrollSpeed
                    End If

                    If AppState.LinkScrollSpeed < -AppState.MaxScrollSpeed Then
                        AppState.LinkScrollSpeed = -AppState.MaxScrollSpeed
                    End If

                End If
            End If
        End If

        _isMouseHandling = False

    End Sub

    ''' <summary>
    ''' Releasing after a marker press moves the selection to the release height and skips all click
    ''' handling.
    ''' </summary>
    Private Sub OnLinkListMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxLink.MouseUp

        _isMouseDown = False
        If _isMarkerPressed Then

            _isMarkerPressed = False

            _showMoveMarkers = False
            MoveSelection(e.Y)
            Exit Sub
        End If

        _isMarkerPressed = False

        ' A release at the press point while the list is moving snaps to the nearest row and
        ' stops. Offset 137 at 25 px rows gives Fix(149.5 / 25) * 25 = 125. _isSnapping makes a
        ' second release during a snap return. The loop waits in 10 ms sleeps for _isAnimating to
        ' clear before the offset changes.
        If _mouseDownX = e.X And _mouseDownY = e.Y Then
            If Math.Abs(AppState.LinkScrollSpeed) >= 1 Then
                If _isSnapping Then
                    Exit Sub
                End If

                Do While _isAnimating
                    Thread.Sleep(10)
                Loop
                _isSnapping = True

                AppState.LinkScrollOffset = Fix((AppState.LinkScrollOffset + (AppState.LinkRowHeight / 2)) / AppState.LinkRowHeight) * AppState.LinkRowHeight
                AppState.LinkScrollSpeed = 0

                PictureBoxLink.Refresh()

                _isSnapping = False

                Exit Sub
            End If

        End If
        ' Releasing on the scrollbar without InstantScroll jumps there with the same mapping as
        ' MouseMove, animates the move and stops any fling.
        If e.X > PictureBoxLink.Width - _scrollBarWidth Then

            '拡張じゃなかったら
            If AppState.InstantScroll = False Then

                Dim wcs As Integer

                wcs = e.Y / PictureBoxLink.Height * AppState.LinkItems.Length * AppState.LinkRowHeight

                wcs = Int(wcs / AppState.LinkRowHeight) * AppState.LinkRowHeight
                If wcs < 0 Then
                    wcs = 0
                End If

                If wcs > (AppState.LinkItems.Length - 3) * AppState.LinkRowHeight Then
                    wcs = (AppState.LinkItems.Length - 3) * AppState.LinkRowHeight

                End If

                Dim wc2 As Integer
                wc2 = AppState.LinkScrollOffset

                AnimateLinkScroll(wc2, wcs)
                AppState.LinkScrollSpeed = 0
                Exit Sub
            End If

        Else

            ' A still click on a still list selects the row under it. The mark is toggled only
            ' when the click falls in the check box column (_checkBoxLeft plus 15 px scaled by row
            ' height) of an existing, non-special link that was already selected. It then sets
            ' CheckBox消したい and updates the count label.
            If _mouseDownX = e.X And _mouseDownY = e.Y Then

                If AppState.LinkScrollSpeed = 0 Then
                    Dim vw As Integer
                    Dim hi As Integer
                    Dim hlk As String

                    ' LinkSelectedIndex is saved before the hit test, so the mark can be toggled only on an
                    ' item that was already selected.
                    vw = AppState.LinkSelectedIndex

                    hi = Int((AppState.LinkScrollOffset + _mouseDownY) / AppState.LinkRowHeight)

                    If hi < 0 Then
                        hi = 0
                    End If

                    If hi > AppState.LinkItems.Length - 1 Then
                        hi = AppState.LinkItems.Length - 1
                    End If
                    AppState.LinkSelectedRow = hi
                    AppState.LinkSelectedIndex = GetLinkIndexAtRow(hi)
                    hlk = AppState.LinkItems(hi).LinkPath

                    If AppState.LinkItems(AppState.LinkSelectedIndex).IsSpecial = False Then
                        If AppState.LinkItems(AppState.LinkSelectedIndex).LinkExists Then

                            If vw = AppState.LinkSelectedIndex Then

                                If AppState.LinkScrollSpeed = 0 Then

                                    '固定ボタン
                                    Dim hg As Single = (AppState.LinkRowHeight / 25 * 1)
                                    If _checkBoxLeft <= _mouseDownX And _mouseDownX <= _checkBoxLeft + (15 * hg) Then

                                        Dim gf As Boolean
                                        gf = AppState.LinkItems(AppState.LinkSelectedIndex).IsSelected
                                        gf = Not gf

                                        AppState.LinkItems(AppState.LinkSelectedIndex).IsSelected = gf
                                        CheckBox消したい.Checked = True

                                        UpdateShortcutCountLabel()

                                    End If

                                End If

                            End If
                        End If
                    End If

                    PictureBoxLink.Refresh()

                End If
                ' A still click on a moving list cuts the speed to 1 in the same direction, so the
                ' fling becomes a slow crawl.
                If AppState.LinkScrollSpeed Then

                    AppState.LinkScrollSpeed = Math.Sign(AppState.LinkScrollSpeed)
                End If
                Exit Sub
            End If

            ' A release at a different point from the press while the list is moving sets
            ' IsLoaded, which MouseDown cleared.
            If AppState.LinkScrollSpeed Then
                AppState.IsLoaded = True
            End If
        End If

    End Sub

End Class
