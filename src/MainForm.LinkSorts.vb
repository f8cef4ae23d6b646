' Builds every display order for the link list and copies each one into AppState.LinkSortOrders.
' For each LinkItems entry and the TargetItems entry its FolderIndex selects, SortLinks first
' builds normalised key arrays. It then runs one stable bubble sort per key over the shared index
' array ix and copies each finished ix into the matching LinkSortOrders field. The path, name,
' size and extension stages run twice through GoTo Z1, and the final extension order is saved in
' ix1 as the starting order for every later stage, so ties there fall back to it. Between stages
' it sets the ranges of the depth, use-count and date search controls and may prefill the search
' text boxes, while AppState progress text and DoEvents keep the progress display moving.
Imports VB = Microsoft.VisualBasic

Partial Public Class MainForm
    Inherits Form

    '順番設定ボタン
    Sub SortLinks()
        ' Resets the progress text before the first stage writes its own count and label.
        AppState.ProgressCaption = "link順番設定中"
        AppState.ProgressMessage = ""
        AppState.ProgressDetail = ""
        AppState.ProgressCountText = ""
        Dim i, k As Integer
        Dim i1, i2 As Integer
        Dim lc As Integer
        Dim s_max, s_min As Integer
        Dim img_max_val, img_min_val As Integer
        Dim img_max_pos As Integer
        ' lc ends up as the widest line, in characters, that a link row can need, and is used only
        ' to size the horizontal scroll bar.
        lc = 0
        Dim ix() As Integer
        ReDim ix(AppState.LinkItems.Length - 1)
        ' LinkSortOrders gets one entry per item, and every field set below is a position-to-index
        ' map of that size. With no items, all arrays are empty, every loop is skipped and p5
        ' becomes 1.
        ReDim AppState.LinkSortOrders(AppState.LinkItems.Length - 1)
        Dim ik() As Integer
        ReDim ik(AppState.LinkItems.Length - 1)
        ' p6 counts finished stages against p7: four stages run twice plus eight single stages
        ' make exactly 16 increments.
        Dim p6 As Integer
        p6 = 0
        Dim p7 As Integer
        p7 = 16

        Dim ks() As String

        ReDim ks(AppState.LinkItems.Length - 1)
        Dim l() As String

        ReDim l(AppState.LinkItems.Length - 1)

        Dim z() As String
        ReDim z(AppState.LinkItems.Length - 1)
        Dim ze() As String
        ReDim ze(AppState.LinkItems.Length - 1)
        Dim zz() As String
        ReDim zz(AppState.LinkItems.Length - 1)
        Dim zu() As String
        ReDim zu(AppState.LinkItems.Length - 1)
        Dim zy() As Integer
        ReDim zy(AppState.LinkItems.Length - 1)
        Dim yy() As String
        ReDim yy(AppState.LinkItems.Length - 1)
        Dim kk() As String
        ReDim kk(AppState.LinkItems.Length - 1)

        Dim yr As Integer
        yr = 0
        ' Builds one key per item in parallel arrays indexed by LinkItems position, so every sort
        ' below compares keys through ix without touching AppState again (except the size and
        ' depth stages, which read their fields directly).
        For i = 0 To AppState.LinkItems.Length - 1
            Dim count As Integer
            ' FolderIndex must be a valid index into TargetItems for every item.
            count = AppState.LinkItems(i).FolderIndex
            ' zy holds the use count of the item's target entry and is the key of the descending
            ' use-count stage.
            zy(i) = AppState.TargetItems(count).UseCount

            ' ファイル名
            ks(i) = AppState.LinkItems(i).LinkPath
            ' Empty values become a single space, which under ordinal comparison sorts ahead of
            ' any key starting with a printable character. Lowercasing makes the ordinal sorts
            ' ignore letter case.
            If ks(i) = "" Then ks(i) = " " Else ks(i) = ks(i).ToLower


            'サイト名
            l(i) = AppState.TargetItems(AppState.LinkItems(i).FolderIndex).Name
            If l(i) = "" Then l(i) = " " Else l(i) = l(i).ToLower

            ' ページ名
            z(i) = AppState.TargetItems(AppState.LinkItems(i).FolderIndex).Path
            If z(i) = "" Then z(i) = " " Else z(i) = z(i).ToLower

            ' エントリー名
            ze(i) = AppState.TargetItems(AppState.LinkItems(i).FolderIndex).Extension
            If ze(i) = "" Then ze(i) = " " Else ze(i) = ze(i).ToLower

            ' 作成日から年号と日付の変換
            Dim c As String
            Dim c_year As String
            c = AppState.LinkItems(i).CreatedText
            c_year = "20"
            ' A two-digit-year text such as 23/12/31 23:59:59 (the shape used in the width sample
            ' below) becomes 2023/12/31 23:59:59, while 98/... becomes 1998/..., so ordinal
            ' comparison of the prefixed strings orders the dates across the century change.
            If VB.Mid(c, 1, 1) = "9" Then
                c_year = "19"
            End If
            zz(i) = c_year & c

            ' 更新日から年号と日付の変換
            Dim u As String
            Dim u_year As String
            u = AppState.LinkItems(i).ModifiedText
            u_year = "20"
            If VB.Mid(u, 1, 1) = "9" Then
                u_year = "19"
            End If
            zu(i) = u_year & u

            Dim t As String

            ' フォルダ名
            t = AppState.LinkItems(i).LinkPath
            ' The test t <= "" is true for an empty string, and VB also treats Nothing as empty
            ' here.
            If t <= "" Or t = " " Then
                kk(i) = " "
            Else
                ' kk keeps only the last path segment, so this order groups links by their own
                ' file name regardless of folder.
                t = IO.Path.GetFileName(t)
                If t = "" Then
                    kk(i) = " "
                Else
                    kk(i) = t.ToLower
                End If
            End If

            'メモ
            Dim m As String
            Dim mm As String
            m = AppState.LinkItems(i).Arguments
            ' An empty or single-space argument gets the key 鯖, a CJK character whose code unit is
            ' above every ASCII character, so items without arguments sort after any argument text
            ' that starts with ASCII.
            If m = "" Or m = " " Then
                yy(i) = "鯖"
            Else
                mm = VB.Mid(m, 1, 1)
                ' Strips leading half-width and full-width spaces. On text made only of spaces Mid
                ' eventually returns an empty string, which ends the loop, and the key becomes
                ' empty.
                Do Until mm <> " " And mm <> "　"
                    m = VB.Right(m, VB.Len(m) - 1)
                    mm = VB.Mid(m, 1, 1)
                Loop
                ' Every argument starting with a double quote gets the same key ?, so those items
                ' tie and keep their incoming order.
                If mm = """" Then
                    m = "?"
                End If
                yy(i) = m.ToLower
            End If

        Next


        ' Each row needs the path plus the arguments plus 4 characters. With a 30-character path
        ' and 10-character arguments, q1 is 44.
        For i = 0 To AppState.LinkItems.Length - 1
            Dim q1 As Integer
            q1 = VB.Len(AppState.LinkItems(i).LinkPath) + VB.Len(AppState.LinkItems(i).Arguments) + 4
            If lc < q1 Then
                lc = q1
            End If
        Next


        ' The sample text is 36 characters long, so the example above gives lc = 80 and a scroll
        ' maximum of 80 plus LargeChange, letting the last page scroll fully into view.
        lc = lc + VB.Len("( \10  重15回  作成 23/12/31 23:59:59  )")
        HScrollBarLinkX.Maximum = lc + HScrollBarLinkX.LargeChange


        ' ix starts as the identity order, so the first sort breaks ties by LinkItems position.
        For i = 0 To AppState.LinkItems.Length - 1
            ix(i) = i
        Next

        For k = 0 To AppState.LinkItems.Length - 1
            ix(k) = k
        Next

        Dim ix1() As Integer


        ' ファイル名の順(ソート)
        Dim line_change As Boolean

        ReDim ix1(AppState.LinkItems.Length - 1)
        ix1 = ix.Clone

        Dim p5 As Integer
        line_change = True
' Z1 is reached twice. The second pass starts from the extension order left by the first, so its
' four orders differ from the first pass's only in how ties are broken, and they overwrite the
' first pass's results.
Z1:

        p6 = p6 + 1
        AppState.ProgressCountText = p6 & "/" & p7
        AppState.ProgressMessage = "フォルダ順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        System.Windows.Forms.Application.DoEvents()

        i1 = 0

        ' p5 spaces out the progress stars. Each stage makes n*(n-1) comparisons, and a star is
        ' added every p5+1 of them, giving about 32 per stage. For n = 100, p5 = 312, 9900
        ' comparisons give 31 stars. The floor of 1 keeps tiny lists from adding a star on every
        ' comparison.
        p5 = VB.Int((AppState.LinkItems.Length ^ 2) / 32)
        If p5 <= 0 Then
            p5 = 1
        End If

        ' Bubble sort that swaps only when the later key is strictly smaller. Equal keys never
        ' move, so the sort is stable and ties keep the order ix had when the stage began.
        For i = 0 To AppState.LinkItems.Length - 1
            For i2 = 0 To AppState.LinkItems.Length - 1 - 1
                ' CompareOrdinal compares UTF-16 code units, so the lowercased keys order by raw
                ' character codes, independent of culture.
                If String.CompareOrdinal(ks(ix(i2 + 1)), ks(ix(i2))) < 0 Then
                    Dim p1 As Integer
                    p1 = ix(i2)
                    Dim p2 As Integer
                    p2 = ix(i2 + 1)

                    ix(i2 + 1) = p1
                    ix(i2) = p2

                End If
                i1 = i1 + 1
                ' DoEvents lets the window repaint and handle input in the middle of a stage. i1
                ' is not reset between stages, so the star spacing carries over.
                If i1 > p5 Then
                    i1 = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next
        Next

        For i = 0 To AppState.LinkItems.Length - 1
            ' Each LinkSortOrders field keeps one finished order, where entry i holds the LinkItems
            ' index at position i.
            AppState.LinkSortOrders(i).FullPathOrder = ix(i)
        Next

        ' ファイル名の順

        p6 = p6 + 1
        AppState.ProgressCountText = p6 & "/" & p7
        AppState.ProgressMessage = "ファイル順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        System.Windows.Forms.Application.DoEvents()

        ' This stage continues from the path order in ix instead of resetting it, so items with
        ' the same target name stay in path order.
        For i = 0 To AppState.LinkItems.Length - 1
            For i2 = 0 To AppState.LinkItems.Length - 1 - 1
                If String.CompareOrdinal(l(ix(i2 + 1)), l(ix(i2))) < 0 Then

                    Dim p1 As Integer
                    p1 = ix(i2)
                    Dim p2 As Integer
                    p2 = ix(i2 + 1)

                    ix(i2 + 1) = p1
                    ix(i2) = p2

                End If
                i1 = i1 + 1
                If i1 > p5 Then
                    i1 = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next
        Next

        For i = 0 To AppState.LinkItems.Length - 1
            AppState.LinkSortOrders(i).FileNameOrder = ix(i)
        Next


        ' ファイルサイズの順

        p6 = p6 + 1
        AppState.ProgressCountText = p6 & "/" & p7
        AppState.ProgressMessage = "ファイルサイズ順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        System.Windows.Forms.Application.DoEvents()

        s_min = 0
        s_max = 50
        ' Sorts ascending by the target entry's Bytes, read straight from TargetItems. Equal sizes
        ' keep the name-then-path order produced by the previous stages.
        For i = 0 To AppState.LinkItems.Length - 1

            For i2 = 0 To AppState.LinkItems.Length - 1 - 1
                Dim sz1, sz2 As Integer
                sz1 = AppState.TargetItems(AppState.LinkItems(ix(i2)).FolderIndex).Bytes
                sz2 = AppState.TargetItems(AppState.LinkItems(ix(i2 + 1)).FolderIndex).Bytes
                If AppState.TargetItems(AppState.LinkItems(ix(i2 + 1)).FolderIndex).Bytes < AppState.TargetItems(AppState.LinkItems(ix(i2)).FolderIndex).Bytes Then
                    Dim p1 As Integer
                    p1 = ix(i2)
                    Dim p2 As Integer
                    p2 = ix(i2 + 1)

                    ix(i2 + 1) = p1
                    ix(i2) = p2
                End If
                i1 = i1 + 1
                If i1 > p5 Then
                    i1 = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next
        Next
        For i = 0 To AppState.LinkItems.Length - 1
            AppState.LinkSortOrders(i).SizeOrder = ix(i)
        Next

        ' 拡張子の順

        p6 = p6 + 1
        AppState.ProgressCountText = p6 & "/" & p7
        AppState.ProgressMessage = "拡張子順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        System.Windows.Forms.Application.DoEvents()

        For i = 0 To AppState.LinkItems.Length - 1
            For i2 = 0 To AppState.LinkItems.Length - 1 - 1
                Dim k9, k8 As Integer
                k9 = ix(i2)
                k8 = ix(i2 + 1)
                ' Orders by extension and then by target name. It uses the VB < and = string
                ' operators rather than CompareOrdinal, so this order follows the project's Option
                ' Compare setting.
                If ze(k8) < ze(k9) OrElse (ze(k8) = ze(k9) AndAlso l(k8) < l(k9)) Then
                    Dim p1 As Integer
                    p1 = ix(i2)
                    Dim p2 As Integer
                    p2 = ix(i2 + 1)

                    ix(i2 + 1) = p1
                    ix(i2) = p2
                End If

                i1 = i1 + 1
                If i1 > p5 Then
                    i1 = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next
        Next

        For i = 0 To AppState.LinkItems.Length - 1
            AppState.LinkSortOrders(i).ExtensionOrder = ix(i)
        Next

        ' line_change is True only on the first arrival, so the jump back happens exactly once.
        If line_change = True Then
            line_change = False
            GoTo Z1
        End If


        ' ix1 now holds the second pass's extension order, which the following stages start from.
        ix1 = ix.Clone
        ' 作成日の順

        p6 = p6 + 1
        AppState.ProgressCountText = p6 & "/" & p7
        AppState.ProgressMessage = "作成順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        System.Windows.Forms.Application.DoEvents()

        For i = 0 To AppState.LinkItems.Length - 1
            For i2 = 0 To AppState.LinkItems.Length - 1 - 1
                ' The created keys were built with a century prefix, so ordinal order here is
                ' chronological for texts in the yy/MM/dd shape.
                If String.CompareOrdinal(zz(ix(i2 + 1)), zz(ix(i2))) < 0 Then

                    Dim p1 As Integer
                    p1 = ix(i2)
                    Dim p2 As Integer
                    p2 = ix(i2 + 1)

                    ix(i2 + 1) = p1
                    ix(i2) = p2

                End If
                i1 = i1 + 1
                If i1 > p5 Then
                    i1 = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next
        Next
        For i = 0 To AppState.LinkItems.Length - 1
            AppState.LinkSortOrders(i).CreatedOrder = ix(i)
        Next

        ' 更新日時の順
        p6 = p6 + 1
        AppState.ProgressCountText = p6 & "/" & p7
        AppState.ProgressMessage = "更新順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        System.Windows.Forms.Application.DoEvents()

        ' Resetting to ix1 stops the update order from inheriting the creation order for equal
        ' timestamps.
        For i = 0 To AppState.LinkItems.Length - 1
            ix(i) = ix1(i)
        Next

        For i = 0 To AppState.LinkItems.Length - 1
            For i2 = 0 To AppState.LinkItems.Length - 1 - 1
                If String.CompareOrdinal(zu(ix(i2 + 1)), zu(ix(i2))) < 0 Then

                    Dim p1 As Integer
                    p1 = ix(i2)
                    Dim p2 As Integer
                    p2 = ix(i2 + 1)

                    ix(i2 + 1) = p1
                    ix(i2) = p2

                End If
                i1 = i1 + 1
                If i1 > p5 Then
                    i1 = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next
        Next
        For i = 0 To AppState.LinkItems.Length - 1
            AppState.LinkSortOrders(i).UpdatedOrder = ix(i)
        Next

        ' 階層の順

        p6 = p6 + 1
        AppState.ProgressCountText = p6 & "/" & p7
        AppState.ProgressMessage = "階層順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        System.Windows.Forms.Application.DoEvents()

        Dim values_max As Integer
        Dim values_min As Integer

        values_max = 0
        values_min = 50

        For k = 0 To AppState.LinkItems.Length - 1
            ix(k) = ix1(k)
        Next

        ' Scans depths for the depth control's range. values_min starts at 50, so if every Depth
        ' is above 50 the reported minimum stays 50, and with no items Maximum becomes 0 and
        ' Minimum 50.
        For i = 0 To AppState.LinkItems.Length - 1
            Dim values_1 As Integer
            values_1 = AppState.LinkItems(i).Depth
            If values_1 > values_max Then values_max = values_1
            If values_1 < values_min Then values_min = values_1

        Next

        For i = 0 To AppState.LinkItems.Length - 1

            For i2 = 0 To AppState.LinkItems.Length - 1 - 1
                Dim p1 As Integer
                Dim p2 As Integer
                ' Ascending by Depth, with equal depths kept in ix1 order.
                If AppState.LinkItems(ix(i2 + 1)).Depth < AppState.LinkItems(ix(i2)).Depth Then

                    p1 = ix(i2)
                    p2 = ix(i2 + 1)

                    ix(i2 + 1) = p1
                    ix(i2) = p2

                End If
                i1 = i1 + 1
                If i1 > p5 Then
                    i1 = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next
        Next
        For i = 0 To AppState.LinkItems.Length - 1
            AppState.LinkSortOrders(i).DepthOrder = ix(i)
        Next
        NumericUpDownK階層.Maximum = values_max
        NumericUpDownK階層.Minimum = values_min

        ' 使用回数の順

        p6 = p6 + 1
        AppState.ProgressCountText = p6 & "/" & p7
        AppState.ProgressMessage = "使用回数順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        System.Windows.Forms.Application.DoEvents()

        img_max_val = 0
        img_min_val = 50
        img_max_pos = -1
        For k = 0 To AppState.LinkItems.Length - 1
            ix(k) = ix1(k)
        Next


        ' img_max_pos records the first item with the strictly greatest UseCount and stays -1 when
        ' no count is above 0. img_min_val starts at 50 and so never exceeds 50.
        For i = 0 To AppState.LinkItems.Length - 1
            Dim img_values As Integer
            img_values = AppState.TargetItems(AppState.LinkItems(i).FolderIndex).UseCount
            If img_values > img_max_val Then
                img_max_val = img_values
                img_max_pos = i
            End If
            If img_values < img_min_val Then img_min_val = img_values

        Next


        For k8 As Integer = 0 To AppState.LinkItems.Length - 1
            For k9 As Integer = 0 To AppState.LinkItems.Length - 1 - 1
                Dim p1 As Integer
                Dim p2 As Integer
                ' Swaps when the later count is larger, so this order is descending: the most used
                ' items come first.
                If zy(ix(k9 + 1)) > zy(ix(k9)) Then

                    p1 = ix(k9)
                    p2 = ix(k9 + 1)

                    ix(k9 + 1) = p1
                    ix(k9) = p2
                End If
                i1 = i1 + 1
                If i1 > p5 Then
                    i1 = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next
        Next

        For i = 0 To AppState.LinkItems.Length - 1
            AppState.LinkSortOrders(i).UseCountOrder = ix(i)
        Next

        ' 日付
        Dim min_date As String
        Dim max_date As String

        ' The numbers become the strings 200001 and 203001, which act as sentinels in yyyyMM form
        ' for the range scan below.
        min_date = 200001
        max_date = 203001

        Dim min_date_year As Integer
        Dim end_year As Integer
        Dim start_month, end_month As Integer
        ' These are the results when no date from the 2000s is found: the start is January of the
        ' current year, the end year is 2000, and end_month keeps its default 0 until it is
        ' clamped to 1.
        min_date_year = Now.Year
        start_month = 1
        end_year = 2000
        start_month = 1

        Dim min_date_2 As String
        Dim max_date_2 As String

        min_date_2 = 200001
        max_date_2 = 203001


        Dim min_date_year_2 As Integer
        Dim end_year_2 As Integer
        Dim start_month_2, end_month_2 As Integer
        min_date_year_2 = Now.Year
        start_month_2 = 1
        end_year_2 = 2000
        start_month_2 = 1


        Dim max_day As String

        Dim max_day_2 As String

        Dim days As String

        Dim file As String
        Dim domain As String
        Dim folder As String

        Dim dpath As String
        Dim tngc As String

        ' file, domain and folder stay Nothing when no item has a use count above zero.
        If img_max_pos >= 0 Then
            file = AppState.LinkItems(img_max_pos).LinkPath
            file = IO.Path.GetFileNameWithoutExtension(file)
            domain = AppState.TargetItems(AppState.LinkItems(img_max_pos).FolderIndex).Name
            folder = AppState.TargetItems(AppState.LinkItems(img_max_pos).FolderIndex).Extension
        End If


        For i = 0 To AppState.LinkItems.Length - 1
            days = zu(i)


            ' Only dates whose prefixed year starts with 2 count. The year is characters 1-4 and
            ' the month characters 6-7, e.g. 2023/12/31 gives 2023 and 12.
            If VB.Mid(days, 1, 1) = "2" Then
                max_day = VB.Mid(days, 1, 4)
                max_day_2 = VB.Mid(days, 6, 2)
                ' max_date actually tracks the smallest yyyyMM seen, and its year and month become
                ' the start of the range. Because it starts at 203001, only dates before January
                ' 2030 can set the start.
                If String.CompareOrdinal(max_date, max_day & max_day_2) > 0 Then
                    max_date = max_day & max_day_2
                    min_date_year = VB.Val(max_day)
                    start_month = VB.Val(max_day_2)
                End If
                ' min_date tracks the largest yyyyMM seen and supplies the end of the range. Only
                ' dates after January 2000 can set it. For dates 2019/05 and 2023/12, the range
                ' becomes 2019/5 to 2023/12.
                If String.CompareOrdinal(min_date, max_day & max_day_2) < 0 Then
                    min_date = max_day & max_day_2
                    end_year = VB.Val(max_day)
                    end_month = VB.Val(max_day_2)
                End If
            End If
            days = zz(i)

            ' Same scan over the creation keys, filling the *_2 variables for the creation-date
            ' controls.
            If VB.Mid(days, 1, 1) = "2" Then
                tngc = VB.Mid(days, 1, 4)
                dpath = VB.Mid(days, 6, 2)
                If String.CompareOrdinal(max_date_2, tngc & dpath) > 0 Then
                    max_date_2 = tngc & dpath
                    min_date_year_2 = VB.Val(tngc)
                    start_month_2 = VB.Val(dpath)
                End If
                If String.CompareOrdinal(min_date_2, tngc & dpath) < 0 Then
                    min_date_2 = tngc & dpath
                    end_year_2 = VB.Val(tngc)
                    end_month_2 = VB.Val(dpath)
                End If
            End If

        Next
        ' Val yields 0 for non-numeric month text, and end_month is 0 when nothing matched. The
        ' clamps keep every month between 1 and 12 before it is written to the controls.
        If start_month < 1 Then
            start_month = 1
        End If

        If start_month > 12 Then
            start_month = 12
        End If
        If end_month < 1 Then
            end_month = 1
        End If
        If end_month > 12 Then
            end_month = 12
        End If
        NumericUpDownK更新年から.Value = min_date_year
        NumericUpDownK更新月から.Value = start_month

        NumericUpDownK更新年まで.Value = end_year
        NumericUpDownK更新月まで.Value = end_month


        If start_month_2 < 1 Then
            start_month_2 = 1
        End If

        If start_month_2 > 12 Then
            start_month_2 = 12
        End If
        If end_month_2 < 1 Then
            end_month_2 = 1
        End If
        If end_month_2 > 12 Then
            end_month_2 = 12
        End If
        NumericUpDownK作成年から.Value = min_date_year_2

        NumericUpDownK作成月から.Value = start_month_2
        NumericUpDownK作成年まで.Value = end_year_2

        NumericUpDownK作成月まで.Value = end_month_2


        ' Limits the duplicate-count control to the use-count range found above.
        NumericUpDownK重複回数.Maximum = img_max_val
        NumericUpDownK重複回数.Minimum = img_min_val
        ' The search boxes are filled from the most used item only when _isStartingUp is True.
        If _isStartingUp = True Then
            TextBoxK短切名.Text = file
            TextBoxKファイル名.Text = domain
            TextBoxK拡張子.Text = folder

            ' The option box is set to / together with the prefilled names.
            TextBoxKオプション.Text = "/"
        End If
        ' リンク先フォルダの順

        p6 = p6 + 1
        AppState.ProgressCountText = p6 & "/" & p7
        AppState.ProgressMessage = "リンク先フォルダ順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        System.Windows.Forms.Application.DoEvents()

        ' Resets to ix1, so links to the same target path keep the saved extension order.
        For i = 0 To AppState.LinkItems.Length - 1
            ix(i) = ix1(i)
        Next

        For i = 0 To AppState.LinkItems.Length - 1
            For i2 = 0 To AppState.LinkItems.Length - 1 - 1
                Dim asgw1, asgw2 As Integer
                asgw1 = AppState.LinkItems(ix(i2)).FolderIndex
                asgw2 = AppState.LinkItems(ix(i2 + 1)).FolderIndex
                ' Sorts by the lowercased target Path key built in z.
                If String.CompareOrdinal(z(ix(i2 + 1)), z(ix(i2))) < 0 Then
                    Dim p1 As Integer
                    p1 = ix(i2)
                    Dim p2 As Integer
                    p2 = ix(i2 + 1)

                    ix(i2 + 1) = p1
                    ix(i2) = p2

                End If
                i1 = i1 + 1
                If i1 > p5 Then
                    i1 = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next
        Next

        For i = 0 To AppState.LinkItems.Length - 1
            AppState.LinkSortOrders(i).TargetPathOrder = ix(i)
        Next

        ' 短切の順

        p6 = p6 + 1
        AppState.ProgressCountText = p6 & "/" & p7
        AppState.ProgressMessage = "短切順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        System.Windows.Forms.Application.DoEvents()

        For i = 0 To AppState.LinkItems.Length - 1
            ix(i) = ix1(i)
        Next

        ' Sorts by the last path segment of LinkPath built in kk.
        For i = 0 To AppState.LinkItems.Length - 1
            For i2 = 0 To AppState.LinkItems.Length - 1 - 1
                If String.CompareOrdinal(kk(ix(i2 + 1)), kk(ix(i2))) < 0 Then
                    Dim p1 As Integer
                    p1 = ix(i2)
                    Dim p2 As Integer
                    p2 = ix(i2 + 1)

                    ix(i2 + 1) = p1
                    ix(i2) = p2

                End If
                i1 = i1 + 1
                If i1 > p5 Then
                    i1 = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next
        Next

        For i = 0 To AppState.LinkItems.Length - 1
            AppState.LinkSortOrders(i).ShortcutNameOrder = ix(i)
        Next

        ' オプションの順

        p6 = p6 + 1
        AppState.ProgressCountText = p6 & "/" & p7
        AppState.ProgressMessage = "オプション順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        System.Windows.Forms.Application.DoEvents()

        For i = 0 To AppState.LinkItems.Length - 1
            ix(i) = ix1(i)
        Next

        For i = 0 To AppState.LinkItems.Length - 1
            For i2 = 0 To AppState.LinkItems.Length - 1 - 1
                ' Sorts by the trimmed argument key. Quoted arguments tie under ?, and empty ones
                ' fall after ASCII text under 鯖.
                If String.CompareOrdinal(yy(ix(i2 + 1)), yy(ix(i2))) < 0 Then
                    Dim p1 As Integer
                    p1 = ix(i2)
                    Dim p2 As Integer
                    p2 = ix(i2 + 1)

                    ix(i2 + 1) = p1
                    ix(i2) = p2

                End If
                i1 = i1 + 1
                If i1 > p5 Then
                    i1 = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next
        Next

        For i = 0 To AppState.LinkItems.Length - 1
            AppState.LinkSortOrders(i).ArgumentsOrder = ix(i)
        Next

        ' 短切キーの順

        p6 = p6 + 1
        AppState.ProgressCountText = p6 & "/" & p7
        AppState.ProgressMessage = "短切キー順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        System.Windows.Forms.Application.DoEvents()

        Dim mm1 As String()
        ReDim mm1(AppState.LinkItems.Length - 1)

        ' The key puts the last character of the hotkey text first, then the whole text, so
        ' hotkeys ending in the same character group together. For example, text ending in K gives
        ' K followed by the full text. A missing hotkey gets z, which sorts after digits and
        ' capital letters.
        For i = 0 To AppState.LinkItems.Length - 1
            mm1(i) = AppState.LinkItems(i).Hotkey
            If mm1(i) = "" Then
                mm1(i) = "z"
            Else
                mm1(i) = VB.Right(mm1(i), 1) & mm1(i)
            End If
        Next
        For i = 0 To AppState.LinkItems.Length - 1
            ix(i) = ix1(i)
        Next
        For i = 0 To AppState.LinkItems.Length - 1

            For i2 = 0 To AppState.LinkItems.Length - 1 - 1
                If String.CompareOrdinal(mm1(ix(i2 + 1)), mm1(ix(i2))) < 0 Then
                    Dim p1 As Integer
                    p1 = ix(i2)
                    Dim p2 As Integer
                    p2 = ix(i2 + 1)

                    ix(i2 + 1) = p1
                    ix(i2) = p2

                End If
                i1 = i1 + 1
                If i1 > p5 Then
                    i1 = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next
        Next
        For i = 0 To AppState.LinkItems.Length - 1
            AppState.LinkSortOrders(i).HotkeyOrder = ix(i)
        Next

    End Sub

End Class
