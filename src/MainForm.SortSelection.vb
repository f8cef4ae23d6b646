' Reorders three scrolled lists when a sort radio button is checked: links, link targets, and a
' second item set used when IconListShown is True. Each sort handler turns the old selected row
' into a key with GetLinkIndexAtRow, GetTargetIndexAtRow or GetIconIndexAtRow. It then scans the
' matching sort-order array for the row holding that key and stores that row, its pixel offset and
' a sort-mode number in AppState. Finally it hands the old and new offsets to AnimateTargetScroll,
' AnimateLinkScroll or AnimateIconScroll. A timer tick coasts each list by its scroll speed and
' advances three sliding panels; mouse moves or clicks on the strip labels start a slide by
' setting state 1 or 3, and only the tick moves the state on to 2 or 0. ComputeImageFit and
' ComputeImageFitInverse convert points between an image and a box it is scaled to fill.
Partial Public Class MainForm
    Inherits Form

    Private Sub OnLinkSortByUseCountChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonL重複数.CheckedChanged
        ' A RadioButton raises CheckedChanged both when it is checked and when it is unchecked, so
        ' switching sort buttons calls two handlers; this early exit lets only the newly checked
        ' button's handler reorder and scroll.
        If RadioButtonL重複数.Checked = False Then Exit Sub

        Dim i2, i, j As Integer
        Dim gid As Integer
        ' i2 keeps the offset from before the reorder, so the animation starts from where the view
        ' was last drawn and eases to the new row.
        i2 = AppState.LinkScrollOffset
        gid = AppState.LinkSelectedRow

        'グループID本一覧
        gid = GetLinkIndexAtRow(AppState.LinkSelectedRow)

        ' Finds the index whose SortOrder6 equals the sort value of the current page and makes it
        ' current. If nothing matches, LinkSelectedRow keeps its old value and the view scrolls there.
        ' LinkSortOrders must hold at least LinkItems.Length entries.
        For j = 0 To AppState.LinkItems.Length - 1 '並び番号が指定されているページを探す。
            ' Each LinkSortOrders entry carries one key per sort order, and this handler compares
            ' the UseCountOrder key of row j against gid. Example: if gid is 5 and
            ' LinkSortOrders(2).UseCountOrder is 5, LinkSelectedRow becomes 2.
            Dim ID As Integer = AppState.LinkSortOrders(j).UseCountOrder
            If gid = ID Then
                AppState.LinkSelectedRow = j
                ' Setting the loop variable past the upper bound ends the For after the first
                ' match, so if two rows hold the same key the lower row index wins and later rows
                ' are not compared.
                j = 1000000
            End If
        Next
        ' The scroll target is the page's row offset: with LinkRowHeight 20, page 3 starts at 60.
        AppState.LinkScrollOffset = AppState.LinkSelectedRow * AppState.LinkRowHeight
        i = AppState.LinkScrollOffset
        ' LinkSortMode records which sort order is shown, 6 here. Each sort handler writes its own
        ' number.
        AppState.LinkSortMode = 6
        ' AnimateLinkScroll leaves LinkScrollOffset at i whether it animates or not, so the offset
        ' computed above is the final one.
        AnimateLinkScroll(i2, i)
    End Sub

    Private Sub OnLinkSortByTargetChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonLリンク先ファイル.CheckedChanged


        ' Same early exit as the other sort buttons, so only the handler of the button being
        ' checked continues.
        If RadioButtonLリンク先ファイル.Checked = False Then Exit Sub
        Dim i2 As Integer
        Dim gid As Integer
        i2 = AppState.LinkScrollOffset
        ' Setting Checked to a different value raises that check box's own CheckedChanged here,
        ' before the search and the scroll. The target order turns 短切表示 off, while the
        ' shortcut-name and hotkey orders turn it on.
        CheckBox短切表示.Checked = False
        Dim i, j As Integer
        gid = AppState.LinkSelectedRow


        ' gid is the key that the TargetPathOrder values are searched for; the search and offset
        ' work as in OnLinkSortByUseCountChecked.
        gid = GetLinkIndexAtRow(AppState.LinkSelectedRow)

        For j = 0 To AppState.LinkItems.Length - 1 '並び番号が指定されているページを探す。
            Dim ID As Integer = AppState.LinkSortOrders(j).TargetPathOrder
            If gid = ID Then
                AppState.LinkSelectedRow = j
                j = 1000000
            End If
        Next
        AppState.LinkScrollOffset = AppState.LinkSelectedRow * AppState.LinkRowHeight
        i = AppState.LinkScrollOffset
        ' Sort mode 7 marks the target-path order; it is stored before AnimateLinkScroll so the
        ' repaints during the animation already see it.
        AppState.LinkSortMode = 7
        AnimateLinkScroll(i2, i)
    End Sub

    '短切り＿＿＿＿

    Private Sub OnLinkSortByShortcutNameChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonL短切名.CheckedChanged

        ' This runs before the Checked test, so ProgressMessage changes even when RadioButtonL短切名 is
        ' being unchecked.
        AppState.ProgressMessage = "短切順並び替え"
        If RadioButtonL短切名.Checked = False Then Exit Sub
        Dim i2 As Integer
        Dim gid As Integer
        i2 = AppState.LinkScrollOffset
        ' This order turns 短切表示 on before the search, so any handler on that check box runs while
        ' LinkSelectedRow still holds the old row.
        CheckBox短切表示.Checked = True
        Dim i, j As Integer
        gid = AppState.LinkSelectedRow

        gid = GetLinkIndexAtRow(AppState.LinkSelectedRow)

        For j = 0 To AppState.LinkItems.Length - 1 '並び番号が指定されているページを探す。
            ' ShortcutNameOrder is the key searched here; the first row whose value equals gid
            ' becomes the selected row.
            Dim ID As Integer = AppState.LinkSortOrders(j).ShortcutNameOrder
            If gid = ID Then
                AppState.LinkSelectedRow = j
                j = 1000000
            End If
        Next
        AppState.LinkScrollOffset = AppState.LinkSelectedRow * AppState.LinkRowHeight
        i = AppState.LinkScrollOffset
        ' Mode 8 is stored only after the early exit, whereas ProgressMessage was already set
        ' before it.
        AppState.LinkSortMode = 8
        AnimateLinkScroll(i2, i)
    End Sub
    Private Sub OnLinkSortByArgumentsChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonLオプション.CheckedChanged

        If RadioButtonLオプション.Checked = False Then Exit Sub
        Dim i2 As Integer
        Dim gid As Integer
        i2 = AppState.LinkScrollOffset

        ' The arguments order turns オプション前に on and 時間と回数表示 off; OnLinkSortBySizeChecked turns
        ' 時間と回数表示 back on.
        CheckBoxオプション前に.Checked = True
        CheckBox時間と回数表示.Checked = False

        Dim i, j As Integer
        gid = AppState.LinkSelectedRow

        gid = GetLinkIndexAtRow(AppState.LinkSelectedRow)


        For j = 0 To AppState.LinkItems.Length - 1
            Dim ID As Integer = AppState.LinkSortOrders(j).ArgumentsOrder
            If gid = ID Then
                AppState.LinkSelectedRow = j
                j = 1000000
            End If
        Next
        AppState.LinkScrollOffset = AppState.LinkSelectedRow * AppState.LinkRowHeight
        i = AppState.LinkScrollOffset
        ' Mode 10 marks the arguments order; no handler in this file writes 10 for the target or
        ' icon lists.
        AppState.LinkSortMode = 10
        AnimateLinkScroll(i2, i)
    End Sub
    Private Sub OnLinkSortByHotkeyChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonL短切キー.CheckedChanged

        If RadioButtonL短切キー.Checked = False Then Exit Sub


        Dim i2 As Integer
        Dim gid As Integer
        i2 = AppState.LinkScrollOffset

        ' The hotkey order shares the 短切表示 setting with the shortcut-name order.
        CheckBox短切表示.Checked = True
        Dim i, j As Integer
        gid = AppState.LinkSelectedRow

        gid = GetLinkIndexAtRow(AppState.LinkSelectedRow)

        For j = 0 To AppState.LinkItems.Length - 1
            ' HotkeyOrder is the key searched; with the row found, the offset is that row times
            ' LinkRowHeight.
            Dim ID As Integer = AppState.LinkSortOrders(j).HotkeyOrder
            If gid = ID Then
                AppState.LinkSelectedRow = j
                j = 1000000
            End If
        Next
        AppState.LinkScrollOffset = AppState.LinkSelectedRow * AppState.LinkRowHeight
        i = AppState.LinkScrollOffset
        ' Mode 11 is the highest mode number written in this file.
        AppState.LinkSortMode = 11
        AnimateLinkScroll(i2, i)

    End Sub
    Private Sub OnLinkSortBySizeChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonLファイルサイズ上Pic.CheckedChanged
        If RadioButtonLファイルサイズ上Pic.Checked = False Then Exit Sub
        Dim i2 As Integer
        Dim gid As Integer
        i2 = AppState.LinkScrollOffset
        ' The size order turns 時間と回数表示 on before the search runs.
        CheckBox時間と回数表示.Checked = True
        Dim i, j As Integer
        gid = AppState.LinkSelectedRow
        gid = GetLinkIndexAtRow(AppState.LinkSelectedRow)

        For j = 0 To AppState.LinkItems.Length - 1
            Dim ID As Integer = AppState.LinkSortOrders(j).SizeOrder
            If gid = ID Then
                AppState.LinkSelectedRow = j
                j = 1000000
            End If
        Next
        AppState.LinkScrollOffset = AppState.LinkSelectedRow * AppState.LinkRowHeight
        i = AppState.LinkScrollOffset
        ' The link size order uses mode 9, the same number OnTargetSortBySizeChecked writes, but
        ' here it goes into the separate LinkSortMode field.
        AppState.LinkSortMode = 9
        AnimateLinkScroll(i2, i)
    End Sub
    Private Sub OnTargetSortByFolderChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonフォルダ.CheckedChanged
        If RadioButtonフォルダ.Checked = False Then Exit Sub
        ' IconListShown picks the data set. False uses TargetItems, TargetSortOrders, TargetSelectedRow and TargetScrollOffset with
        ' AnimateTargetScroll. True uses IconItems, IconSortOrders, IconSelectedRow and IconScrollOffset with
        ' AnimateIconScroll.
        Dim i2, i, j As Integer
        Dim rid As Integer


        'ソート表示中
        If AppState.IconListShown = False Then
            i2 = AppState.TargetScrollOffset
            rid = AppState.TargetSelectedRow
            ' rid is the key for the selected row of the target list, and the FullPathOrder values
            ' below are compared against it.
            rid = GetTargetIndexAtRow(AppState.TargetSelectedRow)
            ' The loop runs over TargetItems.Length but reads TargetSortOrders, so TargetSortOrders must be at least as
            ' long. A missing match leaves TargetSelectedRow unchanged.
            For j = 0 To AppState.TargetItems.Length - 1
                Dim ID As Integer = AppState.TargetSortOrders(j).FullPathOrder
                If rid = ID Then
                    AppState.TargetSelectedRow = j
                    j = 1000000
                End If
            Next
            AppState.TargetScrollOffset = AppState.TargetSelectedRow * AppState.TargetAndIconRowHeight
            i = AppState.TargetScrollOffset
            ' TargetSortMode already holds 0 while the animation repaints. It and IconSortMode are set
            ' again after the If, so both end at 0 on either branch.
            AppState.TargetSortMode = 0
            AnimateTargetScroll(i2, i)
        Else
            i2 = AppState.IconScrollOffset
            Dim rid2 As Integer
            rid2 = AppState.IconSelectedRow
            ' GetIconIndexAtRow supplies the key for the icon list, kept in rid2 apart from rid.
            rid2 = GetIconIndexAtRow(AppState.IconSelectedRow)
            ' Same search over the cache set, so IconSortOrders must be at least as long as
            ' IconItems.
            For j = 0 To AppState.IconItems.Length - 1
                Dim ID As Integer = AppState.IconSortOrders(j).FullPathOrder
                If rid2 = ID Then
                    AppState.IconSelectedRow = j
                    j = 1000000
                End If
            Next
            AppState.IconScrollOffset = AppState.IconSelectedRow * AppState.TargetAndIconRowHeight
            i = AppState.IconScrollOffset
            AppState.IconSortMode = 0
            AnimateIconScroll(i2, i)
        End If

        ' Both modes are written whatever IconListShown is. The list that was not searched is
        ' therefore also marked with mode 0, though its selected row and offset stay as they were.
        AppState.TargetSortMode = 0
        AppState.IconSortMode = 0
    End Sub
    Private Sub OnTargetSortByFileNameChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonファイル.CheckedChanged


        ' Early exit as in the other handlers, so the unchecked button does nothing.
        If RadioButtonファイル.Checked = False Then Exit Sub
        Dim i2 As Integer
        Dim i, j As Integer
        Dim rid As Integer

        'ソート表示中
        If AppState.IconListShown = False Then
            i2 = AppState.TargetScrollOffset
            rid = GetTargetIndexAtRow(AppState.TargetSelectedRow)
            For j = 0 To AppState.TargetItems.Length - 1
                Dim ID As Integer = AppState.TargetSortOrders(j).FileNameOrder
                If rid = ID Then
                    AppState.TargetSelectedRow = j
                    j = 1000000
                End If
            Next

            ' Here the mode is set before the offset is computed; both still happen before
            ' AnimateTargetScroll, so the animation repaints with mode 1.
            AppState.TargetSortMode = 1
            AppState.TargetScrollOffset = AppState.TargetSelectedRow * AppState.TargetAndIconRowHeight
            i = AppState.TargetScrollOffset
            AnimateTargetScroll(i2, i)
        Else 'ソート表示中
            i2 = AppState.IconScrollOffset
            Dim rid2 As Integer
            rid2 = AppState.IconSelectedRow
            rid2 = GetIconIndexAtRow(AppState.IconSelectedRow)
            For j = 0 To AppState.IconItems.Length - 1
                Dim ID As Integer = AppState.IconSortOrders(j).FileNameOrder
                If rid2 = ID Then
                    AppState.IconSelectedRow = j
                    j = 1000000
                End If
            Next
            AppState.IconScrollOffset = AppState.IconSelectedRow * AppState.TargetAndIconRowHeight
            i = AppState.IconScrollOffset

            AppState.IconSortMode = 1
            AnimateIconScroll(i2, i)
        End If

        ' As in the folder handler, both modes end at 1, while only the list that was searched has
        ' its selection and offset moved.
        AppState.TargetSortMode = 1
        AppState.IconSortMode = 1

    End Sub
    Private Sub OnTargetSortByExtensionChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton拡張子.CheckedChanged

        If RadioButton拡張子.Checked = False Then Exit Sub

        Dim i2 As Integer
        Dim i, j As Integer
        Dim rid As Integer
        ' IconListShown chooses between the target set and the icon set; each branch reads and
        ' writes only its own items, orders, row and offset.
        If AppState.IconListShown = False Then
            i2 = AppState.TargetScrollOffset
            rid = AppState.TargetSelectedRow
            rid = GetTargetIndexAtRow(AppState.TargetSelectedRow)
            For j = 0 To AppState.TargetItems.Length - 1
                ' The ExtensionOrder values are compared, and the first row equal to rid becomes
                ' TargetSelectedRow.
                Dim ID As Integer = AppState.TargetSortOrders(j).ExtensionOrder
                If rid = ID Then
                    AppState.TargetSelectedRow = j
                    j = 1000000
                End If
            Next
            AppState.TargetScrollOffset = AppState.TargetSelectedRow * AppState.TargetAndIconRowHeight
            i = AppState.TargetScrollOffset
            AppState.TargetSortMode = 2
            AnimateTargetScroll(i2, i)
        Else
            Dim rid2 As Integer
            i2 = AppState.IconScrollOffset
            rid2 = AppState.IconSelectedRow
            rid2 = GetIconIndexAtRow(AppState.IconSelectedRow)
            For j = 0 To AppState.IconItems.Length - 1
                Dim ID As Integer = AppState.IconSortOrders(j).ExtensionOrder
                If rid2 = ID Then
                    AppState.IconSelectedRow = j
                    j = 1000000
                End If
            Next
            AppState.IconScrollOffset = AppState.IconSelectedRow * AppState.TargetAndIconRowHeight
            i = AppState.IconScrollOffset
            AppState.IconSortMode = 2
            AnimateIconScroll(i2, i)
        End If


        ' Both modes become 2 after the animation, whichever branch ran.
        AppState.TargetSortMode = 2
        AppState.IconSortMode = 2
    End Sub
    Private Sub OnTargetSortByCreatedChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton作成日時.CheckedChanged
        If RadioButton作成日時.Checked = False Then Exit Sub
        Dim i2 As Integer
        Dim i, j As Integer
        Dim rid As Integer
        If AppState.IconListShown = False Then
            'ランキングソート中
            i2 = AppState.TargetScrollOffset
            rid = AppState.TargetSelectedRow
            rid = GetTargetIndexAtRow(AppState.TargetSelectedRow)
            For j = 0 To AppState.TargetItems.Length - 1
                Dim ID As Integer = AppState.TargetSortOrders(j).CreatedOrder
                If rid = ID Then
                    AppState.TargetSelectedRow = j
                    j = 1000000
                End If
            Next
            AppState.TargetScrollOffset = AppState.TargetSelectedRow * AppState.TargetAndIconRowHeight
            i = AppState.TargetScrollOffset
            AppState.TargetSortMode = 4
            ' 時間と回数表示 is turned on only when the target list is searched; the icon branch below
            ' leaves it as it is. Because it is set before AnimateTargetScroll, its CheckedChanged
            ' runs before the scroll.
            CheckBox時間と回数表示.Checked = True
            AnimateTargetScroll(i2, i)
        Else
            'ランキングソート中
            Dim rid2 As Integer
            i2 = AppState.IconScrollOffset
            rid2 = AppState.IconSelectedRow
            rid2 = GetIconIndexAtRow(AppState.IconSelectedRow)
            For j = 0 To AppState.IconItems.Length - 1
                Dim ID As Integer = AppState.IconSortOrders(j).CreatedOrder
                If rid2 = ID Then
                    AppState.IconSelectedRow = j
                    j = 1000000
                End If
            Next
            AppState.IconScrollOffset = AppState.IconSelectedRow * AppState.TargetAndIconRowHeight
            i = AppState.IconScrollOffset
            ' Mode 4 for the created order in the icon branch; no check box is changed on this
            ' path.
            AppState.IconSortMode = 4
            AnimateIconScroll(i2, i)
        End If

        AppState.TargetSortMode = 4
        AppState.IconSortMode = 4
    End Sub

    Private Sub OnTargetSortByUpdatedChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton更新日時.CheckedChanged

        If RadioButton更新日時.Checked = False Then Exit Sub

        Dim i2 As Integer
        Dim i, j As Integer
        Dim rid As Integer
        If AppState.IconListShown = False Then
            'ランキングソート中
            i2 = AppState.TargetScrollOffset
            rid = AppState.TargetSelectedRow
            rid = GetTargetIndexAtRow(AppState.TargetSelectedRow)
            For j = 0 To AppState.TargetItems.Length - 1
                Dim ID As Integer = AppState.TargetSortOrders(j).UpdatedOrder
                If rid = ID Then
                    AppState.TargetSelectedRow = j
                    j = 1000000
                End If
            Next
            AppState.TargetScrollOffset = AppState.TargetSelectedRow * AppState.TargetAndIconRowHeight
            i = AppState.TargetScrollOffset
            AppState.TargetSortMode = 3
            ' As in the created order, 時間と回数表示 is turned on only in the target branch.
            CheckBox時間と回数表示.Checked = True
            AnimateTargetScroll(i2, i)
        Else
            'ランキングソート中
            Dim rid2 As Integer
            i2 = AppState.IconScrollOffset
            rid2 = AppState.IconSelectedRow
            rid2 = GetIconIndexAtRow(AppState.IconSelectedRow)
            For j = 0 To AppState.IconItems.Length - 1
                Dim ID As Integer = AppState.IconSortOrders(j).UpdatedOrder
                If rid2 = ID Then
                    AppState.IconSelectedRow = j
                    j = 1000000
                End If
            Next
            AppState.IconScrollOffset = AppState.IconSelectedRow * AppState.TargetAndIconRowHeight
            i = AppState.IconScrollOffset
            ' The updated order uses mode 3, while the created order uses 4.
            AppState.IconSortMode = 3
            AnimateIconScroll(i2, i)
        End If


        AppState.TargetSortMode = 3
        AppState.IconSortMode = 3

    End Sub
    Private Sub OnTargetSortByDepthChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton階層.CheckedChanged

        If RadioButton階層.Checked = False Then Exit Sub

        Dim i2 As Integer
        Dim i, j As Integer
        Dim rid As Integer
        '全表示
        If AppState.IconListShown = False Then
            i2 = AppState.TargetScrollOffset
            rid = AppState.TargetSelectedRow
            rid = GetTargetIndexAtRow(AppState.TargetSelectedRow)
            For j = 0 To AppState.TargetItems.Length - 1
                ' DepthOrder is the key searched; a match sets the row, and the offset is that row
                ' times TargetAndIconRowHeight.
                Dim ID As Integer = AppState.TargetSortOrders(j).DepthOrder
                If rid = ID Then
                    AppState.TargetSelectedRow = j
                    j = 1000000
                End If
            Next
            AppState.TargetScrollOffset = AppState.TargetSelectedRow * AppState.TargetAndIconRowHeight
            i = AppState.TargetScrollOffset
            ' Mode 5 is stored before AnimateTargetScroll repaints.
            AppState.TargetSortMode = 5
            AnimateTargetScroll(i2, i)
        Else
            Dim rid2 As Integer
            i2 = AppState.IconScrollOffset
            rid2 = AppState.IconSelectedRow
            rid2 = GetIconIndexAtRow(AppState.IconSelectedRow)
            For j = 0 To AppState.IconItems.Length - 1
                Dim ID As Integer = AppState.IconSortOrders(j).DepthOrder
                If rid2 = ID Then
                    AppState.IconSelectedRow = j
                    j = 1000000
                End If
            Next
            AppState.IconScrollOffset = AppState.IconSelectedRow * AppState.TargetAndIconRowHeight
            i = AppState.IconScrollOffset
            AppState.IconSortMode = 5
            AnimateIconScroll(i2, i)
        End If

        ' Both list modes end at 5 whichever branch ran.
        AppState.TargetSortMode = 5
        AppState.IconSortMode = 5
    End Sub

    Private Sub OnTargetSortByUseCountChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton重複数.CheckedChanged

        If RadioButton重複数.Checked = False Then Exit Sub

        '全表示
        Dim i2 As Integer
        Dim i, j As Integer
        Dim rid As Integer
        If AppState.IconListShown = False Then
            i2 = AppState.TargetScrollOffset
            rid = AppState.TargetSelectedRow
            rid = GetTargetIndexAtRow(AppState.TargetSelectedRow)
            For j = 0 To AppState.TargetItems.Length - 1
                ' UseCountOrder in TargetSortOrders is searched; mode 6 goes to TargetSortMode and
                ' IconSortMode, while OnLinkSortByUseCountChecked writes 6 to LinkSortMode
                ' instead.
                Dim ID As Integer = AppState.TargetSortOrders(j).UseCountOrder
                If rid = ID Then
                    AppState.TargetSelectedRow = j
                    j = 1000000
                End If
            Next
            AppState.TargetScrollOffset = AppState.TargetSelectedRow * AppState.TargetAndIconRowHeight
            i = AppState.TargetScrollOffset
            AppState.TargetSortMode = 6
            AnimateTargetScroll(i2, i)
        Else
            Dim rid2 As Integer
            i2 = AppState.IconScrollOffset
            rid2 = AppState.IconSelectedRow
            rid2 = GetIconIndexAtRow(AppState.IconSelectedRow)
            For j = 0 To AppState.IconItems.Length - 1
                Dim ID As Integer = AppState.IconSortOrders(j).UseCountOrder
                If rid2 = ID Then
                    AppState.IconSelectedRow = j
                    j = 1000000
                End If
            Next
            ' Example: with TargetAndIconRowHeight 18 and a matched row of 10, the new offset is
            ' 180 pixels.
            AppState.IconScrollOffset = AppState.IconSelectedRow * AppState.TargetAndIconRowHeight
            i = AppState.IconScrollOffset

            AppState.IconSortMode = 6
            AnimateIconScroll(i2, i)

        End If
        AppState.TargetSortMode = 6
        AppState.IconSortMode = 6


    End Sub

    Private Sub OnTargetSortBySizeChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonファイルサイズ.CheckedChanged


        If RadioButtonファイルサイズ.Checked = False Then Exit Sub
        Dim i2 As Integer
        Dim i, j As Integer

        Dim rid As Integer


        '全表示
        If AppState.IconListShown = False Then
            i2 = AppState.TargetScrollOffset
            rid = AppState.TargetSelectedRow
            rid = GetTargetIndexAtRow(AppState.TargetSelectedRow)
            For j = 0 To AppState.TargetItems.Length - 1
                ' SizeOrder is the key searched, with the same first-match rule as the other
                ' handlers.
                Dim ID As Integer = AppState.TargetSortOrders(j).SizeOrder
                If rid = ID Then
                    AppState.TargetSelectedRow = j
                    j = 1000000
                End If
            Next

            AppState.TargetScrollOffset = AppState.TargetSelectedRow * AppState.TargetAndIconRowHeight
            i = AppState.TargetScrollOffset
            AppState.TargetSortMode = 9
            AnimateTargetScroll(i2, i)
        Else
            Dim rid2 As Integer
            i2 = AppState.IconScrollOffset
            rid2 = AppState.IconSelectedRow
            rid2 = GetIconIndexAtRow(AppState.IconSelectedRow)
            For j = 0 To AppState.IconItems.Length - 1
                Dim ID As Integer = AppState.IconSortOrders(j).SizeOrder
                If rid2 = ID Then
                    AppState.IconSelectedRow = j
                    j = 1000000
                End If
            Next
            AppState.IconScrollOffset = AppState.IconSelectedRow * AppState.TargetAndIconRowHeight
            i = AppState.IconScrollOffset
            AppState.IconSortMode = 9
            AnimateIconScroll(i2, i)
        End If

        ' The target and icon size orders share mode 9.
        AppState.TargetSortMode = 9
        AppState.IconSortMode = 9
    End Sub

    '____ランキングソフトスクロールハンドル
    Public Sub AnimateTargetScroll(ByVal i2 As Integer, ByVal i As Integer)
        ' Moves TargetScrollOffset from i2 to i in easing steps, repainting PictureBoxFile after each.
        ' TargetScrollOffset ends equal to i on every path.
        If i2 = i Then  '動かす必要は無い
        Else
            ' speed starts at one pixel in the direction of travel: +1 when the target offset is
            ' larger, -1 when scrolling back to a smaller offset.
            Dim speed As Single = 1
            If i2 > i Then
                speed = -1
            End If
            ' speedp keeps that first direction as an Integer of +1 or -1 for the direction check
            ' in the loop.
            Dim speedp As Integer = speed
            ' The offset is put back to the start value, because the sort handlers have already
            ' written the target offset before calling.
            AppState.TargetScrollOffset = i2

            ' TargetScrollAnimating stays True until SCROLL2, and every path clears it there, including the
            ' InstantScroll jump.
            AppState.TargetScrollAnimating = True '長步行スクロール中
            ' When InstantScroll is True the animation is skipped and the view jumps straight to i.
            ' The yellow highlight is never shown but is still reset at SCROLL2.
            If AppState.InstantScroll = True Then GoTo SCROLL2
            ' The yellow back color of CheckBoxスクロール marks a running animation; SCROLL2 restores
            ' the default color.
            CheckBoxスクロール.BackColor = Color.Yellow
            CheckBoxスクロール.Refresh()

            Dim vidx As Integer = 1
            While True
                Dim i3 As Integer
                ' Each pass first moves by the current speed, then recomputes the speed from the
                ' gap that is left.
                AppState.TargetScrollOffset = AppState.TargetScrollOffset + speed
                i3 = Math.Abs(AppState.TargetScrollOffset - i)
                ' The step is gap^0.9/4 pixels with the sign kept. Example: from 0 to 60, the
                ' first +1 step leaves a gap of 59, and 59^0.9/4 is about 9.8, so the next step is
                ' roughly 10 pixels; steps shrink as the gap closes.
                speed = Math.Sign(speed) * (i3 ^ 0.9) / 4
                ' Steps under one pixel are raised to one, so a gap of 1 or 2 (which would give
                ' 0.25 or about 0.47) is still closed instead of stalling.
                If speed > 0 And speed < 1 Then
                    speed = 1
                End If
                If speed < 0 And speed > -1 Then
                    speed = -1
                End If

                ' The ElseIf chain caps a step at the highest limit it exceeds: a computed 1000
                ' becomes 800 and 300 becomes 250. gap^0.9/4 passes 250 only for gaps above about
                ' 2150 pixels, so shorter moves are never capped.
                If Math.Abs(speed) > 6400 Then
                    speed = 6400 * Math.Sign(speed)
                ElseIf Math.Abs(speed) > 3200 Then
                    speed = 3200 * Math.Sign(speed)
                ElseIf Math.Abs(speed) > 1600 Then
                    speed = 1600 * Math.Sign(speed)
                ElseIf Math.Abs(speed) > 800 Then
                    speed = 800 * Math.Sign(speed)
                ElseIf Math.Abs(speed) > 250 Then
                    speed = 250 * Math.Sign(speed)
                End If

                ' Refresh repaints PictureBoxFile synchronously on each step, so the loop itself
                ' paces the animation.
                PictureBoxFile.Refresh()
                ' Speed is zero only when the gap is exactly zero, since smaller nonzero values
                ' were raised to ±1; reaching the target therefore ends the loop.
                If speed = 0 Then Exit While
                If Math.Sign(speed) <> Math.Sign(speedp) Then Exit While
                vidx = vidx + 0

                If vidx > 2 Then Exit While
            End While
        End If
