' Builds the icon list from the link entries and drives the PictureBoxIcon list with the mouse.
' BuildIconList reduces each link's IconLocation to a path and merges duplicates
' case-insensitively into IconItems with use counts. It stores each link's entry index in
' LinkItems.IconIndex, then fills names, thumbnails, sizes and timestamps for the entries. The
' mouse handlers share _mouseDownX, _mouseDownY, _isMouseDown and _isScrollBarDrag, set in
' OnIconListMouseDown, so MouseMove and MouseUp depend on MouseDown having run first. Rows become
' IconItems indexes through GetIconIndexAtRow, a quick second left press runs
' SelectNextLinkUsingIcon, and AnimateIconScroll moves IconScrollOffset smoothly to a target.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Works in two passes: first over LinkItems to collect distinct icon paths, then over
    ''' IconItems to fill display data. The progress window is refreshed and Application.DoEvents is
    ''' called along the way, so the window repaints and other UI events can run while the build is
    ''' in progress.
    ''' </summary>
    Private Sub BuildIconList()

        ' progressCounter is shared by both passes, and the progress text is refreshed once the
        ' counter exceeds this value, that is on every 18th increment.
        Dim progressInterval As Integer = 17

        Dim progressCounter As Integer = 0

        Dim i As Integer
        Dim m As Integer
        Dim displayName As String

        ' The progress window is reset to this pass's caption, with empty message, detail and
        ' count text, before any work starts.
        AppState.ProgressCaption = "使用Icon検索"
        AppState.ProgressMessage = ""
        AppState.ProgressDetail = ""
        AppState.ProgressCountText = ""
        AppState.ProgressWindow.UpdateElapsedTime()  'Iconファイル選択フォーム更新
        ' DoEvents lets the progress window repaint before the long loops start.
        Application.DoEvents()

        '■IconItems(i).UseCount=0  '使用回数なのだが、この段階ではまだ0回
        For i = 0 To AppState.IconItems.Length - 1
            ' Counts and flags are rebuilt from scratch on each run; UseCount is raised again
            ' below for every link that refers to the entry.
            AppState.IconItems(i).UseCount = 0  '使用回数
            AppState.IconItems(i).IsVisualStudioIcon = False
            AppState.IconItems(i).IsChecked = False
        Next

        For i = 0 To AppState.LinkItems.Length - 1
            ' Every link starts out pointing at slot 0, the shared entry for links with no usable
            ' icon path.
            AppState.LinkItems(i).IconIndex = 0
        Next

        ' Slot 0 gets the single-space path, which the second pass recognizes as the undefined
        ' entry; the duplicate search starts at 1, so this slot is never matched by path.
        AppState.IconItems(0).Extension = " "
        AppState.IconItems(0).Path = " "

        For i = 0 To AppState.LinkItems.Length - 1
            Dim matchIndex As Integer = 0
            Dim itemPath As String = AppState.LinkItems(i).IconLocation

            ' IconLocation may carry an icon index after a comma. Without a leading %, a comma at
            ' position 6 or later is cut off, so C:\a\b.dll,3 becomes C:\a\b.dll, while a comma at
            ' positions 1 to 5, as in ",0", empties the path. With a leading %, only the cut at
            ' position 6 or later applies, and a shorter string is kept whole.
            Dim commaPos As Integer = InStr(itemPath, ",", CompareMethod.Text)
            Dim hasPrefix As Boolean = False
            If Mid(itemPath, 1, 1) = "%" Then
                hasPrefix = True 'Prefixありと検出
                If commaPos >= 6 Then
                    'Prefixありの場合
                    itemPath = Strings.Left(itemPath, commaPos - 1)
                End If
            ElseIf commaPos >= 6 Then
                itemPath = Strings.Left(itemPath, commaPos - 1)
            ElseIf commaPos >= 1 Then
                itemPath = ""
            End If

            If itemPath = "" Then '空白文字・名前の場合
                AppState.IconItems(0).UseCount += 1   '空白文字・名前の場合、全てIconItems(0)に集中.
                matchIndex = 0
            Else
                '■指定Icon名が既にIconItemsに登録されているか重複チェック
                Dim found As Boolean = False
                ' _lastIconIndex is the highest used index of IconItems, and this method only
                ' increases it.
                For m = 1 To _lastIconIndex
                    ' Both sides are lowercased, so paths that differ only in letter case share
                    ' one entry; empty cached paths are skipped.
                    Dim cachedPath As String = AppState.IconItems(m).Path
                    If cachedPath <> "" Then
                        If itemPath.ToLower = cachedPath.ToLower Then
                            AppState.IconItems(m).UseCount += 1 'Iconファイル使用回数, Ver2.0.1.1で修正.
                            matchIndex = m    '重複している場合の リスト番号
                            found = True    '配列からIcon名称重複を見つけた場合、True
                            ' Setting m to the upper bound ends the For after this pass, so the
                            ' search stops at the first match.
                            m = _lastIconIndex
                        End If
                    End If
                Next
                '■Icon名が重複していない場合はIconItemsに登録
                If found = False Then
                    ' A new slot is appended. ReDim Preserve keeps the earlier entries, and the
                    ' new element starts with default fields, so UseCount becomes 1 and
                    ' HasPercentPrefix stays False unless the next lines set it.
                    _lastIconIndex += 1
                    ReDim Preserve AppState.IconItems(_lastIconIndex) '※indexカウンタ対策で0から
                    AppState.IconItems(_lastIconIndex).Path = itemPath
                    AppState.IconItems(_lastIconIndex).UseCount += 1
                    matchIndex = _lastIconIndex
                    If hasPrefix = True Then AppState.IconItems(_lastIconIndex).HasPercentPrefix = True
                    AppState.ProgressMessage = itemPath
                    ' The count text shows the newest slot and the link position, for example +5
                    ' (12/40).
                    AppState.ProgressCountText = "+" & _lastIconIndex
                    AppState.ProgressCountText &= " (" & i & "/" & AppState.LinkItems.Length & ")"

                    AppState.ProgressWindow.UpdateElapsedTime()
                    Application.DoEvents()
                End If
            End If

            ' IconIndex holds the IconItems index of this link, or 0 for an empty path.
            ' SelectNextLinkUsingIcon searches on it.
            AppState.LinkItems(i).IconIndex = matchIndex
            ' Phase 1 progress: with an interval of 17, the text is refreshed on the 18th, 36th
            ' and later links, and the trailing /1 marks this pass.
            progressCounter += 1
            If progressCounter > progressInterval Then
                progressCounter = 0
                AppState.ProgressMessage = itemPath
                AppState.ProgressCountText = "+" & _lastIconIndex
                AppState.ProgressCountText &= " (" & i & "/" & AppState.LinkItems.Length & ") /1"
                AppState.ProgressWindow.UpdateElapsedTime()
                Application.DoEvents()
            End If

        Next i

        '■IconItems(i).Nameを仮設定. Iconのサムネールも取得.
        displayName = ""
        ' Each entry falls into one of four cases by its path: the single-space undefined slot, a
        ' %-prefixed path, an existing file or folder, or anything else.
        For i = 0 To AppState.IconItems.Length - 1
            Dim targetPath As String = AppState.IconItems(i).Path
            ' Paths of at least 13 characters containing both "Visual" and "Studio" from the
            ' third character on, in any case, are flagged. The mouse-up handler treats them
            ' as having no element when _ignoreVsIcons is set.
            If Len(targetPath) >= 13 Then
                If InStr(targetPath, "Visual", CompareMethod.Text) >= 3 Then
                    If InStr(targetPath, "Studio", CompareMethod.Text) >= 3 Then
                        AppState.IconItems(i).IsVisualStudioIcon = True
                    End If
                End If
            End If

            ' Slot 0 lands here. It gets the placeholder image, a fixed name and zero timestamps,
            ' and Exists False makes the mouse-up handler treat it as having no element.
            If targetPath = " " Then
                AppState.IconItems(i).Exists = False '「 」はIconファイル存在しないと判別
                AppState.IconItems(i).Name = "不定"
                AppState.IconItems(i).Thumbnail = UndefinedIconImage.Clone
                AppState.IconItems(i).Extension = " "
                AppState.IconItems(i).CreatedText = "00/01/01 00:00:00"
                AppState.IconItems(i).ModifiedText = "00/01/01 00:00:00"
                displayName = "不定"
            ElseIf Mid(targetPath, 1, 1) = "%" Then 'Prefix「%」あり, Native操作で記述されたPathであり.
                AppState.IconItems(i).Exists = True 'Native操作で記述されたものとして扱う.
                AppState.IconItems(i).Extension = "%"  'Native操作アイテム.
                AppState.IconItems(i).CreatedText = "00/01/01 00:00:00"
                AppState.IconItems(i).ModifiedText = "00/01/01 00:00:00"

                If AppState.IconItems(i).HasPercentPrefix = True Then   'HasPercentPrefix,PreFix「%」ありフラグ
                    ' The name starts after the second %, searched from the third character. For
                    ' %SystemRoot%\system32\shell32.dll the second % is at 12, Mid gives
                    ' \system32\shell32.dll, and GetFileName on c:\system32\shell32.dll yields
                    ' shell32.dll.
                    Dim nameStart As Integer = InStr(3, targetPath, "%", CompareMethod.Text) 'Native操作アイテム名称の開始Index
                    Dim nativeName As String = Mid(targetPath, nameStart + 1, Len(targetPath) - nameStart)  'Native操作アイテム名称 (%の次の文字から)
                    nativeName = System.IO.Path.GetFileName("c:" & nativeName)    'Native操作アイテムの名 (Name+拡張子)

                    AppState.IconItems(i).Name = nativeName  'Native操作アイテム名
                    AppState.IconItems(i).Extension = "%"     'Native操作アイテム
                    ' The thumbnail is requested with the full %-prefixed path; GetFileIcon falls
                    ' back to DefaultIcon if extraction throws.
                    AppState.IconItems(i).Thumbnail = GetFileIcon(targetPath)    'アイコン取得
                    displayName = nativeName
                End If
            Else
                ' Files fill size and extension, then fall into Update. Folders jump from
                ' NotFile back to Update. In both cases Exists becomes True, and anything else
                ' gets placeholder values.
                If Not System.IO.File.Exists(targetPath) Then 'Iconファイルかどうか. Ver2.0.1.5の対策で.
                    '■Iconファイルでは無い場合.
                    GoTo NotFile
                End If

                ' Only an existing file reaches this point; its size is stored both raw in Bytes
                ' and as FormatFileSize text.
                AppState.IconItems(i).Thumbnail = GetFileIcon(targetPath)    'アイコン取得
                Dim mysize As Int64 = 0
                mysize = FileLen(targetPath)
                AppState.IconItems(i).Bytes = mysize
                AppState.IconItems(i).SizeText = FormatFileSize(mysize)

                Dim extension As String = System.IO.Path.GetExtension(targetPath)
                ' A file without an extension gets a single space, so Extension is never empty.
                If extension = "" Then extension = " "

                AppState.IconItems(i).Extension = extension 'ファイル拡張子

