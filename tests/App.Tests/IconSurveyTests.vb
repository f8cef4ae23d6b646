<TestFixture>
Public Class IconSurveyTests

    ' アイコン調査: a chosen folder that holds only an empty subfolder adds no icons, so the icon of
    ' the folder scanned before it is listed once.
    <Test>
    Public Sub FolderWithoutFilesAfterAnIconFolderListsThatIconOnce()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "linktests-" & Guid.NewGuid().ToString("N"))
        Dim icons As String = Path.Combine(folder, "icons")
        Directory.CreateDirectory(icons)
        Directory.CreateDirectory(Path.Combine(folder, "empty", "sub"))
        Dim icon As String = Path.Combine(icons, "a.ico")
        Using stream As New FileStream(icon, FileMode.Create)
            SystemIcons.Application.Save(stream)
        End Using
        Dim form As New MainForm
        form.WriteShortcut(Path.Combine(icons, "a.lnk"), icon, "")

        AppState.IncludedFolders = {icons, Path.Combine(folder, "empty")}
        AppState.IconSurveyEnabled = True
        Try
            ScanTests.RunPrivate(form, "CreateMarkImages", "StartScan")
        Finally
            AppState.IconSurveyEnabled = False
            AppState.ProgressWindow.Hide()
            Directory.Delete(folder, True)
        End Try

        Assert.AreEqual(1, Array.FindAll(AppState.IconItems, Function(item) item.Path = icon).Length)
    End Sub

End Class