' SCROLL2 is reached after the loop, from the InstantScroll jump, and directly when i2 equals i.
' In each case the offset is forced to i and the view is repainted once more.
SCROLL2:
        AppState.TargetScrollAnimating = False 'スクロールフラグオフ
        AppState.TargetScrollOffset = i
        PictureBoxFile.Refresh()
        CheckBoxスクロール.BackColor = Control.DefaultBackColor
        CheckBoxスクロール.Refresh()
    End Sub
    Public Sub AnimateLinkScroll(ByVal i2 As Integer, ByVal i As Integer)
        ' Same easing as AnimateTargetScroll, applied to LinkScrollOffset and PictureBoxLink, with
        ' LinkScrollAnimating as the in-progress flag. Keep the two in step when changing either.
        If i2 = i Then  '動かす必要は無い
        Else 'スクロールが必要
            Dim speed As Single = 1
            If i2 > i Then
                speed = -1
            End If
            Dim speedp As Integer = speed
            ' As in AnimateTargetScroll, the caller has already stored the new offset, so the
            ' start offset is put back before easing.
            AppState.LinkScrollOffset = i2

            AppState.LinkScrollAnimating = True '長步行スクロール中
            If AppState.InstantScroll = True Then GoTo SCROLL2
            CheckBoxスクロール.BackColor = Color.Yellow
            CheckBoxスクロール.Refresh()

            Dim vidx As Integer = 1
            While True
                Dim i3 As Integer
                ' Moves by speed, then the step is recomputed from the remaining gap with the same
                ' formula, floor and caps as the target version.
                AppState.LinkScrollOffset = AppState.LinkScrollOffset + speed
                i3 = Math.Abs(AppState.LinkScrollOffset - i)
                speed = Math.Sign(speed) * (i3 ^ 0.9) / 4
                If speed > 0 And speed < 1 Then
                    speed = 1
                End If
                If speed < 0 And speed > -1 Then
                    speed = -1
                End If

                If Math.Abs(speed) > 6400 Then
                    speed = 6400 * Math.Sign(speed)
                ElseIf Math.Abs(speed) > 3200 Then
                    speed = 3200 * Math.Sign(speed)
                ElseIf Math.Abs(speed) > 1600 Then
                    speed = 1600 * Math.Sign(speed)
                ElseIf Math.Abs(speed) > 800 Then
                    speed = 800 * Math.Sign(speed)
                ElseIf Math.Abs(speed) > 250 Then
                    speed = 250 * Math.Sign(speed)
                End If


                ' PictureBoxLink is repainted after each step; the exit conditions below match the
                ' target version.
                PictureBoxLink.Refresh()
                If speed = 0 Then Exit While
                If Math.Sign(speed) <> Math.Sign(speedp) Then Exit While
                vidx = vidx + 0
                If vidx > 2 Then Exit While
            End While
        End If
