<TestFixture>
Public Class StartTests

    <Test>
    Public Sub MainFormIsCreatedWithItsDesignerControls()
        Dim form As MainForm = App.My.MyProject.Forms.MainForm
        Assert.AreEqual("リンク一覧表示", form.Text)
        Assert.IsNotNull(form.PictureBoxPreview)
        Assert.IsTrue(form.ContextMenuMain.Items.Contains(form.MenuRecent))
    End Sub

End Class
