' Runs the context menu of the link list. When the menu opens, it copies the selected entry's
' link, target and icon paths into the AppState.Context fields. It then enables or relabels each
' item according to which of those paths exist on disk, and several click handlers later act on
' these stored paths. The handlers open paths in Explorer through Shell, show details through an
' external program, confirm and launch the target, save a copy of the shortcut into a storage
' folder, or delete the selected link. Saving builds a clean, unused name through a chain of
' string helpers that strip extensions, copy and shortcut markers and "(n)" number suffixes;
' saving and deleting both resize AppState.LinkItems together with _entryPaths so they stay
' index-aligned, and both set IsReloadingLists and disable the picture boxes while the lists are
' rebuilt.
Imports System.IO.Path

Partial Public Class MainForm
    Inherits Form

#Region "メニュー"

    'マウスが入ったら強調表示
    Private Sub OnSearchPanelStripMouseEnter(sender As Object, e As EventArgs) Handles Label動き検索.MouseEnter
        ' Acts only while automatic panel sliding is on: it sets the flag that resets the search
        ' panel gesture and turns the auto checkbox yellow.
        If AppState.AutoSlidePanels = False Then Exit Sub
        _resetSearchPanelGesture = True
        CheckBox出し入れ自動.BackColor = Color.Yellow

    End Sub

    'メニューオープン開始
    Private Sub OnLinkMenuOpening(sender As Object, e As CancelEventArgs) Handles ContextMenuStripLink.Opening
        Dim linkkoumoku As String
        Dim namedestination As String
        Dim linkdir As String
        Dim nameordinal As String
        Dim namedir As String
        Dim linkNo As Integer

        ' LinkSelectedIndex picks the entry, and that entry's IconIndex picks the icon path from
        ' IconItems, so both must be valid indices whenever the menu opens.
        linkkoumoku = AppState.LinkItems(AppState.LinkSelectedIndex).LinkPath
        namedestination = AppState.LinkItems(AppState.LinkSelectedIndex).Target
        linkNo = AppState.LinkItems(AppState.LinkSelectedIndex).IconIndex
        nameordinal = AppState.IconItems(linkNo).Path

        ' The link's folder is taken from the full path before the path is cut to a bare name
        ' below; it is tested later when the .lnk itself is missing.
        linkdir = Path.GetDirectoryName(linkkoumoku)
        ' The Context fields keep the full paths for the click handlers, while the local variables
        ' are then reduced to file names for the menu captions.
        AppState.ContextLinkPath = linkkoumoku
        AppState.ContextTargetPath = namedestination
        AppState.ContextIconPath = nameordinal

        linkkoumoku = Path.GetFileName(linkkoumoku)
        namedestination = Path.GetFileName(namedestination)
        ToolStripMenuItemリンク名.Text = linkkoumoku
        ToolStripMenuItemファイル名.Text = "リンク先 : " + namedestination

        ' Every item is first reset to a default state and caption, so nothing from the entry
        ' shown last time carries over; the checks below only enable or relabel.
        ToolStripMenuItemリンクをフォルダに保存.Enabled = True
        ToolStripMenuItemリンクフォルダを開く.Enabled = False
        ToolStripMenuItemファイルフォルダを開く.Enabled = False
        ToolStripMenuItemファイルを開く.Enabled = False
        ToolStripMenuItemファイルフォルダを開く.Text = "リンク先ファイルのあるフォルダを開く"
        ToolStripMenuItemファイルを開く.Text = "リンクを開く"
        ToolStripMenuItemファイルの詳細情報.Enabled = False
        ToolStripMenuItemファイルの詳細情報.Text = "ファイルの詳細情報"

        ' A missing .lnk turns off saving a copy and also writes TargetFound = False into the
        ' shared entry, so opening the menu changes list state.
        If File.Exists(AppState.ContextLinkPath) Then
            'リンク元に該当するファイルパスが存在する。

            ToolStripMenuItemリンクフォルダを開く.Enabled = True

        Else
            ToolStripMenuItemリンクをフォルダに保存.Enabled = False
            AppState.LinkItems(AppState.LinkSelectedIndex).TargetFound = False
            If Directory.Exists(linkdir) = False Then
                ToolStripMenuItemリンクフォルダを開く.Enabled = False
            End If
        End If

        ' The target is tested as a file, then as a folder, then only through its parent folder; a
        ' missing target whose parent exists still lets the user open that parent, which matches
        ' the fallback in ShowLinkTargetInExplorer.
        namedir = Path.GetDirectoryName(AppState.ContextTargetPath)
        If File.Exists(AppState.ContextTargetPath) = True Then
            'ファイルのパスが存在する場合
            ToolStripMenuItemファイルフォルダを開く.Enabled = True
            ToolStripMenuItemファイルを開く.Enabled = True

            ToolStripMenuItemファイルの詳細情報.Enabled = True

            Dim str1 As String
            ' Example: a target ending in "Setup.EXE" gives ".EXE", which lowercases to ".exe", so
            ' the open item is captioned as running the link instead of opening it.
            str1 = GetExtension(AppState.ContextTargetPath)
            If str1 <> "" Then
                If str1.ToLower = ".exe" Then
                    ToolStripMenuItemファイルを開く.Text = "リンクを実行"
                End If
            End If

        ElseIf Directory.Exists(AppState.ContextTargetPath) = True Then
            'フォルダのパスが存在する場合

            ToolStripMenuItemファイルの詳細情報.Enabled = True
            ToolStripMenuItemファイルフォルダを開く.Enabled = True
            ToolStripMenuItemファイルを開く.Enabled = True
            ToolStripMenuItemファイルフォルダを開く.Text = "リンク先フォルダのある親フォルダを開く"
            ToolStripMenuItemファイルを開く.Text = "該当フォルダを開く"
            ToolStripMenuItemファイルの詳細情報.Text = "フォルダの詳細情報"

        ElseIf Directory.Exists(namedir) = True Then
            '存在しないが、上のフォルダが存在する場合ボタンは押せる。
            ToolStripMenuItemファイルフォルダを開く.Enabled = True
        End If

        ' Saving a copy needs an existing target file or folder, because the new shortcut is
        ' written to point at it; without one, saving is turned off here as well.
        If File.Exists(AppState.ContextTargetPath) = True Then
        ElseIf Directory.Exists(AppState.ContextTargetPath) = True Then
        Else
            ToolStripMenuItemリンクをフォルダに保存.Enabled = False
        End If

        ' Delete is offered only for entries whose .lnk exists and that are not special.
        If AppState.LinkItems(AppState.LinkSelectedIndex).IsSpecial Then
            ToolStripMenuItemリンクを削除.Enabled = False
        ElseIf AppState.LinkItems(AppState.LinkSelectedIndex).LinkExists = False Then
            ToolStripMenuItemリンクを削除.Enabled = False
        Else
            ToolStripMenuItemリンクを削除.Enabled = True
        End If

        ' No icon folder is offered when the icon path is a single space or when
        ' CountPathSeparators reports at most one separator; otherwise the parent folder is stored
        ' in ContextIconFolder and the item is enabled only if that folder exists.
        If AppState.ContextIconPath = " " Then
            ToolStripMenuItemアイコンフォルダ開く_リンクから.Enabled = False
        ElseIf CountPathSeparators(AppState.ContextIconPath) <= 1 Then
            ToolStripMenuItemアイコンフォルダ開く_リンクから.Enabled = False
        Else
            ' Side effect: ContextIconFolder is set each time the menu opens.
            AppState.ContextIconFolder = GetDirectoryName(AppState.ContextIconPath)
            If Directory.Exists(AppState.ContextIconFolder) = True Then
                ToolStripMenuItemアイコンフォルダ開く_リンクから.Enabled = True
            Else
                ToolStripMenuItemアイコンフォルダ開く_リンクから.Enabled = False
            End If
        End If

        ' The bulk-delete item follows the form-level _checkedCount and does not depend on the
        ' selected entry.
        If _checkedCount = 0 Then
            Me.ToolStripMenuItem消したい候補を全て削除.Enabled = False
        Else
            Me.ToolStripMenuItem消したい候補を全て削除.Enabled = True
        End If

    End Sub

    'リンクファイルのある場所を開く
    Private Sub ShowLinkFileInExplorer(sender As Object, e As EventArgs) Handles ToolStripMenuItemリンクフォルダを開く.Click
        ' Blocks the UI thread for 500 ms, then starts Explorer with /select and the quoted link
        ' path, so the containing folder opens with the .lnk highlighted; the quotes keep a path
        ' with spaces as one argument.
        Threading.Thread.Sleep(500)
        Dim strq As String
        strq = Chr(34)
        Shell("Explorer.exe /select, " & strq & AppState.ContextLinkPath & strq, AppWinStyle.NormalFocus)
    End Sub

    'リンク先のある場所を開く
    Private Sub ShowLinkTargetInExplorer(sender As Object, e As EventArgs) Handles ToolStripMenuItemファイルフォルダを開く.Click
        Dim strq As String
        strq = Chr(34)
        ' An existing file or folder is selected in its parent's window; otherwise the parent
        ' folder itself is opened. If even the parent is gone, the item is disabled until
        ' OnLinkMenuOpening resets it the next time the menu opens.
        If File.Exists(AppState.ContextTargetPath) = True Or Directory.Exists(AppState.ContextTargetPath) = True Then
            Shell("Explorer.exe /select, " & strq & AppState.ContextTargetPath & strq, AppWinStyle.NormalFocus)
        Else
            Dim parent As String
            parent = GetDirectoryName(AppState.ContextTargetPath)
            If Directory.Exists(parent) = True Then
                Shell("Explorer.exe " & strq & parent & strq, AppWinStyle.NormalFocus)
            Else
                ToolStripMenuItemファイルフォルダを開く.Enabled = False
            End If
        End If
    End Sub

    '選択している項目の場所を開く
    Private Sub ShowLinkIconInExplorer(sender As Object, e As EventArgs) Handles ToolStripMenuItemアイコンフォルダ開く_リンクから.Click
        ' Reads the icon path straight from the selected link's IconIndex instead of
        ' ContextIconPath, so it follows the current LinkSelectedIndex.
        Dim linkmeiindex1 As Integer
        Dim namepathlinkordinal1 As String
        linkmeiindex1 = AppState.LinkItems(AppState.LinkSelectedIndex).IconIndex
        namepathlinkordinal1 = AppState.IconItems(linkmeiindex1).Path
        ShowPathInExplorer(namepathlinkordinal1)
    End Sub

    '表示位置の項目の場所を開く
    Private Sub ShowSelectedIconInExplorer(sender As Object, e As EventArgs) Handles アイコンのあるフォルダ開くToolStripMenuItemアイコンから.Click
        Dim namepathlinkordinal1 As String
        ' Uses the icon list's own selection, IconSelectedIndex, and not the link list's.
        namepathlinkordinal1 = AppState.IconItems(AppState.IconSelectedIndex).Path
        ShowPathInExplorer(namepathlinkordinal1)
    End Sub


    ''' <summary>
    ''' Opens Explorer on a path only when it has more than one separator, a non-empty extension and
    ''' an existing parent folder. An existing file is selected inside its folder; otherwise the
    ''' parent folder is opened. Any failed outer check falls through to the failure message.
    ''' </summary>
    Private Sub ShowPathInExplorer(namepathlinkordinal As String)

        If CountPathSeparators(namepathlinkordinal) > 1 Then
            Dim extest As String
            extest = GetExtension(namepathlinkordinal)
            If extest <> "" Then
                Dim namepath1 As String
                namepath1 = GetDirectoryName(namepathlinkordinal)
                If Directory.Exists(namepath1) Then

                    Dim strq As String
                    strq = Chr(34)
                    If File.Exists(namepathlinkordinal) = True Then
                        Shell("Explorer.exe /select, " & strq & namepathlinkordinal & strq, AppWinStyle.NormalFocus)
                        Exit Sub
                    End If

                    'フォルダのパス
                    Dim namechi As String
                    '文字列を取得する
                    namechi = Path.GetDirectoryName(namepathlinkordinal)
                    If Directory.Exists(namechi) Then
                        Shell("Explorer.exe " & strq & namechi & strq, AppWinStyle.NormalFocus)
                    Else
                        ToolStripMenuItemアイコンフォルダ開く_リンクから.Enabled = False
                    End If

                    Exit Sub
                End If
            End If
        End If

        ' Reached only when one of the three outer checks fails, because every branch inside them
        ' exits first.
        MsgBox("失敗しました")

    End Sub

    '詳細情報を表示
    Private Sub ShowLinkFileDetails(sender As Object, e As EventArgs) Handles ToolStripMenuItemファイルの詳細情報.Click
        ' Shows details for the .lnk when it exists; otherwise it falls back to the target file or
        ' folder, and it stops with a message when neither exists.
        Dim koumoku As String
        koumoku = AppState.ContextLinkPath
        If File.Exists(koumoku) = False Then
            koumoku = AppState.TargetItems(AppState.LinkSelectedIndex).Path
            koumoku = AppState.ContextTargetPath
            If File.Exists(koumoku) = False Then
                If Directory.Exists(koumoku) = False Then
                    MsgBox("リンク元、リンク先ともに見つかりません")
                    Exit Sub
                End If


            End If
        End If

        Dim strq As String
        strq = Chr(34)
        ' The program named by FileDetailsExeName receives the chosen path as one quoted argument
        ' after two spaces.
        Shell(AppState.FileDetailsExeName & "  " & strq & koumoku & strq, AppWinStyle.NormalFocus)
    End Sub

    'メニューのリンク先を開く(オプションあり、なし）
    Private Sub ConfirmOpenWithArgs(sender As Object, e As EventArgs) Handles ToolStripMenuItemファイルを開く.Click
        ' A space is put in front of the stored arguments so they can be appended straight after
        ' the executable path in ConfirmAndOpen; the plain open handler below passes an empty
        ' string instead, and both share the same confirm-and-launch path.
        Dim opset1 As String
        opset1 = " " & AppState.LinkItems(AppState.LinkSelectedIndex).Arguments
        ConfirmAndOpen(opset1)
    End Sub
    Private Sub ConfirmOpen(sender As Object, e As EventArgs) Handles ToolStripMenuItemFファイルを開く.Click
        Dim opset1 As String
        opset1 = ""
        ConfirmAndOpen(opset1)
    End Sub
    ''' <summary>
    ''' Builds a Yes/No prompt from the target's name and kind, minimises the form on Yes, then
    ''' launches. Folders and non-.exe files go through Process.Start, and .exe files go through
    ''' Shell with the argument string appended; taskmgr.exe is the exception and goes through
    ''' Process.Start without arguments.
    ''' </summary>
    Private Sub ConfirmAndOpen(opset1 As Object)

        Dim namep As String

        namep = Path.GetFileName(AppState.ContextTargetPath)
        Dim dest As String
        dest = ""
        Dim yesnomess As String
        yesnomess = " を開きますか"
        If File.Exists(AppState.ContextTargetPath) = True Then
            dest = " ファイル "
            Dim extest As String
            extest = GetExtension(AppState.ContextTargetPath)
            If extest <> "" Then
                If extest.ToLower = ".exe" Then
                    yesnomess = " を実行しますか"
                End If
            End If

        ElseIf Directory.Exists(AppState.ContextTargetPath) = True Then
            dest = " フォルダ "
            yesnomess = " を開きますか"
        Else
            ' For a missing target the message guesses its kind from the extension: "report.txt"
            ' is reported as a missing file and "report" as a missing folder.
            Dim str8 As String
            str8 = Path.GetExtension(AppState.ContextTargetPath)
            If str8 = "" Then
                MsgBox(namep & " フォルダが見つかりません")
                Exit Sub
            Else
                MsgBox(namep & " ファイルが見つかりません")
                Exit Sub
            End If
        End If

        Dim ans3 As MsgBoxResult
        ans3 = MsgBox(namep & dest & yesnomess, MsgBoxStyle.YesNo)

        If ans3 = MsgBoxResult.No Then Exit Sub
        ' The form is minimised before launching and is restored only when the launch throws.
        Me.WindowState = FormWindowState.Minimized

        Try
            If Directory.Exists(AppState.ContextTargetPath) = True Then
                System.Diagnostics.Process.Start(AppState.ContextTargetPath)
            ElseIf File.Exists(AppState.ContextTargetPath) Then
                If GetExtension(AppState.ContextTargetPath).ToLower = ".exe" Then
                    ' taskmgr.exe, compared case-insensitively on the file name, is started
                    ' through Process.Start without the argument string.
                    If GetFileName(AppState.ContextTargetPath).ToLower = "taskmgr.exe" Then
                        System.Diagnostics.Process.Start(AppState.ContextTargetPath)
                    Else

                        Shell(AppState.ContextTargetPath & opset1, AppWinStyle.NormalFocus)

                    End If
                Else
                    System.Diagnostics.Process.Start(AppState.ContextTargetPath)
                End If
            End If
        Catch ex As Exception
            'エラーにより処理を中断した時
            MsgBox("実行に失敗しました")
            Me.WindowState = FormWindowState.Normal
        End Try

    End Sub

    '新規リンク作成
    Private Sub SaveShortcutCopy(sender As Object, e As EventArgs) Handles ToolStripMenuItemリンクをフォルダに保存.Click

        ' Stops before any dialog appears when the target is neither an existing file nor an
        ' existing folder.
        If File.Exists(AppState.ContextTargetPath) = False Then
            If Directory.Exists(AppState.ContextTargetPath) = False Then
                MsgBox("リンク先ファイルが見つかりません")
                Exit Sub
            End If
        End If

        Dim sGetNewName As String   '新しいリンクのフルパス
        Dim selectmessage As String
        Dim namepath As String
        Dim flagfolder As Boolean
        ' The Static flag keeps its value between calls and blocks a second save while the dialog
        ' or the write is in progress; the cancel exit, the write-failure exit and the normal end
        ' all clear it.
        Static _isSaving As Boolean = False

        If _isSaving Then Exit Sub
        _isSaving = True

        'ファイル保存ダイアログボックスの初期フォルダ
        SaveFileDialogExport.InitialDirectory = AppState.ShortcutStoragePath

        '項目名・リンク設定リスト項目選択状態
        sGetNewName = GetFileName(AppState.ContextLinkPath)
        ' The starting name is the link's file name without its last extension.
        sGetNewName = GetFileNameWithoutExtension(AppState.ContextLinkPath)      'リンク項目の新しい名前

        ' Each pass cleans the name, picks a free "name(n)" in the storage folder, and asks the
        ' user through the save dialog; it repeats from the free name if the user picks a file
        ' that already exists.
        Do
            If File.Exists(sGetNewName) = True Then
                sGetNewName = GetFileNameWithoutExtension(sGetNewName)
            End If
            ' Cleaning order: cut the name at its first dot, remove copy and shortcut markers and
            ' a trailing "の短切", then strip trailing "(n)" groups.
            StripExtension(sGetNewName)
            NormalizeName(sGetNewName)
            sGetNewName = StripNumberSuffix(sGetNewName)     '末尾の番号の削除

            Dim A As Integer
            A = 1
            Dim B As String
            B = ""
            Dim newname As String
            Dim newlink As String
            ' Tries the bare name, then "name(2)", "name(3)" and so on until no such .lnk exists
            ' in ShortcutStoragePath; with "a.lnk" and "a(2).lnk" present, it settles on "a(3)".
            Do
                newname = sGetNewName & B
                newlink = AppState.ShortcutStoragePath & "\" & newname & ".lnk"
                If File.Exists(newlink) = False Then
                    Exit Do
                Else
                    A = A + 1
                    B = "(" & A & ")"

                End If
            Loop
            sGetNewName = newname

            SaveFileDialogExport.FileName = sGetNewName & ".lnk"
            SaveFileDialogExport.Filter = "リンクファイル (*.lnk)|*.lnk;"

            ' Cancelling leaves the lists untouched and clears the re-entry flag before leaving.
            If SaveFileDialogExport.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                'キャンセルされた時の処理
                _isSaving = False
                Exit Sub
            End If
            '同じファイル名が存在する場合はファイル名を変えるよう再質問

            'フォルダパス＆ファイル名を取得する
            sGetNewName = SaveFileDialogExport.FileName

            ' A chosen path that does not yet exist ends the loop; otherwise the next pass starts
            ' again from the free name found above.
            If File.Exists(sGetNewName) = False Then
                Exit Do
            End If
            sGetNewName = newname
        Loop

        '新しいショートカットファイルを作成
        AppState.ProgressCaption = "短切保存"
        AppState.ProgressMessage = "短切保存中"
        AppState.ProgressDetail = sGetNewName
        AppState.ProgressCountText = ""
        AppState.ProgressWindow.Show()
        AppState.ProgressWindow.CenterOnScreen()
        AppState.ProgressWindow.UpdateElapsedTime()

        ' The picture boxes stay disabled and IsReloadingLists stays set while the list is
        ' rebuilt; both the failure path and the end restore them.
        PictureBoxFile.Enabled = False
        PictureBoxLink.Enabled = False
        AppState.IsReloadingLists = True
        ' Entries whose TargetExtension is "###" are copied file for file. Other entries are
        ' rebuilt: the source shortcut is read, the icon location is then taken from
        ' AppState.ShortcutIconLocation, ShortcutArguments is set to the entry's arguments, and a
        ' new shortcut to the same target is written.
        If AppState.LinkItems(AppState.LinkSelectedIndex).TargetExtension = "###" Then
            FileCopy(AppState.ContextLinkPath, sGetNewName)
        Else
            ReadShortcut(AppState.ContextLinkPath, selectmessage, namepath, flagfolder)
            namepath = AppState.ShortcutIconLocation
            AppState.ShortcutArguments = AppState.LinkItems(AppState.LinkSelectedIndex).Arguments
            Try
                WriteShortcut(sGetNewName, AppState.ContextTargetPath, namepath)
            Catch ex As Exception
                ' Nothing was written, so the list is left as it was, as at the end below.
                AppState.ProgressWindow.Hide()
                PictureBoxFile.Enabled = True
                PictureBoxLink.Enabled = True
                AppState.IsReloadingLists = False
                _isSaving = False
                MsgBox("保存に失敗しました")
                Exit Sub
            End Try
        End If
        ' Each progress stage is held on screen for two seconds, with the UI thread blocked.
        Threading.Thread.Sleep(2000)

        AppState.ProgressWindow.Show()
        AppState.ProgressWindow.CenterOnScreen()
        AppState.ProgressCaption = "短切保存"
        AppState.ProgressMessage = "短切保存終了"
        AppState.ProgressDetail = ""
        AppState.ProgressCountText = ""
        AppState.ProgressWindow.UpdateElapsedTime()
        Threading.Thread.Sleep(2000)

        Dim elian As Integer
        ' The folder entry that owns this link gains one use only when its count is already
        ' positive; a count of zero stays zero.
        elian = AppState.LinkItems(AppState.LinkSelectedIndex).FolderIndex
        If AppState.TargetItems(elian).UseCount > 0 Then
            AppState.TargetItems(elian).UseCount = AppState.TargetItems(elian).UseCount + 1
        End If

        ' Grows the list by one slot; _entryPaths must be resized to match before ReadLinkItem
        ' fills that last index.
        ReDim Preserve AppState.LinkItems(AppState.LinkItems.Length)
        ReDim Preserve _entryPaths(AppState.LinkItems.Length - 1)
        _entryPaths(AppState.LinkItems.Length - 1) = sGetNewName

        ' ReadLinkItem fills the new last slot from _entryPaths; SortLinks may then move that
        ' entry, so its index is found again by path below.
        ReadLinkItem(AppState.LinkItems.Length - 1)
        SortLinks()
        UpdateShortcutCountLabel()
        PictureBoxFile.Refresh()
        PictureBoxLink.Refresh()

        Dim rvi As Integer
        Dim ipai As String
        ' Setting the loop variable past the end stops the For at the first match; if no entry's
        ' LinkPath equals the saved path, LinkSelectedIndex keeps its old value.
        For rvi = 0 To AppState.LinkItems.Length - 1
            ipai = AppState.LinkItems(rvi).LinkPath
            If ipai = sGetNewName Then
                AppState.LinkSelectedIndex = rvi
                rvi = AppState.LinkItems.Length
            End If
        Next

        Dim rvi2 As Integer
        Dim rvi3 As Integer
        ' Maps the entry index back to its display row through GetLinkIndexAtRow; setting the loop
        ' variable to 100000 stops the loop once the row is found.
        For rvi2 = 0 To AppState.LinkItems.Length - 1
            rvi3 = GetLinkIndexAtRow(rvi2)
            If rvi3 = AppState.LinkSelectedIndex Then
                AppState.LinkSelectedRow = rvi2
                rvi2 = 100000
            End If
        Next

        AppState.IsReloadingLists = False

        Dim indexbefore As Integer
        Dim indexafter As Integer
        indexbefore = AppState.LinkScrollOffset
        ' The scroll offset is the row number times the row height, so row 7 at a height of 20
        ' gives 140; AnimateLinkScroll then moves the view from the old offset to this one.
        AppState.LinkScrollOffset = AppState.LinkSelectedRow * AppState.LinkRowHeight
        indexafter = AppState.LinkScrollOffset

        AnimateLinkScroll(indexbefore, indexafter)

        AppState.ProgressWindow.Hide()
        PictureBoxFile.Enabled = True
        PictureBoxLink.Enabled = True

        UpdateShortcutCountLabel()
        AppState.IsReloadingLists = False
        _isSaving = False


    End Sub

    '短切格納庫フォルダを用意
    Private Sub EnsureStorageFolder()
        ' Puts the storage folder beside the Desktop folder, inside its parent, and goes one level
        ' higher when that parent is named OneDrive in any case. Example: a Desktop at
        ' C:\Users\name\OneDrive\Desktop gives C:\Users\name\短切格納庫. The folder is created if
        ' missing, and ShortcutStoragePath must be set this way before SaveShortcutCopy uses it.
        Dim sGetNewName As String
        Dim dpath As String

        sGetNewName = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        dpath = ""

        sGetNewName = GetDirectoryName(sGetNewName)
        dpath = GetFileName(sGetNewName)
        If dpath.ToLower = "onedrive" Then
            sGetNewName = GetDirectoryName(sGetNewName)
            dpath = GetFileName(sGetNewName)
        End If
        sGetNewName = sGetNewName & "\" & "短切格納庫"
        AppState.ShortcutStoragePath = sGetNewName
        If Directory.Exists(sGetNewName) = False Then
            Directory.CreateDirectory(sGetNewName)
        End If

    End Sub

    '最初の「.」以降を削除
    Private Sub StripExtension(ByRef namefilecopy As String)
        ' Keeps only the characters before the first dot, so "a.b.lnk" becomes "a"; setting A to
        ' 100000 ends the loop at that dot.
        Dim A As Integer
        Dim dhoge As String
        Dim B As String
        A = 1
        For A = 1 To Len(namefilecopy)
            dhoge = Mid(namefilecopy, A, 1)
            If dhoge <> "." Then
                B = B & dhoge
            Else
                A = 100000
            End If
        Next
        namefilecopy = B
    End Sub

    '「コピー」「ショートカット」「の短切」を消す
    Private Sub NormalizeName(ByRef namefilecopy As String)

        ' Runs each removal again until the string stops changing, so stacked markers all go. Copy
        ' markers are removed before shortcut markers, and a trailing "の短切" is dropped once, only
        ' when the name has at least four characters.
        Dim sbefore As String

        sbefore = namefilecopy
        Do
            sbefore = namefilecopy
            namefilecopy = RemoveCopySuffix(namefilecopy)
        Loop Until sbefore = namefilecopy
        Do
            sbefore = namefilecopy
            namefilecopy = RemoveShortcutSuffix(namefilecopy)
        Loop Until sbefore = namefilecopy

        If Len(namefilecopy) >= 4 Then
            If Mid(namefilecopy, Len(namefilecopy) - 2, 3) = "の短切" Then
                namefilecopy = Mid(namefilecopy, 1, Len(namefilecopy) - 3)
            End If

        End If


    End Sub

    '「コピー」を削除
    Private Function RemoveCopySuffix(ByVal namefilecopy As String) As String
        ' Scans from the end for each "ー". Where "コピー" ends there, the match widens to "- コピー" and
        ' then " - コピー" when those precede it. Because the scan keeps overwriting A1 and A2 while
        ' moving left, the leftmost match wins, and A1 = 0 means none was found.
        Dim A As Integer
        Dim namehere As String

        namehere = namefilecopy
        Dim A1, A2 As Integer
        Dim tx As String
        '「コピー」の場所を特定
        For A = Len(namefilecopy) To 2 Step -1
            tx = Mid(namefilecopy, A, 1)
            If tx = "ー" Then
                If A >= 4 Then
                    tx = Mid(namefilecopy, A - 2, 3)
                    If tx = "コピー" Then
                        A1 = A - 2
                        A2 = A
                        If A >= 6 Then
                            tx = Mid(namefilecopy, A - 2 - 2, 5)
                            If tx = "- コピー" Then
                                A1 = A - 2 - 2
                                A2 = A
                                If A >= 7 Then
                                    tx = Mid(namefilecopy, A - 2 - 2 - 1, 6)
                                    If tx = " - コピー" Then
                                        A1 = A - 2 - 2 - 1
                                        A2 = A
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next A

        '「コピー」削除
        If A1 <> 0 Then
            '後ろに番号がある場合は番号も消去
            Dim flag2 As Boolean
            flag2 = False
            Dim idsfirst As Integer
            Dim idslast As Integer
            FindNumberSuffix(namefilecopy, idsfirst, idslast)
            ' A "(n)" group is removed too, but only when it starts after the marker; its
            ' positions are looked up again in the shortened string, because the removal shifted
            ' them. Example: "メモ - コピー (2)" gives A1 = 3 and A2 = 8, becomes "メモ (2)", then "メモ ".
            If idsfirst > A1 Then
                flag2 = True
            End If
            namehere = Mid(namefilecopy, 1, A1 - 1) & _
                    Mid(namefilecopy, A2 + 1, Len(namefilecopy) - A2)
            If flag2 Then
                FindNumberSuffix(namehere, idsfirst, idslast)
                namehere = Mid(namehere, 1, idsfirst - 1) & _
                        Mid(namehere, idslast + 1, Len(namehere) - idslast)
            End If
        End If

        Return namehere
    End Function

    '「ショートカット」を削除
    Private Function RemoveShortcutSuffix(ByVal namefilecopy As String) As String
        ' Works the same way as RemoveCopySuffix, but for "ショートカット" and its "- " and " - " forms,
        ' keyed on the final "ト" and with lengths 7, 9 and 10.
        Dim A As Integer
        Dim namehere As String

        namehere = namefilecopy
        Dim A1, A2 As Integer
        Dim tx As String
        '「ショートカット」の場所を特定
        For A = Len(namefilecopy) To 2 Step -1
            tx = Mid(namefilecopy, A, 1)
            If tx = "ト" Then
                If A >= 8 Then
                    tx = Mid(namefilecopy, A - 2 - 4, 7)
                    If tx = "ショートカット" Then
                        A1 = A - 2 - 4
                        A2 = A
                        If A >= 10 Then
                            tx = Mid(namefilecopy, A - 2 - 2 - 4, 9)
                            If tx = "- ショートカット" Then
                                A1 = A - 2 - 2 - 4
                                A2 = A
                                If A >= 11 Then
                                    tx = Mid(namefilecopy, A - 2 - 2 - 1 - 4, 10)
                                    If tx = " - ショートカット" Then
                                        A1 = A - 2 - 2 - 1 - 4
                                        A2 = A
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next A

        'ショートカット削除
        If A1 <> 0 Then
            '後ろに番号がある場合は番号も消去
            Dim flag2 As Boolean
            flag2 = False
            Dim idsfirst As Integer
            Dim idslast As Integer
            FindNumberSuffix(namefilecopy, idsfirst, idslast)
            If idsfirst > A1 Then
                flag2 = True
            End If
            namehere = Mid(namefilecopy, 1, A1 - 1) & _
                    Mid(namefilecopy, A2 + 1, Len(namefilecopy) - A2)
            If flag2 Then
                FindNumberSuffix(namehere, idsfirst, idslast)
                namehere = Mid(namehere, 1, idsfirst - 1) & _
                        Mid(namehere, idslast + 1, Len(namehere) - idslast)
            End If
        End If

        Return namehere
    End Function

    'ファイル名末尾の(数字)部分削除
    Private Function StripNumberSuffix(namehozon As String) As String
        Dim jstatus As Integer
        Dim namepath As String
        Dim namehere As String
        Dim ix As Integer
        Dim x As String
        Dim last1 As Integer

        namepath = namehozon

        Do
            jstatus = 3
            last1 = -1
            For ix = Len(namehozon) To 2 Step -1
                x = Mid(namehozon, ix, 1)
                If jstatus = 3 Then
                    If x = ")" Then
                        jstatus = 2
                    Else
                        ' Only the last character may be the closing bracket; any other last
                        ' character ends the scan at once and leaves the name unchanged.
                        If ix = Len(namehozon) Then
                            ix = 1
                        End If
                    End If
                ElseIf jstatus = 2 Then
                    If "0" <= x And x <= "9" Then
                    ElseIf x = "(" Then
                        jstatus = 0
                        last1 = ix - 1
                        ix = 1
                    Else
                        jstatus = 1
                        ix = 1

                    End If
                End If
            Next
            If last1 > 0 Then
                namepath = Mid(namehozon, 1, last1)
                namehozon = namepath
            Else
                Exit Do
            End If
        Loop
        namehere = namepath

        Return namehere

    End Function
    'idsfirstは数の(の位置、idslastは)の位置
    Private Sub FindNumberSuffix(ByVal namehozon As String, ByRef idsfirst As Integer, ByRef idslast As Integer)
        Dim ix As Integer
        Dim iy As Integer
        Dim x As String
        idsfirst = 0
        idslast = 0
        For ix = Len(namehozon) To 3 Step -1
            x = Mid(namehozon, ix, 1)
            If x = ")" Then
                For iy = ix - 1 To 1 Step -1
                    x = Mid(namehozon, iy, 1)
                    If "0" <= x And x <= "9" Then
                    ElseIf x = "(" Then
                        idslast = ix
                        idsfirst = iy
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                Next
            End If
        Next
    End Sub

    '選択をすべて解除
    Private Sub ClearSelection(sender As Object, e As EventArgs) Handles CheckBox消したい.CheckedChanged
        ' The checkbox is kept checked. Unchecking it clears IsSelected on every link entry,
        ' refreshes the count and the view, then checks it again; that re-raises CheckedChanged,
        ' which returns here at once.
        If CheckBox消したい.Checked Then Exit Sub
        Dim i As Integer
        For i = 0 To AppState.LinkItems.Length - 1
            AppState.LinkItems(i).IsSelected = False
        Next
        UpdateShortcutCountLabel()
        PictureBoxLink.Refresh()
        CheckBox消したい.Checked = True
    End Sub

    'チェックマークを描画
    Private Sub PaintCheckMark(sender As Object, e As PaintEventArgs) Handles CheckBox消したい.Paint
        ' Draws the mark in light gray at small offsets around (-1, 2) to form an outline, then
        ' once in red on top; only the gray brush created here is disposed.
        If CheckBox消したい.Checked Then
            Dim brushgray As SolidBrush
            Dim mark As String
            Dim x As Integer
            Dim y As Integer
            mark = "✔"
            x = -1
            y = 2
            brushgray = New SolidBrush(Color.LightGray)
            e.Graphics.DrawString(mark, DefaultFont, brushgray, x - 2, y - 0)
            e.Graphics.DrawString(mark, DefaultFont, brushgray, x - 1, y - 0)
            e.Graphics.DrawString(mark, DefaultFont, brushgray, x + 1, y - 0)
            e.Graphics.DrawString(mark, DefaultFont, brushgray, x - 0, y - 1)
            e.Graphics.DrawString(mark, DefaultFont, brushgray, x - 0, y + 1)
            e.Graphics.DrawString(mark, DefaultFont, Brushes.Red, x, y)
            brushgray.Dispose()
        End If
    End Sub

    '選択項目を削除
    Private Sub DeleteSelected(sender As Object, e As EventArgs) Handles ToolStripMenuItemリンクを削除.Click
        ' After confirmation, the .lnk goes to the recycle bin when _moveFilesToTrash is set. The
        ' entry is then removed from LinkItems and _entryPaths whether or not that move succeeded,
        ' and failed records only an exception from the recycle-bin call.
        If MsgBox("この項目を削除しますか", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        Dim failed As Boolean
        Dim linkfile As String
        linkfile = AppState.LinkItems(AppState.LinkSelectedIndex).LinkPath
        AppState.ProgressCaption = "短切削除"
        AppState.ProgressMessage = "短切削除中"
        AppState.ProgressDetail = linkfile
        AppState.ProgressCountText = ""
        AppState.ProgressWindow.Show()
        AppState.ProgressWindow.CenterOnScreen()
        AppState.ProgressWindow.UpdateElapsedTime()
        failed = False

        Dim elian As Integer
        Dim rvi As Integer
        If File.Exists(linkfile) Then
            Try
                If _moveFilesToTrash Then
                    AppState.RecycleBin.MoveToRecycleBin(linkfile)
                End If
            Catch ex As Exception
                failed = True
            End Try
            ' The owning folder's use count goes down only when the .lnk existed and the count is
            ' positive.
            elian = AppState.LinkItems(AppState.LinkSelectedIndex).FolderIndex
            If AppState.TargetItems(elian).UseCount > 0 Then
                AppState.TargetItems(elian).UseCount = AppState.TargetItems(elian).UseCount - 1
            End If
        End If

        PictureBoxFile.Enabled = False
        PictureBoxLink.Enabled = False
        ' JumpToSelectedLinkTarget runs before the shift, while LinkSelectedIndex still names the
        ' entry being removed.
        JumpToSelectedLinkTarget()
        AppState.IsReloadingLists = True
        AppState.ProgressWindow.Show()
        AppState.ProgressWindow.CenterOnScreen()

        ' Shifts every later entry, and its path that ReadLinkItem reads by the same index, down one
        ' place over the removed one; the last slot is then a duplicate that the ReDim below drops.
        For rvi = AppState.LinkSelectedIndex To AppState.LinkItems.Length - 2
            AppState.LinkItems(rvi) = AppState.LinkItems(rvi + 1)
            _entryPaths(rvi) = _entryPaths(rvi + 1)
        Next
        _linkCount = _linkCount - 1
        _linkCount = AppState.LinkItems.Length - 2
        Threading.Thread.Sleep(2000)

        AppState.ProgressWindow.Show()
        AppState.ProgressWindow.CenterOnScreen()
        AppState.ProgressCaption = "短切削除"
        AppState.ProgressMessage = "短切削除終了"
        AppState.ProgressDetail = ""
        AppState.ProgressCountText = ""
        AppState.ProgressWindow.UpdateElapsedTime()
        Threading.Thread.Sleep(2000)

        If _linkCount <= 0 Then
            PictureBoxLink.Enabled = False
        End If
        ' _linkCount holds the new highest index: five entries give 3, so the array keeps four
        ' slots. With one entry it becomes -1, the ReDim leaves an empty array, and the program
        ' ends below.
        ReDim Preserve AppState.LinkItems(_linkCount)
        If _linkCount < 0 Then
            Threading.Thread.Sleep(2000)
            ' ScheduleForcedExit is called, the message is shown, and End then terminates the
            ' process.
            ScheduleForcedExit()
            MsgBox("初期設定選択フォルダ内のリンクが全て削除されたので強制終了します")
            End
        End If

        SortLinks()
        SortFiles()
        If AppState.IconSurveyEnabled Then
            SortIcons()
        End If
        AppState.IsReloadingLists = False
        ' After re-sorting, the selection is moved on by SelectNextLinkToTarget and
        ' JumpToSelectedLinkTarget, called in this order.
        SelectNextLinkToTarget()
        JumpToSelectedLinkTarget()
        SelectNextLinkToTarget()
        PictureBoxLink.Refresh()
        PictureBoxFile.Refresh()
        UpdateShortcutCountLabel()
        PictureBoxFile.Enabled = True
        PictureBoxLink.Enabled = True
        AppState.IsReloadingLists = False
        AppState.ProgressWindow.Hide()

        ' The final message depends only on whether the recycle-bin call threw.
        If failed Then
            MsgBox("削除に失敗しました")
        Else
            MsgBox("削除しました")
        End If
    End Sub

#End Region

End Class
