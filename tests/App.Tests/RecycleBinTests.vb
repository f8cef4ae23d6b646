<TestFixture>
Public Class RecycleBinTests

    Private _folder As String

    <SetUp>
    Public Sub MakeFolders()
        _folder = Path.Combine(Path.GetTempPath(), "linktests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(_folder, "links"))
        TrashLocation.TrashFolderPath = Path.Combine(_folder, "trash")
    End Sub

    <TearDown>
    Public Sub RemoveFolders()
        Directory.Delete(_folder, True)
    End Sub

    ' ゴミ箱もどき: the file leaves its folder for the trash folder, a second file of the same
    ' name is kept beside the first, and a missing file is an error the caller sees.
    <Test>
    Public Sub MoveToRecycleBinMovesFilesWithoutOverwritingAndThrowsForMissingPath()
        Dim first As String = Path.Combine(_folder, "links", "a.lnk")
        File.WriteAllText(first, "first")
        AppState.RecycleBin.MoveToRecycleBin(first)
        File.WriteAllText(first, "second")
        AppState.RecycleBin.MoveToRecycleBin(first)

        Assert.IsFalse(File.Exists(first))
        Dim trashed As String() = Directory.GetFiles(TrashLocation.TrashFolderPath)
        Array.Sort(trashed)
        Assert.AreEqual(2, trashed.Length)
        Assert.AreEqual("first", File.ReadAllText(Path.Combine(TrashLocation.TrashFolderPath, "a.lnk")))
        Assert.AreEqual("second", File.ReadAllText(Path.Combine(TrashLocation.TrashFolderPath, "a (2).lnk")))

        Assert.Throws(Of FileNotFoundException)(Sub() AppState.RecycleBin.MoveToRecycleBin(first))
    End Sub

End Class
