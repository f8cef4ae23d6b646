<TestFixture>
Public Class ResourceTests

    ' The target list draws these for folders and for the special places a shortcut can name.
    <Test>
    Public Sub EveryImageResourceIsABitmap()
        Dim images As Object() = {
            App.My.Resources.InternetExplorerIcon, App.My.Resources.NetworkIcon,
            App.My.Resources.VaultOnlyIcon, App.My.Resources.RecycleBinIcon,
            App.My.Resources.ControlPanelIcon, App.My.Resources.FolderIcon,
            App.My.Resources.ComputerIcon}
        For Each image As Object In images
            Assert.IsInstanceOf(Of Bitmap)(image)
        Next
    End Sub

End Class
