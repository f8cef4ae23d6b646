' Precomputes display orders for the icon list and gathers sort keys for the link list, reading
' and writing shared AppState. SortIcons copies per-item keys into local arrays: paths and names
' lowercased, dates given a century prefix. It then bubble-sorts one shared index permutation by
' each key in turn and writes each result into a field of AppState.IconSortOrders. Because every
' sort is stable, ties keep the order left by the previous sort or by a restore from savedOrder,
' so the order of the sorts matters. Progress is reported through the AppState progress fields and
' Application.DoEvents on the UI thread. PrepareLinkOrder sizes HScrollBarLinkX from the longest
' link path plus arguments, then fills per-link key arrays, taking dates and use counts from
' AppState.TargetItems through each link's FolderIndex.
Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Builds eight display orders of AppState.IconItems and stores them in
    ''' AppState.IconSortOrders. It runs on the UI thread and shows progress between and during the
    ''' sorts.
    ''' </summary>
    Public Sub SortIcons()
        ' The five key arrays below are filled once and indexed by each item's position in
        ' AppState.IconItems. The sorts never move them; they only permute order and read keys
        ' through it, as in fullPaths(order(j)).
        Dim fullPaths() As String
        Dim createdDates() As String
        Dim modifiedDates() As String
        Dim extensions() As String
        Dim relativePaths() As String
        ' order holds item indices. All sorts permute this one array, so each sort begins from
        ' whatever the previous sort, or a restore from savedOrder, left in it.
        Dim order() As Integer
        Dim dateText As String
        Dim century As String
        Dim i As Integer
        Dim pass As Integer
        Dim j As Integer
        Dim swap1 As Integer
        Dim swap2 As Integer
        Dim first As Integer
        Dim second As Integer
        Dim stepCount As Integer
        Dim stepTotal As Integer
        ' progressCount is not reset between sorts, so the first star of a sort can come early by
        ' the count left over from the previous sort.
        Dim progressCount As Integer
        Dim progressInterval As Integer
        ' isFirstPass makes the Do loop below run exactly twice, and it decides whether the size
        ' sort restarts from savedOrder.
        Dim isFirstPass As Boolean
        '順番を入れ替える番号の初期化
        ReDim order(AppState.IconItems.Length - 1)
        ' 照合用フルパスと日付の初期化
        ReDim fullPaths(AppState.IconItems.Length - 1)
        ReDim createdDates(AppState.IconItems.Length - 1)
        ReDim modifiedDates(AppState.IconItems.Length - 1)
        ReDim extensions(AppState.IconItems.Length - 1)
        ReDim relativePaths(AppState.IconItems.Length - 1)
        ' 照合用フルパスの取得
        '   大文字小文字の区別をなくすために、小文字に統一
        For i = 0 To AppState.IconItems.Length - 1
            order(i) = i
            fullPaths(i) = AppState.IconItems(i).Path
            If fullPaths(i) = "" Then
                ' フルパスはもともと小文字にしてあるのだが,ルートファイル類は小文字に変換されていないのを修正-05.03.28
                fullPaths(i) = " "
            Else
                ' Lowercasing makes the path comparison ignore case. Every empty path becomes the
                ' same single space, so empty paths tie and keep their incoming relative order.
                fullPaths(i) = fullPaths(i).ToLower
            End If

            dateText = AppState.IconItems(i).CreatedText
            century = "20"
            ' A date text starting with 9 gets 19 and any other gets 20, so "99/12/31" becomes
            ' "1999/12/31" and "05/03/28" becomes "2005/03/28", and 1990s dates compare before
            ' 2000s dates as strings. Mid on an empty text returns "", so an empty date becomes
            ' just "20".
            If (Mid(dateText, 1, 1) = "9") Then
                century = "19"
            End If
            createdDates(i) = century & dateText

            dateText = AppState.IconItems(i).ModifiedText
            century = "20"
            ' Same century rule as for the created date.
            If (Mid(dateText, 1, 1) = "9") Then
                century = "19"
            End If
            modifiedDates(i) = century & dateText

            extensions(i) = AppState.IconItems(i).Extension
            If extensions(i) = "" Then
                ' 拡張子もともと小文字にしてあるのだが,念のため処理しておく
                extensions(i) = " "
            Else
                ' Every empty extension becomes one space, so extensionless items tie with each
                ' other in the extension sort and are then ordered by relativePaths.
                extensions(i) = extensions(i).ToLower
            End If

            relativePaths(i) = AppState.IconItems(i).Name
            ' Both an empty name and the name 不定 become a single space, so they share one key and
            ' tie in the name sort and in the extension sort's second key.
            If relativePaths(i) = "" Then
                relativePaths(i) = " "
            ElseIf relativePaths(i) = "不定" Then
                relativePaths(i) = " "
            Else
                relativePaths(i) = relativePaths(i).ToLower
            End If
        Next
        stepCount = 0
        ' stepTotal is 12 because the Do loop's four sorts run twice (8 steps) and four more sorts
        ' follow it.
        stepTotal = 12
        ' 順序データの初期化
        ReDim AppState.IconSortOrders(AppState.IconItems.Length - 1)
        ' IconSortOrders was just reallocated without Preserve, so any earlier orders are gone
        ' before the new ones are written.
        AppState.ProgressCaption = "アイコン順番設定中"
        AppState.ProgressMessage = ""
        AppState.ProgressDetail = ""
        AppState.ProgressCountText = ""
        progressCount = 0 ' *の出力頻度用
        ' A star is added every progressInterval+1 comparisons, because the counter must exceed
        ' the interval. For n = 100 the interval is Int(10000/32) = 312, and a sort of 9900
        ' comparisons adds about 31 stars. For n of 5 or less, n²/32 rounds to 0, hence the floor
        ' of 1.
        progressInterval = CInt(Int(AppState.IconItems.Length ^ 2 / 32)) : If progressInterval <= 0 Then progressInterval = 1
        ' ---------------------------
        '         基本並び順
        ' ---------------------------
        For i = 0 To order.Length - 1
            order(i) = i
        Next
        ' Clone on the next line replaces this allocation with a separate array, so swaps in order
        ' leave savedOrder unchanged until it is cloned again after the extension sort.
        Dim savedOrder(fullPaths.Length - 1) As Integer
        'ソート順保存
        savedOrder = order.Clone
        ' On the first run the size sort continues from the name order. On the second run the
        ' full-path sort starts from the first run's extension order and the size sort restarts
        ' from it. Every field the loop writes is overwritten by the second run.
        isFirstPass = True
        Do
            ' フォルダ
            ' 待機のためのスリープ
            System.Threading.Thread.Sleep(100)
            ' カウント値の表示
            stepCount += 1
            ' Shows, for example, 1/12 at the first step and 8/12 at the end of the second run.
            AppState.ProgressCountText = stepCount & "/" & stepTotal
            ' ===
            AppState.ProgressMessage = "フォルダ順並び替え"
            AppState.ProgressWindow.UpdateElapsedTime()
            ' DoEvents lets the progress text repaint while the sort holds the UI thread. It
            ' also runs pending input handlers in the middle of the sort, and any change they
            ' make to AppState.IconItems or IconSortOrders is seen here.
            Application.DoEvents()
            ' ========================
            ' フォルダ順並び替え-フルパス順
            ' ========================
            For pass = 0 To fullPaths.Length - 1
                ' Each sort is a full bubble sort: n passes of n−1 neighbour comparisons,
                ' always n×(n−1) comparisons even when the list is already sorted. With an
                ' empty IconItems every array has length 0 and no loop body runs.
                For j = 0 To fullPaths.Length - 1 - 1
                    ' A swap happens only on strictly less, so items with equal keys keep their
                    ' incoming order; the later sorts rely on this stability for their tie order.
                    If fullPaths(order(j + 1)) < fullPaths(order(j)) Then
                        swap1 = order(j)
                        swap2 = order(j + 1)
                        order(j + 1) = swap1
                        order(j) = swap2
                    End If
                    ' ---------------------------------
                    ' 処理中の表示ルーチン
                    ' ---------------------------------
                    progressCount += 1
                    If progressCount > progressInterval Then
                        progressCount = 0
                        AppState.ProgressMessage = AppState.ProgressMessage & "*"
                        AppState.ProgressWindow.UpdateElapsedTime()
                        Application.DoEvents()
                    End If
                    ' ---------------------
                Next
            Next
            ' ---------------------------
            ' ソート順序データの振り分け
            ' ---------------------------
            For i = 0 To fullPaths.Length - 1
                ' Slot i receives the item index found at position i, not the position of item
                ' i. Each sort writes the field named for its order.
                AppState.IconSortOrders(i).FullPathOrder = order(i)
            Next
            ' ファイル
            ' 待機のためのスリープ
            System.Threading.Thread.Sleep(100)
            ' カウント値の表示
            stepCount += 1
            AppState.ProgressCountText = stepCount & "/" & stepTotal
            ' ===
            AppState.ProgressMessage = "ファイル順並び替え"
            AppState.ProgressWindow.UpdateElapsedTime()
            Application.DoEvents()
            ' ========================
            ' ファイル順並び替え-相対パス順
            ' ========================
            For pass = 0 To fullPaths.Length - 1
                For j = 0 To fullPaths.Length - 1 - 1
                    ' Starts from the full-path order, so items whose lowercased names are equal
                    ' stay in full-path order.
                    If relativePaths(order(j + 1)) < relativePaths(order(j)) Then
                        swap1 = order(j)
                        swap2 = order(j + 1)
                        order(j + 1) = swap1
                        order(j) = swap2
                    End If
                    ' ---------------------------------
                    ' 処理中の表示ルーチン
                    ' ---------------------------------
                    progressCount += 1
                    If progressCount > progressInterval Then
                        progressCount = 0
                        AppState.ProgressMessage = AppState.ProgressMessage & "*"
                        AppState.ProgressWindow.UpdateElapsedTime()
                        Application.DoEvents()
                    End If
                    ' ---------------------
                Next
            Next
            ' ---------------------------
            ' ソート順序データの振り分け
            ' ---------------------------
            For i = 0 To fullPaths.Length - 1
                AppState.IconSortOrders(i).FileNameOrder = order(i)
            Next
            ' ファイルサイズ
            ' 待機のためのスリープ
            System.Threading.Thread.Sleep(100)
            ' カウント値の表示
            stepCount += 1
            AppState.ProgressCountText = stepCount & "/" & stepTotal
            ' ===
            AppState.ProgressMessage = "ファイルサイズ順並び替え"
            AppState.ProgressWindow.UpdateElapsedTime()
            Application.DoEvents()
            ' 前回の状態復元
            If isFirstPass = False Then
                ' Only on the second run is order set back to the first run's extension order, so
                ' ties in Bytes fall back to it rather than to the name order.
                For i = 0 To fullPaths.Length - 1
                    order(i) = savedOrder(i)
                Next
            End If
            '========================
            ' ファイルサイズ順並び替え
            ' ========================
            For pass = 0 To fullPaths.Length - 1
                For j = 0 To fullPaths.Length - 1 - 1
                    ' Ascending by Bytes; equal sizes keep the order the sort started from.
                    If AppState.IconItems(order(j + 1)).Bytes < AppState.IconItems(order(j)).Bytes Then
                        swap1 = order(j)
                        swap2 = order(j + 1)
                        order(j + 1) = swap1
                        order(j) = swap2
                    End If
                    ' ---------------------------------
                    ' 処理中の表示ルーチン
                    ' ---------------------------------
                    progressCount += 1
                    If progressCount > progressInterval Then
                        progressCount = 0
                        AppState.ProgressMessage = AppState.ProgressMessage & "*"
                        AppState.ProgressWindow.UpdateElapsedTime()
                        Application.DoEvents()
                    End If
                    ' ---------------------
                Next
            Next
            ' ---------------------------
            ' ソート順序データの振り分け
            ' ---------------------------
            For i = 0 To fullPaths.Length - 1
                AppState.IconSortOrders(i).SizeOrder = order(i)
            Next
            ' 拡張子
            ' 待機のためのスリープ
            System.Threading.Thread.Sleep(100)
            ' カウント値の表示
            stepCount += 1
            AppState.ProgressCountText = stepCount & "/" & stepTotal
            ' ===
            AppState.ProgressMessage = "拡張子順並び替え"
            AppState.ProgressWindow.UpdateElapsedTime()
            Application.DoEvents()
            ' ========================
            ' 拡張子順並び替え
            ' ========================
            For pass = 0 To fullPaths.Length - 1
                For j = 0 To fullPaths.Length - 1 - 1
                    first = order(j)
                    second = order(j + 1)
                    ' Compound key: extension first, then the lowercased name. Items equal in both
                    ' keep the incoming order, which is the size order just written.
                    If extensions(second) < extensions(first) OrElse (extensions(second) = extensions(first) AndAlso relativePaths(second) < relativePaths(first)) Then
                        '---------------------------------
                        ' 拡張子が同じならば相対パス順
                        '---------------------------------
                        swap1 = order(j)
                        swap2 = order(j + 1)
                        order(j + 1) = swap1
                        order(j) = swap2
                    End If
                    ' ---------------------------------
                    ' 処理中の表示ルーチン
                    ' ---------------------------------
                    progressCount += 1
                    If progressCount > progressInterval Then
                        progressCount = 0
                        AppState.ProgressMessage = AppState.ProgressMessage & "*"
                        AppState.ProgressWindow.UpdateElapsedTime()
                        Application.DoEvents()
                    End If
                    ' ---------------------
                Next
            Next
            ' ---------------------------
            ' ソート順序データの振り分け
            ' ---------------------------
            For i = 0 To fullPaths.Length - 1
                AppState.IconSortOrders(i).ExtensionOrder = order(i)
            Next
            ' ***************************************
            ' 前回の状態を保存
            ' ***************************************
            savedOrder = order.Clone
            ' 1回目ならば
            If isFirstPass = True Then
                ' 処理継続
                isFirstPass = False
            Else
                ' The second run ends here. savedOrder now holds that run's extension order and
                ' order equals it, so the created sort below starts from it without a restore.
                Exit Do
            End If
        Loop
        ' *-作成-----------------------------------------------------------
        ' 待機のためのスリープ
        System.Threading.Thread.Sleep(100)
        ' カウント値の表示
        stepCount += 1
        ' Steps 9 to 12 follow, and the counter reaches stepTotal at the use-count sort.
        AppState.ProgressCountText = stepCount & "/" & stepTotal
        ' ===
        AppState.ProgressMessage = "作成順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        Application.DoEvents()
        ' ========================
        ' 作成順並び替えーフルパス作成日付順
        ' ========================
        For pass = 0 To fullPaths.Length - 1
            For j = 0 To fullPaths.Length - 1 - 1
                ' Compares the century-prefixed date texts as strings, ascending. Equal dates keep
                ' the extension order the sort started from.
                If createdDates(order(j + 1)) < createdDates(order(j)) Then
                    swap1 = order(j)
                    swap2 = order(j + 1)
                    order(j + 1) = swap1
                    order(j) = swap2
                End If
                ' ---------------------------------
                ' 処理中の表示ルーチン
                ' ---------------------------------
                progressCount += 1
                If progressCount > progressInterval Then
                    progressCount = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    Application.DoEvents()
                End If
                ' ---------------------
            Next
        Next

        ' ---------------------------
        ' ソート順序データの振り分け
        ' ---------------------------
        For i = 0 To fullPaths.Length - 1
            AppState.IconSortOrders(i).CreatedOrder = order(i)
        Next
        ' 待機のためのスリープ
        System.Threading.Thread.Sleep(100)
        ' カウント値の表示
        stepCount += 1
        AppState.ProgressCountText = stepCount & "/" & stepTotal
        ' ===
        AppState.ProgressMessage = "更新順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        Application.DoEvents()
        ' 前回の状態復元
        For i = 0 To fullPaths.Length - 1
            ' Without this restore the modified-date sort would start from the created order. With
            ' it, ties fall back to the same extension order as in the created sort.
            order(i) = savedOrder(i)
        Next
        ' -----------------------
        ' 更新順並び替え-更新日付順
        ' -----------------------
        For pass = 0 To fullPaths.Length - 1
            For j = 0 To fullPaths.Length - 1 - 1
                ' Ascending by the century-prefixed modified text, compared as strings.
                If modifiedDates(order(j + 1)) < modifiedDates(order(j)) Then
                    swap1 = order(j)
                    swap2 = order(j + 1)
                    order(j + 1) = swap1
                    order(j) = swap2
                End If
                ' ---------------------------------
                ' 処理中の表示ルーチン
                ' ---------------------------------
                progressCount += 1
                If progressCount > progressInterval Then
                    progressCount = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    Application.DoEvents()
                End If
                ' ---------------------
            Next
        Next
        ' ---------------------------
        ' ソート順序データの振り分け
        ' ---------------------------
        For i = 0 To fullPaths.Length - 1
            AppState.IconSortOrders(i).UpdatedOrder = order(i)
        Next
        ' 待機のためのスリープ
        System.Threading.Thread.Sleep(100)
        ' カウント値の表示
        stepCount += 1
        AppState.ProgressCountText = stepCount & "/" & stepTotal
        ' ===
        AppState.ProgressMessage = "階層順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        Application.DoEvents()
        ' 前回の状態復元
        For i = 0 To fullPaths.Length - 1
            ' Restores the extension order again, so depth ties do not inherit the modified-date
            ' order.
            order(i) = savedOrder(i)
        Next
        '========================
        'リンク階層順
        ' ========================
        For pass = 0 To fullPaths.Length - 1
            For j = 0 To fullPaths.Length - 1 - 1
                ' Ascending by Depth, so smaller depths come first.
                If AppState.IconItems(order(j + 1)).Depth < AppState.IconItems(order(j)).Depth Then
                    swap1 = order(j)
                    swap2 = order(j + 1)
                    order(j + 1) = swap1
                    order(j) = swap2
                End If
                ' ---------------------------------
                ' 処理中の表示ルーチン
                ' ---------------------------------
                progressCount += 1
                If progressCount > progressInterval Then
                    progressCount = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    Application.DoEvents()
                End If
                ' ---------------------
            Next
        Next
        ' ---------------------------
        ' ソート順序データの振り分け
        ' ---------------------------
        For i = 0 To fullPaths.Length - 1
            AppState.IconSortOrders(i).DepthOrder = order(i)
        Next
        ' 待機のためのスリープ
        System.Threading.Thread.Sleep(100)
        ' カウント値の表示
        stepCount += 1
        AppState.ProgressCountText = stepCount & "/" & stepTotal
        ' ===
        AppState.ProgressMessage = "使用回数順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        Application.DoEvents()
        ' 前回の状態復元
        For i = 0 To fullPaths.Length - 1
            ' The last restore: equal use counts end in the saved extension order.
            order(i) = savedOrder(i)
        Next
        '========================
        'リンク使用回数 (多数使用のより先に並び替え)
        ' ========================
        For pass = 0 To fullPaths.Length - 1
            For j = 0 To fullPaths.Length - 1 - 1
                ' Uses greater-than, so larger UseCount values come first. Equal counts keep the
                ' restored order.
                If AppState.IconItems(order(j + 1)).UseCount > AppState.IconItems(order(j)).UseCount Then
                    swap1 = order(j)
                    swap2 = order(j + 1)
                    order(j + 1) = swap1
                    order(j) = swap2
                End If
                ' ---------------------------------
                ' 処理中の表示ルーチン
                ' ---------------------------------
                progressCount += 1
                If progressCount > progressInterval Then
                    progressCount = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    Application.DoEvents()
                End If
                ' ---------------------
            Next
        Next
        ' ---------------------------
        ' ソート順序データの振り分け
        ' ---------------------------
        For i = 0 To fullPaths.Length - 1
            AppState.IconSortOrders(i).UseCountOrder = order(i)
        Next
    End Sub

    ''' <summary>
    ''' Sets the horizontal range for the link view and copies per-link keys from AppState.LinkItems
    ''' into local arrays. Every array, including AppState.LinkSortOrders, is sized to the link
    ''' count.
    ''' </summary>
    Private Sub PrepareLinkOrder()
        Dim maxLength As Integer
        Dim sortbuf() As Integer
        Dim fullPaths() As String
        Dim fileNames() As String
        Dim extensions() As String
        Dim depths() As Integer
        Dim createdDates() As String
        Dim modifiedDates() As String
        Dim useCounts() As Integer
        Dim i As Integer
        Dim itemLength As Integer
        Dim folderIndex As Integer
        Dim created As String
        Dim modified As String
        AppState.ProgressCaption = "link順番設定中"
        AppState.ProgressMessage = ""
        AppState.ProgressDetail = ""
        ' 最大の長さを切り上げる
        maxLength = 0
        ReDim sortbuf(AppState.LinkItems.Length - 1)
        ' ReDim without Preserve discards earlier LinkSortOrders. With no links every array is
        ' empty and both loops are skipped, leaving maxLength at 0 before the sample length is
        ' added.
        ReDim AppState.LinkSortOrders(AppState.LinkItems.Length - 1)
        ReDim fullPaths(AppState.LinkItems.Length - 1)
        ReDim fileNames(AppState.LinkItems.Length - 1)
        ReDim extensions(AppState.LinkItems.Length - 1)
        ReDim createdDates(AppState.LinkItems.Length - 1)
        ReDim modifiedDates(AppState.LinkItems.Length - 1)
        ReDim depths(AppState.LinkItems.Length - 1)
        ReDim useCounts(AppState.LinkItems.Length - 1)
        For i = 0 To AppState.LinkItems.Length - 1
            ' Len returns 0 for Nothing, so a link without arguments adds only its path length.
            itemLength = Len(AppState.LinkItems(i).LinkPath) + Len(AppState.LinkItems(i).Arguments)
            If maxLength < itemLength Then
                maxLength = itemLength
            End If
        Next i
        ' Len counts characters, so the sample text adds 36. A longest path plus arguments of 40
        ' characters sets Maximum to 76.
        maxLength = maxLength + Len("( \10  重15回  作成 23/12/31 23:59:59  )")
        HScrollBarLinkX.Maximum = maxLength
        For i = 0 To AppState.LinkItems.Length - 1
            fullPaths(i) = AppState.LinkItems(i).LinkPath
            ' GetFileName keeps the text after the last directory separator, extension included,
            ' and returns an empty string for a path ending in a separator.
            fileNames(i) = System.IO.Path.GetFileName(AppState.LinkItems(i).LinkPath)
            ' GetExtension includes the leading dot and returns "" when there is no extension;
            ' unlike in SortIcons, it is not lowercased. In .NET 4.0 GetFileName and
            ' GetExtension throw ArgumentException for paths with invalid characters.
            extensions(i) = System.IO.Path.GetExtension(AppState.LinkItems(i).LinkPath)
            ' FolderIndex must be a valid index into AppState.TargetItems. The dates and use count
            ' are taken from the owning folder, not from the link itself.
            folderIndex = AppState.LinkItems(i).FolderIndex
            created = AppState.TargetItems(folderIndex).CreatedText
            modified = AppState.TargetItems(folderIndex).ModifiedText
            ' These dates are stored as given, without the century prefix that
            ' SortIcons adds. They are not comparable with the prefixed dates built
            ' there.
            createdDates(i) = created
            modifiedDates(i) = modified
            ' Depth comes from the link itself, unlike the dates and the use count on the lines
            ' around it.
            depths(i) = AppState.LinkItems(i).Depth
            useCounts(i) = AppState.TargetItems(folderIndex).UseCount
        Next
    End Sub
End Class
