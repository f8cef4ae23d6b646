' Scans the folders listed in AppState.IncludedFolders for shortcut (.lnk) files and, when
' enabled, for icon files, reporting progress through AppState.ProgressWindow. For each folder,
' StartScan fills the shared _directories list, either by a breadth-first walk or with the folder
' alone. CollectFiles then turns that list into _files, and FilterLinkFiles and CollectIcons
' append matches to _entryPaths and AppState.IconItems. These steps must run in that order,
' because each reads the array the previous step built. _directories and _files are 1-based with
' slot 0 unused, while _entryPaths is 0-based and _linkCount holds its last index; other routines
' save, reload, de-duplicate and resolve that list.
Imports System.Threading
Imports Microsoft.VisualBasic.FileIO

Partial Public Class MainForm
    Inherits Form

    '読み込みウェイト(ms)
    '見つかったファイル数

    Private Sub ShowFolderSelection()
        ' Lists every included folder and pre-checks only well-known user folders (Desktop,
        ' Documents, Pictures, Music, the public folder, the shortcut store, or any folder whose
        ' last part is "Videos"). All other folders start unchecked, and the empty branches exist
        ' only to leave flagChk True.
        Dim q As FolderSelectionForm
        q = New FolderSelectionForm
        For ninLpCnt = 0 To AppState.IncludedFolders.Length - 1
            Dim file As String
            Dim flagChk As Boolean ' チェックボックス用のフラグ
            file = AppState.IncludedFolders(ninLpCnt)
            q.FolderList.Items.Add(file)

            Dim fileName As String
            fileName = ""
            If file <> "" Then
                fileName = Path.GetFileName(file)
            End If
            flagChk = True

            If file = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) Then
            ElseIf file = Environment.GetFolderPath(Environment.SpecialFolder.Personal) OrElse
               file = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures) OrElse
               file = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic) OrElse
               file = Environment.GetFolderPath(Environment.SpecialFolder.Personal) OrElse
                file = _publicFolder Then
            ElseIf file = AppState.ShortcutStoragePath OrElse
                   fileName = "Videos" Then
            Else
                flagChk = False ' デフォルトではチェックOFFにする
            End If
            ' Items are added in the same order as the loop, so ninLpCnt is also the list index of
            ' the item just added.
            q.FolderList.SetItemChecked(ninLpCnt, flagChk) ' アイテムの前のチェックボックスをチェック
        Next
        ' Shown modally, so the caller resumes only after the dialog closes.
        q.ShowDialog()
    End Sub
    '   フォルダー検索
    Private Sub StartScan()
        AppState.ProgressCaption = "フォルダ検索中"
        AppState.ProgressMessage = "読み込み中"
        AppState.ProgressFolderCounter = "[" + CStr(1) + "/" + CStr(AppState.IncludedFolders.Length) + "]"
        AppState.ProgressCountText = "+" + CStr(_directoryCount)
        AppState.SearchQuery = "+" + CStr(_directoryCount)
        AppState.ProgressWindow.Show()
        AppState.ProgressWindow.UpdateElapsedTime()
        AppState.ProgressWindow.MessageLabel.Refresh()
        AppState.ProgressWindow.TimeLabel.Refresh()

        Application.DoEvents()
        ' Starting at -1 makes the first link found land at index 0. It is not reset inside the
        ' loop, so links from every included folder accumulate into one _entryPaths list.
        _linkCount = -1   '積み上げバッファクリア
        For ninLpCnt = 0 To AppState.IncludedFolders.Length - 1
            Dim strXXX As String
            strXXX = AppState.IncludedFolders(ninLpCnt)
            AppState.ProgressFolderCounter = "[" + CStr(ninLpCnt + 1) + "/" + CStr(AppState.IncludedFolders.Length) + "]"
            If strXXX <> "" Then
                ' For the root folder, only its own files are scanned, because the list holds that
                ' single folder and CollectDirectories is not called.
                If strXXX = _rootFolder Then
                    ReDim _directories(1)
                    _directories(1) = _rootFolder
                    CollectFiles()
                    FilterLinkFiles()
                    If AppState.IconSurveyEnabled Then CollectIcons()
                ElseIf strXXX = _oneDriveFolder Then     'ここだけ異質
                    Dim nk As Integer
                    nk = 1
                    ' ReDim Preserve to upper bound 1 truncates any earlier walk, so only the
                    ' OneDrive folder's own files are scanned, without its subfolders.
                    ReDim Preserve _directories(nk)
                    _directories(nk) = _oneDriveFolder
                    CollectFiles()
                    FilterLinkFiles()
                    If AppState.IconSurveyEnabled Then CollectIcons()
                Else
                    CollectDirectories(strXXX)
                    CollectFiles()
                    FilterLinkFiles()
                    If AppState.IconSurveyEnabled Then CollectIcons()
                End If
            End If
        Next
        ' Reached only after every folder is scanned: with no links found anywhere, the progress
        ' window closes and the application ends.
        If _entryPaths.Length = 0 Then
            AppState.ProgressWindow.Close()
            ScheduleForcedExit()
            MsgBox("選択フォルダ内にリンクが見つかりませんでした.強制終了します")
            EndApplication()
        End If

    End Sub
    '    初期地点より下位層　孫1以上
    Private Sub CollectDirectories(ByVal xxxDir As String)

        Dim pScl As Integer
        '===========================================
        Dim jj As Integer
        Dim ja As Integer   '読み込みフォルダー数
        '===========================================

        Dim ji As Integer
        Dim ki As Integer   'ARRAY項目数
        Dim m As Integer

        Dim sd As String
        Dim se As String
        Dim sf As String

        Dim sh As String

        AppState.ProgressCaption = "フォルダ検索中"
        AppState.ProgressMessage = ""
        ' Slot 0 is never used. The list starts again from this folder alone, so a folder that
        ' cannot be listed leaves none of the previous folder's subfolders behind.
        ReDim _directories(1)
        _directories(1) = xxxDir
        pScl = CountPathSeparators(xxxDir)
        _directoryCount = 1
        jj = 1
        sd = xxxDir      '検索開始点

        ji = 0
        Dim bf() As String
        se = ""
        Dim sssLpCtr As Integer = 0
        ' Breadth-first walk in which jj is the read cursor and each folder's children are
        ' appended after _directoryCount. Example: a start folder with children A and B gives
        ' count 3, then the cursor moves to slot 2 (A), and the loop returns once jj exceeds the
        ' count.
        Do
            m = CountPathSeparators(sd)
            '==================================================
            Static _dirTickCounter As Integer = 0      ' Static ローカル変数。
            ' The static counter keeps its value across calls, so the elapsed time refreshes and
            ' messages are pumped on every seventh folder overall, not every seventh per call.
            _dirTickCounter = (_dirTickCounter + 1) Mod 7
            If _dirTickCounter = 0 Then
                AppState.ProgressWindow.UpdateElapsedTime()
                Application.DoEvents()
            End If
            '==================================================
            ki = _directoryCount
            Try
                bf = System.IO.Directory.GetDirectories(sd)
            Catch ex As System.Exception
                ' A folder that cannot be listed adds no children, and control jumps straight to
                ' advancing the cursor.
                GoTo yugen
            End Try

            ja = bf.Length

            _directoryCount = _directoryCount + ja
            ReDim Preserve _directories(_directoryCount)
            For ihrLpCtr = 0 To ja - 1
                ' ki is the count before this batch, so the first child goes to slot ki+1; e.g.
                ' ki=3 with two children fills slots 4 and 5.
                _directories(ki + 1 + ihrLpCtr) = bf(ihrLpCtr)
                AppState.ProgressMessage = "+" + CStr(_directoryCount) + "  " + bf(ihrLpCtr)
                AppState.ProgressCountText = "+" + CStr(_directoryCount)
                AppState.SearchQuery = "+" + CStr(_directoryCount)
                sf = bf(ihrLpCtr)
                sh = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyPictures)
                '==========================================================

                If Len(bf(ihrLpCtr)) >= Len(sh) AndAlso Mid(bf(ihrLpCtr), 1, Len(sh)) = sh Then
                    sssLpCtr = sssLpCtr + 1
                    se = se + CStr(sssLpCtr) + bf(ihrLpCtr) + vbCrLf
                End If
                ' Checked per child, so a pause takes effect within one folder's listing.
                If _isPaused Then WaitWhilePaused()
            Next

            ki = ki + ja
