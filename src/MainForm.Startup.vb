' Starts the main window and handles a few form-wide events. On load, InitializeForm allows only
' one running instance through a named mutex and sizes rows from the screen height. It then builds
' the marker images, collects drives with LoadDrives and scan roots with ListDefaultScanFolders,
' and runs the scan, link and sort steps in a fixed order before laying out the panels. LoadDrives
' fills AppState.DrivePaths and DriveEntries. Both folder-listing methods read DrivePaths and
' append the drive roots other than C:\ to AppState.IncludedFolders after the profile folders. The
' wheel, paint and closing handlers set shared scroll speeds, draw frames around the two list
' boxes, or let the user cancel closing.
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Threading


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every close request. Answering No sets e.Cancel so the form stays open; any other
    ''' answer lets the close go on.
    ''' </summary>
    Private Sub ConfirmClose(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        Dim message As String

        ' The message warns that the collected survey results are not kept, so the next run has to
        ' scan again.
        message = "終了しますか ( Y / N )"
        message += vbNewLine & vbNewLine & "終了すると現在の調査項目が破棄されるので" & vbNewLine & "再実行時に再調査し直す必要があります"

        If MsgBox(message, vbYesNo) = vbNo Then
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Runs the whole start-up sequence before the user sees the form. Each step relies on fields
    ''' that the steps before it set, so the call order below matters.
    ''' </summary>
    Private Sub InitializeForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim screenHeight, linkIndex, folderIndex As Integer
        Dim screenBounds As Rectangle
        ' The mutex is created without ownership and tested with a zero timeout. If another
        ' process already holds the name, WaitOne returns False at once, and this instance closes
        ' its handle and ends before any setup runs.
        SingleInstanceMutex = New Mutex(False, "Link一覧240107")
        If SingleInstanceMutex.WaitOne(0, False) = False Then
            SingleInstanceMutex.Close()
            End
        End If

        '---------------------------------
        Call PrepareSettings()

        Label隠す.BringToFront()
        Label隠す.BringToFront()
        Panelボタン.BackColor = _
            System.Windows.Forms.Control.DefaultBackColor

        Call ComputeFontScale()

        ' The border sizes are outer size minus client size. For example, Width 816 with
        ' ClientSize.Width 800 gives 16.
        _borderWidth = Me.Width - Me.ClientSize.Width
        _borderHeight = Me.Height - Me.ClientSize.Height

        ' Static keeps one value across calls. It is the row size for an 800-pixel-tall screen.
        Static _baseSize As Integer = 25

        screenHeight = My.Computer.Screen.Bounds.Height
        ' Row height scales with screen height. On a 1080-pixel screen, 25 * 1080 / 800 = 33.75
        ' before it is stored, and the target and icon lists share that height.
        AppState.LinkRowHeight = _baseSize * screenHeight / 800
        AppState.TargetAndIconRowHeight = AppState.LinkRowHeight

        Call DetectOsName()

        ' The two file-detail menu items are hidden only when DetectOsName reports XP.
        If AppState.WindowsVersionName = "XP" Then
            ToolStripMenuItemファイルの詳細情報.Visible = False
            ToolStripMenuItemFファイルの詳細情報.Visible = False
        End If

        Me.Icon = System.Drawing.Icon.ExtractAssociatedIcon(Application.ExecutablePath)

        AppState.ProgressCaption = "リンク追跡"

        Call ResolveRequiredFiles()

        ' The progress window is shown for one fixed second and then hidden again before the
        ' marker images and drives are prepared.
        AppState.ProgressWindow.Show()
        Call System.Threading.Thread.Sleep(1000)
        AppState.ProgressWindow.Hide()

        Call CreateMarkImages()

        ' LoadDrives must run before ListDefaultScanFolders, which reads AppState.DrivePaths to add
        ' the other drives.
        Call LoadDrives()
        Call EnsureStorageFolder()
        ' ReDim to -1 leaves empty arrays with Length 0. Later code can then grow them with ReDim
        ' Preserve (x.Length) without first checking for Nothing.
        ReDim _entryPaths(-1)

        ReDim AppState.LinkSortOrders(-1)
        Call ListDefaultScanFolders()
        Call ShowFolderSelection()

        AppState.ProgressWindow.Show()
        ' The progress window stays visible through the scan, duplicate removal, link resolution,
        ' target building and sorting steps, which run in this order.
        Call StartScan()

        AppState.ProgressFolderCounter = ""
        Call RemoveDuplicateLinks()
        Call ResolveLinks()

        Call BuildTargetItems()
        '-------------------
        If AppState.IconSurveyEnabled Then
            Call BuildIconList()
        End If
        Call SortFiles()

        If AppState.IconSurveyEnabled = False Then
            PictureBoxIcon.Hide()
        End If

        If AppState.IconSurveyEnabled = False Then
            ComboBoxアイコンorFile.Visible = False
        End If

        If AppState.IconSurveyEnabled Then
            Call SortIcons()
        End If

        Call SortLinks()
        '------------

        Label全ショートカット数.Text = "全ショートカット数 " & AppState.LinkItems.Length
        Label全リンク先数.Text = "全リンク先数 " & AppState.TargetItems.Length

        TitleLabel17.Hide()

        PictureBoxIcon.BackColor = Color.White
        _ignoreVsIcons = True
        VisualStudioのアイコンを無視するToolStripMenuItem.Checked = _ignoreVsIcons
        CheckBox出し入れ自動.Checked = True

        Label動きLink.Left += 1
        Label動き.Left += 1
        TextBoxOutput.Visible = False
        TextBoxInput.Visible = False

        PictureBoxFile.Visible = True
        PictureBoxLink.Visible = True
        HScrollBarFileX.Visible = True
        HScrollBarLinkX.Visible = True
        ContentPanel01.Visible = True
        AppState.ProgressCountText = ""

        AppState.ProgressCaption = "設定終了"
        AppState.ProgressMessage = "ファイルフォルダの読込設定終了"

        AppState.ProgressWindow.UpdateElapsedTime()

        Application.DoEvents()

        CheckBoxスクロール.Checked = True
        ' _isStartingUp is cleared only after the check boxes above are set, so any Checked-change
        ' handler they raise still runs with it set.
        _isStartingUp = False

        AppState.TargetSelectedRow = 1
        _iconCount = Me.Width

        ApplyInitialLayout()

        ' With no links found, the app schedules a forced exit, tells the user and ends. The row
        ' calculations below assume at least one link.
        If AppState.LinkItems.Length <= 0 Then
            ScheduleForcedExit()
            MsgBox("選択フォルダ内にリンクが見つかりませんでした.強制終了します")
            Call EndApplication()
        End If

        RadioButtonL短切フォルダ.Checked = True

        AppState.LinkSortMode = 0
        ' Turns the pointer Y position plus the scroll offset into a row. For example, offset 66,
        ' _mouseDownY 40 and 33-pixel rows give Int(106 / 33) = 3.
        linkIndex = Int(((AppState.LinkScrollOffset + Me._mouseDownY
            ) / AppState.LinkRowHeight))

        If linkIndex < 0 Then linkIndex = 0
        If linkIndex > AppState.LinkItems.Length - 1 Then linkIndex = AppState.LinkItems.Length - 1
        ' This lower bound is checked again because an empty list makes the upper clamp give -1.
        ' This check brings the row back to 0.
        If linkIndex < 0 Then linkIndex = 0

        AppState.LinkSelectedRow = linkIndex
        AppState.LinkSelectedIndex = GetLinkIndexAtRow(linkIndex)

        AppState.TargetSortMode = 1
        ' Same row calculation for the target list, using TargetAndIconRowHeight and
        ' TargetScrollOffset.
        folderIndex = Int((AppState.TargetScrollOffset + _mouseDownY
                 ) / AppState.TargetAndIconRowHeight)

        If folderIndex < 0 Then folderIndex = 0
        If folderIndex > AppState.TargetItems.Length - 1 Then folderIndex = AppState.TargetItems.Length - 1
        AppState.TargetSelectedRow = folderIndex

        AppState.TargetSelectedIndex = GetTargetIndexAtRow(folderIndex)

        RadioButtonファイル.Checked = True

        ComboBoxアイコンorFile.SelectedIndex = 0

        PictureBoxFile.Refresh()

        Call UpdateShortcutCountLabel()

        Call System.Threading.Thread.Sleep(2000)
        AppState.ProgressWindow.ProgressPicture.Visible = False
        AppState.ProgressWindow.TickTimer.Enabled = False
        AppState.ProgressWindow.Hide()

        Me.BringToFront()
        Me.BringToFront()

        ComboBox検索条件.SelectedIndex = 0

        ' LinkPanelSlideState, FilePanelSlideState and SearchPanelSlideState are 2 only while the three enter handlers run for the
        ' first time, and are reset to 0 right after, so those handlers can tell this initial call
        ' from a real enter event.
        AppState.LinkPanelSlideState = 2
        AppState.FilePanelSlideState = 2
        AppState.SearchPanelSlideState = 2
        Me.OnLinkPanelStripMouseEnter(sender, e)
        Me.OnFilePanelStripMouseEnter(sender, e)
        Me.OnSearchPanelStripMouseEnter(sender, e)

        AppState.LinkPanelSlideState = 0
        AppState.FilePanelSlideState = 0
        AppState.SearchPanelSlideState = 0

        screenBounds = My.Computer.Screen.Bounds
        ' The preset prompt appears only on a landscape or square screen. A portrait screen, or
        ' answering No, takes the centred-window branch instead.
        If screenBounds.Width >= screenBounds.Height AndAlso MsgBox("おまかせ設定にしますか", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            CheckBox時間と回数表示.Checked = True
            CheckBox短切表示.Checked = True
            CheckBox1改行.Checked = True
            Dim previewRows, canvasRows As Integer
            ' Row positions are taken with the old row size before LinkRowHeight changes, then
            ' multiplied by the new size. The view therefore stays on the same row: with 33-pixel
            ' rows and LinkScrollOffset 330, previewRows is 10 and LinkScrollOffset becomes 10 times the new row size.
            previewRows = Int(AppState.LinkScrollOffset / AppState.LinkRowHeight)
            canvasRows = Int(AppState.TargetScrollOffset / AppState.TargetAndIconRowHeight)
            ' Scale 55 replaces the base 25. On a 1080-pixel screen, rows become 55 * 1080 / 800 =
            ' 74.25.
            _gridScale = 55
            Dim fullHeight As Integer
            fullHeight = My.Computer.Screen.Bounds.Height
            AppState.LinkRowHeight = _gridScale * fullHeight / 800
            AppState.TargetAndIconRowHeight = AppState.LinkRowHeight
            AppState.LinkScrollOffset = previewRows * AppState.LinkRowHeight
            ' The minimum is 20/25 (80%) of the new maximum; TargetAndIconFontSize below uses the same ratio.
            AppState.LinkFontSize = 20 * AppState.LinkRowHeight / 25
            PictureBoxLink.Refresh()

            ' Set again from the new LinkRowHeight. The target offset is then rebuilt from
            ' canvasRows in the same way as the link offset.
            AppState.TargetAndIconRowHeight = AppState.LinkRowHeight
            AppState.TargetScrollOffset = canvasRows * AppState.TargetAndIconRowHeight
            AppState.TargetAndIconFontSize = 20 * AppState.TargetAndIconRowHeight / 25
            PictureBoxFile.Refresh()

            Me.WindowState = FormWindowState.Maximized
        Else
            _gridScale = 25
            Dim rect As System.Drawing.Rectangle
            rect = My.Computer.Screen.WorkingArea ' 作業エリアを取得
            Dim nLeft As Integer
            Dim nTop As Integer
            ' Centres the form in the working area. A 1920x1040 area and an 800x600 form give left
            ' 560 and top 220.
            nLeft = rect.Left + rect.Width / 2 - Me.Width / 2
            nTop = rect.Top + rect.Height / 2 - Me.Height / 2
            Me.Location = New Point(nLeft, nTop)
        End If
        ' The track bar gets _gridScale / 5, which is 11 after the preset and 5 otherwise.
        TrackBar大きさ.Value = _gridScale / 5

        CheckBox出し入れ自動.BackColor = System.Windows.Forms.Control.DefaultBackColor

        TopMost = False

    End Sub

    ''' <summary>
    ''' Builds AppState.DrivePaths from the logical drives that can be listed and have at least one
    ''' entry. It then records for each kept drive whether it counts as removable.
    ''' </summary>
    Private Sub LoadDrives()

        Dim drives() As String = System.Environment.GetLogicalDrives()
        Dim startupDrive As String
        Dim entries() As String
        Dim pathIndex, driveIndex As Integer
        Dim drivePath As String
        Dim driveKind As System.IO.DriveType
        For driveIndex = 0 To drives.Length - 1
            ' A drive that is not ready or cannot be read throws in GetFileSystemEntries, and the
            ' empty Catch skips it. Only readable, non-empty roots are kept.
            Try
                drivePath = drives(driveIndex)
                entries = System.IO.Directory.GetFileSystemEntries(drivePath)
                If entries.Length < 1 Then Continue For
                ' Grows the array by one and writes the new last slot. This needs DrivePaths to be
                ' an existing array, even an empty one.
                ReDim Preserve AppState.DrivePaths(AppState.DrivePaths.Length)
                AppState.DrivePaths(AppState.DrivePaths.Length - 1) = drivePath
            Catch ex As Exception

            End Try
        Next

        ' DriveEntries has the same length and order as DrivePaths, so an index in one matches the
        ' other.
        ReDim AppState.DriveEntries(AppState.DrivePaths.Length - 1)

        ' The first three characters of the start-up path, such as "D:\", match the drive-root
        ' form that GetLogicalDrives returns.
        startupDrive = Mid(System.Windows.Forms.Application.StartupPath, 1, 3)

        For pathIndex = 0 To AppState.DrivePaths.Length - 1

            drivePath = AppState.DrivePaths(pathIndex)
            AppState.DriveEntries(pathIndex).DrivePath = drivePath
            If drivePath <> "" Then
                driveKind = My.Computer.FileSystem.GetDriveInfo(drivePath).DriveType

                ' The drive the program runs from is marked not removable whatever its type.
                ' Removable and CD-ROM drives are marked removable. Any other type keeps the
                ' default IsRemovable. The enum ToString gives the member name that is compared.
                If drivePath = startupDrive Then
                    AppState.DriveEntries(pathIndex).IsRemovable = False
                ElseIf driveKind.ToString = "Removable" Then

                    AppState.DriveEntries(pathIndex).IsRemovable = True
                ElseIf driveKind.ToString = "CDRom" Then
                    AppState.DriveEntries(pathIndex).IsRemovable = True
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Does not scroll here. It only stores a scroll speed for the list under the pointer.
    ''' </summary>
    Private Sub HandleMouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        Dim delta As Double
        ' One standard notch is 120, so rolling away from the user gives -4 and rolling toward the
        ' user gives +4. The sign is flipped so that rolling down yields a positive speed.
        delta = (0 - e.Delta) / 30
        ' The order of checks sets the priority: IsReloadingLists ignores the wheel, PointerOverLinkList comes
        ' before PointerOverTargetList, and PointerOverIconList is used only when PointerOverTargetList is off.
        If AppState.IsReloadingLists = True Then Exit Sub

        If AppState.PointerOverLinkList Then

            ' A disabled link box swallows the wheel. Nothing is set, and the Exit Sub below still
            ' keeps the target and icon lists from getting it.
            If PictureBoxLink.Enabled = False Then

            Else
                AppState.LinkScrollSpeed = delta

            End If
            Exit Sub

        End If
        If AppState.PointerOverTargetList Then

            If PictureBoxFile.Enabled = False Then
                Exit Sub
            End If
            AppState.TargetScrollSpeed = delta

        ElseIf AppState.PointerOverIconList Then
            If PictureBoxIcon.Enabled = False Then
                Exit Sub
            End If
            AppState.IconScrollSpeed = delta

        End If
    End Sub
    ''' <summary>
    ''' Draws a gray frame around each list picture box, tall enough to include the horizontal
    ''' scroll bar under it. Starting at Left - 1 with width + 1 puts the frame lines at Left - 1
    ''' and Left + Width, one pixel outside the box.
    ''' </summary>
    Private Sub DrawPanelBorders(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Dim boxTop, boxLeft, boxWidth As Integer
        boxLeft = PictureBoxLink.Left
        boxTop = PictureBoxLink.Top
        boxWidth = PictureBoxLink.Width
        Dim boxHeight As Integer '高さ
        boxHeight = PictureBoxLink.Height + HScrollBarLinkX.Height
        e.Graphics.DrawRectangle(Pens.Gray, boxLeft - 1, boxTop - 1, boxWidth + 1, boxHeight + 1)
        '-------------
        boxLeft = PictureBoxFile.Left
        boxTop = PictureBoxFile.Top
        boxTop = PictureBoxFile.Top
        boxWidth = PictureBoxFile.Width

        boxHeight = PictureBoxFile.Height + HScrollBarFileX.Height

        e.Graphics.DrawRectangle(Pens.Gray, boxLeft - 1, boxTop - 1, boxWidth + 1, boxHeight + 1)

    End Sub
    ''' <summary>
    ''' ScaleFactor must already be set by ComputeFontScale, and _upMarkerImage and _downMarkerImage must
    ''' already hold bitmaps.
    ''' </summary>
    Private Sub CreateMarkImages()

        Dim markImage As Bitmap

        ' The same glyph is drawn twice at the same spot: first in white with 5, then in red with
        ' 3. The second pass lies over the first.
        markImage = New Bitmap(23, 23)
        Dim markFont As New Font(" ", 11 * ScaleFactor)
        Call DrawOutlinedTextOnBitmap("無", 2, 3, 5, markFont, Color.White, Color.Yellow, markImage)
        Call DrawOutlinedTextOnBitmap("無", 2, 3, 3, markFont, Color.Red, Color.Yellow, markImage)
        PictureBoxTest.Image = markImage
        ' Clone gives DefaultIcon a bitmap of its own, so markImage can be replaced below without
        ' changing it.
        DefaultIcon = markImage.Clone

        markImage = New Bitmap(23, 23)

        Dim canvas As Graphics
        canvas = Graphics.FromImage(markImage)
        ' The second mark gets a white background first. The first mark keeps the transparent
        ' background of a new Bitmap.
        canvas.FillRectangle(Brushes.White, 0, 0, markImage.Width, markImage.Height)
        canvas.Dispose()

        Call DrawOutlinedTextOnBitmap("▲", 2, 3, 5, markFont, Color.White, Color.Yellow, markImage)
        Call DrawOutlinedTextOnBitmap("▲", 2, 3, 3, markFont, Color.Cyan, Color.Yellow, markImage)
        ' Built like the first mark, in white then cyan, and cloned into UndefinedIconImage.
        UndefinedIconImage = markImage.Clone

        Dim levelImage As Bitmap
        Dim textSize As SizeF
        Dim measureFont As New Font(Control.DefaultFont, CType(24, FontStyle))
        Dim markHeight As Integer

        levelImage = New Bitmap(64, 64)
        Dim levelCanvas As Graphics
        levelCanvas = Graphics.FromImage(_upMarkerImage)

        textSize = levelCanvas.MeasureString("■", measureFont)

        markHeight = textSize.Height / 24 * 32
        Dim lineX As Integer
        ' Drawing a line from the apex (32, 4) to every x along y = 57 fills a triangle pointing
        ' up. The down marker below mirrors it, with apex (32, 60) and base y = 7.
        For lineX = 0 To 63
            levelCanvas.DrawLine(Pens.Red, 32, 4, lineX, 57)
        Next
        levelCanvas.Dispose()
        ' Each canvas is disposed before ApplyAlpha runs on its bitmap, so drawing is finished
        ' when the bitmap is changed.
        Call ApplyAlpha(_upMarkerImage, 100)

        levelCanvas = Graphics.FromImage(_downMarkerImage)

        For lineX = 0 To 63
            levelCanvas.DrawLine(Pens.Red, 32, 60, lineX, 7)
        Next
        levelCanvas.Dispose()
        Call ApplyAlpha(_downMarkerImage, 100)

    End Sub

    ''' <summary>
    ''' Fills AppState.IncludedFolders: the profile folder at index 0, then its readable, non-empty
    ''' subfolders that are not on the skip list, then Public if it exists, then every drive root
    ''' other than C:\. IncludedFolders needs at least one slot on entry.
    ''' </summary>
    Private Sub ScanFolderTargets()


        Dim shortName, folderName As String
        Dim files() As String
        Dim subFolders() As String
        Dim folderIndex As Integer
        Dim dirs() As String

        ' dirs(0) stays empty as a placeholder. Real folders start at index 1, and the loop below
        ' starts there.
        ReDim Preserve dirs(0)

        _rootFolder = System.Environment.GetFolderPath(
                System.Environment.SpecialFolder.Desktop)

        ' The parent of the Desktop folder is taken as the profile folder.
        _rootFolder = System.IO.Path.GetDirectoryName(_rootFolder)
        subFolders = System.IO.Directory.GetDirectories(_rootFolder)

        Dim listing As String

        listing = ""

        For folderIndex = 0 To subFolders.Length - 1

            If System.IO.Directory.Exists(subFolders(folderIndex)) Then
                If System.IO.File.Exists(subFolders(folderIndex)) = False Then
                    Dim extension As String

                    extension = System.IO.Path.GetExtension(subFolders(folderIndex))
                    ' Only names without an extension are kept, so a folder such as "Backup.old"
                    ' is left out.
                    If extension = "" Then

                        listing = listing & subFolders(folderIndex) & vbNewLine
                        ReDim Preserve dirs(dirs.Length)
                        dirs(dirs.Length - 1) = subFolders(folderIndex)
                    End If

                End If
            End If

        Next

        listing = ""
        AppState.IncludedFolders(0) = _rootFolder
        Dim nextIndex As Integer
        nextIndex = 1

        For folderIndex = 1 To dirs.Length - 1
            listing = ""
            folderName = System.IO.Path.GetFileName(dirs(folderIndex))
            ' Folders with these names are never added. Names starting with "intel" in any letter
            ' case are skipped just below.
            Select Case folderName


                Case "AppData"
                    Continue For

                Case "Application Data"
                    Continue For

                Case "Contacts"
                    Continue For

                Case "Favorites"
                    Continue For

                Case "Links"
                    Continue For
                Case "Searches"
                    Continue For
                Case ""
                    Continue For
                Case ""
                    Continue For

            End Select
            shortName = System.IO.Path.GetFileName(folderName)
            If Len(shortName) >= 5 Then
                If Mid(shortName, 1, 5).ToLower = "intel" Then
                    Continue For
                End If
            End If
            Try

                files = System.IO.Directory.GetFiles(dirs(folderIndex))
                subFolders = System.IO.Directory.GetDirectories(dirs(folderIndex))
                ' A folder with no files and no subfolders is skipped. One that cannot be read
                ' throws, and the empty Catch skips it too.
                If subFolders.Length = 0 And files.Length = 0 Then
                    Continue For
                End If

                If subFolders.Length > 0 Then
                    Dim entryIndex As Integer
                    For entryIndex = 0 To subFolders.Length - 1
                        listing = listing & subFolders(entryIndex) & vbNewLine
                        ' Setting the index far past the end stops the loop, so at most 12 names
                        ' (indices 0 to 11) go into listing.
                        If entryIndex > 10 Then entryIndex = 1000000
                    Next
                End If

                listing = listing & " " & vbNewLine

                If files.Length > 0 Then

                    Dim entryIndex As Integer
                    For entryIndex = 0 To files.Length - 1
                        listing = listing & files(entryIndex) & vbNewLine
                        If entryIndex > 10 Then entryIndex = 1000000
                    Next
                End If

                TextBoxOutput.Text &= dirs(folderIndex) & vbNewLine
                TextBoxOutput.Refresh()
                ' ReDim Preserve to nextIndex grows the list one slot at a time and keeps the
                ' earlier entries.
                ReDim Preserve AppState.IncludedFolders(nextIndex)
                AppState.IncludedFolders(nextIndex) = dirs(folderIndex)
                nextIndex += 1
            Catch ex As Exception

            End Try
        Next
        ' Public sits beside the profile folder, so C:\Users\X gives C:\Users\Public. When the
        ' root itself is named OneDrive, one more level is removed first.
        _publicFolder = System.IO.Path.GetDirectoryName(_rootFolder)
        If System.IO.Path.GetFileName(_rootFolder).ToLower = "onedrive" Then _publicFolder = System.IO.Path.GetDirectoryName(_publicFolder)
        _publicFolder &= "\Public"

        If System.IO.Directory.Exists(_publicFolder) Then
            ReDim Preserve AppState.IncludedFolders(nextIndex)
            AppState.IncludedFolders(nextIndex) = _publicFolder
            nextIndex += 1
        End If
        For folderIndex = 0 To AppState.DrivePaths.Length - 1
            shortName = AppState.DrivePaths(folderIndex)
            ' C:\ is left out as a whole-drive root. Every other drive kept by LoadDrives is
            ' appended.
            If shortName <> "C:\" And shortName <> "" Then
                ReDim Preserve AppState.IncludedFolders(nextIndex)
                AppState.IncludedFolders(nextIndex) = AppState.DrivePaths(folderIndex)
                nextIndex += 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Works like ScanFolderTargets, but first finds out whether the known user folders live inside
    ''' OneDrive and also lists that OneDrive folder's subfolders. It skips any path already in
    ''' IncludedFolders.
    ''' </summary>
    Private Sub ListDefaultScanFolders()

        Dim candidates() As String
        Dim oneDriveFound As Boolean
        Dim subFolders() As String
        Dim index As Integer
        Dim extension, fullPath As String
        Dim profilePath As String = ""
        Dim folderName As String
        Dim shortName As String
        Dim drivePath As String

        Dim specialFolders(3) As String
        specialFolders(0) = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop)
        specialFolders(1) = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyPictures)
        specialFolders(2) = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
        specialFolders(3) = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyMusic)
        Dim parentPath, parentName As String
        ' Checks Desktop, Pictures, Documents and Music in that order. The first whose parent is
        ' named OneDrive in any case sets profilePath to the folder above that parent, so
        ' C:\Users\X\OneDrive\Desktop gives C:\Users\X. Setting index = 100000 then ends the loop.
        For index = 0 To specialFolders.Length - 1
            parentPath = System.IO.Path.GetDirectoryName(specialFolders(index))
            parentName = System.IO.Path.GetFileName(parentPath).ToLower
            If parentName.ToLower = "onedrive" Then
                parentPath = System.IO.Path.GetDirectoryName(parentPath)
                profilePath = parentPath
                _profileUnderOneDrive = True
                index = 100000
            End If
        Next
        ' candidates(0) is an empty placeholder, and real entries start at index 1.
        ReDim candidates(0)
        _rootFolder = System.Environment.GetFolderPath(
                System.Environment.SpecialFolder.Desktop)
        _rootFolder = System.IO.Path.GetDirectoryName(_rootFolder)
        ' With OneDrive redirection, the Desktop's parent is the OneDrive folder itself. The root
        ' is therefore replaced by the profile folder found above.
        If _profileUnderOneDrive Then
            _rootFolder = profilePath

        End If


        _oneDriveFolder = _rootFolder & "\OneDrive"
        subFolders = System.IO.Directory.GetDirectories(_rootFolder)
        Dim listing As String

        listing = ""

        If _profileUnderOneDrive Then
            ReDim Preserve candidates(candidates.Length)
            candidates(candidates.Length - 1) = _rootFolder & "\OneDrive"
            subFolders = System.IO.Directory.GetDirectories(_rootFolder & "\OneDrive")
            For index = 0 To subFolders.Length - 1

                If System.IO.Directory.Exists(subFolders(index)) Then
                    If System.IO.File.Exists(subFolders(index)) = False Then
                        extension = System.IO.Path.GetExtension(subFolders(index))
                        If extension = "" Then

                            listing = listing & subFolders(index) & vbNewLine
                            ReDim Preserve candidates(candidates.Length)
                            candidates(candidates.Length - 1) = subFolders(index)
                        End If

                    End If
                End If

            Next
        Else

            ' Without redirection, OneDrive is added only if the profile has a subfolder named
            ' OneDrive in any case. Setting index = 10000 stops the search at the first match.
            oneDriveFound = False
            subFolders = System.IO.Directory.GetDirectories(_rootFolder)
            For index = 0 To subFolders.Length - 1
                fullPath = subFolders(index)
                fullPath = System.IO.Path.GetFileName(fullPath)
                If fullPath.ToLower = "onedrive" Then
                    oneDriveFound = True
                    index = 10000
                End If
            Next

            If oneDriveFound = True Then
                ReDim Preserve candidates(candidates.Length)
                candidates(candidates.Length - 1) = _rootFolder & "\OneDrive"
                subFolders = System.IO.Directory.GetDirectories(_rootFolder & "\OneDrive")
                For index = 0 To subFolders.Length - 1

                    If System.IO.Directory.Exists(subFolders(index)) Then
                        If System.IO.File.Exists(subFolders(index)) = False Then
                            extension = System.IO.Path.GetExtension(subFolders(index))
                            If extension = "" Then

                                listing = listing & subFolders(index) & vbNewLine
                                ReDim Preserve candidates(candidates.Length)
                                candidates(candidates.Length - 1) = subFolders(index)
                            End If

                        End If
                    End If

                Next
            End If

        End If
        ' The profile's own subfolders are added after the OneDrive ones, so the profile's
        ' OneDrive folder can appear twice in candidates.
        subFolders = System.IO.Directory.GetDirectories(_rootFolder)

        For index = 0 To subFolders.Length - 1

            If System.IO.Directory.Exists(subFolders(index)) Then
                If System.IO.File.Exists(subFolders(index)) = False Then
                    extension = System.IO.Path.GetExtension(subFolders(index))
                    If extension = "" Then

                        listing = listing & subFolders(index) & vbNewLine
                        ReDim Preserve candidates(candidates.Length)
                        candidates(candidates.Length - 1) = subFolders(index)
                    End If
                End If
            End If

        Next

        listing = ""
        oneDriveFound = False
        AppState.IncludedFolders(0) = _rootFolder
        Dim nextIndex As Integer
        Dim files() As String
        Dim listIndex As Integer
        nextIndex = 1
        For index = 1 To candidates.Length - 1
            listing = ""
            folderName = System.IO.Path.GetFileName(candidates(index))
            fullPath = candidates(index)

            Select Case folderName

                Case "AppData"
                    Continue For

                Case "Application Data"
                    Continue For

                Case "Contacts"
                    Continue For

                Case "Favorites"
                    Continue For

                Case "Links"
                    Continue For
                Case "Searches"
                    Continue For

                ' Only the first candidate named exactly OneDrive passes, and it falls through to
                ' the checks below. Later candidates with that name are skipped.
                Case "OneDrive"
                    If oneDriveFound Then Continue For
                    oneDriveFound = True

                Case ""
                    Continue For
                Case ""
                    Continue For
            End Select

            shortName = System.IO.Path.GetFileName(folderName)
            If Len(shortName) >= 5 Then
                If Mid(shortName, 1, 5).ToLower = "intel" Then
                    Continue For
                End If
            End If
            Try
                files = System.IO.Directory.GetFiles(candidates(index))
                subFolders = System.IO.Directory.GetDirectories(candidates(index))
                If subFolders.Length = 0 And files.Length = 0 Then
                    Continue For
                End If

                ' A path already in IncludedFolders jumps to SkipFolder. That label sits just
                ' before Next, so the jump acts as a continue.
                For listIndex = 0 To AppState.IncludedFolders.Length - 1
                    If AppState.IncludedFolders(listIndex) = fullPath Then
                        GoTo SkipFolder
                    End If
                Next
                If subFolders.Length > 0 Then
                    Dim dirIndex As Integer
                    For dirIndex = 0 To subFolders.Length - 1
                        listing = listing & subFolders(dirIndex) & vbNewLine
                        If dirIndex > 10 Then dirIndex = 1000000
                    Next
                End If

                listing = listing & " " & vbNewLine

                If files.Length > 0 Then

                    Dim fileIndex As Integer
                    For fileIndex = 0 To files.Length - 1
                        listing = listing & files(fileIndex) & vbNewLine
                        If fileIndex > 10 Then fileIndex = 1000000
                    Next

                End If

                TextBoxOutput.Text &= candidates(index) & vbNewLine
                TextBoxOutput.Refresh()
                ReDim Preserve AppState.IncludedFolders(nextIndex)
                AppState.IncludedFolders(nextIndex) = candidates(index)
                nextIndex += 1
            Catch ex As Exception

            End Try
SkipFolder:
        Next
        ' Public and the drive roots are appended in the same way as in ScanFolderTargets, after
        ' all profile and OneDrive folders.
        _publicFolder = System.IO.Path.GetDirectoryName(_rootFolder)
        If System.IO.Path.GetFileName(_rootFolder).ToLower = "onedrive" Then _publicFolder = System.IO.Path.GetDirectoryName(_publicFolder)
        _publicFolder &= "\Public"

        If System.IO.Directory.Exists(_publicFolder) Then
            ReDim Preserve AppState.IncludedFolders(nextIndex)
            AppState.IncludedFolders(nextIndex) = _publicFolder
            nextIndex += 1
        End If
        For index = 0 To AppState.DrivePaths.Length - 1
            drivePath = AppState.DrivePaths(index)
            If drivePath <> "C:\" And drivePath <> "" Then
                ReDim Preserve AppState.IncludedFolders(nextIndex)
                AppState.IncludedFolders(nextIndex) = AppState.DrivePaths(index)
                nextIndex += 1
            End If
        Next
    End Sub

    Private Sub ReservedStub()

    End Sub


End Class
