Partial Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' End stops the process at once. FormClosing and FormClosed handlers never run, and Dispose is
    ''' not called on the form or its controls. Callers must save settings and finish file writes
    ''' before calling this.
    ''' </summary>
    Public Sub EndApplication()
        End
    End Sub

    ''' <summary>
    ''' Loads the program's settings; the first use of MySettings.Default also hooks their save on
    ''' shutdown.
    ''' </summary>
    Private Sub PrepareSettings()
        My.Settings.Reload()
    End Sub

End Class