Update:
                ' This tail is shared by files and folders. Folders arrive by GoTo Update from
                ' NotFile with their own Bytes, SizeText, thumbnail and Extension already set.
                AppState.IconItems(i).Exists = True 'Iconファイルとして取り扱う.  '■
                AppState.IconItems(i).Name = System.IO.Path.GetFileNameWithoutExtension(targetPath)
                displayName = System.IO.Path.GetFileNameWithoutExtension(targetPath)
                AppState.IconItems(i).Depth = CountPathSeparators(targetPath)  'ターゲットPath = targetPath

                Dim fd As System.DateTime
                ' Timestamps are read from the file system and turned into text by
                ' FormatTimestamp; placeholder entries use the fixed zero text instead.
                fd = System.IO.File.GetCreationTime(targetPath)
                AppState.IconItems(i).CreatedText = FormatTimestamp(fd)             'ファイル作成日付
                fd = System.IO.File.GetLastWriteTime(targetPath)
                AppState.IconItems(i).ModifiedText = FormatTimestamp(fd)             'ファイル更新日付

                If AppState.IconItems(i).HasPercentPrefix = True Then   'HasPercentPrefix,PreFix「%」ありフラグ
                    Dim nameStart2 As Integer = InStr(3, targetPath, "%", CompareMethod.Text) 'Native操作アイテム名称の開始Index
                    Dim nativeName2 As String = Mid(targetPath, nameStart2 + 1, Len(targetPath) - nameStart2)  'Native操作アイテム名称 (%の次の文字から)
                    nativeName2 = System.IO.Path.GetFileNameWithoutExtension("c:" & nativeName2)    'Native操作アイテムの名 (拡張子は無し)
                    AppState.IconItems(i).Name = nativeName2  'Native操作アイテム名(拡張子は無し)
                    AppState.IconItems(i).Extension = "%"     'Native操作アイテムの場合は、Extension="%"
                    displayName = nativeName2
                End If
                ' Jumps past the NotFile block, which would otherwise run next in sequence.
                GoTo SkipUpdate