yugen:
            jj = jj + 1
            If jj > _directoryCount Then Return
            sd = _directories(jj)
            ' A folder that vanished after being listed is skipped by looping back to advance the
            ' cursor again.
            If System.IO.Directory.Exists(sd) = False Then GoTo yugen
            sf = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
        Loop

    End Sub

    'ファイル検索
    Private Sub CollectFiles()
        Dim ia As String
        AppState.ProgressCaption = "ファイル検索中"
        AppState.ProgressMessage = ""
        _fileCount = 0
        ' Slot 0 is left empty and the first file goes to index 1, matching the 1-based
        ' _directories list.
        ReDim _files(0)
        Dim ps As String()
        Dim jo As Integer = 0
        For hcLpCtr = 1 To _directories.Length - 1
            ia = _directories(hcLpCtr)

            '===========================================
            Static _fileTickCounter As Integer = 0      ' Static ローカル変数。
            _fileTickCounter = (_fileTickCounter + 1) Mod 7
            If _fileTickCounter = 0 Then
                AppState.ProgressWindow.UpdateElapsedTime()
                Application.DoEvents()
            End If
            '===========================================

            Try
                ps = System.IO.Directory.GetFiles(ia)
            Catch ex As System.Exception
                GoTo yugen
            End Try

            If ps.Length = 0 Then GoTo yugen
            ' jo equals the files stored so far, so the new upper bound fits this folder's batch;
            ' e.g. 3 files, then 2 files, gives upper bound 5.
            ReDim Preserve _files(jo + ps.Length)
            For FCTR = 0 To ps.Length - 1
                Dim fName, Ext As String
                fName = ps(FCTR)
                Ext = Path.GetExtension(fName).ToLower
                _fileCount = _fileCount + 1
                _files(_fileCount) = fName
                AppState.ProgressMessage = "+" + CStr(_fileCount + _directoryCount) + "  " + fName
                AppState.SearchQuery = "+" + CStr(_fileCount + _directoryCount)
                AppState.ProgressCountText = "+" + CStr(_fileCount + _directoryCount)
                ' This overwrites the previous line, so the display shows the file count plus the
                ' folder position.
                AppState.ProgressCountText = "+" + CStr(_fileCount) + "(" + CStr(hcLpCtr) + "/" + CStr(_directories.Length) + ")"
                If _isPaused Then WaitWhilePaused()
            Next

            jo = _fileCount
