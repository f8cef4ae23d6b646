''' <summary>
''' ゴミ箱もどき: moves a file into TrashLocation.TrashFolderPath beside the program. The folder is
''' created when missing; a file of the same name already there is kept and the new one gets a
''' numbered name. Throws when the file cannot be moved.
''' </summary>
Public Class LinkForm

    Public Sub MoveToRecycleBin(ByVal filePath As String)
        System.IO.Directory.CreateDirectory(TrashLocation.TrashFolderPath)
        Dim baseName As String = System.IO.Path.GetFileNameWithoutExtension(filePath)
        Dim extension As String = System.IO.Path.GetExtension(filePath)
        Dim destination As String = System.IO.Path.Combine(TrashLocation.TrashFolderPath, baseName & extension)
        Dim number As Integer = 1
        Do While System.IO.File.Exists(destination) OrElse System.IO.Directory.Exists(destination)
            number = number + 1
            destination = System.IO.Path.Combine(TrashLocation.TrashFolderPath, baseName & " (" & number & ")" & extension)
        Loop
        System.IO.File.Move(filePath, destination)
    End Sub

End Class
