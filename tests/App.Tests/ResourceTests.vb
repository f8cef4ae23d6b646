<TestFixture>
Public Class ResourceTests

    ' The target list draws these for folders and for the special places a shortcut can name.
    <Test>
    Public Sub EveryImageResourceIsABitmap()
        Dim images As Object() = {
            Resources.ImageResources.InternetExplorerIcon, Resources.ImageResources.NetworkIcon,
            Resources.ImageResources.VaultOnlyIcon, Resources.ImageResources.RecycleBinIcon,
            Resources.ImageResources.ControlPanelIcon, Resources.ImageResources.FolderIcon,
            Resources.ImageResources.ComputerIcon}
        For Each image As Object In images
            Assert.IsInstanceOf(Of Bitmap)(image)
        Next
    End Sub

End Class
