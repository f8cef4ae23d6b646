' The edit window, リンクの詳細情報編集. Its scan adds to the form's target table, which ScanTests
' checks whole, so this fixture runs after that one (NUnit runs fixtures in name order).
<TestFixture>
Public Class ShortcutEditTests

    ' 上書き with a target that no shortcut points at yet rewrites the .lnk, adds the target to the
    ' target list and points the shortcut's row at it. The shortcut's own icon path is accepted,
    ' so the button can be pressed.
    <Test>
    Public Sub OverwriteWithANewTargetRewritesTheShortcutAndListsTheTarget()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "linktests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim link As String = Path.Combine(folder, "a.lnk")
        Dim newTarget As String = Path.Combine(folder, "new.txt")
        Dim icon As String = Path.Combine(folder, "a.ico")
        File.WriteAllText(Path.Combine(folder, "old.txt"), "old")
        File.WriteAllText(newTarget, "new")
        Using stream As New FileStream(icon, FileMode.Create)
            SystemIcons.Application.Save(stream)
        End Using
        Dim form As MainForm = App.My.MyProject.Forms.MainForm
        form.WriteShortcut(link, Path.Combine(folder, "old.txt"), icon & ",0")
        ScanTests.ScanAsTheStartDoes(folder)
        Dim rows As Integer = AppState.TargetItems.Length
        AppState.LinkSelectedIndex = 0

        ' Answers the message boxes (the first-time note and the question before the save) with Yes.
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    For index As Integer = 0 To Application.OpenForms.Count - 1
                                        If Application.OpenForms(index).Modal Then Application.OpenForms(index).DialogResult = DialogResult.Yes
                                    Next
                                End Sub
        answer.Start()
        Dim editor As New LinkInfoForm
        Try
            editor.Show()
            editor.AllowShortcutEditCheckBox.Checked = True
            editor.FullPathTextBox.Text = newTarget
            Assert.IsTrue(editor.OverwriteShortcutButton.Enabled)
            editor.OverwriteShortcutButton.PerformClick()
        Finally
            answer.Dispose()
            editor.Dispose()
            AppState.ProgressWindow.Hide()
        End Try

        Dim readTarget As String = Nothing, readIcon As String = Nothing, exists As Boolean
        form.ReadShortcut(link, readTarget, readIcon, exists)
        Directory.Delete(folder, True)
        Assert.AreEqual(newTarget, readTarget)
        Assert.AreEqual(newTarget, AppState.LinkItems(0).Target)
        Assert.AreEqual(rows + 1, AppState.TargetItems.Length)
        Assert.AreEqual(newTarget, AppState.TargetItems(AppState.LinkItems(0).FolderIndex).Path)
        Dim shown(AppState.TargetItems.Length - 1) As Integer
        For row As Integer = 0 To shown.Length - 1
            shown(row) = form.GetTargetIndexAtRow(row)
        Next
        Assert.Contains(AppState.LinkItems(0).FolderIndex, shown)
    End Sub

End Class
