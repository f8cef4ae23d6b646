Imports System.Reflection

' One scan of a folder of shortcuts, run the way the start (MainForm.Startup.vb InitializeForm) runs it,
' and read the way the lists and the edit window read it. The scan keeps state of its own in the
' form (FindOrAddPath's Static table), so the fixture scans once and its tests only read.
<TestFixture>
Public Class ScanTests

    Private _folder As String
    Private _targets As String
    Private _scan As String

    Private ReadOnly Property Form As MainForm
        Get
            Return App.My.MyProject.Forms.MainForm
        End Get
    End Property

    Friend Shared Sub RunPrivate(form As MainForm, ParamArray names As String())
        For Each name As String In names
            GetType(MainForm).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, Nothing)
        Next
    End Sub

    ' The start's scan of the folders the folder dialog gives (MainForm.Startup.vb InitializeForm).
    Friend Shared Sub ScanAsTheStartDoes(ParamArray folders As String())
        Dim form As MainForm = App.My.MyProject.Forms.MainForm
        AppState.IncludedFolders = folders
        RunPrivate(form, "CreateMarkImages", "StartScan", "RemoveDuplicateLinks", "ResolveLinks", "BuildTargetItems")
        form.SortFiles()
        form.SortLinks()
        ' The start ends by letting the search inputs' change handlers run.
        GetType(MainForm).GetField("_isStartingUp", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(form, False)
    End Sub

    Private Sub WriteLink(link As String, target As String, updated As Date)
        Form.WriteShortcut(link, target, "")
        File.SetLastWriteTime(link, updated)
    End Sub

    <OneTimeSetUp>
    Public Sub Scan()
        _folder = Path.Combine(Path.GetTempPath(), "linktests-" & Guid.NewGuid().ToString("N"))
        _targets = Path.Combine(_folder, "targets")
        _scan = Path.Combine(_folder, "scan")
        Directory.CreateDirectory(_targets)
        Directory.CreateDirectory(Path.Combine(_scan, "sub"))
        File.WriteAllText(Path.Combine(_targets, "zz.txt"), "0123456789")
        File.WriteAllBytes(Path.Combine(_targets, "aa.dat"), New Byte(1199) {})
        File.WriteAllText(Path.Combine(_scan, "readme.txt"), "not a shortcut")

        AppState.ShortcutArguments = "-x" : AppState.ShortcutDescription = "note" : AppState.ShortcutHotkey = "Ctrl+Alt+K"
        AppState.ShortcutWindowStyle = 3 : AppState.ShortcutWorkingDirectory = _targets
        Form.WriteShortcut(Path.Combine(_scan, "alpha.lnk"), Path.Combine(_targets, "zz.txt"), Path.Combine(_targets, "aa.dat") & ",2")
        File.SetLastWriteTime(Path.Combine(_scan, "alpha.lnk"), New Date(2003, 1, 1))
        AppState.ShortcutArguments = "" : AppState.ShortcutDescription = "" : AppState.ShortcutHotkey = "" : AppState.ShortcutWindowStyle = 1 : AppState.ShortcutWorkingDirectory = ""
        WriteLink(Path.Combine(_scan, "epsilon.lnk"), Path.Combine(_targets, "zz.txt"), New Date(2010, 1, 1))
        WriteLink(Path.Combine(_scan, "sub", "beta.lnk"), Path.Combine(_targets, "aa.dat"), New Date(2015, 1, 1))
        WriteLink(Path.Combine(_scan, "gamma.lnk"), _targets, New Date(1999, 5, 1))
        WriteLink(Path.Combine(_scan, "delta.lnk"), Path.Combine(_targets, "missing.exe"), New Date(2020, 1, 1))
        WriteLink(Path.Combine(_scan, "コントロール パネル.lnk"), "", New Date(2022, 1, 1))

        ' The folder is chosen twice, as nested special folders can be.
        ScanAsTheStartDoes(_scan, _scan)
    End Sub

    <OneTimeTearDown>
    Public Sub RemoveFolder()
        AppState.ProgressWindow.Hide()
        Directory.Delete(_folder, True)
    End Sub

    Private Function LinkIndex(fileName As String) As Integer
        For index As Integer = 0 To AppState.LinkItems.Length - 1
            If Path.GetFileName(AppState.LinkItems(index).LinkPath) = fileName Then Return index
        Next
        Assert.Fail("no scanned shortcut " & fileName)
        Return -1
    End Function

    Private Function Link(fileName As String) As AppState.LinkItem
        Return AppState.LinkItems(LinkIndex(fileName))
    End Function

    Private Sub Click(control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {EventArgs.Empty})
    End Sub

    ' Every .lnk under the folder, subfolders included, once each; the list row and the edit
    ' window find the shortcut's values, and the target list the target's, under these names.
    <Test>
    Public Sub ScanReadsEveryShortcutOnceWithItsValuesAndTarget()
        Assert.AreEqual(6, AppState.LinkItems.Length)
        Assert.AreEqual(Path.Combine(_scan, "sub", "beta.lnk"), Link("beta.lnk").LinkPath)

        Dim alpha As AppState.LinkItem = Link("alpha.lnk")
        Assert.AreEqual(Path.Combine(_scan, "alpha.lnk"), alpha.LinkPath)
        Assert.AreEqual(Path.Combine(_targets, "zz.txt"), alpha.Target)
        Assert.AreEqual("-x", alpha.Arguments)
        Assert.AreEqual("note", alpha.Comment)
        Assert.AreEqual(_targets, alpha.WorkingDir)
        Assert.AreEqual("Ctrl+Alt+K", alpha.Hotkey)
        Assert.AreEqual(3, alpha.WindowStyle)
        Assert.AreEqual(Path.Combine(_targets, "aa.dat") & ",2", alpha.IconLocation)

        Dim target As AppState.FolderItem = AppState.TargetItems(alpha.FolderIndex)
        Assert.AreEqual(Path.Combine(_targets, "zz.txt"), target.Path)
        Assert.AreEqual("zz", target.Name)
        Assert.AreEqual(".txt", target.Extension)
        Assert.AreEqual(2, target.UseCount)
        Assert.AreEqual(10, target.Bytes)
        Assert.AreEqual("10B", target.SizeText)
        Assert.IsTrue(target.Exists)
        Assert.IsFalse(target.IsFolder)
        Assert.AreEqual(alpha.FolderIndex, Link("epsilon.lnk").FolderIndex)
    End Sub

    ' The target list tells a folder and a missing target from a file.
    <Test>
    Public Sub TargetListMarksFolderAndMissingTargets()
        Dim folder As AppState.FolderItem = AppState.TargetItems(Link("gamma.lnk").FolderIndex)
        Assert.AreEqual(_targets, folder.Path)
        Assert.IsTrue(folder.Exists)
        Assert.IsTrue(folder.IsFolder)
        Assert.AreEqual("Dir", folder.SizeText)

        Dim missing As AppState.FolderItem = AppState.TargetItems(Link("delta.lnk").FolderIndex)
        Assert.IsFalse(missing.Exists)
        Assert.AreEqual(-1, missing.Bytes)
        Assert.AreEqual(" - ", missing.SizeText)
    End Sub

    ' A shortcut whose target cannot be read is named after the shell place its name starts with.
    <Test>
    Public Sub UnreadableTargetNamedAfterControlPanelBecomesThatSpecialPlace()
        Dim item As AppState.LinkItem = Link("コントロール パネル.lnk")
        Assert.AreEqual("コントロール パネル", item.Target)
        Assert.AreEqual("###", item.TargetExtension)
        Dim place As AppState.FolderItem = AppState.TargetItems(item.FolderIndex)
        Assert.AreEqual("###", place.Extension)
        Assert.IsTrue(place.IsSpecial)
    End Sub

    Private Function LinkRows(mode As Integer) As String()
        AppState.LinkSortMode = mode
        Dim rows(AppState.LinkItems.Length - 1) As String
        For row As Integer = 0 To rows.Length - 1
            rows(row) = Path.GetFileName(AppState.LinkItems(Form.GetLinkIndexAtRow(row)).LinkPath)
        Next
        Return rows
    End Function

    ' Mode 8 orders by shortcut name; mode 3 by the shortcut's update time, where a two-digit
    ' year "99" is 1999 and so comes before the 2000s.
    <Test>
    Public Sub LinkListSortsByShortcutNameAndByUpdateTime()
        Assert.AreEqual({"alpha.lnk", "beta.lnk", "delta.lnk", "epsilon.lnk", "gamma.lnk", "コントロール パネル.lnk"}, LinkRows(8))
        Assert.AreEqual({"gamma.lnk", "alpha.lnk", "epsilon.lnk", "beta.lnk", "delta.lnk", "コントロール パネル.lnk"}, LinkRows(3))
    End Sub

    ' 階層: a shortcut one folder further down is one level deeper, and mode 5 orders by level.
    <Test>
    Public Sub LinkListSortsByDepth()
        Assert.AreEqual(Link("alpha.lnk").Depth + 1, Link("beta.lnk").Depth)
        Dim rows As String() = LinkRows(5)
        Assert.AreEqual("beta.lnk", rows(rows.Length - 1))
    End Sub

    ' 選択行から もらう fills the search inputs from the chosen shortcut, and 次を検索 on its update
    ' year and month then goes to that shortcut. A 1999 update, below the inputs' years, gives
    ' their first year.
    <Test>
    Public Sub SearchTakesTheChosenShortcutsUpdateDateAndFindsIt()
        Form.ComboBox検索条件.SelectedItem = "更新日時"
        AppState.LinkSelectedIndex = LinkIndex("gamma.lnk")
        Click(Form.Button選択行からもらう)
        Assert.AreEqual(2000, Form.NumericUpDownK更新年から.Value)
        Assert.AreEqual(5, Form.NumericUpDownK更新月から.Value)

        AppState.LinkSelectedIndex = LinkIndex("beta.lnk")
        Click(Form.Button選択行からもらう)
        Assert.AreEqual(2015, Form.NumericUpDownK更新年から.Value)
        Assert.AreEqual(1, Form.NumericUpDownK更新月から.Value)

        AppState.LinkSelectedIndex = LinkIndex("alpha.lnk")
        Click(Form.Button次を検索)
        Assert.AreEqual(LinkIndex("beta.lnk"), AppState.LinkSelectedIndex)
    End Sub

    ' The target menu's ここを指すもの全部を 削除候補に追加 marks both shortcuts of zz.txt in the count,
    ' which the link menu's delete reads; 除外 takes them out again.
    <Test>
    Public Sub TargetMenuMarksAndUnmarksItsShortcutsInTheCount()
        AppState.TargetSelectedIndex = Link("alpha.lnk").FolderIndex
        Form.ToolStripMenuItemF削除候補に追加.PerformClick()
        StringAssert.EndsWith("✓選択 2", Form.Label全ショートカット数.Text)
        Form.ToolStripMenuItemF削除候補から除外.PerformClick()
        StringAssert.DoesNotContain("✓選択", Form.Label全ショートカット数.Text)
    End Sub

    ' Mode 9 of the target list orders by size: missing places (-1), the folder (0), then files.
    <Test>
    Public Sub TargetListSortsBySize()
        AppState.TargetSortMode = 9
        Dim sizes(AppState.TargetItems.Length - 1) As Long
        For row As Integer = 0 To sizes.Length - 1
            sizes(row) = AppState.TargetItems(Form.GetTargetIndexAtRow(row)).Bytes
        Next
        Assert.AreEqual(New Long() {-1, -1, 0, 10, 1200}, sizes)
    End Sub

End Class
