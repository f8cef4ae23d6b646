' Stands in for the separate viewer ファイル詳細情報表示.exe that the program starts with one quoted
' path: it shows that path's details (read by the Interop.Shell32 stand-in) in a message box.

Module Program
    Sub Main(ByVal args As String())
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf FindShellLibrary
        ShowDetails(String.Join(" ", args).Trim().Trim(""""c))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Private Sub ShowDetails(ByVal path As String)
        If path = "" Then
            MsgBox("パスが指定されていません", MsgBoxStyle.Exclamation, "ファイル詳細情報表示")
            Return
        End If
        Dim lines As String() = Shell32.PathDetails.Describe(path)
        ' Also written to standard output, so a test can read what was shown.
        For Each line As String In lines
            Console.WriteLine(line)
        Next
        Console.Out.Flush()
        MsgBox(String.Join(vbCrLf, lines), MsgBoxStyle.Information, "ファイル詳細情報表示")
    End Sub

    ' Mono looks for "Interop.Shell32.dll" in exact letter case, and when started by a path joined
    ' with "\" it searches the wrong folder; so the library is loaded from beside this exe by hand.
    Private Function FindShellLibrary(ByVal sender As Object, ByVal e As ResolveEventArgs) As Assembly
        If Not e.Name.StartsWith("Interop.Shell32,", StringComparison.OrdinalIgnoreCase) Then Return Nothing
        Dim exe As String = Assembly.GetExecutingAssembly().Location.Replace("\"c, "/"c)
        Dim dll As String = Path.Combine(Path.GetDirectoryName(exe), "Interop.Shell32.DLL")
        If File.Exists(dll) Then Return Assembly.LoadFrom(dll)
        Return Nothing
    End Function
End Module
