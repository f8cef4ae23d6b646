''' <summary>
''' Drives the main form's refresh timer by hand, calling Timer.OnTick through reflection, and
''' checks what its handler does to shared AppState. The first test checks the link list's scroll
''' offset and speed. The second checks the file panel's slide state and position after clicks on
''' its strip. Both tests use the one MainForm from My.Forms, so values they set stay in place for
''' later fixtures.
''' </summary>
<TestFixture>
Public Class ScrollTickTests

    <Test>
    Public Sub TimerTickMovesTheLinkListByItsSpeedAndSlowsIt()
        Dim form As MainForm = App.My.MyProject.Forms.MainForm
        ' ReDim gives forty items, indexes 0 to 39, so the list has rows for the offset to move
        ' across.
        ReDim AppState.LinkItems(39)
        AppState.LinkScrollOffset = 0
        AppState.LinkScrollSpeed = 10

        ' Timer.OnTick raises Tick, so this runs whatever handler the program binds to it.
        Dim onTick = GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For i = 1 To 4
            onTick.Invoke(form.TimerRefresh, {EventArgs.Empty})
        Next

        Assert.Greater(AppState.LinkScrollOffset, 0)
        Assert.Less(AppState.LinkScrollSpeed, 10)
        ' Speed goes back to zero so the list is left at rest for later ticks.
        AppState.LinkScrollSpeed = 0
    End Sub

    <Test>
    Public Sub ClickOnTheStripSlidesItsPanelInOverTicksAndOutAgain()
        Dim form As MainForm = App.My.MyProject.Forms.MainForm
        Dim onClick = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim onTick = GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        AppState.FilePanelSlideState = 0

        onClick.Invoke(form.Label動き, {EventArgs.Empty})
        For i = 1 To 10
            onTick.Invoke(form.TimerRefresh, {EventArgs.Empty})
        Next
        ' After ten ticks the panel is fully in at state 2, with its right edge against the
        ' strip's left edge.
        Assert.AreEqual(2, AppState.FilePanelSlideState)
        Assert.AreEqual(form.Label動き.Left - form.PanelFile.Width, form.PanelFile.Left)

        onClick.Invoke(form.Label動き, {EventArgs.Empty})
        For i = 1 To 10
            onTick.Invoke(form.TimerRefresh, {EventArgs.Empty})
        Next
        ' A second click slides it back out to state 0, with its left edge at the strip's right
        ' edge.
        Assert.AreEqual(0, AppState.FilePanelSlideState)
        Assert.AreEqual(form.Label動き.Left + form.Label動き.Width, form.PanelFile.Left)
    End Sub

End Class
