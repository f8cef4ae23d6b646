' Stand-in for Windows' WScript.Shell scripting object. Only CreateShortcut is provided; the
' shortcut object it returns (WshShortcut) reads and writes real .lnk files.

''' <summary>
''' Made by CreateObject("WScript.Shell") through its ProgId.
''' </summary>
<ProgId("WScript.Shell")>
Public Class WshShell

    ''' <summary>
    ''' Opens the shortcut at pathLink, or an empty one when no file is there yet (Save creates it).
    ''' Like the scripting object, a path not ending in ".lnk" is refused.
    ''' </summary>
    Public Function CreateShortcut(pathLink As String) As WshShortcut
        If pathLink Is Nothing OrElse Not pathLink.EndsWith(".lnk", StringComparison.OrdinalIgnoreCase) Then
            Throw New ArgumentException("Shortcut path must end with .lnk: " & pathLink)
        End If
        Return New WshShortcut(pathLink)
    End Function

End Class
