''' <summary>
''' Round-trips shortcut files through MainForm.WriteShortcut and ReadShortcut, in a fresh temporary
''' folder for each test. The values other than target and icon travel through shared AppState
''' fields. WriteLink sets them before writing, and ReadShortcut leaves what it read in them, which
''' is why the first test clears them before reading. The second test checks that reading a file
''' that is not a shortcut resets those fields instead of keeping the previous shortcut's.
''' </summary>
<TestFixture>
Public Class ShortcutTests

    Private _folder As String

    <SetUp>
    Public Sub MakeFolder()
        ' A new GUID name for each test keeps runs apart, and TearDown deletes the folder with
        ' everything in it.
        _folder = Path.Combine(Path.GetTempPath(), "linktests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(_folder)
    End Sub

    <TearDown>
    Public Sub RemoveFolder()
        Directory.Delete(_folder, True)
    End Sub

    Private Function WriteLink(name As String, target As String) As String
        Dim link As String = Path.Combine(_folder, name)
        ' The quoted argument checks that embedded quotes and spaces survive the write and the
        ' read.
        AppState.ShortcutArguments = "-a ""b c"""
        AppState.ShortcutDescription = "コメント"
        AppState.ShortcutHotkey = "Ctrl+Alt+K"
        AppState.ShortcutWindowStyle = 7
        AppState.ShortcutWorkingDirectory = _folder
        ' No icon file is created here; only its location string, with index 3 after the comma, is
        ' stored.
        App.My.MyProject.Forms.MainForm.WriteShortcut(link, target, Path.Combine(_folder, "icon.ico") & ",3")
        Return link
    End Function

    ' What the edit window writes is what a scan reads back: target, options, comment, hotkey,
    ' window style, working folder and icon location.
    <Test>
    Public Sub WriteShortcutThenReadShortcutGiveBackEveryValue()
        Dim target As String = Path.Combine(_folder, "target.txt")
        File.WriteAllText(target, "x")
        Dim link As String = WriteLink("a.lnk", target)
        ' Clearing these first means the asserts below can only pass if ReadShortcut itself fills
        ' the fields back in.
        AppState.ShortcutArguments = "" : AppState.ShortcutDescription = "" : AppState.ShortcutHotkey = "" : AppState.ShortcutWindowStyle = 0
        AppState.ShortcutWorkingDirectory = "" : AppState.ShortcutIconLocation = ""

        Dim readTarget As String = Nothing, icon As String = Nothing, exists As Boolean
        App.My.MyProject.Forms.MainForm.ReadShortcut(link, readTarget, icon, exists)

        Assert.AreEqual(target, readTarget)
        Assert.IsTrue(exists)
        ' The icon out-parameter carries the path alone, while ShortcutIconLocation keeps the ",3"
        ' index.
        Assert.AreEqual(Path.Combine(_folder, "icon.ico"), icon)
        Assert.AreEqual(Path.Combine(_folder, "icon.ico") & ",3", AppState.ShortcutIconLocation)
        Assert.AreEqual("-a ""b c""", AppState.ShortcutArguments)
        Assert.AreEqual("コメント", AppState.ShortcutDescription)
        Assert.AreEqual("Ctrl+Alt+K", AppState.ShortcutHotkey)
        Assert.AreEqual(7, AppState.ShortcutWindowStyle)
        Assert.AreEqual(_folder, AppState.ShortcutWorkingDirectory)
    End Sub

    ' The scan copies AppState onto each item right after ReadShortcut, so a damaged shortcut must
    ' not pass on the values of the shortcut read before it.
    <Test>
    Public Sub ReadShortcutOfADamagedFileClearsThePreviousShortcutsValues()
        Dim good As String = WriteLink("good.lnk", Path.Combine(_folder, "gone.exe"))
        Dim damaged As String = Path.Combine(_folder, "damaged.lnk")
        File.WriteAllText(damaged, "not a shortcut")
        Dim readTarget As String = Nothing, icon As String = Nothing, exists As Boolean
        App.My.MyProject.Forms.MainForm.ReadShortcut(good, readTarget, icon, exists)

        App.My.MyProject.Forms.MainForm.ReadShortcut(damaged, readTarget, icon, exists)

        Assert.AreEqual("", readTarget)
        Assert.AreEqual("", icon)
        Assert.AreEqual("", AppState.ShortcutArguments)
        Assert.AreEqual("", AppState.ShortcutDescription)
        Assert.AreEqual("", AppState.ShortcutHotkey)
        ' After the damaged read the window style is 1 and the working folder still equals
        ' _folder.
        Assert.AreEqual(1, AppState.ShortcutWindowStyle)
        Assert.AreEqual(_folder, AppState.ShortcutWorkingDirectory)
        Assert.AreEqual("", AppState.ShortcutIconLocation)
    End Sub

End Class
