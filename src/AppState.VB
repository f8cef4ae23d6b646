Option Strict Off
Option Explicit On

Module AppState


    Public LastError As Integer
    Public ItemCount As Integer
    Public SelectedIndex As Integer


    Public Enum ViewMode
        [Default] = 0
        Compact = 1
        Detailed = 2
        Expanded = 3
    End Enum

    Public Enum ColumnKind
        Name = 0
        Path = 1
        Size = 2
        Modified = 3
        Unused = 4
        Created = 5
        Accessed = 6
        Attributes = 7
        Owner = 8
        Target = 9
        Icon = 10
        Shortcut = 11
    End Enum

    Public Enum WindowState
        Normal = 0
        Minimized = 1
        Maximized = 2
        Hidden = 3
        Locked = 4
        Pinned = 5
        Placeholder = 6
        Archived = 7
    End Enum

    Public Structure WindowBounds
        Dim FullPathOrder As Integer
        Dim FileNameOrder As Integer
        Dim ExtensionOrder As Integer
        Dim UpdatedOrder As Integer
        Dim CreatedOrder As Integer
        Dim DepthOrder As Integer
        Dim UseCountOrder As Integer
        Dim TargetPathOrder As Integer
        Dim ShortcutNameOrder As Integer
        Dim SizeOrder As Integer
        Dim ArgumentsOrder As Integer
        Dim HotkeyOrder As Integer
    End Structure

    Public Structure LinkItem
        Dim LinkPath As String
        Dim Target As String
        Dim TargetExtension As String
        Dim TargetFound As Boolean
        Dim IsTargetFolder As Boolean
        Dim IsTargetFile As Boolean
        Dim FolderIndex As Integer
        Dim Depth As Integer
        Dim CreatedText As String
        Dim ModifiedText As String
        Dim LinkExists As Boolean
        Dim IsSelected As Boolean
        Dim IsSpecial As Boolean
        Dim WrappedName As String
        Dim Icon As System.Drawing.Bitmap
        Dim IconIndex As Integer
        Dim Arguments As String
        Dim Comment As String
        Dim WorkingDir As String
        Dim Hotkey As String
        Dim WindowStyle As Integer
        Dim IconLocation As String
        Dim DisplayName As String
        Dim ShortcutName As String
    End Structure

    Public Structure FolderItem
        Dim Path As String
        Dim Name As String
        Dim WrappedName As String
        Dim Exists As Boolean
        Dim Extension As String
        Dim Thumbnail As System.Drawing.Bitmap
        Dim IsLocked As Boolean
        Dim IsShared As Boolean
        Dim IsFolder As Boolean
        Dim CreatedText As String
        Dim ModifiedText As String
        Dim Depth As Integer
        Dim IsSpecial As Boolean
        Dim UseCount As Integer
        Dim Bytes As Long
        Dim SizeText As String
        Dim Position As Integer
        Dim HasPercentPrefix As Boolean
        Dim IsChecked As Boolean
        Dim IsVisualStudioIcon As Boolean
    End Structure

    Public Structure PageEntry
        Dim Url As String
        Dim IsVisited As Boolean
    End Structure

    Public IsInitialized As Boolean = False
    Public Navigator As New ProgressForm
    Public Linker As New LinkForm
    Public LoggingEnabled As Boolean = False
    Public RecentPaths(0) As String
    Public Pages(0) As PageEntry
    Public Cursor As Integer = 0

    Public Folders(0) As FolderItem
    Public Bounds(0) As WindowBounds
    Public Version As Integer = 1

    Public SavedBounds(0) As WindowBounds
    Public Generation As Integer = 1
    Public Flags As Integer = 0

    Public FolderCache(0) As FolderItem
    Public BoundsCache(0) As WindowBounds
    Public Epoch As Integer = 1

    Public IsDirty As Boolean = False
    Public HitCount As Integer = 0
    Public MissCount As Integer = 0
    Public ErrorCount As Integer = 0
    Public WarningCount As Integer = 0

    Public ItemsPerPage As Integer = 25
    Public RowHeight As Integer = 15
    Public ShowIcons As Boolean = False
    Public ShowPaths As Boolean = False
    Public Verbose As Boolean = False
    Public Left As Integer = 0
    Public Top As Integer = 0
    Public Width As Integer = 0
    Public Height As Integer = 0
    Public MaxVisibleRows As Integer = 25
    Public MinVisibleRows As Integer = 15

    Public IsRunning As Boolean = False
    Public IsLoaded As Boolean = False
    Public IsSaved As Boolean = False


    Public FileDetailsPath As String

    Public ProgramName As String
    Public ConfigPath As String
    Public CurrentFolder As String
    Public CurrentLink As String
    Public SearchText As String

    Public MaxDepth As Integer
    Public RetryCount As Integer
    Public Timeout As Integer
    Public IsConnected As Boolean = False
    Public IsBusy As Boolean

    Public PageSize As Integer
    Public Offset As Integer
    Public Total As Integer
    Public ShowHidden As Boolean
    Public DisplayMode As Integer
    Public IsCancelled As Boolean = False

    Public FileDetailsExeName As String = "ファイル詳細情報表示.exe"
    Public HelpFileName As String = "リンク一覧表示ヘルプ.chm"
    Public ShellLibraryName As String = "Interop.Shell32.DLL"
    Public ShortcutFolderName As String = "短切フォルダ"

    Public SourcePath As String
    Public TargetPath As String

    Public Zoom As Integer = 1
    Public ListWidth As Integer = 640
    Public SortColumn As Integer = 0


    Public DisplayName As String
    Public Description As String
    Public IconKey As String
    Public Tooltip As String

    Public AppTitle As String = "リンク追跡"
    Public Separator As String
    Public SelectedPath As String = ""
    Public LastPath As String = ""
    Public SearchQuery As String = ""
    Public StatusMessage As String = ""
    Public ErrorMessage As String = ""
    Public IsEnabled As Boolean = False
    Public AutoRefresh As Boolean = False
    Public ConfirmDelete As Boolean = False
    Public ResolveLinks As Boolean = False
    Public OpenInNewWindow As Boolean = False
    Public KeepOnTop As Boolean = False
    Public Prefix As String
    Public Column As Integer
    Public Row As Integer
    Public Title As String
    Public Footer As String
    Public ExcludedFolders(0) As String
    Public LinkItems() As LinkItem

    Public IncludedFolders(0) As String
    Public Note As String
    Public IsSorted As Boolean = False
    Public Filter As String
    Public SortKey As String
    Public IsHidden As Boolean = False
    Public Category As String
    Public Owner As String
    Public Revision As Integer
    Public Status As String
    Public IsReadOnly As Boolean = False
  
End Module
