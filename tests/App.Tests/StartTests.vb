''' <summary>
''' Checks that MainForm, taken from My.Forms, comes up with its designer title, picture box and
''' file menu entry.
''' </summary>
<TestFixture>
Public Class StartTests

    <Test>
    Public Sub MainFormIsCreatedWithItsDesignerControls()
        Dim form As MainForm = App.My.MyProject.Forms.MainForm
        Assert.AreEqual("リンク一覧表示", form.Text)
        Assert.IsNotNull(form.PictureBoxLink)
        Assert.IsTrue(form.ContextMenuStripFile.Items.Contains(form.ToolStripMenuItemFここを指すもの全部を))
    End Sub

End Class
