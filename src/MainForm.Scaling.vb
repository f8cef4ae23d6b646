' Handles font selection, status-label text and window and grid scaling for the main form.
' ResolveFont turns a name, size and style code into a Font scaled by UiScale and ScaleFactor, and
' can remember the result as the default for later "-" arguments. Resize events run
' ArrangeWindowOnResize, which derives UiScale from the client height, relays out the form and
' calls FitTargetCountLabelFont, which calls ResolveFont. The zoom button and track bar both set
' _gridScale, then derive row heights, font sizes and scroll offsets in AppState. Static local
' flags stop the two arrange methods from re-entering themselves, and static locals carry the
' previous window size between calls.
Partial Public Class MainForm
    Inherits Form

    Function ResolveFont(ByVal fontName As String, ByVal sizeText As String _
        , ByVal styleText As String, ByVal remember As Boolean) As Font
        ' These Static locals keep the last remembered name, size, style and Font across calls,
        ' starting from the control default font, and a "-" argument falls back to them.
        Static savedName As String = Control.DefaultFont.Name
        Static savedSize As Single = Control.DefaultFont.Size
        Static savedStyle As FontStyle = Control.DefaultFont.Style
        Static savedFont As Font = Control.DefaultFont
        ' A remembered size of 1 or less is replaced by 9 points before it can be used.
        If savedSize <= 1 Then savedSize = 9!
        ' When all three arguments are "-", the remembered Font object itself is returned rather
        ' than a new one.
        If (fontName = "-") And (sizeText = "-") And (styleText = "-") Then
            Return savedFont
        End If
        ' Val gives 0 for non-numeric text, which the fallback below catches. For example, "12"
        ' with UiScale 1.25 and ScaleFactor 1 gives 15 points.
        Dim pointSize As Single = CSng(Val(sizeText) * UiScale * ScaleFactor)
        Dim style As FontStyle
        ' Each character of styleText adds one style flag; letters other than R, B, I, U and S are
        ' ignored. For example, "BX" gives Bold only, and an empty string gives Regular.
        For i As Integer = 1 To Len(styleText)
            Dim ch As String = Mid(styleText, i, 1)
            If ch = "R" Then style = style Or FontStyle.Regular
            If ch = "B" Then style = style Or FontStyle.Bold
            If ch = "I" Then style = style Or FontStyle.Italic
            If ch = "U" Then style = style Or FontStyle.Underline
            If ch = "S" Then style = style Or FontStyle.Strikeout
        Next
        ' A "-" replaces only its own part, so ("-", "10", "B") keeps the remembered name. A "-"
        ' size takes the remembered size as it is, without applying UiScale again.
        If fontName = "-" Then fontName = savedName
        If sizeText = "-" Then pointSize = savedSize
        If styleText = "-" Then style = savedStyle
        'ここでフォントサイズ0チェック
        If pointSize < 1 Then pointSize = 9 * UiScale * ScaleFactor
        ' This second check applies when UiScale * ScaleFactor is so small that even 9 scaled
        ' points is below 1.
        If pointSize < 1 Then pointSize = 9
        Dim newFont As New Font(fontName, pointSize, style)
        ' Only calls with remember set change the defaults that later "-" arguments use.
        If remember Then
            savedName = fontName
            savedSize = pointSize
            savedStyle = style
            savedFont = newFont
        End If
        Return newFont
    End Function
    ''' <summary>
    ''' ResizeEnd fires once the user finishes dragging, so the full relayout runs there, and never
    ''' during startup.
    ''' </summary>
    Private Sub OnLayoutRequested(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        If _isStartingUp = True Then Exit Sub
        ArrangeWindowOnResize()
    End Sub
    ''' <summary>
    ''' Apart from the startup check this handler does nothing, so live resizing is left to
    ''' ResizeEnd and SizeChanged.
    ''' </summary>
    Private Sub OnFormResize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        If _isStartingUp = True Then Exit Sub
    End Sub
    Private Sub UpdateShortcutCountLabel()
        Dim i As Integer
        Dim number_sum As Integer = 0
        Dim mukou As Integer = 0
        Dim itiban As Integer = 0
        ' One pass counts both selected links and links whose target is missing. An empty array
        ' shows a total of 0 with no suffixes.
        For i = itiban To AppState.LinkItems.Length - 1
            If AppState.LinkItems(i).IsSelected = True Then number_sum += 1
            If AppState.LinkItems(i).LinkExists = False Then mukou += 1
        Next
        ' Both branches build the same total and invalid parts; the selected-count suffix is added
        ' only when something is selected. For example, 10 links with 2 missing and 3 selected
        ' give "全ｼｮｰﾄｶｯﾄ数 10  ×無効 2  ✓選択 3".
        If number_sum = 0 Then
            Label全ショートカット数.Text = "全ｼｮｰﾄｶｯﾄ数 " & CStr(AppState.LinkItems.Length)
            If mukou >= 1 Then
                Label全ショートカット数.Text &= "  ×無効 " & CStr(mukou)
            End If
        Else
            Label全ショートカット数.Text = "全ｼｮｰﾄｶｯﾄ数 " & CStr(AppState.LinkItems.Length)
            If mukou >= 1 Then
                Label全ショートカット数.Text &= "  ×無効 " & CStr(mukou)
            End If
            Label全ショートカット数.Text &= "  ✓選択 " & CStr(number_sum)
        End If
        Label全ショートカット数.Refresh()
        _checkedCount = number_sum
        ' Label全リンク先数 is shared. Index 1 of the combo box makes it show icon counts, and any other
        ' index makes it show target counts. The target path does not refit the label font.
        Select Case ComboBoxアイコンorFile.SelectedIndex
            Case 1
                UpdateIconCountLabel()
            Case Else
                Dim number_akeru As Integer = 0
                For i = 0 To AppState.TargetItems.Length - 1
                    If AppState.TargetItems(i).Exists = False Then number_akeru += 1
                Next
                If number_akeru = 0 Then
                    Label全リンク先数.Text = "全リンク先数 " & CStr(AppState.TargetItems.Length)
                Else
                    Label全リンク先数.Text = "全リンク先数 " & CStr(AppState.TargetItems.Length) & "  ×無効 " & CStr(number_akeru)
                End If
                Label全リンク先数.Refresh()
        End Select
    End Sub
    ''' <summary>
    ''' Shows the icon total, missing and checked counts in Label全リンク先数 in the same format as the
    ''' shortcut label. It then shrinks the font to fit and stores the checked count.
    ''' </summary>
    Private Sub UpdateIconCountLabel()
        ' When not dirty, Label全リンク先数 keeps whatever text it already had.
        If AppState.IconListShown = False Then
            Exit Sub
        End If
        Dim i As Integer
        Dim number_sum As Integer = 0
        Dim number_akeru As Integer = 0
        Dim itiban As Integer = 0
        For i = itiban To AppState.IconItems.Length - 1
            If AppState.IconItems(i).IsChecked = True Then number_sum += 1
            If AppState.IconItems(i).Exists = False Then number_akeru += 1
        Next
        If number_sum = 0 Then
            Label全リンク先数.Text = "全ｱｲｺﾝ数 " & CStr(AppState.IconItems.Length)
            If number_akeru >= 1 Then
                Label全リンク先数.Text &= "  ×無効 " & CStr(number_akeru)
            End If
        Else
            Label全リンク先数.Text = "全ｱｲｺﾝ数 " & CStr(AppState.IconItems.Length)
            If number_akeru >= 1 Then
                Label全リンク先数.Text &= "  ×無効 " & CStr(number_akeru)
            End If
            Label全リンク先数.Text &= "  ✓選択 " & CStr(number_sum)
        End If
        ' The text is final before fitting, because the fit measures the label's current text.
        FitTargetCountLabelFont()
        _checkedIconCount = number_sum
    End Sub
    ''' <summary>
    ''' Resets Label全リンク先数 to a 12-point scaled font and then shrinks it only if its text would
    ''' reach the combo box on its right.
    ''' </summary>
    Private Sub FitTargetCountLabelFont()
        ' The shrink loop starts from the shortcut label's font size, not from the 12-point size
        ' set just below.
        Dim sw As Single = Label全ショートカット数.Font.Size
        Dim font_name As String = Label全ショートカット数.Font.Name
        ' Style "-" and remember False take the remembered style without changing ResolveFont's
        ' defaults.
        Label全リンク先数.Font = Me.ResolveFont(font_name, CStr(12), "-", False)
        ' The small bitmap exists only to get a Graphics object for MeasureString; its size does
        ' not affect the measurement.
        Dim bmp As New Bitmap(10, 10)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim n1 As Integer = Label全リンク先数.Width
        Dim sz As SizeF = g.MeasureString(Label全リンク先数.Text, Label全リンク先数.Font)
        ' This first test measures the bare text, while the loop below measures it with one extra
        ' "＃" as a margin.
        If sz.Width + Label全リンク先数.Left >= ComboBoxアイコンorFile.Left Then
            ' This steps down from Label全ショートカット数's size by 0.2 until the text plus one extra
            ' full-width character fits left of the combo box. Setting font_size to 0 ends the
            ' loop. If nothing fits, the last size tried stays.
            For font_size As Single = sw To 1 Step -0.2!
                Dim replacedFont As Font = Label全リンク先数.Font
                Label全リンク先数.Font = New System.Drawing.Font(font_name, font_size)
                replacedFont.Dispose()
                sz = g.MeasureString(Label全リンク先数.Text & "＃", Label全リンク先数.Font)
                If sz.Width + Label全リンク先数.Left <= ComboBoxアイコンorFile.Left Then
                    font_size = 0
                End If
            Next
        End If
        g.Dispose()
        bmp.Dispose()
        Label全リンク先数.Refresh()
    End Sub
    ''' <summary>
    ''' Recomputes UiScale from whichever client dimension changed more since the previous call,
    ''' keeps the base aspect ratio and relays out the form. It then pulls the window back inside
    ''' the working area when the scale was accepted.
    ''' </summary>
    Private Sub ArrangeWindowFromDrag()
        If _isStartingUp = True Then Exit Sub
        ' This static flag makes a call that arrives while one is already running return at once.
        ' Without it, a layout change could trigger a nested relayout.
        Static 同時処理防止フラグ As Boolean = False
        If 同時処理防止フラグ = True Then Exit Sub
        同時処理防止フラグ = True
        Dim scr_bound As Rectangle = My.Computer.Screen.WorkingArea
        Dim scr_width As Integer = scr_bound.Width
        Dim scr_height As Integer = scr_bound.Height
        Dim frm_width As Integer = Me.Width
        Dim frm_height As Integer = Me.Height
        Dim mouse_width As Integer = ClientSize.Width
        Dim mouse_height As Integer = ClientSize.Height
        ' These baselines are set to the current size on the first call, so that call sees no
        ' change in either axis and leaves UiScale as it is.
        Static m_old_scr_width As Integer = Me.Width
        Static m_old_scr_height As Integer = Me.Height
        Static m_old_mouse_width As Integer = ClientSize.Width
        Static m_old_mouse_height As Integer = ClientSize.Height
        Static m_now As Date = Now
        Dim ato_m_kirikae As Boolean = False
        ' The axis that moved more since the last call drives the scale, and the other axis is
        ' recomputed to keep the client area at the _baseClientWidth : _baseClientHeight ratio. For example,
        ' 800:600 with the width dragged to 1000 gives scale 1.25 and height 750. Both counts must
        ' be nonzero, or CInt of the infinite ratio throws OverflowException.
        If System.Math.Abs(m_old_mouse_width - mouse_width) >= System.Math.Abs(m_old_mouse_height - mouse_height) Then
            If mouse_width <> m_old_mouse_width Then
                Dim frm_height2 As Integer = frm_height - mouse_height
                Dim bs_fctr As Single = CSng(mouse_width / _baseClientWidth)
                mouse_height = CInt(_baseClientHeight * bs_fctr)
                frm_height = mouse_height + frm_height2
                ' When the derived height would not fit the working area or is below the minimum,
                ' height is clamped and width is recomputed from the clamped height.
                If frm_height > scr_height Then
                    frm_height = scr_height
                    mouse_height = frm_height - frm_height2
                    bs_fctr = CSng(mouse_height / _baseClientHeight)
                    mouse_width = CInt(_baseClientWidth * bs_fctr)
                    frm_width = mouse_width + (Me.Width - ClientSize.Height)
                ElseIf frm_height < _minClientHeight Then
                    frm_height = _minClientHeight
                    mouse_height = frm_height - frm_height2
                    bs_fctr = CSng(mouse_height / _baseClientHeight)
                    mouse_width = CInt(_baseClientWidth * bs_fctr)
                    frm_width = mouse_width + (Me.Width - ClientSize.Height)
                End If

                ' UiScale is only taken when the result fits between the label minimums and the
                ' working area; otherwise the old scale stays.
                If _minClientWidth <= mouse_width And mouse_width <= scr_width Then
                    If _minClientHeight <= (mouse_height + 1) And frm_height <= scr_height Then
                        UiScale = bs_fctr
                        ato_m_kirikae = True
                    End If
                End If
            End If
        Else
            If mouse_height = m_old_mouse_height Then
                'なにもしない
            Else
                ' Height changes are clamped to the working-area height first, and width is then
                ' derived from the ratio, with its own clamp against screen width and the minimum
                ' width.
                If mouse_height > scr_height Then
                    mouse_height = scr_height
                    frm_height = mouse_height + Me.Height - ClientSize.Height
                End If
                Dim frm_width2 As Integer = frm_width - mouse_width
                Dim bs_fctr As Single = CSng(mouse_height / _baseClientHeight)
                mouse_width = CInt(_baseClientWidth * bs_fctr)
                frm_width = mouse_width + frm_width2
                If frm_width > scr_width Then
                    frm_width = scr_width
                    mouse_width = frm_width - frm_width2
                    bs_fctr = CSng(mouse_width / _baseClientWidth)
                    mouse_height = CInt(_baseClientHeight * bs_fctr)
                    frm_height = mouse_height + (Me.Height - ClientSize.Height)
                ElseIf frm_width < (_minClientWidth + frm_width2) Then
                    frm_width = _minClientWidth + frm_width2
                    mouse_width = frm_width - frm_width2
                    bs_fctr = CSng(mouse_width / _baseClientWidth)
                    mouse_height = CInt(_baseClientHeight * bs_fctr)
                    frm_height = mouse_height + (Me.Height - ClientSize.Height)
                End If

                If _minClientWidth <= mouse_width And mouse_width <= scr_width Then
                    If _minClientHeight <= (mouse_height + 1) And mouse_height <= scr_height Then
                        UiScale = bs_fctr
                        ato_m_kirikae = True
                    End If
                End If
            End If
        End If
        If ato_m_kirikae = False Then
            Dim jikan As Integer
            jikan = 0
        End If
        ' The search panel is hidden during ApplyInitialLayout, then parked just above Label動き検索
        ' with slide state 0 and shown again.
        Panel検索.Hide()
        ApplyInitialLayout()
        AppState.SearchPanelSlideState = 0
        Panel検索.Top = Label動き検索.Top - Panel検索.Height
        Dim str As String = "↓　　"
        str = str & str & str & str & str & str & str & str
        str = str & str & str
        Label動き検索.Text = str
        Label条件表示2.Visible = True
        Panel検索.Show()
        ' The baselines are recorded after layout, so the next call measures its change against
        ' the size this pass left.
        m_old_scr_width = Me.Width
        m_old_scr_height = Me.Height
        m_old_mouse_width = ClientSize.Width
        m_old_mouse_height = ClientSize.Height
        ' This check compares the position only against 0 and the working-area width and height. A
        ' window past the left or top edge is moved to 0, and one past the right or bottom edge is
        ' moved back by its overflow.
        If ato_m_kirikae = True Then
            'ウインドウ内にチェック
            If Me.Left < 0 Or Me.Left + Me.Width > scr_width Or Me.Top < 0 Or Me.Top + Me.Height > scr_height Then
                If Me.Left < 0 Then
                    Me.Left = 0
                ElseIf Me.Left + Me.Width > scr_width Then
                    Me.Left = scr_width - Me.Width
                End If

                If Me.Top < 0 Then
                    Me.Top = 0
                ElseIf Me.Top + Me.Height > scr_height Then
                    Me.Top = scr_height - Me.Height
                End If
            End If
        End If
        m_now = Now
        同時処理防止フラグ = False
    End Sub
    ''' <summary>
    ''' Runs after a resize ends or the form size or window state changes. It derives UiScale from
    ''' the client height, relays out the form, refits the count label and repositions the auto
    ''' slide checkbox.
    ''' </summary>
    Private Sub ArrangeWindowOnResize()
        If _isStartingUp = True Then Exit Sub
        Static 同時処理防止フラグ As Boolean = False
        If 同時処理防止フラグ = True Then Exit Sub
        同時処理防止フラグ = True
        Dim scr_bound As Rectangle = My.Computer.Screen.WorkingArea
        Dim scr_width As Integer = scr_bound.Width
        Dim scr_height As Integer = scr_bound.Height
        Dim frm_width As Integer = Me.Width
        Dim frm_height As Integer = Me.Height
        Dim mouse_width As Integer = ClientSize.Width
        Dim mouse_height As Integer = ClientSize.Height
        ' Starting one below the current size makes the first call see a height change, so UiScale
        ' is computed at once.
        Static m_old_scr_width As Integer = Me.Width - 1
        Static m_old_scr_height As Integer = Me.Height - 1
        Static m_old_mouse_width As Integer = ClientSize.Width - 1
        Static m_old_mouse_height As Integer = ClientSize.Height - 1
        Static m_now As Date = Now
        Dim ato_m_kirikae As Boolean = False
        ' bf2 starts at the current UiScale, so a width-only change writes back the same value.
        Dim bf2 As Single = UiScale
        If mouse_height <> m_old_mouse_height Then
            'ここで高さを見る
            If mouse_height > scr_height Then
                mouse_height = scr_height
                frm_height = mouse_height + Me.Height - ClientSize.Height
            End If

            Dim frm_width2 As Integer = frm_width - mouse_width
            ' Only the client height sets the scale, and the width is derived to keep the
            ' _baseClientWidth : _baseClientHeight ratio. A width-only change leaves UiScale as it was.
            ' _baseClientHeight must be nonzero, or CInt of the infinite ratio throws OverflowException.
            bf2 = CSng(mouse_height / _baseClientHeight)
            mouse_width = CInt(_baseClientWidth * bf2)
            frm_width = mouse_width + frm_width2
        End If
        UiScale = bf2
        ' This is a lower bound for UiScale; anything under 0.05 jumps to 0.2.
        If UiScale < 0.05 Then UiScale = 0.2!
        Panel検索.Hide()
        ApplyInitialLayout()
        ' The label font is refit after layout because the combo box that limits its width may
        ' have moved.
        FitTargetCountLabelFont()
        AppState.SearchPanelSlideState = 0
        Panel検索.Top = Label動き検索.Top - Panel検索.Height
        Dim str As String = "↓　　"
        str = str & str & str & str & str & str & str & str
        str = str & str & str
        Label動き検索.Text = str
        Label条件表示2.Visible = True
        Panel検索.Show()
        ' The checkbox sits right of Label動き検索 with a gap of one label height.
        CheckBox出し入れ自動.Left = Label動き検索.Width + Label動き検索.Left + Label動き検索.Height * 1 * 1 * 1
        m_old_scr_width = Me.Width
        m_old_scr_height = Me.Height
        m_old_mouse_width = ClientSize.Width
        m_old_mouse_height = ClientSize.Height
        m_now = Now
        同時処理防止フラグ = False
    End Sub
    ''' <summary>
    ''' Steps _gridScale by 5 for the half of the button under the pointer. It then rederives row
    ''' heights, font sizes and scroll offsets for the link and target lists and repaints both.
    ''' </summary>
    Private Sub OnZoomButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLine幅.Click
        ' These are taken before LinkRowHeight changes, so LinkScrollOffset and TargetScrollOffset keep their
        ' per-row multiples, truncated to whole numbers, at the new zoom. LinkRowHeight and
        ' TargetAndIconRowHeight must be nonzero here.
        Dim icon_s1 As Integer = CInt(Int(AppState.LinkScrollOffset / AppState.LinkRowHeight))
        Dim icon_s2 As Integer = CInt(Int(AppState.TargetScrollOffset / AppState.TargetAndIconRowHeight))
        ' _isOnZoomInHalf comes from the pointer position on the button. The right half zooms in by 5
        ' while below 70, and the left half zooms out by 5 while above 26.
        If _isOnZoomInHalf Then
            ' The limit is checked before the step, so values can reach 74 at the top and 21 at
            ' the bottom.
            If _gridScale < 70 Then
                _gridScale += 5
            End If
        Else
            If _gridScale > 26 Then
                _gridScale -= 5
            End If
        End If
        Dim scr_size As Integer = My.Computer.Screen.Bounds.Height
        ' Zoom is relative to an 800-pixel screen height. For example, scale 40 on a 1080-pixel
        ' screen gives 54 rows and LinkFontSize CInt(43.2) = 43.
        AppState.LinkRowHeight = CInt(_gridScale * scr_size / 800)
        ButtonLine幅.Text = "- " & CStr(_gridScale) & " +"
        ' For example, an offset of 130 at row height 40 is row 3, and at row height 54 it becomes
        ' 162.
        AppState.LinkScrollOffset = icon_s1 * AppState.LinkRowHeight
        ' Font size is four fifths of the row height, so a row height of 50 gives 40.
        AppState.LinkFontSize = CInt(20 * AppState.LinkRowHeight / 25)
        PictureBoxLink.Refresh()
        AppState.TargetAndIconRowHeight = AppState.LinkRowHeight
        AppState.TargetScrollOffset = icon_s2 * AppState.TargetAndIconRowHeight
        AppState.TargetAndIconFontSize = CInt(20 * AppState.TargetAndIconRowHeight / 25)
        PictureBoxFile.Refresh()
    End Sub
    ''' <summary>
    ''' The size caption hides while the pointer is over the track bar or over the caption itself.
    ''' </summary>
    Private Sub HideSizeHint(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar大きさ.MouseEnter, Label大きさ文字.MouseEnter
        Label大きさ文字.Visible = False
    End Sub
    ''' <summary>
    ''' Each paint of the track bar fills a red 100-by-100 area at its top-left corner.
    ''' </summary>
    Private Sub PaintMarker(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TrackBar大きさ.Paint
        e.Graphics.FillRectangle(System.Drawing.Brushes.Red, 0, 0, 100, 100)
    End Sub
    ''' <summary>
    ''' Leaving the track bar repaints it and shows the caption again.
    ''' </summary>
    Private Sub ShowSizeHint(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar大きさ.MouseLeave
        TrackBar大きさ.Refresh()
        Label大きさ文字.Visible = True
    End Sub
    ''' <summary>
    ''' Sets _gridScale from the track bar and applies it to the link, target and icon lists.
    ''' </summary>
    Private Sub OnZoomTrackChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar大きさ.Scroll
        TrackBar大きさ.Refresh()
        ' This follows the same order as OnZoomButtonClick. IconScrollOffset is also rescaled, so TargetAndIconRowHeight must
        ' be nonzero.
        Dim icon_s1 As Integer = CInt(Int(AppState.LinkScrollOffset / AppState.LinkRowHeight))
        Dim icon_s2 As Integer = CInt(Int(AppState.TargetScrollOffset / AppState.TargetAndIconRowHeight))
        Dim icon_s3 As Integer = CInt(Int(AppState.IconScrollOffset / AppState.TargetAndIconRowHeight))
        ' Each track bar step is 5 scale units, so value 8 gives 40.
        _gridScale = TrackBar大きさ.Value * 5
        Dim scr_size As Integer = My.Computer.Screen.Bounds.Height
        AppState.LinkRowHeight = CInt(_gridScale * scr_size / 800)
        ButtonLine幅.Text = "- " & CStr(_gridScale) & " +"
        AppState.LinkScrollOffset = icon_s1 * AppState.LinkRowHeight
        AppState.LinkFontSize = CInt(20 * AppState.LinkRowHeight / 25)
        PictureBoxLink.Refresh()
        AppState.TargetAndIconRowHeight = AppState.LinkRowHeight
        AppState.TargetScrollOffset = icon_s2 * AppState.TargetAndIconRowHeight
        AppState.TargetAndIconFontSize = CInt(20 * AppState.TargetAndIconRowHeight / 25)
        PictureBoxFile.Refresh()
        ' These repeat the target values already set, then rescale the icon list's offset. The
        ' button path does not rescale that offset.
        AppState.TargetAndIconRowHeight = AppState.LinkRowHeight
        AppState.IconScrollOffset = icon_s3 * AppState.TargetAndIconRowHeight
        AppState.TargetAndIconFontSize = CInt(20 * AppState.TargetAndIconRowHeight / 25)
        PictureBoxIcon.Refresh()
    End Sub
    ''' <summary>
    ''' The pointer position is tracked here because the click handler needs to know which half was
    ''' pressed. The exact middle counts as the zoom-out half.
    ''' </summary>
    Private Sub OnZoomButtonMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonLine幅.MouseMove
        If e.X > (ButtonLine幅.Width) / 2 Then
            _isOnZoomInHalf = True
        Else
            _isOnZoomInHalf = False
        End If
    End Sub
    ''' <summary>
    ''' The flag is read while painting, so only the file and link boxes are repainted; the icon box
    ''' is not.
    ''' </summary>
    Private Sub OnMultiLineRowsCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1改行.CheckedChanged
        _multiLineRows = CheckBox1改行.Checked
        PictureBoxFile.Refresh()
        PictureBoxLink.Refresh()
    End Sub
    ''' <summary>
    ''' Triggers a relayout when the window state changes to a non-minimized state, or when the
    ''' width or height differs from the last size recorded here.
    ''' </summary>
    Private Sub OnFormStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' -10 matches no FormWindowState value, so the first event always counts as a state
        ' change.
        Static hd As Integer = -10
        Dim δwindet As Integer = CInt(Me.WindowState)
        If hd <> δwindet Then
            hd = δwindet
            If δwindet <> FormWindowState.Minimized Then
                ArrangeWindowOnResize()
                Exit Sub
            End If
        End If
        ' The state-change path returns before these are updated, so the next size event is
        ' compared against the size recorded before it.
        Static da As Integer = 100
        Static db As Integer = 100
        ' This reads as (Me.Width = da) = False, meaning the width differs, and the same for the
        ' height.
        If Me.Width = da = False Or Me.Height = db = False Then
            da = Me.Width
            db = Me.Height
            ArrangeWindowOnResize()
        End If
    End Sub
    ''' <summary>
    ''' Formats a byte count with decimal units of 1000. Values below 10 in a unit show one decimal,
    ''' larger values show whole numbers, and the decimal separator follows the current culture
    ''' through CStr.
    ''' </summary>
    Private Function FormatFileSize(ByVal size As Long) As String
        Dim str As String = " - "
        ' Negative sizes also fall into this branch and show as bytes.
        If size < 1000 Then
            str = CStr(size) & "B"
        ElseIf size < 10000 Then
            ' The value is truncated, not rounded, so 1234 gives 1.2K and 1999 gives 1.9K.
            Dim shita1 As Single = CSng(Int(size / 100) / 10)
            str = CStr(shita1) & "K"
        ElseIf size < 1000000 Then
            Dim shita1 As Single = CSng(Int(size / 1000))
            str = CStr(shita1) & "K"
        ElseIf size < 10000000 Then
            Dim shita1 As Single = CSng(Int((size / 100) / 1000) / 10)
            str = CStr(shita1) & "M"
            ' A length of 2 means the first value had no decimal, for example "1M". The
            ' recomputation keeps two decimals and drops the last digit, so 1,050,000 gives 105 +
            ' 1 = 106, then 1.06, then "1.0M".
            If Len(str) = 2 Then
                shita1 = CSng(Int(((size / 10) / 1000) + 1) / 100)
                Dim sw As String = CStr(shita1)
                sw = Mid(sw, 1, Len(sw) - 1)
                str = sw & "M"
            End If
        ElseIf size < 1000000000 Then
            Dim shita1 As Single = CSng(Int(size / 1000 / 1000))
            str = CStr(shita1) & "M"
        ElseIf size < 10000000000 Then
            ' Gigabytes follow the same rule as megabytes, one decimal below 10G and whole numbers
            ' from 10G up.
            Dim shita1 As Single = CSng(Int(size / 100 / 1000 / 1000) / 10)
            str = CStr(shita1) & "G"
            If Len(str) = 2 Then
                shita1 = CSng(Int(((size / 10) / 1000 / 1000) + 1) / 100)
                Dim sw As String = CStr(shita1)
                sw = Mid(sw, 1, Len(sw) - 1)
                str = sw & "G"
            End If
        Else
            Dim shita1 As Single = CSng(Int(size / 1000 / 1000 / 1000))
            str = CStr(shita1) & "G"
        End If
        Return str
    End Function
    ''' <summary>
    ''' Builds a fixed-width "yy/MM/dd HH:mm:ss" string on a 24-hour clock.
    ''' </summary>
    Private Function FormatTimestamp(ByVal dnow As Date) As String
        Dim ret_str As String = ""
        ' Prefixing "00" and keeping the last two characters pads single digits and keeps only the
        ' last two digits of the year, so hour 9 becomes "09".
        ret_str = Strings.Right("00" & CStr(dnow.Year), 2) & "/"
        ret_str &= Strings.Right("00" & CStr(dnow.Month), 2) & "/"
        ret_str &= Strings.Right("00" & CStr(dnow.Day), 2) & " "
        ret_str &= Strings.Right("00" & CStr(dnow.Hour), 2) & ":"
        ret_str &= Strings.Right("00" & CStr(dnow.Minute), 2) & ":"
        ret_str &= Strings.Right("00" & CStr(dnow.Second), 2)

        Return ret_str
    End Function
End Class
