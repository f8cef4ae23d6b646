' Analyses shortcut files and the targets they point to, filling AppState.LinkItems and
' AppState.TargetItems for display. ReadLinkItem is called once per entry of _entryPaths. It reads
' each shortcut through ReadShortcut, looks for the target, retrying with the shortcut's own drive
' letter, and maps untraceable special places to fixed names. It then registers the target through
' FindOrAddPath, whose static state grows AppState.TargetPaths. BuildTargetItems must run after
' every ReadLinkItem call: it sizes TargetItems, calls LoadFileInfo for each collected path and
' counts links per target. Both scanning loops update a shared progress window and periodically
' call Application.DoEvents to keep the UI responsive.
Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Builds AppState.LinkItems(index) from the shortcut path in _entryPaths(index); an empty
    ''' entry returns at once and leaves the item untouched. isfile and isdir record which existence
    ''' check succeeded for the target, and istest records that either did. fukugenerr carries the
    ''' target's extension, or "###" once a special place is recognised.
    ''' </summary>
    Public Sub ReadLinkItem(ByVal index As Integer)
        AppState.ProgressCaption = "Link解析中"

        '名前からフルパスに変換
        Dim starupstr1 As String
        Dim shortstr1, shortstr2, startmenutemp As String
        Dim startstr2 As String
        Dim a5, a6 As Integer
        Dim istest, ishosei, isfile, isdir As Boolean
        Dim fukugenerr As String
        Dim temp As String
        Dim res1, b As String

        ' The start-menu and startup folder paths and their lengths (a6 and a5) are used near the
        ' end to flag shortcuts stored inside those folders.
        starupstr1 = System.Environment.GetFolderPath(Environment.SpecialFolder.Startup)
        startmenutemp = System.Environment.GetFolderPath(Environment.SpecialFolder.StartMenu)
        a5 = Len(starupstr1)
        a6 = Len(startmenutemp)

        shortstr2 = ""
        shortstr1 = ""
        startstr2 = ""
        ishosei = False
        fukugenerr = ""
        isfile = False
        isdir = False
        istest = False

        startstr2 = _entryPaths(index)
        If startstr2 = "" Then
            Exit Sub
        End If

        'フルパスと短縮パス名
        ReadShortcut(startstr2, shortstr2, shortstr1, ishosei)

        ' These values are taken from shared AppState.Shortcut* fields rather than from return
        ' values, so they are copied straight after ReadShortcut for this index.
        AppState.LinkItems(index).Arguments = AppState.ShortcutArguments
        AppState.LinkItems(index).IconLocation = AppState.ShortcutIconLocation
        AppState.LinkItems(index).Comment = AppState.ShortcutDescription
        AppState.LinkItems(index).Hotkey = AppState.ShortcutHotkey
        AppState.LinkItems(index).WindowStyle = AppState.ShortcutWindowStyle
        AppState.LinkItems(index).WorkingDir = AppState.ShortcutWorkingDirectory

        'Linkファイル本体、ファイルタイプ
        fukugenerr = IO.Path.GetExtension(shortstr2)
        ' An empty target becomes the marker " 追跡不能" (with a leading space) and skips every
        ' existence test, leaving isfile, isdir and istest False.
        If shortstr2 = "" Then
            shortstr2 = " 追跡不能"
            GoTo labelI
        End If

        '追跡できたもの
        If IO.File.Exists(shortstr2) = True Then
            isfile = True
            istest = True
            GoTo labelI
        End If
        If IO.Directory.Exists(shortstr2) = True Then
            isdir = True
            istest = True
            GoTo labelI
        End If

