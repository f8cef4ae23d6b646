' Stands in for the Windows Shell32 interop library (Interop.Shell32.DLL): instead of asking the
' Windows shell through COM, it reads a file's or folder's details with System.IO.

Public NotInheritable Class PathDetails
    Private Sub New()
    End Sub

    ''' <summary>The details of a file or folder as "label: value" text lines.</summary>
    Public Shared Function Describe(ByVal path As String) As String()
        Dim lines As New List(Of String)
        Dim info As FileSystemInfo
        If Directory.Exists(path) Then
            info = New DirectoryInfo(path)
        ElseIf File.Exists(path) Then
            info = New FileInfo(path)
        Else
            lines.Add("見つかりません: " & path)
            Return lines.ToArray()
        End If
        Dim full As String = info.FullName.TrimEnd(System.IO.Path.DirectorySeparatorChar)
        lines.Add("名前: " & info.Name)
        lines.Add("場所: " & System.IO.Path.GetDirectoryName(full))
        If TypeOf info Is FileInfo Then
            lines.Add("種類: ファイル")
            lines.Add("サイズ: " & CType(info, FileInfo).Length.ToString("#,0") & " バイト")
        Else
            lines.Add("種類: フォルダ")
        End If
        lines.Add("作成日時: " & info.CreationTime.ToString("yyyy/MM/dd HH:mm:ss"))
        lines.Add("更新日時: " & info.LastWriteTime.ToString("yyyy/MM/dd HH:mm:ss"))
        lines.Add("アクセス日時: " & info.LastAccessTime.ToString("yyyy/MM/dd HH:mm:ss"))
        lines.Add("属性: " & info.Attributes.ToString())
        Return lines.ToArray()
    End Function
End Class