NotFile: 'Ver2.0.1.5の対策. 指定Nameは有効なIcon格納フォルダ以外を指定していた.
                ' A folder gets size 0, a dash as SizeText, the folder resource image and
                ' Extension Dir. It then rejoins the file path at Update for name, depth and
                ' timestamps.
                If System.IO.Directory.Exists(targetPath) Then
                    '■フォルダの場合.
                    AppState.IconItems(i).Bytes = 0
                    AppState.IconItems(i).SizeText = "-"
                    AppState.IconItems(i).Thumbnail = My.Resources.FolderIcon.Clone
                    AppState.IconItems(i).Extension = "Dir"
                    GoTo Update
                End If

                If Not System.IO.File.Exists(targetPath) Then
                    '■何者でも無い. 存在しない場合
                    AppState.IconItems(i).Exists = False
                    AppState.IconItems(i).Name = " "
                    AppState.IconItems(i).Thumbnail = DefaultIcon.Clone
                    AppState.IconItems(i).Extension = " "
                    AppState.IconItems(i).CreatedText = "00/01/01 00:00:00"
                    AppState.IconItems(i).ModifiedText = "00/01/01 00:00:00"

                    displayName = " "
                    ' A name is shown only when the path contains a backslash; otherwise Name and
                    ' displayName stay a single space.
                    If targetPath <> "" Then
                        If InStr(targetPath, "\") >= 1 Then
                            AppState.IconItems(i).Name = System.IO.Path.GetFileName(targetPath)
                            displayName = System.IO.Path.GetFileName(targetPath)
                        End If
                    End If
                End If
            End If

SkipUpdate:

            ' Names of up to 16 characters fit on one line, and longer ones are split in the
            ' middle with CRLF. CInt rounds half to even, so 17 characters give half 8 and lines
            ' of 8 and 9 characters, while 20 give 10 and 10.
            If Len(displayName) <= 16 Then
                AppState.IconItems(i).WrappedName = displayName
            Else
                Dim half As Integer = CInt(Len(displayName) / 2)  '文字列長さと、Label長さの関係から、改行位置を変更
                AppState.IconItems(i).WrappedName = Mid(displayName, 1, half) & vbCrLf & Mid(displayName, half + 1, Len(displayName) - half)
            End If

            progressCounter += 1
            ' Phase 2 progress uses the same counter, carried over from the first pass, and /2
            ' marks this pass.
            If progressCounter > progressInterval Then
                progressCounter = 0
                AppState.ProgressMessage = targetPath
                AppState.ProgressCountText = ""
                AppState.ProgressCountText &= " (" & i & "/" & AppState.IconItems.Length & ") /2"
                AppState.ProgressWindow.UpdateElapsedTime()
                Application.DoEvents()
            End If
        Next i


    End Sub


    ''' <summary>
    ''' Returns a new Bitmap of the icon associated with filePath. Any text from the first comma on
    ''' is removed first, so shell32.dll,4 is looked up as shell32.dll. If extraction throws, a
    ''' clone of DefaultIcon is used instead. The image is redrawn into a new Bitmap of the same
    ''' size and the intermediate bitmap is disposed, so the caller receives a bitmap of its own.
    ''' </summary>
    Public Function GetFileIcon(ByVal filePath As String) As Bitmap
        Dim ic As Icon
        Dim source As Bitmap, result As Bitmap
        Dim g As Graphics

        Dim commaPos As Integer = InStr(filePath, ",", CompareMethod.Text)
        If commaPos >= 1 Then
            filePath = Mid(filePath, 1, commaPos - 1)
        End If

        Try
            ic = System.Drawing.Icon.ExtractAssociatedIcon(filePath)
            source = ic.ToBitmap()
            ' The Icon is disposed as soon as it has been converted to a bitmap.
            ic.Dispose()
        Catch ex As System.Exception
            source = DefaultIcon.Clone() 'エラー時は既定のアイコン
        End Try

        result = New Bitmap(source.Width, source.Height)
        g = Graphics.FromImage(result)
        g.DrawImage(source, 0, 0, source.Width, source.Height)
        g.Dispose()
        source.Dispose()

        Return result


    End Function


    ''' <summary>
    ''' Moves IconScrollOffset from startPos to endPos, repainting PictureBoxIcon after each step,
    ''' and always finishes by setting the offset to endPos exactly. IconScrollAnimating is True
    ''' only while a move is in progress, and equal positions skip straight to the final assignment.
    ''' </summary>
    Public Sub AnimateIconScroll(ByVal startPos As Integer, ByVal endPos As Integer) '現在位置から移動先位置までスクロールする。

        If startPos <> endPos Then
            Dim stepSize As Single = 1
            Dim initialStep As Integer

            If startPos > endPos Then stepSize = -1
            ' initialStep keeps the direction, +1 or -1, for the sign check at the bottom of the
            ' loop.
            initialStep = stepSize

            AppState.IconScrollOffset = startPos
            AppState.IconScrollAnimating = True

            ' When InstantScroll is set, the animation is skipped and the position jumps straight
            ' to endPos.
            If AppState.InstantScroll = True Then 'ZoomHGT時の処理
                GoTo GETEND
            End If

            ' CheckBoxスクロール is shown yellow during the animation and reset at GETEND.
            CheckBoxスクロール.BackColor = Color.Yellow '■
            CheckBoxスクロール.Refresh()

            ' With Step 0 the counter never advances, so the loop leaves only through the two Exit
            ' For checks.
            For xo As Integer = 1 To 2 Step 0
                AppState.IconScrollOffset += stepSize
                Dim distance As Integer = Math.Abs(AppState.IconScrollOffset - endPos)
                ' Each step is the distance to the target raised to the power 0.9 and divided by
                ' 4, so the move slows as it nears endPos: 1000 pixels away gives about 125, and
                ' 100 away gives about 16. Steps smaller than 1 are raised to 1 so the move keeps
                ' progressing.
                stepSize = Math.Sign(stepSize) * Math.Pow(distance, 0.9) / 4
                If 0 < stepSize And stepSize < 1 Then stepSize = 1
                If 0 > stepSize And stepSize > -1 Then stepSize = -1

                ' Large steps drop to a fixed ceiling by band: a step between 250 and 800 becomes
                ' 250, one between 800 and 1600 becomes 800, and so on up to 6400.
                If Math.Abs(stepSize) > 6400 Then
                    stepSize = 6400 * Math.Sign(stepSize)
                ElseIf Math.Abs(stepSize) > 3200 Then
                    stepSize = 3200 * Math.Sign(stepSize)
                ElseIf Math.Abs(stepSize) > 1600 Then
                    stepSize = 1600 * Math.Sign(stepSize)
                ElseIf Math.Abs(stepSize) > 800 Then
                    stepSize = 800 * Math.Sign(stepSize)
                ElseIf Math.Abs(stepSize) > 250 Then
                    stepSize = 250 * Math.Sign(stepSize)
                End If

                PictureBoxIcon.Refresh()

                ' The computed step is 0 only when the offset sits exactly on endPos.
                If stepSize = 0 Then Exit For '移動値が0の場合、FOR文終了
                If Math.Sign(stepSize) <> Math.Sign(initialStep) Then Exit For '最初の移動値と、今回の移動値の正負が異なる場合、繰り返し終了.
            Next xo
        End If

' Reached directly when InstantScroll is set or startPos equals endPos, and otherwise after the
' loop; the exact endPos assignment removes any difference the steps left.
GETEND:
        AppState.IconScrollAnimating = False '■終端位置への移動フラグ
        AppState.IconScrollOffset = endPos '最終的に到達するべき位置
        PictureBoxIcon.Refresh()

        CheckBoxスクロール.BackColor = Control.DefaultBackColor '■
        CheckBoxスクロール.Refresh()
    End Sub

    ''' <summary>
    ''' Maps a display row to an IconItems index through the IconSortOrders entry for that row,
    ''' reading the order field that matches the current IconSortMode. The Integer result is
    ''' returned as Object, and callers assign it to IconSelectedIndex.
    ''' </summary>
    Public Function GetIconIndexAtRow(ByVal index As Integer) As Object
        Dim sortValue As Integer

        ' IconSortMode chooses the field used as the sort key. Any value not listed, such as 7 or
        ' 8, returns 0.
        Select Case AppState.IconSortMode
            Case 1
                sortValue = AppState.IconSortOrders(index).FileNameOrder
            Case 0
                sortValue = AppState.IconSortOrders(index).FullPathOrder
            Case 2
                sortValue = AppState.IconSortOrders(index).ExtensionOrder
            Case 3
                sortValue = AppState.IconSortOrders(index).UpdatedOrder
            Case 4
                sortValue = AppState.IconSortOrders(index).CreatedOrder
            Case 5
                sortValue = AppState.IconSortOrders(index).DepthOrder
            Case 6
                sortValue = AppState.IconSortOrders(index).UseCountOrder
            Case 9
                sortValue = AppState.IconSortOrders(index).SizeOrder
        End Select

        Return sortValue
    End Function


    ''' <summary>
    ''' Finds the next link whose IconIndex equals IconSelectedIndex, starting at the Static cursor
    ''' and wrapping around, then scrolls the link list to that link's row. The cursor keeps its
    ''' value between calls and moves past each hit, so repeated calls step through every link that
    ''' uses the icon in turn. With no match it beeps and leaves the selection unchanged.
    ''' </summary>
    Private Sub SelectNextLinkUsingIcon()

        Static _searchCursor As Integer = 0
        Dim previousPos As Integer

        Dim value As Integer, rowIndex As Integer
        Dim row As Integer
        Dim foundIndex As Integer
        Dim candidate As Integer
        Dim n As Integer
        Dim itemValue As Integer
        Dim target As Integer

        target = AppState.IconSelectedIndex
        foundIndex = -1
        For n = 0 To AppState.LinkItems.Length - 1
            candidate = n + _searchCursor
            ' Wraps the candidate back into range: with 5 links and cursor 3, n = 2 gives 5, which
            ' becomes 0.
            Do While candidate > AppState.LinkItems.Length - 1
                candidate -= AppState.LinkItems.Length
            Loop

            itemValue = AppState.LinkItems(candidate).IconIndex
            If itemValue = target Then
                foundIndex = candidate
                ' The cursor moves one past the hit and wraps to 0 after the last link; setting n
                ' to 100000 ends the search.
                _searchCursor = candidate + 1
                If _searchCursor > AppState.LinkItems.Length - 1 Then _searchCursor = 0
                n = 100000
            End If
        Next n

        If foundIndex < 0 Then
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Beep)
            Exit Sub
        End If

        ' The link's display row is found through GetLinkIndexAtRow; if no row maps to it,
        ' rowIndex keeps its initial value of 0.
        For row = 0 To AppState.LinkItems.Length - 1
            value = GetLinkIndexAtRow(row)
            If value = foundIndex Then
                rowIndex = row
                row = 100000
            End If
        Next row

        ' The old offset is read before LinkScrollOffset is overwritten, so AnimateLinkScroll gets
        ' the true start; the target is the top of the row, the row number times LinkRowHeight.
        previousPos = AppState.LinkScrollOffset '現在の位置
        AppState.LinkSelectedIndex = foundIndex
        AppState.LinkSelectedRow = rowIndex
        AppState.LinkScrollOffset = rowIndex * AppState.LinkRowHeight
        value = AppState.LinkScrollOffset
        AnimateLinkScroll(previousPos, value)

        RefreshPathStatus()

    End Sub

    ''' <summary>
    ''' Records the press position, resets the drag flags that MouseMove and MouseUp read, and stops
    ''' any link-list scroll. A left press counts as a scroll-bar drag when it falls in the
    ''' right-hand _scrollBarWidth strip, and a second left press within 500 ms starts
    ''' SelectNextLinkUsingIcon. A right press stops the icon list's scroll and selects the row
    ''' under the pointer at once.
    ''' </summary>
    Private Sub OnIconListMouseDown(sender As Object, e As MouseEventArgs) Handles PictureBoxIcon.MouseDown

        _mouseDownX = e.X
        _mouseDownY = e.Y
        ' IsBusy and the scroll-bar drag flag are cleared on every press; MouseUp sets IsBusy
        ' again when a drag leaves the list moving.
        AppState.IsBusy = False
        _isScrollBarDrag = False

        _isMouseDown = True 'ボタンアップ時のフラグ設定

        '■位置の最終確認用Timer起動中止.
        If AppState.LinkScrollSpeed <> 0 Then
            ' Rounds LinkScrollOffset down to a whole multiple of LinkRowHeight, so 250 with 100 becomes
            ' 200.
            AppState.LinkScrollOffset = Int(AppState.LinkScrollOffset / AppState.LinkRowHeight) * AppState.LinkRowHeight
            AppState.LinkScrollSpeed = 0
            PictureBoxLink.Refresh()
        End If

        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.X > PictureBoxIcon.Width - _scrollBarWidth Then _isScrollBarDrag = True

            '■Folder/File名検索用に前回クリックからの経過時間を判定
            Static _lastClickTime2 As DateTime = DateAdd(DateInterval.Minute, -1, Now)
            ' The Static start value of one minute ago keeps the very first press from counting as
            ' a double press.
            Dim clickTime As DateTime = Now
            ' Milliseconds since midnight; a difference that crosses midnight is taken a day on.
            Dim ms1 As Int64 = _lastClickTime2.Millisecond + _lastClickTime2.Second * (1000) + _lastClickTime2.Minute * (1000 * 60) + _lastClickTime2.Hour * (1000 * 3600)
            Dim ms2 As Int64 = clickTime.Millisecond + clickTime.Second * (1000) + clickTime.Minute * (1000 * 60) + clickTime.Hour * (1000 * 3600)
            Dim elapsed As Int64 = (ms2 - ms1 + 86400000) Mod 86400000
            _lastClickTime2 = clickTime
            If elapsed < 500 Then 'ミリ秒500を使用. 0.5秒以内ならFile/Folder名検索
                SelectNextLinkUsingIcon() 'File名auto search
            End If

            '■Scroll速度制限
            If Math.Abs(AppState.IconScrollSpeed) > 10 Then AppState.IconScrollSpeed = 10 * Math.Sign(AppState.IconScrollSpeed)

        End If

        If e.Button = Windows.Forms.MouseButtons.Right Then
            '■強制的にTargetAndIconRowHeight単位にアジャスト
            If AppState.IconScrollSpeed <> 0 Then
                ' Truncates to a row boundary. With TargetAndIconRowHeight 40, IconScrollOffset 130 becomes 120.
                AppState.IconScrollOffset = Int(AppState.IconScrollOffset / AppState.TargetAndIconRowHeight) * AppState.TargetAndIconRowHeight
                AppState.IconScrollSpeed = 0
            End If

            If AppState.IconScrollSpeed = 0 Then
                'IconScrollSpeed=0:自然画面スクロールしていない状態
                Dim row As Integer = Int((AppState.IconScrollOffset + _mouseDownY) / AppState.TargetAndIconRowHeight)     'Yフレームビットマップサイズで割り算したindex
                If row < 0 Then row = 0
                If row > AppState.IconItems.Length - 1 Then row = AppState.IconItems.Length - 1 '■

                AppState.IconSelectedRow = row
                ' The row becomes an IconItems index through the current sort order.
                AppState.IconSelectedIndex = GetIconIndexAtRow(row)

                PictureBoxIcon.Refresh()
                RefreshPathStatus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Panel全体 AutoScroll is turned off while the pointer is over the icon list, and
    ''' PointerOverIconList stays set until MouseLeave clears it.
    ''' </summary>
    Private Sub OnIconListMouseEnter(sender As Object, e As EventArgs) Handles PictureBoxIcon.MouseEnter
        Panel全体.AutoScroll = False
        Panel全体.Refresh()
        AppState.PointerOverIconList = True
        ' Focus lets mouse wheel events reach PictureBoxIcon.
        PictureBoxIcon.Focus() '■MOUSEホイールstop問題対策
    End Sub

    Private Sub OnIconListMouseLeave(sender As Object, e As EventArgs) Handles PictureBoxIcon.MouseLeave
        AppState.PointerOverIconList = False
    End Sub

    ''' <summary>
    ''' Acts only during a left-button drag and only when IsReloadingLists is not set. A drag that
    ''' began in the scroll-bar strip jumps the list when InstantScroll is on; any other vertical
    ''' drag turns the distance from the press point into IconScrollSpeed.
    ''' </summary>
    Private Sub OnIconListMouseMove(sender As Object, e As MouseEventArgs) Handles PictureBoxIcon.MouseMove
        Dim gy As Integer
        gy = e.Y

        If Not AppState.IsReloadingLists Then

            If e.Button = Windows.Forms.MouseButtons.Left Then
                '■ Left Button

                If _isScrollBarDrag Then 'Scrollers
                    ' The jump runs only while the press recorded by MouseDown is still active and
                    ' InstantScroll is on; in the other mode MouseUp performs the jump on release.
                    If _isMouseDown = True And AppState.InstantScroll = True Then
                        ' Maps the Y position across the box to a list position. Height 400, Y
                        ' 100, 50 entries and TargetAndIconRowHeight 40 give 500, rounded down to 480.
                        Dim targetPos As Integer = CInt((e.Y / PictureBoxIcon.Height * AppState.IconItems.Length * AppState.TargetAndIconRowHeight))
                        targetPos = Int(targetPos / AppState.TargetAndIconRowHeight) * AppState.TargetAndIconRowHeight

                        If targetPos < 0 Then targetPos = 0
                        ' The upper limit keeps the offset at least three rows short of the list
                        ' length, so 50 entries of height 40 cap it at 1880.
                        If targetPos > (AppState.IconItems.Length - 3) * AppState.TargetAndIconRowHeight Then targetPos = (AppState.IconItems.Length - 3) * AppState.TargetAndIconRowHeight

                        Dim ms1 As Integer = AppState.IconScrollOffset
                        Dim ms2 As Integer = targetPos
                        AnimateIconScroll(ms1, ms2) '■
                        Exit Sub
                    End If
                ElseIf _mouseDownY - gy <> 0 Then
                    '■
                    Dim speedFactor As Integer = 1
                    If Math.Abs(_mouseDownY - gy) > 250 Then speedFactor = 32 'Deli2.0.1.5
                    ' Drag distance is divided by 8, so moving up 80 pixels gives IconScrollSpeed 10.
                    ' Beyond 250 pixels the result is 32 times larger and then clamped to
                    ' MaxScrollSpeed.
                    AppState.IconScrollSpeed = -(gy - _mouseDownY) / 2 / 4 * speedFactor

                    If AppState.IconScrollSpeed > AppState.MaxScrollSpeed Then AppState.IconScrollSpeed = AppState.MaxScrollSpeed
                    If AppState.IconScrollSpeed < -AppState.MaxScrollSpeed Then AppState.IconScrollSpeed = -AppState.MaxScrollSpeed

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Handles a release in three cases. A still click while the list scrolls stops it on the
    ''' nearest row. A release in the scroll-bar strip jumps the list there when InstantScroll is
    ''' off. A still click with no scroll selects the row and may toggle the entry's IsChecked. A
    ''' release after a drag sets IsBusy while the list keeps scrolling.
    ''' </summary>
    Private Sub OnIconListMouseUp(sender As Object, e As MouseEventArgs) Handles PictureBoxIcon.MouseUp

        _isMouseDown = False  'ボタンアップ時にFalse. スクロール中フラグ

        If _mouseDownX = e.X And _mouseDownY = e.Y AndAlso Math.Abs(AppState.IconScrollSpeed) >= 1 Then
            '■スクロールしている時は、スクロール後スクロールを停止.
            If _isSnapping Then Return
            While _isAnimating
                Threading.Thread.Sleep(10)
            End While

            _isSnapping = True
            ' Rounds to the nearest row. With TargetAndIconRowHeight 40, IconScrollOffset 130 becomes 120 and 145
            ' becomes 160.
            AppState.IconScrollOffset = Fix((AppState.IconScrollOffset + AppState.TargetAndIconRowHeight / 2) / AppState.TargetAndIconRowHeight) * AppState.TargetAndIconRowHeight
            AppState.IconScrollSpeed = 0
            PictureBoxIcon.Refresh()
            _isSnapping = False
            Return
        End If

        If e.X > PictureBoxIcon.Width - _scrollBarWidth Then 'スクロールバー領域
            ' With InstantScroll set, the scroll already happened during the drag, so only the
            ' other mode jumps on release.
            If AppState.InstantScroll = False Then
                ' Uses the same mapping and clamp as the InstantScroll path in MouseMove, applied
                ' once on release.
                Dim targetPos As Integer = CInt((e.Y / PictureBoxIcon.Height * AppState.IconItems.Length * AppState.TargetAndIconRowHeight))
                targetPos = Int(targetPos / AppState.TargetAndIconRowHeight) * AppState.TargetAndIconRowHeight

                If targetPos < 0 Then targetPos = 0
                If targetPos > (AppState.IconItems.Length - 3) * AppState.TargetAndIconRowHeight Then targetPos = (AppState.IconItems.Length - 3) * AppState.TargetAndIconRowHeight
                Dim ms1 As Integer = AppState.IconScrollOffset
                Dim ms2 As Integer = targetPos
                AnimateIconScroll(ms1, ms2)
                AppState.IconScrollSpeed = 0
            End If
        ElseIf _mouseDownX = e.X And _mouseDownY = e.Y Then
            If AppState.IconScrollSpeed = 0 Then
                '■IconScrollSpeed=0:自然画面スクロールしていない状態
                Dim previousIndex As Integer = AppState.IconSelectedIndex
                Dim row As Integer = Int((AppState.IconScrollOffset + _mouseDownY) / AppState.TargetAndIconRowHeight)
                If row < 0 Then row = 0
                If row > AppState.IconItems.Length - 1 Then row = AppState.IconItems.Length - 1
                AppState.IconSelectedRow = row
                AppState.IconSelectedIndex = GetIconIndexAtRow(row)

                '■Sliderのレベルで中止（要素を持たないItemを選択した場合）
                Dim noElement As Boolean = False
                ' Any one of these four conditions marks the entry as having no element, which
                ' blocks the toggle below.
                If Not AppState.IconItems(AppState.IconSelectedIndex).Exists Then noElement = True 'アイコン不明(=Icon存在しない。文字列が解釈不能やフォルダはアイコン不明なので要素無し)
                If AppState.IconItems(AppState.IconSelectedIndex).IsShared Then noElement = True 'セパレータ;見た目と異なり、Separatorは要素が無いと判断
                If AppState.IconItems(AppState.IconSelectedIndex).IsVisualStudioIcon And _ignoreVsIcons Then noElement = True 'Visual Studioはアップグレードできないため要素無し. 但し、作成時に設定機能
                If AppState.IconItems(AppState.IconSelectedIndex).UseCount >= 1 Then noElement = True '使用回数1回以上は、要素無しとする.

                ' The zone is 15 units wide, which is 0.6 of TargetAndIconRowHeight. TargetAndIconRowHeight 50
                ' gives a 30-pixel zone starting at _checkBoxLeft.
                Dim sliderUnit As Single = 1 * AppState.TargetAndIconRowHeight / 25 'より小さい値の方が厳しくなる

                '■請求された”Sliderゾーン”の場合
                If noElement Then
                    ' On an entry with no element, a click inside the zone only beeps.
                    If _checkBoxLeft <= _mouseDownX And _mouseDownX <= _checkBoxLeft + 15 * sliderUnit Then
                        My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Beep)
                    End If
                ElseIf previousIndex = AppState.IconSelectedIndex AndAlso AppState.LinkScrollSpeed = 0 AndAlso (_checkBoxLeft <= _mouseDownX And _mouseDownX <= _checkBoxLeft + 15 * sliderUnit) Then 'Slider･phase
                    '■同じDrawer内のアイテム. 2回目選択時、開閉を切替.
                    Dim isOpen As Boolean = AppState.IconItems(AppState.IconSelectedIndex).IsChecked
                    ' Reached only on a second click of the same entry inside the zone while
                    ' LinkScrollSpeed is 0.
                    isOpen = Not isOpen
                    AppState.IconItems(AppState.IconSelectedIndex).IsChecked = isOpen
                    CheckBox消したい.Checked = True
                    UpdateIconCountLabel()
                End If

                PictureBoxIcon.Refresh()

            End If

            ' Reached only when the speed is smaller than 1, because a still click with a speed of
            ' 1 or more returned above; such a speed becomes +1 or -1.
            If AppState.IconScrollSpeed <> 0 Then
                AppState.IconScrollSpeed = Math.Sign(AppState.IconScrollSpeed)
            End If

        Else
            ' After a drag the list is left scrolling, and IsBusy is set.
            If AppState.IconScrollSpeed <> 0 Then
                AppState.IsBusy = True
            End If
        End If


    End Sub

End Class