labelH:
        '追跡できなかったもの
        b = Mid(startstr2, 1, 1)
        ' When the target already starts with the shortcut's drive letter, a retry would test the
        ' same path again, so it is skipped.
        If Mid(shortstr2, 1, 1) = Mid(startstr2, 1, 1) Then
            GoTo labelI
        End If
        '最初の1文字がC,D、どの文字だったかが分かる。
        b = Mid(startstr2, 1, 1)
        ' Swaps the target's first character for the shortcut's drive letter. For example,
        ' shortcut "D:\x.lnk" with the missing target "C:\data\a.txt" is retried as
        ' "D:\data\a.txt". shortstr2 changes only if the retried path exists.
        temp = b & Strings.Right(shortstr2, Len(shortstr2) - 1)
        If IO.File.Exists(temp) = True Then
            shortstr2 = temp
            isfile = True
            istest = True
            GoTo labelI
        ElseIf IO.Directory.Exists(temp) = True Then
            '追跡できなかったもののフォルダ
            shortstr2 = temp
            isdir = True
            istest = True
            GoTo labelI
        Else
            GoTo labelI
        End If

labelI:
        'file exist
        If IO.File.Exists(startstr2) = True Then
            AppState.LinkItems(index).LinkExists = True
            'dir exist
        ElseIf IO.Directory.Exists(startstr2) = True Then
            AppState.LinkItems(index).LinkExists = True
        Else
            AppState.LinkItems(index).LinkExists = False
        End If

        '全般のファイル更新日時
        If isfile Then
            Dim temptime As DateTime = IO.File.GetCreationTime(startstr2)
        End If
        If isdir Then
            Dim temptime As DateTime = IO.Directory.GetCreationTime(startstr2)
        End If

        ' Both timestamps are read through IO.File for the shortcut path, whatever isfile and
        ' isdir say. If either read throws, both texts are reset to the fixed placeholder.
        Try
            Dim temptime As DateTime = IO.File.GetCreationTime(startstr2)
            AppState.LinkItems(index).CreatedText = FormatTimestamp(temptime)
        Catch ex As Exception
            AppState.LinkItems(index).CreatedText = "00/01/01 00:00:00"
            AppState.LinkItems(index).ModifiedText = "00/01/01 00:00:00"
        End Try

        If isfile Then
            Dim temptime As DateTime = IO.File.GetLastWriteTime(startstr2)
        End If
        If isdir Then
            Dim temptime As DateTime = IO.Directory.GetLastWriteTime(startstr2)
        End If

        Try
            Dim temptime As DateTime = IO.File.GetLastWriteTime(startstr2)
            AppState.LinkItems(index).ModifiedText = FormatTimestamp(temptime)
        Catch ex As Exception
            AppState.LinkItems(index).CreatedText = "00/01/01 00:00:00"
            AppState.LinkItems(index).ModifiedText = "00/01/01 00:00:00"
        End Try

        '全般のアイコン
        If AppState.LinkItems(index).LinkExists = True Then
            Try
                AppState.LinkItems(index).Icon = GetFileIcon(startstr2)
                LoadImageThumbnail(startstr2, AppState.LinkItems(index).Icon)
                ApplyOutlineEffect(AppState.LinkItems(index).Icon)
            Catch ex As Exception
                AppState.LinkItems(index).Icon = New Bitmap(16, 16)
            End Try
        Else
            AppState.LinkItems(index).Icon = CType(DefaultIcon.Clone, Bitmap)
        End If

        ' Only untraceable targets are matched against special places, by the shortcut's file
        ' name. Each match overwrites shortstr2 with a fixed name that LoadFileInfo later
        ' recognises, and sets the extension to "###". Matches are tested in order and a later one
        ' overwrites an earlier one.
        If istest = False AndAlso (shortstr2 = "" Or shortstr2 = " 追跡不能" Or shortstr2 = "追跡不能") Then
            res1 = System.IO.Path.GetFileNameWithoutExtension(startstr2)

            '※コントロールパネル追跡できない
            If Len(res1) >= 10 Then
                If Mid(res1, 1, 10) = "コントロール パネル" Then
                    shortstr2 = "コントロール パネル"
                    fukugenerr = "###"
                End If
            End If
            '※ネットワーク追跡できない
            If Len(res1) >= 6 Then
                If Mid(res1, 1, 6) = "ネットワーク" Then
                    shortstr2 = "ネットワーク"
                    fukugenerr = "###"
                End If
            End If
            '※コンピュータ追跡できない
            '日本語xp:コンピュータ、日本語win7:コンピューター
            '英語xp,win7:This PC
            '英語IIS8:PC
            'フランス語xp:Poste de travail
            Dim iscom = False
            If Len(res1) >= 6 Then
                If Mid(res1, 1, 6) = "コンピュータ" Then
                    iscom = True
                End If
            End If
            If Len(res1) >= 9 Then
                If Mid(res1, 1, 9) = "マイ コンピュータ" Then
                    iscom = True
                End If
            End If
            If Len(res1) >= 2 Then
                If Mid(res1, 1, 2) = "PC" Then
                    iscom = True
                End If
            End If
            If Len(res1) >= 7 Then
                If Mid(res1, 1, 7) = "This PC" Then
                    iscom = True
                End If
            End If
            If iscom = True Then
                shortstr2 = "コンピュータ"
                fukugenerr = "###"
            End If
            '※ごみ箱追跡できない
            If Len(res1) >= 3 Then
                If Mid(res1, 1, 3) = "ごみ箱" Then
                    shortstr2 = "ごみ箱"
                    fukugenerr = "###"
                End If
            End If
            '※インターネット
            If Len(res1) >= 7 Then
                If Mid(res1, 1, 7) = "インターネット" Then
                    shortstr2 = "インターネット"
                    fukugenerr = "###"
                End If
            End If
            '※OneDriveVault
            If Len(res1) >= 5 Then
                ' Unlike the prefix tests, this is a case-insensitive search anywhere from the
                ' second character on. For example, "My Vault" gives position 4 and matches, while
                ' "Vault" alone gives 1 and does not. A match also flags the shortcut as special.
                If InStr(res1, "Vault", vbTextCompare) >= 2 Then
                    shortstr2 = "OneDriveVault"
                    fukugenerr = "###"

                    AppState.LinkItems(index).IsSpecial = True
                End If
            End If

        End If

        Dim a7 As Integer
        a7 = Len(startstr2)
        ' Only paths strictly longer than the start-menu folder are prefix-tested. This keeps Mid
        ' within range and excludes the folder itself. A folder the system doesn't have (an empty
        ' path, as on Mono) would be a prefix of every path, so it tests nothing.
        If 0 < a6 And a6 < a7 Then
            b = Mid(startstr2, 1, a6)
            If b = startmenutemp Then
                AppState.LinkItems(index).IsSpecial = True
            End If
        End If
        ' The same strict-prefix test is applied to the startup folder.
        If 0 < a5 And a5 < a7 Then
            b = Mid(startstr2, 1, a5)
            If b = starupstr1 Then
                AppState.LinkItems(index).IsSpecial = True
            End If
        End If
        ' Flags paths whose characters 2 to 5 are ":\$R", that is, a drive letter followed by a
        ' top-level folder starting with "$R". Shorter paths are not tested.
        If a7 >= 5 Then
            '※なんとか
            If Mid(startstr2, 2, 4) = ":\$R" Then
                AppState.LinkItems(index).IsSpecial = True
            End If
        End If

        '名前
        res1 = System.IO.Path.GetFileNameWithoutExtension(startstr2)
        NormalizeName(res1)
        AppState.LinkItems(index).ShortcutName = res1
        AppState.LinkItems(index).LinkPath = startstr2
        AppState.LinkItems(index).Target = shortstr2
        AppState.LinkItems(index).TargetExtension = fukugenerr
        AppState.LinkItems(index).IsTargetFile = isfile
        AppState.LinkItems(index).IsTargetFolder = isdir
        AppState.LinkItems(index).TargetFound = istest
        ' FolderIndex is the target's slot in AppState.TargetPaths. Targets that differ only in
        ' case share one slot, and each special-place name collapses into a single slot as well.
        AppState.LinkItems(index).FolderIndex = FindOrAddPath(shortstr2)
        AppState.LinkItems(index).Depth = CountPathSeparators(startstr2)
        '※sp
        AppState.LinkItems(index).DisplayName = IO.Path.GetFileName(startstr2)
        ' If "ショートカット" appears after the first character of the file name, it is replaced by "短切".
        ' The form " - ショートカット" is preferred, so its leading " - " disappears too. Example: "App -
        ' ショートカット.lnk" finds k=4 and a 10-character keyword, and becomes "App短切.lnk".
        Dim x7 As String
        x7 = IO.Path.GetFileName(startstr2)
        Dim kw = "ショートカット"
        Dim i = InStr(x7, "ショートカット", CompareMethod.Text)
        Dim x8
        If i >= 2 Then
            Dim k = InStr(x7, " - ショートカット", CompareMethod.Text)
            If k >= 1 Then
                kw = " - ショートカット"
                x8 = Mid(x7, 1, k - 1) + "短切" + Mid(x7, k + Len(kw), Len(x7) - k - Len(kw) + 1)
            Else
                x8 = Mid(x7, 1, i - 1) + "短切" + Mid(x7, i + Len(kw), Len(x7) - i - Len(kw) + 1)
            End If
            AppState.LinkItems(index).DisplayName = x8
        End If

        Dim ss = AppState.LinkItems(index).DisplayName
        ' Names longer than 16 characters are split onto two lines near the middle. Len/2 is
        ' converted to Integer with banker's rounding, so 17 characters gives 8 and 19 gives 10.
        ' If the character right after the break is "]" or ")", the break moves one place right so
        ' the bracket stays on the first line.
        If Len(ss) <= 16 Then
            AppState.LinkItems(index).WrappedName = ss
        Else
            Dim k As Integer = Len(ss) / 2
            Dim str = Mid(ss, k + 1, 1)
            If str = "]" Or str = ")" Then
                k = k + 1
            End If
            AppState.LinkItems(index).WrappedName = Mid(ss, 1, k) + vbCrLf + Mid(ss, k + 1, Len(ss) - k)
        End If

        ' ShortcutWorkingDirectory reads "+index/total".
        AppState.ProgressCountText = "+" + CStr(index)
        AppState.ProgressCountText = AppState.ProgressCountText + "/" + CStr(_entryPaths.Length)
        AppState.ProgressMessage = startstr2
        ' Because _scanTick is static, the count carries across calls; the elapsed time is
        ' refreshed and the UI pumped on every third shortcut.
        Static _scanTick As Integer = 0
        _scanTick = (_scanTick + 1) Mod 3
        If _scanTick = 0 Then
            AppState.ProgressWindow.UpdateElapsedTime()
            Application.DoEvents()
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Returns the index of entry in AppState.TargetPaths and appends it if it is new. Matching
    ''' ignores case. The static state lives for the whole program run.
    ''' </summary>
    Private Function FindOrAddPath(ByVal entry As String) As Integer
        Dim i As Boolean
        Dim b As String
        ' _foundIndex starts at -1, so the first call skips the search and appends its entry;
        ' every later call scans TargetPaths from the start. _lastPathIndex is the last filled
        ' slot, and _listText collects each new path once.
        Static _foundIndex As Integer = -1
        Static _lastPathIndex As Integer = -1
        Static _listText As String = ""

        FindOrAddPath = 0

        'All is Finishing End
        If entry = "END" Then
            TextBoxInput.Text = _listText
            Exit Function
        End If

        i = False
        'After+1
        If _foundIndex = -1 Then
            i = False
        Else
            Dim s As Integer
            'All Read Search
            For s = 0 To AppState.TargetPaths.Length - 1
                b = AppState.TargetPaths(s)
                If entry.ToLower() = b.ToLower() Then
                    i = True
                    _foundIndex = s
                    ' Setting s past the last index ends the loop at the first match, so the
                    ' earliest case-insensitive match wins.
                    s = AppState.TargetPaths.Length
                End If
            Next
        End If

        If i = False Then
            _lastPathIndex = _lastPathIndex + 1
            ' ReDim Preserve grows the array by one slot per new path and keeps the earlier
            ' entries.
            ReDim Preserve AppState.TargetPaths(_lastPathIndex)
            AppState.TargetPaths(_lastPathIndex) = entry
            _foundIndex = _lastPathIndex

            _listText = _listText + entry + vbCrLf
        End If

        Return _foundIndex
    End Function

    ''' <summary>
    ''' Replaces bmp with a 48x48 thumbnail only when fileName exists and its lower-cased extension
    ''' is in the list below; otherwise bmp stays as passed in. A file that cannot be decoded is
    ''' drawn as an empty 48x48 image instead of raising an exception.
    ''' </summary>
    Public Sub LoadImageThumbnail(ByVal fileName As String, ByRef bmp As Drawing.Bitmap)
        If IO.File.Exists(fileName) = False Then
            Exit Sub
        End If
        Dim ti, gazo As Bitmap, gr As Graphics, ext As String
        Dim is_bmp As Boolean
        Dim sx1, sy1, sx2, sy2 As Integer

        ext = IO.Path.GetExtension(fileName)
        ext = ext.ToLower()

        Select Case ext
            Case ".png", ".jpg", ".jpeg", ".jpe", ".jfif", ".bmp", ".gif", ".tiff", ".tif", ".dib"
                is_bmp = True
            Case Else
                is_bmp = False
        End Select

        If is_bmp = False Then
            Exit Sub
        End If

        Try
            ti = CType(Bitmap.FromFile(fileName), Bitmap)
        Catch ex As Exception
            ti = New Bitmap(48, 48)
        End Try

        'Bitmap作成（画像の出力サイズを指定）
        gazo = New Bitmap(48, 48)
        'Graphicsオブジェクトの作成
        gr = Graphics.FromImage(gazo)
        ' ComputeImageFitInverse is called once for the source corner (0,0) and once for
        ' (ti.Width, ti.Height); the two results give the destination rectangle the source is
        ' drawn into.
        Call ComputeImageFitInverse(0, 0, sx1, sy1, gazo.Width, gazo.Height, ti.Width, ti.Height)

        Call ComputeImageFitInverse(ti.Width, ti.Height, sx2, sy2, gazo.Width, gazo.Height, ti.Width, ti.Height)

        gr.DrawImage(ti, sx1, sy1, sx2 - sx1, sy2 - sy1)
        ' Releasing the source lets the image file go as soon as its thumbnail is drawn.
        gr.Dispose()
        ti.Dispose()

        ' The caller receives a clone, so its bitmap stays usable after gazo is disposed on the
        ' next line.
        bmp = CType(gazo.Clone, Bitmap)
        gazo.Dispose()
    End Sub

    'ヘッダー幅のセット
    Private Sub BuildTargetItems()
        Dim indexto As Integer
        indexto = 0

        ' bs is filled with the order 0..n-1, and TargetSortOrders is resized to one slot per
        ' collected path.
        Dim bs(AppState.TargetPaths.Length - 1) As Integer
        ReDim AppState.TargetSortOrders(AppState.TargetPaths.Length - 1)
        Dim i As Integer
        For i = 0 To AppState.TargetPaths.Length - 1
            bs(i) = i
        Next i
        ReDim AppState.TargetItems(AppState.TargetPaths.Length - 1)
        For i = 0 To AppState.TargetPaths.Length - 1
            ' LoadFileInfo writes into TargetItems by index, so the array must be allocated before
            ' this loop.
            LoadFileInfo(i)
        Next i

        '汎用表
        For i = 0 To AppState.LinkItems.Length - 1
            ' Counts links per folder. Every FolderIndex must lie within TargetItems, so this runs
            ' only after all ReadLinkItem calls have filled TargetPaths.
            Dim ww = AppState.LinkItems(i).FolderIndex
            AppState.TargetItems(ww).UseCount = AppState.TargetItems(ww).UseCount + 1
        Next i

        'ヘッダー幅
        For i = 0 To AppState.TargetItems.Length - 1
            Dim hh As String
            hh = AppState.TargetItems(i).Path
            If indexto < Len(hh) Then
                indexto = Len(hh)
            End If
        Next i

        ' The scroll width is the longest target path plus the length of a sample suffix, which
        ' leaves room for the count and timestamp text. LargeChange is added so the thumb can
        ' reach the far end.
        indexto = indexto + Len("( \10  重15回  作成 23/12/31 23:59:59  )")
        HScrollBarFileX.Maximum = indexto + HScrollBarFileX.LargeChange

    End Sub

    ''' <summary>
    ''' Fills AppState.TargetItems(index) from AppState.TargetPaths(index): existence, byte count,
    ''' size text, timestamps, thumbnail and a wrapped name. Bytes is the file length, 0 for a
    ''' folder and -1 when nothing exists at the path. A missing path gets DefaultIcon and
    ''' placeholder times, and if it equals one of the special names from ReadLinkItem it is
    ''' relabelled.
    ''' </summary>
    Public Sub LoadFileInfo(ByVal index As Integer)
        Static _maxPathLength As Integer = 0
        Static _fileTick As Integer = 0
        Dim fullpath As String
        Dim isfile As Boolean
        Dim istest As Boolean
        Dim isdir As Boolean
        Dim al As Long
        Dim ss As String

        fullpath = AppState.TargetPaths(index)

        'フレキシブルに取得
        isfile = False
        isdir = False
        istest = False
        al = 0
        ss = " - "
        '必要なファイルサイズ取得
        Dim t As DateTime
        If IO.File.Exists(fullpath) = True Then
            isfile = True
            istest = True
            al = FileLen(fullpath)
            ss = FormatFileSize(al)
            GoTo labelA
        ElseIf IO.Directory.Exists(fullpath) = True Then
            isdir = True
            istest = True
            ss = "Dir"
            al = 0

            GoTo labelA
        Else
            isdir = False
            istest = False
            al = -1
            GoTo labelA
        End If

labelA:
        'name
        AppState.TargetItems(index).Path = fullpath
        AppState.TargetItems(index).Name = IO.Path.GetFileNameWithoutExtension(fullpath)

        AppState.TargetItems(index).Exists = istest
        AppState.TargetItems(index).Extension = IO.Path.GetExtension(fullpath)
        AppState.TargetItems(index).Depth = CountPathSeparators(fullpath)
        AppState.TargetItems(index).Bytes = al
        AppState.TargetItems(index).SizeText = ss

labelM:
        ' For an existing target, the shell icon is used, or a thumbnail for image files. A folder
        ' then has it replaced by the FolderIcon resource, so a folder never keeps its shell icon.
        If istest = True Then
            'icon
            Try
                AppState.TargetItems(index).Thumbnail = GetFileIcon(fullpath)
                LoadImageThumbnail(fullpath, AppState.TargetItems(index).Thumbnail)
                ApplyOutlineEffect(AppState.TargetItems(index).Thumbnail)
            Catch ex As Exception
                AppState.TargetItems(index).Thumbnail = New Bitmap(16, 16)
            End Try


            'コントロールパネル、ネットワークの時間設定
            If isfile = True Then
                t = IO.File.GetCreationTime(fullpath)
            End If
            If isdir = True Then
                t = IO.Directory.GetCreationTime(fullpath)
            End If
            AppState.TargetItems(index).CreatedText = FormatTimestamp(t)


            If isfile = True Then
                t = IO.File.GetLastWriteTime(fullpath)
            End If
            If isdir = True Then
                t = IO.Directory.GetLastWriteTime(fullpath)

                'Icon変更
                AppState.TargetItems(index).Thumbnail = My.Resources.FolderIcon

            End If
            AppState.TargetItems(index).ModifiedText = FormatTimestamp(t)

            GoTo labelE
        End If

        '全般のアイコン
        AppState.TargetItems(index).Thumbnail = DirectCast(DefaultIcon.Clone, Bitmap)
        AppState.TargetItems(index).CreatedText = "00/01/01 00:00:00"
        AppState.TargetItems(index).ModifiedText = "00/01/01 00:00:00"

        'コントロール -> フォルダ表示バグ 1） 
labelC:
        ' Matches the names ReadLinkItem writes for special places. These get a fixed icon, label
        ' "###", rank 0 and the system flag.
        If istest = False Then
            Dim hit = False
            If fullpath = "コントロール パネル" Then
                AppState.TargetItems(index).Thumbnail = My.Resources.ControlPanelIcon
                hit = True
            End If
            If fullpath = "ネットワーク" Then
                AppState.TargetItems(index).Thumbnail = My.Resources.NetworkIcon
                hit = True
            End If
            If fullpath = "コンピュータ" Then
                AppState.TargetItems(index).Thumbnail = My.Resources.ComputerIcon
                hit = True
            End If
            If fullpath = "ごみ箱" Then
                AppState.TargetItems(index).Thumbnail = My.Resources.RecycleBinIcon
                hit = True
            End If
            If fullpath = "インターネット" Then
                AppState.TargetItems(index).Thumbnail = My.Resources.InternetExplorerIcon
                hit = True
            End If
            If fullpath = "OneDriveVault" Then
                AppState.TargetItems(index).Thumbnail = My.Resources.VaultOnlyIcon
                hit = True
            End If
            ' A special name overrides the values derived from treating it as a path: Name becomes
            ' the whole text, Extension becomes "###" and Depth becomes 0.
            If hit Then
                'コントロール パネル
                AppState.TargetItems(index).Path = fullpath
                AppState.TargetItems(index).Name = fullpath
                AppState.TargetItems(index).Exists = istest
                AppState.TargetItems(index).Extension = "###"
                AppState.TargetItems(index).Depth = 0

                AppState.TargetItems(index).IsSpecial = True

            End If
        End If

labelE:
        Dim nameText As String
        nameText = AppState.TargetItems(index).Name
        ' Same midpoint split as in ReadLinkItem, but without the bracket adjustment.
        If Len(nameText) <= 16 Then
            AppState.TargetItems(index).WrappedName = nameText
            GoTo labelF
        End If
        Dim w As Integer = Len(nameText) / 2
        AppState.TargetItems(index).WrappedName = Mid(nameText, 1, w) + vbCrLf + Mid(nameText, w + 1, Len(nameText) - w)
labelF:
        AppState.TargetItems(index).IsFolder = isdir
        AppState.TargetItems(index).Position = index

        ' Because _maxPathLength is static, it keeps the longest path length seen across all
        ' calls.
        If _maxPathLength < Len(fullpath) Then
            _maxPathLength = Len(fullpath)
        End If

        AppState.ProgressCaption = "File解析中"
        AppState.ProgressMessage = fullpath
        AppState.ProgressCountText = "+" + CStr(index)
        AppState.ProgressCountText = AppState.ProgressCountText + "/" + CStr(AppState.TargetPaths.Length)

        ' The UI is pumped on every seventh target, against every third shortcut in ReadLinkItem.
        _fileTick = (_fileTick + 1) Mod 7
        If _fileTick = 0 Then
            AppState.ProgressWindow.UpdateElapsedTime()
            Application.DoEvents()
        End If
        Exit Sub
    End Sub

End Class