yugen:
        Next

    End Sub
    Private Sub FilterLinkFiles()
        Dim ft As String
        AppState.ProgressCaption = "Link検索"
        ' Starts at 0, but slot 0 is Nothing and File.Exists returns False for null, so only real
        ' paths are examined.
        For fpc = 0 To _files.Length - 1
            ft = _files(fpc)
            If System.IO.File.Exists(ft) Then
                'Kakuchoshi
                Dim py As String
                py = System.IO.Path.GetExtension(ft)
                If py <> "" Then py = py.ToLower
                ' The extension is lowercased first, so ".LNK" also matches.
                If py = ".lnk" Then
                    _linkCount += 1
                    ReDim Preserve _entryPaths(_linkCount)
                    _entryPaths(_linkCount) = ft
                    AppState.ProgressMessage = ft
                    AppState.ProgressCountText = "+" + CStr(_linkCount)
                    AppState.ProgressCountText = AppState.ProgressCountText + " " + "(" + CStr(fpc) + "/" + CStr(_files.Length) + ")"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    Application.DoEvents()
                ElseIf fpc Mod 97 = 0 Then
                    AppState.ProgressCountText = "+" + CStr(_linkCount)
                    AppState.ProgressCountText = AppState.ProgressCountText + " " + "(" + CStr(fpc) + "/" + CStr(_files.Length) + ")"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    Application.DoEvents()
                End If
            End If
        Next

    End Sub
    Private Sub CollectIcons()
        Dim ft As String
        Dim py As String
        ' Slot 0 is a placeholder entry named "不定", and found icons are appended after
        ' _lastIconIndex.
        AppState.IconItems(0).Path = " "
        AppState.IconItems(0).Extension = " "
        AppState.IconItems(0).Name = "不定"
        AppState.ProgressCaption = "Icon検索"
        For fpc = 0 To _files.Length - 1
            ft = _files(fpc)
            If System.IO.File.Exists(ft) Then
                'Kakuchoshi
                py = System.IO.Path.GetExtension(ft).ToLower
                ' Only ".ico" and ".icon" count, compared after lowercasing.
                If py = ".ico" Or py = ".icon" Then
                    _lastIconIndex += 1
                    ReDim Preserve AppState.IconItems(_lastIconIndex)
                    AppState.IconItems(_lastIconIndex).Path = ft
                    AppState.IconItems(_lastIconIndex).Name = Path.GetFileName(ft)
                    AppState.IconItems(_lastIconIndex).Thumbnail = GetFileIcon(ft)
                    AppState.ProgressMessage = ft
                    AppState.ProgressCountText = "+" + CStr(_lastIconIndex)
                    AppState.ProgressCountText = AppState.ProgressCountText + " " + "(" + CStr(fpc) + "/" + CStr(_files.Length) + ")"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    Application.DoEvents()
                ElseIf fpc Mod 97 = 0 Then
                    AppState.ProgressCountText = "+" + CStr(_lastIconIndex)
                    AppState.ProgressCountText = AppState.ProgressCountText + " " + "(" + CStr(fpc) + "/" + CStr(_files.Length) + ")"
                    AppState.ProgressWindow.UpdateElapsedTime()
                    Application.DoEvents()
                End If
            End If
            Static _iconSecondSlot As Integer = -1
            Dim kkk As Integer

            ' Int(Now.Second / 3) yields 0 to 19 and changes every three seconds (second 7 gives
            ' 2, second 9 gives 3). This block therefore runs at most once per three-second slot,
            ' setting AppState.ResolveLinks and pumping messages.
            kkk = CInt(Int(Now.Second / 3))
            If _iconSecondSlot <> kkk Then
                _iconSecondSlot = kkk
                AppState.ResolveLinks = True
                AppState.ProgressWindow.UpdateElapsedTime()
                Application.DoEvents()
            End If
        Next
        AppState.IconItems(0).Name = "不定"
    End Sub

    Private Sub ShowRecentLinks()
        Dim hiii As Integer
        ' Shows up to the last 21 links; e.g. _linkCount 50 lists indexes 30 to 50, and a smaller
        ' count is clamped to start at 0.
        hiii = _linkCount - 20
        If hiii < 0 Then hiii = 0
        Dim waltxt As String
        waltxt = ""
        For fpc = hiii To _linkCount
            waltxt = waltxt & _entryPaths(fpc) + vbCrLf
        Next
        TextBoxOutput.Text = waltxt
        TextBoxOutput.Refresh()
    End Sub

    'スラッシュ数確認
    Public Function CountPathSeparators(ByVal f As String) As Integer
        Dim q As Integer
        q = 0
        For fpc = 1 To Len(f)
            ' Counts backslashes or the platform separator; on Windows both are "\", so each
            ' separator is counted once.
            If Mid(f, fpc, 1) = "\" Or Mid(f, fpc, 1) = Path.DirectorySeparatorChar Then q = q + 1
        Next
        Return q
    End Function

    Private Sub Delay()
        ' Zero or a negative value means no wait.
        If DelayMilliseconds > 0 Then
            System.Threading.Thread.Sleep(DelayMilliseconds)
        End If
    End Sub

    ''' <summary>
    ''' Polls once a second while paused, letting the window's clicks run so that resume or exit can
    ''' be pressed; End stops the whole process at once when exit has been requested.
    ''' </summary>
    Private Sub WaitWhilePaused()