SCROLL2:
        AppState.LinkScrollAnimating = False 'スクロールフラグオフ
        ' This forces the final offset wherever the loop stopped, so callers can rely on
        ' LinkScrollOffset equalling i.
        AppState.LinkScrollOffset = i
        PictureBoxLink.Refresh()
        CheckBoxスクロール.BackColor = Control.DefaultBackColor
        CheckBoxスクロール.Refresh()
    End Sub
    Private Sub ApplyScrollSpeed(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerRefresh.Tick
        ' Each tick moves every list by its speed in pixels, within the range the thumb drags use,
        ' and every fourth tick takes one off each speed. A list that reaches an end stops there.
        Static tickCount As Integer = 0
        ' tickCount is shared by all three CoastList calls, so every list loses speed on the same
        ' ticks.
        tickCount = tickCount + 1
        ' CoastList writes position and speed back through ByRef, so the AppState values passed
        ' here are updated in place.
        CoastList(AppState.LinkScrollOffset, AppState.LinkScrollSpeed, AppState.LinkItems, AppState.LinkRowHeight, PictureBoxLink, tickCount) 'リンク一覧
        CoastList(AppState.TargetScrollOffset, AppState.TargetScrollSpeed, AppState.TargetItems, AppState.TargetAndIconRowHeight, PictureBoxFile, tickCount) 'リンク先一覧
        ' The icon list uses TargetAndIconRowHeight, the same row height as the target list.
        CoastList(AppState.IconScrollOffset, AppState.IconScrollSpeed, AppState.IconItems, AppState.TargetAndIconRowHeight, PictureBoxIcon, tickCount) 'アイコン一覧
        ' The strips' handlers put a panel at its start and set state 1 (slide in) or 3 (slide out).
        SlidePanel(AppState.FilePanelSlideState, PanelFile, True, Label動き.Left - PanelFile.Width, Label動き.Left + Label動き.Width)
        ' For the sideways panels, shown is the strip's left edge minus the panel width, putting
        ' the panel just left of its strip, and hidden is the strip's right edge.
        SlidePanel(AppState.LinkPanelSlideState, PanelLink, True, Label動きLink.Left - PanelLink.Width, Label動きLink.Left + Label動きLink.Width)
        ' The search panel moves vertically: shown is just below Label動き検索, and hidden puts its
        ' bottom at the label's top.
        SlidePanel(AppState.SearchPanelSlideState, Panel検索, False, Label動き検索.Top + Label動き検索.Height, Label動き検索.Top - Panel検索.Height)
    End Sub
    ''' <summary>
    ''' Moves a sliding panel one step: in state 1 toward where it is shown, in state 3 toward where
    ''' it rests hidden. At the end the state is 2 (shown) or 0 (hidden), which the strips wait for.
    ''' </summary>
    Private Sub SlidePanel(ByRef state As Integer, ByVal panel As Control, ByVal sideways As Boolean, ByVal shown As Integer, ByVal hidden As Integer)
        If state <> 1 And state <> 3 Then Exit Sub
        ' goal is the end position for the current direction: state 1 heads for shown and state 3
        ' for hidden.
        Dim goal As Integer = If(state = 1, shown, hidden)
        Dim position As Integer = If(sideways, panel.Left, panel.Top)
        ' The step is one eighth of the travel distance, at least one pixel. Example: shown 100
        ' and hidden 310 give a step of 26, so a slide from 300 to 100 moves 26 pixels on seven
        ' ticks and snaps to 100 on the eighth.
        Dim stepSize As Integer = Math.Max(Math.Abs(shown - hidden) \ 8, 1)
        ' Within one step of the goal the panel is placed exactly on it and the state moves on, so
        ' the slide never overshoots.
        If Math.Abs(goal - position) <= stepSize Then
            position = goal
            state = If(state = 1, 2, 0)
        Else
            position = position + stepSize * Math.Sign(goal - position)
        End If
        ' Only the moving axis is written; the other coordinate keeps what the strip handler set.
        If sideways Then panel.Left = position Else panel.Top = position
    End Sub
    Private Sub CoastList(ByRef position As Integer, ByRef speed As Integer, ByVal items As Array, ByVal rowHeight As Integer, ByVal box As Control, ByVal tickCount As Integer)
        ' A list at rest is neither moved nor repainted.
        If speed = 0 Then Exit Sub
        position = position + speed
        ' Speed drops by one toward zero on every fourth tick, after the move. Example: a speed of
        ' 5 lasts up to four ticks at each of 5, 4, 3, 2 and 1, so the list coasts at most 60
        ' pixels before stopping.
        If tickCount Mod 4 = 0 Then speed = speed - Math.Sign(speed)
        ' The upper bound leaves three rows short of the item count. Example: with 10 items and
        ' row height 20, the offset stops at 140. Reaching either bound also sets speed to 0.
        If position > (items.Length - 3) * rowHeight Then
            position = (items.Length - 3) * rowHeight
            speed = 0
        End If
        ' With fewer than three items the upper bound is negative, for example -20 for two rows of
        ' 20. The check above sets position to that value, and this check then raises it to 0.
        If position < 0 Then
            position = 0
            speed = 0
        End If
        box.Refresh()
    End Sub
    Private Sub OnTargetHScrollBarScroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBarFileX.Scroll
        '___ランキングによる移動量設定再描画
        AppState.TargetAndIconTextScroll = HScrollBarFileX.Value
        ' One scroll bar drives both the target and icon boxes through the shared
        ' TargetAndIconTextScroll, so both are repainted.
        PictureBoxFile.Refresh()
        PictureBoxIcon.Refresh()
    End Sub

    Private Sub OnLinkHScrollBarScroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBarLinkX.Scroll
        'リンクによる移動量設定再描画
        AppState.LinkTextScroll = HScrollBarLinkX.Value '移動位置設定
        PictureBoxLink.Refresh() '再描画
    End Sub


    ''---------画像座標変更(クリックした時の倍率が球面変換の元）
    Public Sub ComputeImageFit(ByRef ix As Single, ByRef iy As Single, ByVal x As Single, ByVal y As Single, ByVal rw As Single, ByVal rh As Single, ByVal w As Single, ByVal h As Single)
        ' Subtracting one from every size turns pixel counts into the largest coordinate, so a
        ' 201-pixel-wide image maps 0..200. A size of 1 becomes 0 and is caught below.
        rw = rw - 1
        rh = rh - 1
        w = w - 1
        h = h - 1


        ' Any zero size shows a message and returns without writing ix or iy, so the caller's
        ' values are left as they were.
        If w = 0 Or h = 0 Or rw = 0 Or rh = 0 Then
            MsgBox("画像の大きさが０は計算できません")
            Exit Sub
        End If

        Dim iix As Single
        Dim iiy As Single

        Dim mbx As Single
        ' mbx is the image's width-to-height ratio and mbxx the box's; comparing them picks which
        ' side is scaled to match.
        mbx = rw / rh
        Dim mbxx As Single
        mbxx = w / h

        ' When the image's ratio is no larger than the box's, it is scaled by w/rw to match the
        ' box width, and its extra height is centered by moving y up by half the excess.
        If mbx <= mbxx Then
            iix = x / rw * w
            iiy = y / rw * w
            iiy -= ((rh / rw * w) - h) / 2 ' offset part
        Else
            iix = x / rh * h
            iiy = y / rh * h
            ' Example: a 201×101 image in a 101×101 box gives rw 200, rh 100, and w and h 100.
            ' This branch then runs with scale 1 and an offset of (200-100)/2 = 50, so the image
            ' point (150, 40) maps to (100, 40).
            iix -= ((rw / rh * h) - w) / 2 ' offset part
        End If
        ' Results go out through ByRef only after both coordinates are computed.
        ix = iix
        iy = iiy
    End Sub
    ''---------内部座標変更(クリックした時の倍率が球面変換の元）
    Public Sub ComputeImageFitInverse(ByVal bdx As Single, ByVal bdy As Single, ByRef ix As Single, ByRef iy As Single, ByVal rw As Single, ByVal rh As Single, ByVal w As Single, ByVal h As Single)
        ' Undoes ComputeImageFit with the same size adjustment and branch test, so the two stay
        ' inverse only while both are changed together.
        rw = rw - 1
        rh = rh - 1
        w = w - 1
        h = h - 1
        If w = 0 Or h = 0 Or rw = 0 Or rh = 0 Then
            MsgBox("画像の大きさが０は計算できません")
            Exit Sub
        End If

        Dim iix As Single
        Dim iiy As Single
        Dim x, y As Single
        x = bdx
        y = bdy


        Dim mbx As Single
        mbx = rw / rh
        Dim mbxx As Single
        mbxx = w / h

        If mbx <= mbxx Then

            ' In this branch the vertical offset is added back before scaling by rw/w, the reverse
            ' of the order in ComputeImageFit.
            y += ((rh / rw * w) - h) / 2 ' offset part
            iix = x / w * rw
            iiy = y / w * rw
        Else
            ' Example with the 201×101 image and 101×101 box: adding 50 turns the box point (100,
            ' 40) into (150, 40), and the scale of 1 leaves it there in image coordinates.
            x += ((rw / rh * h) - w) / 2 ' offset part
            iix = x / h * rh
            iiy = y / h * rh
        End If
        ix = iix
        iy = iiy
    End Sub
    Private Sub OnFilePanelStripMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label動き.MouseMove


        '***********移動速度の一致した時だけ表示するよう設定されている場合***********
        'マウスダウンでない場合にだけ処理
        If e.Button <> MouseButtons.Left Then
            ' With the left button held, all the gesture filtering below is skipped and the panel
            ' docks straight away; without it, AutoSlidePanels must be on for anything to happen.
            If AppState.AutoSlidePanels = False Then Exit Sub
            ' Static values persist between events for this form and are first set from the event
            ' that first reaches them. The _resetFilePanelGesture flag from MouseEnter resets them to the entry
            ' point.
            Static lastX As Integer = e.X
            Static lastY As Integer = e.Y
            Static startX As Integer = e.X
            ' ix is the current X, compared with lastX to tell the direction of movement.
            Dim ix As Integer = e.X

            '初期化
            If _resetFilePanelGesture = True Then
                _resetFilePanelGesture = False
                startX = e.X
                lastX = e.X
                lastY = e.Y
                Exit Sub
            End If

            '前の移動点たちと同じ場合、何もしない。
            If lastX = e.X And lastY = e.Y Then
                ' A move event with no change of position neither records the point nor docks.
                Exit Sub
            End If
            '移動量が一致していない場合は更新だけで終了
            If AppState.FilePanelSlideState = 0 Then
                ' While the panel is hidden (state 0), moving right or not at all only records the
                ' point; the panel starts sliding in only on a leftward move.
                If lastX <= ix Then
                    lastX = e.X
                    lastY = e.Y
                    Exit Sub
                Else
                    ' A leftward move that is still at or right of the entry point exits without
                    ' recording, so lastX keeps the earlier point. Example: entering at X 10, a
                    ' move to 8 passes both tests and docks, but a move from 15 to 12 does not,
                    ' because 12 is not left of 10.
                    If startX <= e.X Then
                        Exit Sub
                    End If
                End If
            ElseIf AppState.FilePanelSlideState = 2 Then
                ' While shown (state 2) the test is mirrored: only a rightward move that ends
                ' right of the entry point goes on to slide the panel out.
                If lastX >= ix Then
                    lastX = e.X
                    lastY = e.Y
                    Exit Sub
                Else
                    If startX >= e.X Then
                        Exit Sub
                    End If
                End If
            End If
            ' This is also reached in states 1 and 3; the point is recorded, but neither placement
            ' below applies, so a running slide is not disturbed.
            lastX = e.X
            lastY = e.Y


            ' Docking is held off while LinkScrollSpeed or TargetScrollSpeed is nonzero, though the point has
            ' already been recorded.
            If AppState.LinkScrollSpeed <> 0 Or AppState.TargetScrollSpeed <> 0 Then Exit Sub

        End If


        ' From hidden, PanelFile is put at the strip's left edge, and state 1 lets
        ' ApplyScrollSpeed slide it left to its shown place.
        If AppState.FilePanelSlideState = 0 Then
            PanelFile.Left = Label動き.Left
            PanelFile.Top = Label動き.Top
            AppState.FilePanelSlideState = 1
        End If
        '横幅より大きければ左右入れ替え
        If AppState.FilePanelSlideState = 2 Then
            ' From shown, PanelFile starts at its shown place with state 3, and the tick moves it
            ' right to Label動き's right edge.
            PanelFile.Left = Label動き.Left - PanelFile.Width
            PanelFile.Top = Label動き.Top
            AppState.FilePanelSlideState = 3
        End If

    End Sub

    Private Sub OnFilePanelStripClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label動き.Click

        ' A click docks without the gesture filter. Keep this placement identical to the end of
        ' OnFilePanelStripMouseMove.
        If AppState.FilePanelSlideState = 0 Then
            PanelFile.Left = Label動き.Left
            PanelFile.Top = Label動き.Top
            AppState.FilePanelSlideState = 1
        End If
        '横幅より大きければ左右入れ替え
        If AppState.FilePanelSlideState = 2 Then
            PanelFile.Left = Label動き.Left - PanelFile.Width
            PanelFile.Top = Label動き.Top
            AppState.FilePanelSlideState = 3
        End If

    End Sub
    Private Sub OnFilePanelStripMouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label動き.MouseEnter


        '連続した同じ座標記録型ならmouseenterで初期化廃止
        If AppState.AutoSlidePanels = True Then
            ' The next move over Label動き is then taken as the entry point and only recorded.
            _resetFilePanelGesture = True
            CheckBox出し入れ自動.BackColor = Color.Yellow
        End If
    End Sub


    Private Sub OnLinkPanelStripMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label動きLink.MouseMove


        '***********移動速度の一致した時だけ表示するよう設定されている場合***********
        'マウスダウンでない場合にだけ処理
        If e.Button <> MouseButtons.Left Then
            If AppState.AutoSlidePanels = False Then Exit Sub
            ' These Static values belong to this handler alone, separate from those in
            ' OnFilePanelStripMouseMove, though both are set the same way.
            Static lastX As Integer = e.X
            Static lastY As Integer = e.Y
            Static startX As Integer = e.X
            Dim ix As Integer = e.X
            '初期化


            If _resetLinkPanelGesture = True Then
                _resetLinkPanelGesture = False
                startX = e.X
                lastX = e.X
                lastY = e.Y
                Exit Sub
            End If

            '前の移動点たちと同じ場合、何もしない。

            If lastX = e.X And lastY = e.Y Then
                Exit Sub
            End If
            '移動量が一致していない場合は更新だけで終了
            If AppState.LinkPanelSlideState = 0 Then
                ' Same direction tests as the file strip: from hidden, only a leftward move past
                ' the entry point continues.
                If lastX <= ix Then
                    lastX = e.X
                    lastY = e.Y
                    Exit Sub
                Else
                    If startX <= e.X Then
                        Exit Sub
                    End If
                End If
            ElseIf AppState.LinkPanelSlideState = 2 Then
                If lastX >= ix Then
                    lastX = e.X
                    lastY = e.Y
                    Exit Sub
                Else
                    If startX >= e.X Then
                        Exit Sub
                    End If
                End If
            End If
            lastX = e.X
            lastY = e.Y
            ' As for the file strip, docking waits until both LinkScrollSpeed and
            ' TargetScrollSpeed are zero; IconScrollSpeed is not checked.
            If AppState.LinkScrollSpeed <> 0 Or AppState.TargetScrollSpeed <> 0 Then Exit Sub

        End If

        ' From hidden, PanelLink starts at Label動きLink's left edge; from shown, it starts just
        ' left of the label, matching the shown value ApplyScrollSpeed passes to SlidePanel.
        If AppState.LinkPanelSlideState = 0 Then
            PanelLink.Left = Label動きLink.Left
            PanelLink.Top = Label動きLink.Top
            AppState.LinkPanelSlideState = 1
        End If
        '横幅より大きければ左右入れ替え
        If AppState.LinkPanelSlideState = 2 Then
            PanelLink.Left = Label動きLink.Left - PanelLink.Width
            PanelLink.Top = Label動きLink.Top
            AppState.LinkPanelSlideState = 3
        End If

    End Sub
    ''' <summary>
    ''' Same placement as the end of OnLinkPanelStripMouseMove.
    ''' </summary>
    Private Sub OnLinkPanelStripClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label動きLink.Click
        '横幅より小さければ
        If AppState.LinkPanelSlideState = 0 Then
            PanelLink.Left = Label動きLink.Left
            PanelLink.Top = Label動きLink.Top
            AppState.LinkPanelSlideState = 1
        End If
        '横幅より大きければ左右入れ替え
        If AppState.LinkPanelSlideState = 2 Then
            PanelLink.Left = Label動きLink.Left - PanelLink.Width
            PanelLink.Top = Label動きLink.Top
            AppState.LinkPanelSlideState = 3
        End If

    End Sub
    Private Sub OnLinkPanelStripMouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label動きLink.MouseEnter


        '連続した同じ座標記録型ならmouseenterで初期化廃止
        If AppState.AutoSlidePanels = True Then
            ' Sets the flag that OnLinkPanelStripMouseMove reads on its next call.
            _resetLinkPanelGesture = True
            CheckBox出し入れ自動.BackColor = Color.Yellow
        End If
    End Sub

    Private Sub OnSearchPanelStripMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label動き検索.MouseMove

        '***********移動速度の一致した時だけ表示するよう設定されている場合***********
        'マウスダウンでない場合にだけ処理
        If e.Button <> MouseButtons.Left Then
            ' Same filter as the sideways strips, but tested on Y with startY, since Panel検索
            ' slides vertically.
            If AppState.AutoSlidePanels = False Then Exit Sub
            Static lastX As Integer = e.X
            Static lastY As Integer = e.Y
            Static startY As Integer = e.Y
            Dim iiy As Integer = e.Y
            '初期化
            If _resetSearchPanelGesture = True Then
                _resetSearchPanelGesture = False
                startY = e.Y
                lastX = e.X
                lastY = e.Y
                Exit Sub
            End If

            '前の移動点たちと同じ場合、何もしない。
            If lastX = e.X And lastY = e.Y Then
                Exit Sub
            End If
            '移動量が一致していない場合は更新だけで終了
            If AppState.SearchPanelSlideState = 0 Then
                ' From hidden, moving up or not at all only records the point; the panel slides in
                ' only on a downward move.
                If lastY >= iiy Then
                    lastX = e.X
                    lastY = e.Y
                    Exit Sub
                Else
                    ' A downward move that is not yet below the entry Y exits without recording
                    ' the point.
                    If startY >= e.Y Then
                        Exit Sub
                    End If
                End If

            ElseIf AppState.SearchPanelSlideState = 2 Then
                ' From shown, only an upward move that ends above the entry Y continues.
                If lastY <= iiy Then
                    lastX = e.X
                    lastY = e.Y
                    Exit Sub
                Else
                    If startY <= e.Y Then
                        Exit Sub
                    End If
                End If

            End If
            lastX = e.X
            lastY = e.Y
            ' As for the other strips, a nonzero link or target scroll speed holds off the slide
            ' after the point has been recorded.
            If AppState.LinkScrollSpeed <> 0 Or AppState.TargetScrollSpeed <> 0 Then Exit Sub

        End If

        ' State 0 puts Panel検索 directly above the label, and state 2 puts it directly
        ' below.
        If AppState.SearchPanelSlideState = 0 Then
            Panel検索.Left = Label動き検索.Left
            Panel検索.Top = Label動き検索.Top - Panel検索.Height
            AppState.SearchPanelSlideState = 1
        End If
        '横幅より大きければ左右入れ替え
        If AppState.SearchPanelSlideState = 2 Then
            Panel検索.Left = Label動き検索.Left
            Panel検索.Top = Label動き検索.Top + Label動き検索.Height
            AppState.SearchPanelSlideState = 3
        End If


    End Sub
    ''' <summary>
    ''' Same placement as the end of OnSearchPanelStripMouseMove.
    ''' </summary>
    Private Sub OnSearchPanelStripClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label動き検索.Click
        '横幅より小さければ
        If AppState.SearchPanelSlideState = 0 Then
            ' From hidden, Panel検索 starts with its bottom at Label動き検索's top, the same hidden
            ' value ApplyScrollSpeed uses.
            Panel検索.Left = Label動き検索.Left
            Panel検索.Top = Label動き検索.Top - Panel検索.Height
            AppState.SearchPanelSlideState = 1
        End If
        '横幅より大きければ左右入れ替え
        If AppState.SearchPanelSlideState = 2 Then
            ' From shown, it starts just below the label, and state 3 lets the tick slide it up.
            Panel検索.Left = Label動き検索.Left
            Panel検索.Top = Label動き検索.Top + Label動き検索.Height
            AppState.SearchPanelSlideState = 3
        End If
    End Sub

End Class
