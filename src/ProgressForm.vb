' Shows a top-most progress window whose title, message and elapsed-time text are copied from
' AppState fields on each UpdateElapsedTime call, made either by callers or by TickTimer. Elapsed
' time is counted from when the form instance was created.
Partial Public Class ProgressForm

    Public _startTime As DateTime = Now

    Private Sub FormPrint_Load(ByVal 送り主 As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TopMost = True
        Me.Top = 0
        Me.Left = 0
        Me.CenterOnScreen()

    End Sub
    ''' <summary>
    ''' A Static flag makes a call that arrives while another is running return at once. For
    ''' example, 125 seconds gives 2 minutes and 5 seconds, shown as 02：05; from 100 minutes on, the
    ''' minutes take three digits.
    ''' </summary>
    Public Sub UpdateElapsedTime()
        Static bl_Now As Boolean = False
        Dim I_D As Integer
        Dim I_H As Integer
        Dim I_M As Integer
        Dim str As String

        If bl_Now = True Then Exit Sub
        bl_Now = True

        Me.Text = AppState.ProgressCaption & " " & AppState.ProgressCountText & " " & AppState.ProgressFolderCounter
        Me.MessageLabel.Text = AppState.ProgressMessage & vbNewLine & AppState.ProgressDetail


        I_M = DateDiff(DateInterval.Second, _startTime, Now)
        I_D = Int(I_M Mod 60)
        I_H = Int(I_M / 60)

        str = Strings.Right("00" & I_H.ToString, 2)
        If I_H > 99 Then str = Strings.Right("00" & I_H.ToString, 3)
        TimeLabel.Text = str & "：" & Strings.Right("00" & I_D.ToString, 2)


        If AppState.IsRewritingShortcut = True Then
            TopMost = True
        End If

        Me.Refresh()
        bl_Now = False
    End Sub

    Private Sub TimerP_Tick(ByVal 送り主 As Object, ByVal e As System.EventArgs) Handles TickTimer.Tick
        Static bl_Now2 As Boolean = False
        '処理をスキップする時
        If bl_Now2 = True Then Exit Sub
        bl_Now2 = True
        Me.UpdateElapsedTime()
        bl_Now2 = False

    End Sub
    Public Sub CenterOnScreen()

        Dim wa As Screen
        Dim i As Integer
        Dim w_Left As Integer
        Dim w_Top As Integer
        wa = My.Computer.Screen


        ' The / division gives a Double that is rounded into the Integer; for example, a
        ' working-area width of 1920 and a form width of 400 give a Left of 760.
        i = wa.WorkingArea.Left + (wa.WorkingArea.Width - Me.Width) / 2
        w_Left = i
        i = wa.WorkingArea.Top + (wa.WorkingArea.Height - Me.Height) / 2
        w_Top = i
        Me.Left = w_Left
        Me.Top = w_Top

    End Sub

    ''' <summary>
    ''' End stops the whole application at once, not only this window.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal 送り主 As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        'パラメータがおかしくなったら、強制終了する
        End
    End Sub

End Class
