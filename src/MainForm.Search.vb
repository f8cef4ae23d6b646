' Searches the link list shown on the form, moves the selection and scroll position to the next
' hit, and can fill the search inputs from the selected link. FindNextMatch walks
' AppState.LinkItems in a circle from where the last hit left off and tests one field chosen by
' AppState.SearchField. It then maps the hit to its display row and animates the scroll there,
' leaving the hit's index in AppState.LinkSelectedIndex, which FillSearchFromSelectedLink and
' RefreshPathStatus read. RefreshPathStatus re-checks on disk whether the selected link's target
' and its folder entry exist, then redraws both picture boxes. Two bitmap helpers copy an image
' and add a white outline around its opaque pixels, ResolveRequiredFiles turns the help file and
' helper executable names into full paths or ends the program, and two small handlers open the
' help file and switch instant scrolling.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private Sub FindNextMatch(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button次を検索.Click
        '検索の実行
        '       検索バーで検索をかけてヒットする行にカーソルを移動
        'この検索は現在表示されているデータのみを対象に検索


        Static _initCounter As Integer = 0
        ' Static, so it keeps its value between clicks: each search starts just after the previous
        ' hit, and repeated clicks cycle through the matches.
        Static _searchStart As Integer = 0
        Dim StartIndex As Integer
        Dim IsHit As Boolean
        Dim EndIndex As Integer
        Dim LinID As Integer
        Dim ItemSize As Integer
        Dim Buf As String
        Dim GroupID As Integer
        Dim dl As String
        Dim Y0 As Integer
        Dim HitLineIndex As Integer

        Dim ValID As Integer

        EndIndex = AppState.TargetSelectedIndex
        StartIndex = -1
        IsHit = False

        ' Tries each item once, starting at _searchStart and wrapping past the end; setting Add to
        ' 100000 in the hit branch ends the loop at the first hit.
        For Add As Integer = 0 To AppState.LinkItems.Length - 1
            ValID = Add + _searchStart
            Do
                ' Wraps the index into range by subtracting the list length; with 10 items,
                ' _searchStart 8 and Add 3 give 11, then 1. Repeated subtraction also copes with a
                ' _searchStart left past the end after the list has become shorter.
                If ValID <= AppState.LinkItems.Length - 1 Then Exit Do
                ValID -= AppState.LinkItems.Length
            Loop
            ' SearchField picks one test per search: 0 name prefix, 1 extension, 2 creation date
            ' range, 3 modification date range, 4 use count, 5 depth, 6 shortcut name, 7
            ' arguments.
            Select Case AppState.SearchField
                Case 0
                    ' Case-insensitive prefix match on the target name; an empty SearchFileName
                    ' has length 0, so Mid gives an empty string and every item matches.
                    ItemSize = Len(AppState.SearchFileName)
                    LinID = AppState.LinkItems(ValID).FolderIndex
                    Buf = AppState.TargetItems(LinID).Name

                    If Len(Buf) >= ItemSize Then
                        If Mid(Buf, 1, ItemSize).ToLower = AppState.SearchFileName.ToLower Then
                            IsHit = True
                        End If
                    End If

                Case 1
                    ItemSize = Len(AppState.SearchExtension)
                    LinID = AppState.LinkItems(ValID).FolderIndex
                    Buf = AppState.TargetItems(LinID).Extension

                    ' An empty extension search finds only targets with no extension; otherwise it
                    ' is a case-insensitive substring match, so "t" hits both "txt" and "bat".
                    If ItemSize = 0 Then
                        If Len(Buf) = 0 Then IsHit = True
                    Else
                        If Len(Buf) >= ItemSize Then
                            GroupID = InStr(Buf.ToLower, AppState.SearchExtension.ToLower, CompareMethod.Text)
                            If GroupID >= 1 Then
                                IsHit = True
                            End If
                        End If
                    End If

                Case 2  '日付,単一
                    dl = AppState.LinkItems(ValID).CreatedText
                    ' The first five characters hold a two-digit year, one separator character and
                    ' a two-digit month, which FillSearchFromSelectedLink reads at positions 1 and
                    ' 4. They are tested against the From and To values by string comparison, so
                    ' the order holds only while both parts have two digits.
                    dl = Mid(dl, 1, 5)
                    If AppState.SearchCreatedFrom <= dl And dl <= AppState.SearchCreatedTo Then
                        IsHit = True
                    End If

                Case 3  '時刻
                    dl = AppState.LinkItems(ValID).ModifiedText
                    ' Same string range test, applied to the modification text and the Modified
                    ' bounds.
                    dl = Mid(dl, 1, 5)
                    If AppState.SearchModifiedFrom <= dl And dl <= AppState.SearchModifiedTo Then
                        IsHit = True
                    End If


                Case 5  '記録レベル(重要度)
                    ' Hit only when the depth equals SearchDepth exactly.
                    GroupID = AppState.LinkItems(ValID).Depth
                    If AppState.SearchDepth = GroupID Then
                        IsHit = True
                    End If

                Case 4  '評価
                    ItemSize = Len(AppState.SearchFileName)
                    LinID = AppState.LinkItems(ValID).FolderIndex
                    Dim str As String = CStr(AppState.TargetItems(LinID).UseCount)
                    ' Rating goes through a string to a Double before it is compared with SearchUseCount.
                    If AppState.SearchUseCount = CDbl(str) Then
                        IsHit = True
                    End If

                Case 6  'メモの検索
                    ItemSize = Len(AppState.SearchShortcutName)

                    dl = AppState.LinkItems(ValID).ShortcutName

                    If Len(dl) >= ItemSize Then
                        ' CompareMethod.Text ignores case; an empty SearchShortcutName makes InStr
                        ' return 1, so every item matches.
                        Y0 = InStr(dl, AppState.SearchShortcutName, CompareMethod.Text)
                        If Y0 >= 1 Then
                            IsHit = True
                        End If
                    End If

                Case 7  'コマンド部の検索ワード
                    ItemSize = Len(AppState.SearchArguments)

                    dl = AppState.LinkItems(ValID).Arguments

                    ' Items with empty Arguments are skipped outright, so an empty search word
                    ' matches only items that have some arguments.
                    If Len(dl) > 0 Then
                        Y0 = InStr(dl, AppState.SearchArguments, CompareMethod.Text)
                        If Y0 >= 1 Then
                            IsHit = True
                        End If
                    End If

            End Select


            If IsHit Then
                StartIndex = ValID
                ' The next search starts one past this hit, wrapping to 0 after the last item.
                _searchStart = ValID + 1
                If _searchStart > AppState.LinkItems.Length - 1 Then _searchStart = 0
                Add = 100000
            End If
        Next


        Dim LineID As Integer
        ' StartIndex stays -1 when no item passed, including when the list is empty; the search
        ' then ends with a beep and leaves selection and scroll as they were.
        If StartIndex < 0 Then
            '該当無し
            My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Beep)

            Exit Sub
        End If

        ' StartIndex is an item index. GetLinkIndexAtRow(row) gives the item index shown at that row,
        ' so this finds the display row to scroll to.
        For Add As Integer = 0 To AppState.LinkItems.Length - 1
            '該当有り
            '見つかった場所と同じ箇所を探す
            HitLineIndex = GetLinkIndexAtRow(Add)
            ' Rows are scanned for the one showing the hit item; if no row shows it, LineID keeps
            ' its default 0 and the view goes to the top.
            If HitLineIndex = StartIndex Then
                '同じものがあった
                LineID = Add
                Add = 100000
            End If
        Next Add

        Dim FocsToIndex As Integer
        Dim BasePOS As Integer

        ' Read before LinkScrollOffset is overwritten, so the scroll animates from the old position to the
        ' new one.
        BasePOS = AppState.LinkScrollOffset
        ' LinkSelectedIndex holds the hit item's index, which FillSearchFromSelectedLink and RefreshPathStatus read
        ' later.
        AppState.LinkSelectedIndex = StartIndex
        ' Row and item index are stored separately because GetLinkIndexAtRow lets the display
        ' order differ from the order of LinkItems.
        AppState.LinkSelectedRow = LineID

        ' Example: a hit on row 3 with LinkRowHeight 20 gives 60.
        AppState.LinkScrollOffset = LineID * AppState.LinkRowHeight

        FocsToIndex = AppState.LinkScrollOffset

        AnimateLinkScroll(BasePOS, FocsToIndex)
        AppState.LinkScrollSpeed = 0
    End Sub

    ''' <summary>
    ''' Copies the fields of the link at LinkSelectedIndex, which FindNextMatch sets, into the
    ''' search inputs so a hit can be adjusted and searched again; the index must point into
    ''' LinkItems.
    ''' </summary>
    Private Sub FillSearchFromSelectedLink(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button選択行からもらう.Click
        'ヒット中の行を編集したいという
        Dim LinID As Integer

        LinID = AppState.LinkItems(AppState.LinkSelectedIndex).FolderIndex
        Dim Str0 As String = AppState.TargetItems(LinID).Name
        Dim Str1 As String = AppState.TargetItems(LinID).Extension
        Dim Str2 As String = AppState.LinkItems(AppState.LinkSelectedIndex).ShortcutName
        Dim Num0 As Integer = AppState.TargetItems(LinID).UseCount

        Dim Num1 As Integer = AppState.LinkItems(AppState.LinkSelectedIndex).Depth

        Dim MRD As String = AppState.LinkItems(AppState.LinkSelectedIndex).CreatedText
        ' The year is the first two characters plus 2000 and the month the fourth and fifth; text
        ' starting with 24, a separator and 05 gives Y 2024 and M 5. Text that Val cannot read
        ' gives 0, so the year becomes 2000.
        Dim Y As Integer = CInt(Val(Mid(MRD, 1, 2)) + 2000)
        Dim M As Integer = CInt(Val(Mid(MRD, 4, 2)))

        MRD = AppState.LinkItems(AppState.LinkSelectedIndex).ModifiedText
        Dim H As Integer = CInt(Val(Mid(MRD, 1, 2)) + 2000)
        Dim N As Integer = CInt(Val(Mid(MRD, 4, 2)))
        ' The year inputs hold 2000 to 2079. A "9x" year is a 1900s one, as in the sorts, so it is
        ' shown as their first year.
        If Y > NumericUpDownK作成年から.Maximum Then Y = NumericUpDownK作成年から.Minimum
        If H > NumericUpDownK更新年から.Maximum Then H = NumericUpDownK更新年から.Minimum

        Dim Str3 As String = AppState.LinkItems(AppState.LinkSelectedIndex).Arguments

        TextBoxKファイル名.Text = Str0
        TextBoxK拡張子.Text = Str1
        TextBoxK短切名.Text = Str2
        ' NumericUpDown.Value throws ArgumentOutOfRangeException outside Minimum..Maximum; only
        ' the years are clamped above, while counts, depth and months are assigned as read.
        NumericUpDownK重複回数.Value = Num0
        NumericUpDownK階層.Value = Num1
        ' From and To get the same year and month, so a later date search covers exactly that
        ' month.
        NumericUpDownK作成年から.Value = Y
        NumericUpDownK作成年まで.Value = Y
        NumericUpDownK作成月から.Value = M
        NumericUpDownK作成月まで.Value = M

        NumericUpDownK更新年から.Value = H
        NumericUpDownK更新年まで.Value = H

        NumericUpDownK更新月から.Value = N
        NumericUpDownK更新月まで.Value = N
        TextBoxKオプション.Text = Str3
    End Sub

    Private Sub RefreshPathStatus()
        '対象がファイルかフォルダーかを識別する
        Dim FCH As Boolean = False
        Dim ID As Integer
        Dim K1 As String = AppState.LinkItems(AppState.LinkSelectedIndex).Target

        ' Only File.Exists is tested, so a link whose target is a directory gets IsTargetFile
        ' False, just like a missing one.
        If Not IO.File.Exists(K1) Then
            'ダイレクトにアクセスするべきファイルは存在しない
            AppState.LinkItems(AppState.LinkSelectedIndex).IsTargetFile = False
            FCH = True
        Else
            AppState.LinkItems(AppState.LinkSelectedIndex).IsTargetFile = True
            FCH = True
        End If


        '属性をセット
        ID = AppState.LinkItems(AppState.LinkSelectedIndex).FolderIndex
        ' The folder entry's Path is checked as a file first, then as a directory; when neither
        ' exists, IsFolder keeps its previous value.
        K1 = AppState.TargetItems(ID).Path
        If IO.File.Exists(K1) Then
            AppState.TargetItems(ID).Exists = True
            AppState.TargetItems(ID).IsFolder = False
            FCH = True
        ElseIf IO.Directory.Exists(K1) Then
            AppState.TargetItems(ID).Exists = True
            AppState.TargetItems(ID).IsFolder = True
            FCH = True
        Else
            AppState.TargetItems(ID).Exists = False
            FCH = True
        End If

        ' Every branch above sets FCH, so both picture boxes are redrawn on every call.
        If FCH Then
            PictureBoxFile.Refresh()
            PictureBoxLink.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the caller's bmpDest with a new Bitmap made by bmpSrc.Clone, then locks both images
    ''' and reads their pixel bytes into arrays.
    ''' </summary>
    Public Sub CloneBitmapPixels(ByVal bmpSrc As Bitmap, ByRef bmpDest As Bitmap)
        '画像を複製する
        bmpDest = CType(bmpSrc.Clone(), Bitmap)

        Dim d As Drawing.Imaging.BitmapData
        Dim dDest As Drawing.Imaging.BitmapData

        ' bmpSrcをロックする
        Dim rect As New Rectangle(0, 0, bmpSrc.Width, bmpSrc.Height)

        d = bmpSrc.LockBits(rect, System.Drawing.Imaging.ImageLockMode.ReadWrite, bmpSrc.PixelFormat)
        Dim Adr0 As IntPtr = d.Scan0
        ' The size assumes four bytes per pixel and rows without padding, as in a 32-bit format; a
        ' 10×5 image gives 200 bytes.
        Dim ImageSize As Integer = bmpSrc.Width * bmpSrc.Height * 4

        Dim dAry(ImageSize - 1) As Byte

        'bmpSrc の実データをコピー
        System.Runtime.InteropServices.Marshal.Copy(Adr0, dAry, 0, ImageSize)


        'bmpSrcをロックした反対側のデータロック
        Dim rectDest As New Rectangle(0, 0, bmpDest.Width, bmpDest.Height)

        dDest = bmpDest.LockBits(rectDest, System.Drawing.Imaging.ImageLockMode.ReadWrite, bmpDest.PixelFormat)
        Dim Adr1 As IntPtr = dDest.Scan0
        Dim ImageSize1 As Integer = bmpDest.Width * bmpDest.Height * 4
        Dim dAry1(ImageSize1 - 1) As Byte

        'bmpDest の実データをコピー
        System.Runtime.InteropServices.Marshal.Copy(Adr1, dAry1, 0, ImageSize1)

        Dim IDMax As Integer = ImageSize - 1

        For r = 0 To dAry.Length - 1 Step 4

        Next

        Dim W As Integer = bmpSrc.Width
        Dim H As Integer = bmpSrc.Height

        Dim idx As Integer
        Dim idy As Integer
        Dim PoseD As Integer


        For idx = 0 To W - 1
            For idy = 0 To H - 1
                PoseD = (idx + (idy * W)) * 4
            Next
        Next


        ' dAry1 still holds the bytes just read from bmpDest, so bmpDest ends with the pixels
        ' Clone gave it.
        System.Runtime.InteropServices.Marshal.Copy(dAry1, 0, Adr1, ImageSize1)

        ' Both bitmaps stay locked from LockBits until these calls.
        bmpSrc.UnlockBits(d)
        bmpDest.UnlockBits(dDest)


    End Sub

    Public Sub ApplyOutlineEffect(ByRef ConvertTargetBitmap As Bitmap)
        '不透明な部分の周囲に白い縁取りを付ける
        'ConvertTargetBitmapを直接書換えます。
        Dim Buf As Integer
        Dim MeadBMP As Bitmap
        Dim MeadG As Graphics
        ' The canvas is one pixel larger on every side and the image is drawn at (1,1). The
        ' caller's variable is then replaced by a clone of this padded canvas, so a 32×32 input
        ' comes back 34×34.
        MeadBMP = New Bitmap(ConvertTargetBitmap.Width + 2, ConvertTargetBitmap.Height + 2)
        MeadG = Graphics.FromImage(MeadBMP)

        MeadG.DrawImage(ConvertTargetBitmap, 1, 1, ConvertTargetBitmap.Width, ConvertTargetBitmap.Height)
        ConvertTargetBitmap = CType(MeadBMP.Clone, Bitmap)

        Dim d As Drawing.Imaging.BitmapData
        Dim dDest As Drawing.Imaging.BitmapData

        Dim rect As New Rectangle(0, 0, ConvertTargetBitmap.Width, ConvertTargetBitmap.Height)

        ' new Bitmap(w, h) and its clone use 32-bit ARGB: each pixel is four bytes in B, G, R, A
        ' order, offset +3 is alpha, and a row is Width*4 bytes.
        d = ConvertTargetBitmap.LockBits(rect, System.Drawing.Imaging.ImageLockMode.ReadWrite, ConvertTargetBitmap.PixelFormat)
        Dim Adr0 As IntPtr = d.Scan0
        Dim ImageSize As Integer = ConvertTargetBitmap.Width * ConvertTargetBitmap.Height * 4

        Dim dAry(ImageSize - 1) As Byte

        'bmpSrc の実データをコピー
        System.Runtime.InteropServices.Marshal.Copy(Adr0, dAry, 0, ImageSize)

        'bmpSrcをロックした反対側のデータロック
        Dim rectDest As New Rectangle(0, 0, MeadBMP.Width, MeadBMP.Height)

        ' dAryD holds the padded original and is only read, while dAry is written; reading
        ' neighbours from this separate copy keeps pixels whitened in this pass from spreading the
        ' outline further.
        dDest = MeadBMP.LockBits(rectDest, System.Drawing.Imaging.ImageLockMode.ReadWrite, MeadBMP.PixelFormat)
        Dim AdrD As IntPtr = dDest.Scan0
        Dim ImageSizeD As Integer = MeadBMP.Width * MeadBMP.Height * 4
        Dim dAryD(ImageSizeD - 1) As Byte

        System.Runtime.InteropServices.Marshal.Copy(AdrD, dAryD, 0, ImageSizeD)

        Dim Wid As Integer
        Dim HEi As Integer

        Dim Pose As Integer
        Dim PSC As Integer
        Dim PoseD As Integer
        Dim TG As Boolean

        Wid = ConvertTargetBitmap.Width
        HEi = ConvertTargetBitmap.Height
        Dim LinePitch As Integer = Wid * 4

        ' A transparent pixel turns opaque white when any pixel one or two steps left, right, up
        ' or down is non-transparent. Diagonal neighbours are not tested, and the bounds checks
        ' keep every lookup inside the image.
        For idx = 0 To Wid - 1
            For IDY = 0 To HEi - 1

                Pose = (idx + (IDY * Wid)) * 4
                Buf = dAryD(Pose + 3)
                If Buf = 0 Then
                    TG = False
                    If idx >= 1 Then
                        PoseD = Pose - 4
                        PSC = dAryD(PoseD + 3)
                        If PSC <> 0 Then
                            TG = True
                        End If
                    End If
                    If idx <= Wid - 2 Then
                        PoseD = Pose + 4
                        PSC = dAryD(PoseD + 3)
                        If PSC <> 0 Then
                            TG = True
                        End If
                    End If
                    If IDY >= 1 Then
                        PoseD = Pose - LinePitch
                        PSC = dAryD(PoseD + 3)
                        If PSC <> 0 Then
                            TG = True
                        End If
                    End If
                    If IDY <= HEi - 2 Then
                        PoseD = Pose + LinePitch
                        PSC = dAryD(PoseD + 3)
                        If PSC <> 0 Then
                            TG = True
                        End If
                    End If
                    If idx >= 2 Then
                        PoseD = Pose - 8
                        PSC = dAryD(PoseD + 3)
                        If PSC <> 0 Then
                            TG = True
                        End If
                    End If
                    If idx <= Wid - 3 Then
                        PoseD = Pose + 8
                        PSC = dAryD(PoseD + 3)
                        If PSC <> 0 Then
                            TG = True
                        End If
                    End If
                    If IDY >= 2 Then
                        PoseD = Pose - LinePitch * 2
                        PSC = dAryD(PoseD + 3)
                        If PSC <> 0 Then
                            TG = True
                        End If
                    End If
                    If IDY <= HEi - 3 Then
                        PoseD = Pose + LinePitch * 2
                        PSC = dAryD(PoseD + 3)
                        If PSC <> 0 Then
                            TG = True
                        End If
                    End If
                    If TG Then
                        dAry(Pose + 0) = 255
                        dAry(Pose + 1) = 255
                        dAry(Pose + 2) = 255
                        dAry(Pose + 3) = 255
                    End If
                Else
                    ' Every non-transparent pixel also becomes opaque white, so dAry turns into a
                    ' white silhouette grown by up to two pixels; the original colours return when
                    ' MeadBMP is drawn over it below.
                    dAry(Pose + 0) = 255
                    dAry(Pose + 1) = 255
                    dAry(Pose + 2) = 255
                    dAry(Pose + 3) = 255
                End If
            Next
        Next

        ' The edited bytes must be copied back before UnlockBits, since changes made only to the
        ' managed array never reach the bitmap.
        System.Runtime.InteropServices.Marshal.Copy(dAry, 0, Adr0, ImageSize)
        ConvertTargetBitmap.UnlockBits(d)

        MeadBMP.UnlockBits(dDest)

        MeadG.Dispose()
        ' Drawing the padded original over the white silhouette leaves white only in the ring
        ' around the shape, which forms the outline.
        MeadG = Graphics.FromImage(ConvertTargetBitmap)
        MeadG.DrawImage(MeadBMP, 0, 0, ConvertTargetBitmap.Width, ConvertTargetBitmap.Height)
        MeadG.Dispose()
        MeadBMP.Dispose()
    End Sub

    ''' <summary>
    ''' Finds the help file, the helper executable and its library next to the program, one folder
    ''' up, or in fixed subfolders, storing full paths; when any of them is missing it ends the
    ''' program.
    ''' </summary>
    Private Sub ResolveRequiredFiles()
        'メニューから説明書を参照する時
        '#####説明書が存在するか調べる

        Dim ChDir As String = Application.StartupPath
        Dim ChFile As String
        Dim Fn As String

        ' The help file is tried in the startup folder, its parent, the parent's 説明書 folder, then
        ' the startup folder's 説明書 folder. The first hit replaces HelpFileName with a full path,
        ' so the names must be bare on entry.
        ChFile = ChDir & "\" & AppState.HelpFileName

        Fn = AppState.HelpFileName

        If IO.File.Exists(ChFile) Then
            AppState.HelpFileName = ChFile
        Else

            ChDir = IO.Path.GetDirectoryName(ChDir)
            ChFile = ChDir & "\" & AppState.HelpFileName

            If IO.File.Exists(ChFile) Then
                AppState.HelpFileName = ChFile
            Else
                ChDir = ChDir & "\説明書"
                ChFile = ChDir & "\" & AppState.HelpFileName
                If IO.File.Exists(ChFile) Then
                    AppState.HelpFileName = ChFile
                Else
                    ChDir = Application.StartupPath & "\説明書"
                    ChFile = ChDir & "\" & AppState.HelpFileName

                    If IO.File.Exists(ChFile) Then
                        AppState.HelpFileName = ChFile
                    Else
                        ' Fn still holds the help file name here, so the message names it.
                        GoTo EXITIH
                    End If
                End If
            End If
        End If


        '#####2つのexeが存在するか調べる
        ChDir = Application.StartupPath
        ' The executable and the library must sit in the same folder; only FileDetailsExeName
        ' becomes a full path, and ShellLibraryName keeps its bare name.
        ChFile = ChDir & "\" & AppState.FileDetailsExeName
        Dim ChFile2 As String = ChDir & "\" & AppState.ShellLibraryName

        Fn = AppState.ShellLibraryName

        If IO.File.Exists(ChFile) Then
            ' A folder that holds the executable but not the library ends the program at once,
            ' with Fn naming the library, and later folders are not tried.
            If Not IO.File.Exists(ChFile2) Then
                GoTo EXITIH
            End If
            AppState.FileDetailsExeName = ChFile
            '見つかった
            Exit Sub
        Else
            ChDir = IO.Path.GetDirectoryName(ChDir)
            ChFile = ChDir & "\" & AppState.FileDetailsExeName
            ChFile2 = ChDir & "\" & AppState.ShellLibraryName
            If IO.File.Exists(ChFile) Then
                If Not IO.File.Exists(ChFile2) Then
                    GoTo EXITIH
                End If
                AppState.FileDetailsExeName = ChFile
                '見つかった
                Exit Sub
            Else
                ChDir = ChDir & "\DragDrop用"
                ChFile = ChDir & "\" & AppState.FileDetailsExeName
                ChFile2 = ChDir & "\" & AppState.ShellLibraryName
                If IO.File.Exists(ChFile) Then
                    If Not IO.File.Exists(ChFile2) Then
                        GoTo EXITIH
                    End If
                    AppState.FileDetailsExeName = ChFile
                    '見つかった
                    Exit Sub
                Else
                    ChDir = Application.StartupPath
                    ChDir = ChDir & "\EXE色々"
                    ChFile = ChDir & "\" & AppState.FileDetailsExeName
                    ChFile2 = ChDir & "\" & AppState.ShellLibraryName
                    If IO.File.Exists(ChFile) Then
                        If Not IO.File.Exists(ChFile2) Then
                            GoTo EXITIH
                        End If
                        AppState.FileDetailsExeName = ChFile
                        '見つかった
                        Exit Sub
                    Else
                        ' When the executable is found nowhere, the message names it instead of
                        ' the library.
                        Fn = AppState.FileDetailsExeName
                    End If
                End If
            End If

        End If

' Reached by GoTo, or by falling through when the executable is found nowhere; each success path
' leaves earlier with Exit Sub. ScheduleForcedExit runs before the blocking MsgBox, and
' EndApplication runs after it.
EXITIH:
        '#####必要なファイルがない
        ScheduleForcedExit()
        MsgBox("実行に必要なファイルが見つかりません" & vbCrLf & vbCrLf & Fn)
        EndApplication()

    End Sub

    ''' <summary>
    ''' Passes HelpFileName to Process.Start, which on the .NET Framework hands it to the shell to
    ''' open with its associated program; once ResolveRequiredFiles has run, the name is a full
    ''' path.
    ''' </summary>
    Private Sub OpenManual(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonヘルプ.Click
        'ヘルプを表示

        System.Diagnostics.Process.Start(AppState.HelpFileName)
    End Sub

    ''' <summary>
    ''' Checked means animated scrolling, so InstantScroll holds the opposite value.
    ''' </summary>
    Private Sub OnAnimatedScrollCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxスクロール.CheckedChanged
        'ctrl down 無視切り替え
        AppState.InstantScroll = Not CheckBoxスクロール.Checked
    End Sub

End Class
