' Stand-in for Windows' WScript.Shell shortcut object (the one CreateShortcut returns). It reads
' and writes .lnk files in the Shell Link binary format described in Microsoft's MS-SHLLINK:
' a 76-byte header, an optional item ID list (skipped), LinkInfo (the target path), counted
' strings, then extra data blocks (ignored on read, only the terminal block written).

''' <summary>
''' One shortcut file. Values are kept as given; Save writes them all back to the file.
''' </summary>
Public Class WshShortcut

    Private Shared ReadOnly LinkClsid As New Guid("00021401-0000-0000-C000-000000000046")

    ' LinkFlags bits.
    Private Const HasLinkTargetIDList As Integer = &H1
    Private Const HasLinkInfo As Integer = &H2
    Private Const HasName As Integer = &H4
    Private Const HasRelativePath As Integer = &H8
    Private Const HasWorkingDir As Integer = &H10
    Private Const HasArguments As Integer = &H20
    Private Const HasIconLocation As Integer = &H40
    Private Const IsUnicode As Integer = &H80

    ' Hotkey names other than letters, digits and F1-F24, by virtual key code.
    Private Shared ReadOnly NamedKeys As New Dictionary(Of Integer, String) From {
        {&H20, "Space"}, {&H21, "Page Up"}, {&H22, "Page Down"}, {&H23, "End"}, {&H24, "Home"},
        {&H25, "Left"}, {&H26, "Up"}, {&H27, "Right"}, {&H28, "Down"}, {&H2D, "Insert"},
        {&H2E, "Delete"}, {&H90, "Num Lock"}, {&H91, "Scroll Lock"}}

    Private ReadOnly linkPath As String
    Private iconPath As String = ""
    Private iconIndex As Integer
    Private hotkeyValue As Integer

    Public Property TargetPath As String = ""
    Public Property Arguments As String = ""
    Public Property Description As String = ""
    Public Property WorkingDirectory As String = ""
    ''' <summary>ShowCommand: 1 normal, 3 maximized, 7 minimized.</summary>
    Public Property WindowStyle As Integer = 1

    Friend Sub New(path As String)
        linkPath = path
        If Not File.Exists(path) Then Return
        Try
            Load(File.ReadAllBytes(path))
        Catch ex As Exception When Not TypeOf ex Is InvalidDataException
            Throw New InvalidDataException("Damaged shortcut file: " & path, ex)
        End Try
    End Sub

    ''' <summary>"path,index"; reads ",0" when no icon is set.</summary>
    Public Property IconLocation As String
        Get
            Return iconPath & "," & iconIndex.ToString()
        End Get
        Set(value As String)
            Dim text As String = If(value, "")
            Dim comma As Integer = text.LastIndexOf(","c)
            Dim index As Integer
            If comma >= 0 AndAlso Integer.TryParse(text.Substring(comma + 1).Trim(), index) Then
                iconPath = text.Substring(0, comma).Trim()
                iconIndex = index
            Else
                iconPath = text.Trim()
                iconIndex = 0
            End If
        End Set
    End Property

    ''' <summary>Text such as "Ctrl+Alt+A"; "" when none. Modifiers may come in any order.</summary>
    Public Property Hotkey As String
        Get
            Dim key As Integer = hotkeyValue And &HFF
            If key = 0 Then Return ""
            Dim modifiers As Integer = hotkeyValue >> 8
            Dim text As String = ""
            If (modifiers And 2) <> 0 Then text &= "Ctrl+"
            If (modifiers And 1) <> 0 Then text &= "Shift+"
            If (modifiers And 4) <> 0 Then text &= "Alt+"
            If (modifiers And 8) <> 0 Then text &= "Ext+"
            Return text & KeyName(key)
        End Get
        Set(value As String)
            Dim result As Integer = 0
            For Each part As String In If(value, "").Split("+"c)
                Dim name As String = part.Trim()
                Select Case name.ToUpperInvariant()
                    Case ""
                    Case "SHIFT" : result = result Or &H100
                    Case "CTRL" : result = result Or &H200
                    Case "ALT" : result = result Or &H400
                    Case "EXT" : result = result Or &H800
                    Case Else
                        Dim key As Integer = KeyCode(name)
                        If key = 0 OrElse (result And &HFF) <> 0 Then
                            Throw New ArgumentException("Not a valid hotkey: " & value)
                        End If
                        result = result Or key
                End Select
            Next
            hotkeyValue = result
        End Set
    End Property

    Private Shared Function KeyName(key As Integer) As String
        If (key >= &H30 AndAlso key <= &H39) OrElse (key >= &H41 AndAlso key <= &H5A) Then Return ChrW(key).ToString()
        If key >= &H70 AndAlso key <= &H87 Then Return "F" & (key - &H6F).ToString()
        If NamedKeys.ContainsKey(key) Then Return NamedKeys(key)
        Return "#" & key.ToString()
    End Function

    Private Shared Function KeyCode(name As String) As Integer
        Dim upper As String = name.ToUpperInvariant()
        Dim number As Integer
        If upper.Length = 1 AndAlso ((upper >= "0" AndAlso upper <= "9") OrElse (upper >= "A" AndAlso upper <= "Z")) Then Return AscW(upper(0))
        If upper.StartsWith("F") AndAlso Integer.TryParse(upper.Substring(1), number) AndAlso number >= 1 AndAlso number <= 24 Then Return &H6F + number
        If upper.StartsWith("#") AndAlso Integer.TryParse(upper.Substring(1), number) AndAlso number > 0 AndAlso number < 256 Then Return number
        For Each pair As KeyValuePair(Of Integer, String) In NamedKeys
            If String.Equals(pair.Value, name, StringComparison.OrdinalIgnoreCase) Then Return pair.Key
        Next
        Return 0
    End Function

    Private Sub Load(data As Byte())
        Dim clsid(15) As Byte
        If data.Length >= &H4C Then Array.Copy(data, 4, clsid, 0, 16)
        If data.Length < &H4C OrElse BitConverter.ToInt32(data, 0) <> &H4C OrElse New Guid(clsid) <> LinkClsid Then
            Throw New InvalidDataException("Not a shortcut file: " & linkPath)
        End If
        Dim flags As Integer = BitConverter.ToInt32(data, &H14)
        iconIndex = BitConverter.ToInt32(data, &H38)
        WindowStyle = BitConverter.ToInt32(data, &H3C)
        hotkeyValue = BitConverter.ToUInt16(data, &H40)

        Dim pos As Integer = &H4C
        ' The item ID list is skipped, so a shortcut whose target is held only there, with no
        ' LinkInfo or relative path, reads an empty TargetPath in this stub, whereas Windows
        ' derives the path from the ID list.
        If (flags And HasLinkTargetIDList) <> 0 Then pos += 2 + BitConverter.ToUInt16(data, pos)
        Dim target As String = ""
        If (flags And HasLinkInfo) <> 0 Then
            target = ReadLinkInfo(data, pos)
            pos += BitConverter.ToInt32(data, pos)
        End If
        Dim unicode As Boolean = (flags And IsUnicode) <> 0
        Dim relative As String = ""
        If (flags And HasName) <> 0 Then Description = ReadCounted(data, pos, unicode)
        If (flags And HasRelativePath) <> 0 Then relative = ReadCounted(data, pos, unicode)
        If (flags And HasWorkingDir) <> 0 Then WorkingDirectory = ReadCounted(data, pos, unicode)
        If (flags And HasArguments) <> 0 Then Arguments = ReadCounted(data, pos, unicode)
        If (flags And HasIconLocation) <> 0 Then iconPath = ReadCounted(data, pos, unicode)
        If target = "" AndAlso relative <> "" Then target = ResolveRelative(relative)
        TargetPath = target
    End Sub

    ' Target from LinkInfo: local base path (Unicode form when the header has it), else the
    ' network share name, followed by the common path suffix.
    Private Shared Function ReadLinkInfo(data As Byte(), start As Integer) As String
        Dim headerSize As Integer = BitConverter.ToInt32(data, start + 4)
        Dim infoFlags As Integer = BitConverter.ToInt32(data, start + 8)
        Dim hasUnicode As Boolean = headerSize >= &H24
        Dim basePath As String = ""
        If (infoFlags And 1) <> 0 Then
            basePath = If(hasUnicode, ReadZ(data, start, start + &H1C, True), "")
            If basePath = "" Then basePath = ReadZ(data, start, start + &H10, False)
        End If
        Dim suffix As String = If(hasUnicode, ReadZ(data, start, start + &H20, True), "")
        If suffix = "" Then suffix = ReadZ(data, start, start + &H18, False)
        If basePath = "" AndAlso (infoFlags And 2) <> 0 Then
            Dim net As Integer = start + BitConverter.ToInt32(data, start + &H14)
            If BitConverter.ToInt32(data, net + 8) > &H14 Then basePath = ReadZ(data, net, net + &H14, True)
            If basePath = "" Then basePath = ReadZ(data, net, net + 8, False)
            If suffix <> "" AndAlso Not basePath.EndsWith("\") Then basePath &= "\"
        End If
        Return basePath & suffix
    End Function

    ' Null-terminated string at the offset (from baseAt) stored at offsetAt; "" when the offset is 0.
    Private Shared Function ReadZ(data As Byte(), baseAt As Integer, offsetAt As Integer, unicode As Boolean) As String
        Dim offset As Integer = BitConverter.ToInt32(data, offsetAt)
        If offset = 0 Then Return ""
        Dim first As Integer = baseAt + offset
        Dim last As Integer = first
        If unicode Then
            Do While data(last) <> 0 OrElse data(last + 1) <> 0 : last += 2 : Loop
            Return Encoding.Unicode.GetString(data, first, last - first)
        End If
        Do While data(last) <> 0 : last += 1 : Loop
        Return Encoding.Default.GetString(data, first, last - first)
    End Function

    ' StringData entry: a 16-bit character count, then the characters with no terminator.
    Private Shared Function ReadCounted(data As Byte(), ByRef pos As Integer, unicode As Boolean) As String
        Dim count As Integer = BitConverter.ToUInt16(data, pos)
        Dim byteCount As Integer = If(unicode, count * 2, count)
        Dim text As String = If(unicode, Encoding.Unicode, Encoding.Default).GetString(data, pos + 2, byteCount)
        pos += 2 + byteCount
        Return text
    End Function

    ' A relative path taken against the shortcut's own folder, whose text is kept as it is.
    Private Function ResolveRelative(relative As String) As String
        If relative.StartsWith("\") OrElse relative.StartsWith("/") OrElse (relative.Length > 1 AndAlso relative(1) = ":"c) Then Return relative
        Dim separators As Char() = {"\"c, "/"c}
        Dim cut As Integer = linkPath.LastIndexOfAny(separators)
        If cut < 0 Then Return relative
        Dim folder As String = linkPath.Substring(0, cut)
        For Each part As String In relative.Split(separators)
            If part = ".." Then
                Dim up As Integer = folder.LastIndexOfAny(separators)
                If up > 0 Then folder = folder.Substring(0, up)
            ElseIf part <> "." AndAlso part <> "" Then
                folder &= linkPath(cut) & part
            End If
        Next
        Return folder
    End Function

    ''' <summary>Writes the shortcut file, replacing any file already there.</summary>
    Public Sub Save()
        Dim target As String = If(TargetPath, "")
        Dim strings As String() = {If(Description, ""), If(WorkingDirectory, ""), If(Arguments, ""), iconPath}
        Dim stringFlags As Integer() = {HasName, HasWorkingDir, HasArguments, HasIconLocation}
        ' No item ID list is ever written, so the target is kept only in LinkInfo, unlike
        ' shortcuts saved by the Windows shell, which also store one.
        Dim flags As Integer = IsUnicode Or If(target <> "", HasLinkInfo, 0)
        For i As Integer = 0 To strings.Length - 1
            If strings(i) <> "" Then flags = flags Or stringFlags(i)
        Next

        ' Attributes, times and size of the target when it can be found here.
        Dim info As FileSystemInfo = Nothing
        If target <> "" AndAlso Directory.Exists(target) Then
            info = New DirectoryInfo(target)
        ElseIf target <> "" AndAlso File.Exists(target) Then
            info = New FileInfo(target)
        End If

        Dim stream As New MemoryStream()
        Dim w As New BinaryWriter(stream)
        w.Write(&H4C)
        w.Write(LinkClsid.ToByteArray())
        w.Write(flags)
        ' Only the directory or archive attribute is written, whereas the Windows shell records
        ' the target's actual file attributes.
        w.Write(If(TypeOf info Is DirectoryInfo, &H10, &H20))
        For Each time As DateTime? In {info?.CreationTimeUtc, info?.LastAccessTimeUtc, info?.LastWriteTimeUtc}
            w.Write(If(time.HasValue, time.Value.ToFileTimeUtc(), 0L))
        Next
        Dim targetFile As FileInfo = TryCast(info, FileInfo)
        ' The size is masked to 31 bits, so a 3 GiB target is stored as 1 GiB, whereas the format
        ' keeps the low 32 bits of the size.
        w.Write(If(targetFile Is Nothing, 0, CInt(targetFile.Length And &H7FFFFFFF)))
        w.Write(iconIndex)
        w.Write(WindowStyle)
        w.Write(CUShort(hotkeyValue And &HFFFF))
        w.Write(CUShort(0))
        w.Write(0L)

        If target <> "" Then
            ' LinkInfo with a VolumeID (fixed drive, no serial, empty label), the ANSI base path,
            ' an empty suffix, and the Unicode forms of both.
            Dim ansi As Byte() = Encoding.Default.GetBytes(target)
            Dim wide As Byte() = Encoding.Unicode.GetBytes(target)
            Const VolumeIDSize As Integer = &H11
            Dim baseOffset As Integer = &H24 + VolumeIDSize
            Dim suffixOffset As Integer = baseOffset + ansi.Length + 1
            Dim wideBaseOffset As Integer = suffixOffset + 1
            Dim wideSuffixOffset As Integer = wideBaseOffset + wide.Length + 2
            For Each value As Integer In {wideSuffixOffset + 2, &H24, 1, &H24, baseOffset, 0, suffixOffset, wideBaseOffset, wideSuffixOffset}
                w.Write(value)
            Next
            For Each value As Integer In {VolumeIDSize, 3, 0, &H10}
                w.Write(value)
            Next
            w.Write(CByte(0))
            w.Write(ansi)
            w.Write(New Byte(1) {})
            w.Write(wide)
            w.Write(New Byte(3) {})
        End If

        For i As Integer = 0 To strings.Length - 1
            If strings(i) <> "" Then
                w.Write(CUShort(strings(i).Length))
                w.Write(Encoding.Unicode.GetBytes(strings(i)))
            End If
        Next
        w.Write(0)
        w.Flush()
        File.WriteAllBytes(linkPath, stream.ToArray())
    End Sub

End Class
