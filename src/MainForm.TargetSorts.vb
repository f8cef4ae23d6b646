' Builds lowercase, space-filled sort keys from AppState.TargetPaths and AppState.TargetItems,
' then rearranges one index array with stable bubble sorts. Each sort starts from an earlier
' result, so entries tied on its key keep that earlier order. The path, name, size and extension
' sorts run twice inside a Do loop, and the second pass starts from the first pass's extension
' order. The created, updated, depth and use-count sorts then start from the final extension
' order. AppState progress text is updated before and during every sort, and Application.DoEvents
' pumps messages so the progress window can redraw while this method runs.
Imports System.Threading

Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Ranks every entry eight ways and stores each ranking in TargetSortOrders. Each ranking is an index
    ''' permutation built by a bubble sort over num. Sorts that start from an earlier result keep
    ''' that earlier order among ties.
    ''' </summary>
    Public Sub SortFiles()
        Dim apa As Int32
        Dim apb As Int32
        Dim ii As Integer
        Dim jj As Integer

        Dim tmp As Integer
        Dim flg As Boolean

        ' These arrays are sized by TargetPaths.Length, but TargetItems and TargetSortOrders are read at the
        ' same indexes, so both need at least that many entries. When the length is 0, no loop
        ' body runs.
        Dim num(AppState.TargetPaths.Length - 1) As Integer '処理用アドレス
        Dim disph(AppState.TargetPaths.Length - 1) As String '表示ファイル名
        Dim nameh(AppState.TargetPaths.Length - 1) As String
        Dim extenh(AppState.TargetPaths.Length - 1) As String '拡張子
        Dim namej(AppState.TargetPaths.Length - 1) As String '作成日付・時間
        Dim upddh(AppState.TargetPaths.Length - 1) As String '更新日付・時間

        Dim jidou As Int32
        Dim deftmp As Int32
        Dim mae As Int32
        Dim ato As Int32
        Dim l As Integer

        ' Holds the order that several later sorts restart from instead of continuing from the
        ' latest result.
        Dim numold() As Integer '処理用アドレス

        ' Clone gives a separate array, so lowercasing disph below leaves TargetPaths unchanged;
        ' the array allocated on the declaration is simply replaced.
        disph = AppState.TargetPaths.Clone

        ' num is a permutation of entry indexes; the sorts only swap these indexes and never
        ' reorder the key arrays themselves.
        For ii = 0 To AppState.TargetPaths.Length - 1 Step 1
            num(ii) = ii
        Next

        For ii = 0 To AppState.TargetPaths.Length - 1 Step 1
            'ファイル名・拡張子の大文字・小文字を判断しない設定
            If disph(ii) = "" Then
                disph(ii) = " "
            Else
                disph(ii) = disph(ii).ToLower
            End If
            nameh(ii) = AppState.TargetItems(ii).Name
            If nameh(ii) = "" Then
                nameh(ii) = " "
            Else
                nameh(ii) = nameh(ii).ToLower
            End If
            extenh(ii) = AppState.TargetItems(ii).Extension
            If extenh(ii) = "" Then
                extenh(ii) = " "
            Else
                extenh(ii) = extenh(ii).ToLower
            End If
            '作成日の年が今世紀じゃなかったら１９をセットにする
            Dim ym As String = AppState.TargetItems(ii).CreatedText
            ' Example: a text starting "98" becomes "1998…" and one starting "05" becomes "2005…",
            ' so the string comparison in the created sort puts the first ahead, although "98"
            ' alone would sort after "05".
            Dim ysp As String = "20"
            If Mid(ym, 1, 1) = "9" Then ysp = "19"
            namej(ii) = ysp & ym

            '更新日の年が今世紀じゃなかったら１９をセットにする
            Dim ymupdd As String = AppState.TargetItems(ii).ModifiedText
            Dim ymp As String = "20"
            If Mid(ymupdd, 1, 1) = "9" Then ymp = "19"
            upddh(ii) = ymp & ymupdd
        Next

        'ファイル一覧作成中・並び替え中・・・・・の表示用　進行状況カウント
        apa = 0
        ' apa counts stages started and apb is their total: four sorts run twice in the loop, plus
        ' four after it, for 12.
        apb = 12
        AppState.ProgressCaption = "ファイル順番設定中"
        AppState.ProgressMessage = ""
        AppState.ProgressDetail = ""
        AppState.ProgressCountText = ""
        l = 0
        ' deftmp sets how many comparisons pass between progress stars. Example: 100 items gives
        ' 10000 / 32 = 312.5, Int makes it 312, so a star appears every 313 comparisons. One sort
        ' of 100 entries makes 100 × 99 = 9900 comparisons, which gives about 31 stars. Below 6
        ' items the value is 0, so it is raised to 1.
        deftmp = Int(AppState.TargetItems.Length ^ 2 / 32)
        If deftmp <= 0 Then deftmp = 1
        For ii = 0 To AppState.TargetPaths.Length - 1 Step 1
            num(ii) = ii
        Next

        ReDim numold(AppState.TargetPaths.Length - 1)
        ' numold starts as the identity order, so the first-pass size sort ranks from the original
        ' entry order.
        numold = num.Clone

        ' flg allows exactly two passes. The first pass sets it False and loops again, and the
        ' second pass exits.
        flg = True
        Do
            ' Each stage pauses 100 ms, advances the counter and pumps messages before its sort
            ' begins.
            Thread.Sleep(100)
            apa = apa + 1
            AppState.ProgressCountText = apa & "/" & apb
            AppState.ProgressMessage = "フォルダ順並び替え"
            AppState.ProgressWindow.UpdateElapsedTime()
            Application.DoEvents()
            ' Bubble sort: n outer passes of n − 1 adjacent comparisons with no early exit, so
            ' every sort costs n(n − 1) comparisons. Swapping only on strictly smaller keys keeps
            ' equal keys in their incoming order. With one entry the inner loop never runs.
            For ii = 0 To AppState.TargetPaths.Length - 1

                For jj = 0 To AppState.TargetPaths.Length - 1 - 1
                    If disph(num(jj + 1)) < disph(num(jj)) Then
                        tmp = num(jj)
                        jidou = num(jj + 1)
                        num(jj + 1) = tmp
                        num(jj) = jidou
                    End If
                    ' l is shared by every stage and never reset between them, so star timing
                    ' carries over from one sort to the next.
                    l = l + 1
                    If l > deftmp Then
                        l = 0
                        AppState.ProgressMessage = AppState.ProgressMessage & "*"
                        AppState.ProgressWindow.UpdateElapsedTime()
                        Application.DoEvents()
                    End If
                Next
            Next
            For ii = 0 To AppState.TargetPaths.Length - 1
                ' TargetSortOrders(ii) receives the index of the entry at rank ii, not the rank of entry ii.
                AppState.TargetSortOrders(ii).FullPathOrder = num(ii)
            Next
            Thread.Sleep(100)
            apa = apa + 1
            AppState.ProgressCountText = apa & "/" & apb
            AppState.ProgressMessage = "ファイル順並び替え"
            AppState.ProgressWindow.UpdateElapsedTime()
            Application.DoEvents()
            ' The name sort continues from the path order, so entries with equal names stay in
            ' path order.
            For ii = 0 To AppState.TargetPaths.Length - 1

                For jj = 0 To AppState.TargetPaths.Length - 1 - 1
                    If nameh(num(jj + 1)) < nameh(num(jj)) Then
                        tmp = num(jj)
                        jidou = num(jj + 1)
                        num(jj + 1) = tmp
                        num(jj) = jidou
                    End If
                    l = l + 1
                    If l > deftmp Then
                        l = 0
                        AppState.ProgressMessage = AppState.ProgressMessage & "*"
                        AppState.ProgressWindow.UpdateElapsedTime()
                        Application.DoEvents()
                    End If
                Next
            Next
            For ii = 0 To AppState.TargetPaths.Length - 1
                AppState.TargetSortOrders(ii).FileNameOrder = num(ii)
            Next
            Thread.Sleep(100)
            apa = apa + 1
            AppState.ProgressCountText = apa & "/" & apb
            AppState.ProgressMessage = "ファイルサイズ順並び替え"
            AppState.ProgressWindow.UpdateElapsedTime()
            Application.DoEvents()
            ' The size sort restarts from numold instead of the name order. That is the identity
            ' order on the first pass and the first-pass extension order on the second.
            For ii = 0 To AppState.TargetPaths.Length - 1
                num(ii) = numold(ii)
            Next
            For ii = 0 To AppState.TargetPaths.Length - 1

                For jj = 0 To AppState.TargetPaths.Length - 1 - 1
                    If AppState.TargetItems(num(jj + 1)).Bytes < AppState.TargetItems(num(jj)).Bytes Then
                        tmp = num(jj)
                        jidou = num(jj + 1)
                        num(jj + 1) = tmp
                        num(jj) = jidou
                    End If
                    l = l + 1
                    If l > deftmp Then
                        l = 0
                        AppState.ProgressMessage = AppState.ProgressMessage & "*"
                        AppState.ProgressWindow.UpdateElapsedTime()
                        Application.DoEvents()
                    End If
                Next
            Next
            For ii = 0 To AppState.TargetPaths.Length - 1
                AppState.TargetSortOrders(ii).SizeOrder = num(ii)
            Next
            Thread.Sleep(100)
            apa = apa + 1
            AppState.ProgressCountText = apa & "/" & apb
            AppState.ProgressMessage = "拡張子順並び替え"
            AppState.ProgressWindow.UpdateElapsedTime()
            Application.DoEvents()
            For ii = 0 To AppState.TargetPaths.Length - 1

                ' The extension sort continues from the size order. It swaps when the later entry
                ' has a smaller extension, or the same extension and a smaller name, so entries
                ' tied on both keep their size order.
                For jj = 0 To AppState.TargetPaths.Length - 1 - 1
                    mae = num(jj)
                    ato = num(jj + 1)

                    If extenh(ato) < extenh(mae) Then
                        GoTo AAA0
                    End If
                    If extenh(ato) = extenh(mae) AndAlso nameh(ato) < nameh(mae) Then GoTo AAA0
                    GoTo BBB1
AAA0:
                    tmp = num(jj)
                    jidou = num(jj + 1)
                    num(jj + 1) = tmp
                    num(jj) = jidou
BBB1:
                    l = l + 1
                    If l > deftmp Then
                        l = 0
                        AppState.ProgressMessage = AppState.ProgressMessage & "*"
                        AppState.ProgressWindow.UpdateElapsedTime()
                        Application.DoEvents()
                    End If
                Next
            Next
            For ii = 0 To AppState.TargetPaths.Length - 1
                AppState.TargetSortOrders(ii).ExtensionOrder = num(ii)
            Next

            ' Saves the extension order. On the second pass the path sort starts from it, because
            ' num still holds it when the loop repeats.
            numold = num.Clone
            If flg = False Then
                Exit Do
            Else
                flg = False
            End If

        Loop

        Thread.Sleep(100)
        apa = apa + 1
        AppState.ProgressCountText = apa & "/" & apb
        AppState.ProgressMessage = "作成順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        Application.DoEvents()
        ' After the loop, num and numold both hold the second-pass extension order, so the created
        ' sort starts from that order.
        For ii = 0 To AppState.TargetPaths.Length - 1

            For jj = 0 To AppState.TargetPaths.Length - 1 - 1
                If namej(num(jj + 1)) < namej(num(jj)) Then
                    tmp = num(jj)
                    jidou = num(jj + 1)
                    num(jj + 1) = tmp
                    num(jj) = jidou
                End If
                l = l + 1
                If l > deftmp Then
                    l = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    Application.DoEvents()
                End If
            Next
        Next
        For ii = 0 To AppState.TargetPaths.Length - 1
            AppState.TargetSortOrders(ii).CreatedOrder = num(ii)
        Next

        Thread.Sleep(100)
        apa = apa + 1
        AppState.ProgressCountText = apa & "/" & apb
        AppState.ProgressMessage = "更新順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        Application.DoEvents()
        For ii = 0 To AppState.TargetPaths.Length - 1
            ' The updated sort restarts from numold, which is the same order the created sort
            ' started from.
            num(ii) = numold(ii)
        Next
        For ii = 0 To AppState.TargetPaths.Length - 1

            For jj = 0 To AppState.TargetPaths.Length - 1 - 1
                If upddh(num(jj + 1)) < upddh(num(jj)) Then
                    tmp = num(jj)
                    jidou = num(jj + 1)
                    num(jj + 1) = tmp
                    num(jj) = jidou
                End If
                l = l + 1
                If l > deftmp Then
                    l = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    Application.DoEvents()
                End If
            Next
        Next
        For ii = 0 To AppState.TargetPaths.Length - 1
            AppState.TargetSortOrders(ii).UpdatedOrder = num(ii)
        Next

        Thread.Sleep(100)
        apa = apa + 1
        AppState.ProgressCountText = apa & "/" & apb
        AppState.ProgressMessage = "階層順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        Application.DoEvents()
        For ii = 0 To AppState.TargetPaths.Length - 1
            ' The depth sort also restarts from the final extension order, so entries at equal
            ' depth keep that order.
            num(ii) = numold(ii)
        Next
        For ii = 0 To AppState.TargetPaths.Length - 1

            For jj = 0 To AppState.TargetPaths.Length - 1 - 1
                ' Depth is compared as a value, not as text.
                If AppState.TargetItems(num(jj + 1)).Depth < AppState.TargetItems(num(jj)).Depth Then
                    tmp = num(jj)
                    jidou = num(jj + 1)
                    num(jj + 1) = tmp
                    num(jj) = jidou
                End If
                l = l + 1
                If l > deftmp Then
                    l = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    Application.DoEvents()
                End If
            Next
        Next
        For ii = 0 To AppState.TargetPaths.Length - 1
            AppState.TargetSortOrders(ii).DepthOrder = num(ii)
        Next

        Thread.Sleep(100)
        apa = apa + 1
        AppState.ProgressCountText = apa & "/" & apb
        AppState.ProgressMessage = "使用回数順並び替え"
        AppState.ProgressWindow.UpdateElapsedTime()
        Application.DoEvents()
        ' The last stage is the twelfth, so the counter reaches 12/12 here.
        For ii = 0 To AppState.TargetPaths.Length - 1
            num(ii) = numold(ii)
        Next
        For ii = 0 To AppState.TargetPaths.Length - 1

            For jj = 0 To AppState.TargetPaths.Length - 1 - 1
                ' Greater-than makes this ranking descending: higher use counts come first, and
                ' equal counts keep the extension order restored from numold.
                If AppState.TargetItems(num(jj + 1)).UseCount > AppState.TargetItems(num(jj)).UseCount Then
                    tmp = num(jj)
                    jidou = num(jj + 1)
                    num(jj + 1) = tmp
                    num(jj) = jidou
                End If
                l = l + 1
                If l > deftmp Then
                    l = 0
                    AppState.ProgressMessage = AppState.ProgressMessage & "*"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    Application.DoEvents()
                End If
            Next
        Next
        For ii = 0 To AppState.TargetPaths.Length - 1
            AppState.TargetSortOrders(ii).UseCountOrder = num(ii)
        Next


    End Sub

End Class
