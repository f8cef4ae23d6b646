<TestFixture>
Public Class ScrollTickTests

    <Test>
    Public Sub TimerTickMovesTheLinkListByItsSpeedAndSlowsIt()
        Dim form As MainForm = App.My.MyProject.Forms.MainForm
        ReDim AppState.LinkItems(39)
        AppState.Width = 0
        AppState.Height = 10

        ' Timer.OnTick raises Tick, so this runs whatever handler the program binds to it.
        Dim onTick = GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For i = 1 To 4
            onTick.Invoke(form.TimerRefresh, {EventArgs.Empty})
        Next

        Assert.Greater(AppState.Width, 0)
        Assert.Less(AppState.Height, 10)
        AppState.Height = 0
    End Sub

    <Test>
    Public Sub ClickOnTheStripSlidesItsPanelInOverTicksAndOutAgain()
        Dim form As MainForm = App.My.MyProject.Forms.MainForm
        Dim onClick = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim onTick = GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        AppState.MaxDepth = 0

        onClick.Invoke(form.LabelInfo, {EventArgs.Empty})
        For i = 1 To 10
            onTick.Invoke(form.TimerRefresh, {EventArgs.Empty})
        Next
        Assert.AreEqual(2, AppState.MaxDepth)
        Assert.AreEqual(form.LabelInfo.Left - form.PanelMain.Width, form.PanelMain.Left)

        onClick.Invoke(form.LabelInfo, {EventArgs.Empty})
        For i = 1 To 10
            onTick.Invoke(form.TimerRefresh, {EventArgs.Empty})
        Next
        Assert.AreEqual(0, AppState.MaxDepth)
        Assert.AreEqual(form.LabelInfo.Left + form.LabelInfo.Width, form.PanelMain.Left)
    End Sub

End Class