Fxox:
        If _exitRequested Then End
        System.Threading.Thread.Sleep(1000)
        Application.DoEvents()
        If _isPaused Then GoTo Fxox
    End Sub

    Private Sub OnWorkerDoWork(ByVal f As Object, ByVal fc As DoWorkEventArgs) Handles WorkerLoad.DoWork
    End Sub

    'Link一覧保存
    Private Sub SaveLinkList()
        Dim ft, fc As String

        ft = Application.StartupPath + "\Link.txt"
        fc = FreeFile()
        'ファイルオープン
        FileOpen(fc, ft, OpenMode.Output)
        'ターゲットファイルに書き込み
        PrintLine(fc, _entryPaths.Length - 1)
        For fpc = 0 To _entryPaths.Length - 1
            PrintLine(fc, _entryPaths(fpc))
        Next
        PrintLine(fc, "END")
        'ファイルクローズ
        FileClose(fc)

    End Sub

    'Link一覧読込み
    Private Sub LoadLinkList()
        Dim ft As String
        Dim wtx As String
        Dim fs, fc As Integer
        Dim ff As String
        ft = Application.StartupPath + "\Link.txt"
        fc = FreeFile()

        FileOpen(fc, ft, OpenMode.Input)

        ' fs is read as the highest index, so fs+1 path lines follow and the "END" trailer is
        ' never read.
        Input(fc, fs)

        ReDim _entryPaths(fs)
        For fpc = 0 To fs
            ff = LineInput(fc)
            _entryPaths(fpc) = ff
            wtx = wtx + ff + vbCrLf
        Next
        FileClose(fc)
        TextBoxOutput.Text = wtx

    End Sub

    'Link重複除去
    Private Sub RemoveDuplicateLinks()
        AppState.ProgressCaption = "Link重複除外中"
        ' Assumes at least one entry, since the first entry is always copied and kept.
        Dim fpr(_entryPaths.Length - 1) As String
        Dim hi As Integer
        Dim Ex As Boolean
        hi = -1
        fpr(0) = _entryPaths(0)
        hi = hi + 1

        For fpc = 1 To _entryPaths.Length - 1
            Dim ff As String
            ff = _entryPaths(fpc)
            Ex = False
            ' Each entry is compared with all earlier entries, so only the first occurrence
            ' survives; e.g. [a, b, a, c] becomes [a, b, c] with hi = 2.
            For fpcx = 0 To fpc - 1
                If _entryPaths(fpcx) = ff Then
                    Ex = True
                    ' Pushing the counter past the bound ends the inner loop at the first match.
                    fpcx = 1000000  'BREAK
                End If
            Next
            If Not Ex Then
                hi = hi + 1
                fpr(hi) = _entryPaths(fpc)
            End If
            AppState.ProgressCountText = "+" + CStr(fpc)
            AppState.ProgressCountText = AppState.ProgressCountText + "/" + CStr(_entryPaths.Length)
            AppState.ProgressMessage = ff
            Static _linkTickCounter As Integer = 0
            _linkTickCounter = (_linkTickCounter + 1) Mod 7
            If _linkTickCounter = 0 Then
                AppState.ProgressWindow.UpdateElapsedTime()
                Application.DoEvents()
            End If
        Next
        ' Trims the buffer to the entries kept, and the result replaces _entryPaths.
        ReDim Preserve fpr(hi)
        _entryPaths = fpr
    End Sub

    'Link解析
    Private Sub ResolveLinks()
        Dim ja, jb As Integer
        Dim ds, dx As String
        AppState.ProgressCaption = "Link解析中"
        ds = Environment.GetFolderPath(Environment.SpecialFolder.Startup)
        dx = Environment.GetFolderPath(Environment.SpecialFolder.StartMenu)
        jb = Len(ds)
        ja = Len(dx)

        ' Gives one LinkItems slot per entry, and ReadLinkItem fills each slot by the same index.
        ReDim AppState.LinkItems(_entryPaths.Length - 1)
        For fpc = 0 To _entryPaths.Length - 1
            ReadLinkItem(fpc)
        Next
        ' After this line _linkCount holds a count rather than the highest index.
        _linkCount = AppState.LinkItems.Length
        FindOrAddPath("END")
    End Sub

End Class
