Option Explicit On

Module TrashLocation

    Public TrashFolderPath As String = System.Windows.Forms.Application.StartupPath & "\ゴミ箱もどき"

End Module
