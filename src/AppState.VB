Option Strict Off
Option Explicit On

Module AppState


    Public IconSortMode As Integer
    Public LinkSortMode As Integer
    Public TargetSortMode As Integer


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
        Dim DrivePath As String
        Dim IsRemovable As Boolean
    End Structure

    Public IconSurveyTestMode As Boolean = False
    Public ProgressWindow As New ProgressForm
    Public RecycleBin As New LinkForm
    Public IconSurveyEnabled As Boolean = False
    Public DrivePaths(0) As String
    Public DriveEntries(0) As PageEntry
    Public Cursor As Integer = 0

    Public TargetItems(0) As FolderItem
    Public TargetSortOrders(0) As WindowBounds
    Public TargetAndIconTextScroll As Integer = 1

    Public LinkSortOrders(0) As WindowBounds
    Public LinkTextScroll As Integer = 1
    Public Flags As Integer = 0

    Public IconItems(0) As FolderItem
    Public IconSortOrders(0) As WindowBounds
    Public Epoch As Integer = 1

    Public IconListShown As Boolean = False
    Public TargetSelectedRow As Integer = 0
    Public TargetSelectedIndex As Integer = 0
    Public TargetScrollOffset As Integer = 0
    Public TargetScrollSpeed As Integer = 0

    Public TargetAndIconRowHeight As Integer = 25
    Public TargetAndIconFontSize As Integer = 15
    Public PointerOverTargetList As Boolean = False
    Public ShowPaths As Boolean = False
    Public TargetScrollAnimating As Boolean = False
    Public LinkSelectedRow As Integer = 0
    Public LinkSelectedIndex As Integer = 0
    Public LinkScrollOffset As Integer = 0
    Public LinkScrollSpeed As Integer = 0
    Public LinkRowHeight As Integer = 25
    Public LinkFontSize As Integer = 15

    Public PointerOverLinkList As Boolean = False
    Public IsLoaded As Boolean = False
    Public LinkScrollAnimating As Boolean = False


    Public FileDetailsPath As String

    Public ProgramName As String
    Public ContextIconFolder As String
    Public ContextLinkPath As String
    Public ContextTargetPath As String
    Public ContextIconPath As String

    Public FilePanelSlideState As Integer
    Public LinkPanelSlideState As Integer
    Public SearchPanelSlideState As Integer
    Public IsReloadingLists As Boolean = False
    Public IsBusy As Boolean

    Public IconSelectedIndex As Integer
    Public IconScrollSpeed As Integer
    Public IconScrollOffset As Integer
    Public IconScrollAnimating As Boolean
    Public IconSelectedRow As Integer
    Public PointerOverIconList As Boolean = False

    Public FileDetailsExeName As String = "ファイル詳細情報表示.exe"
    Public HelpFileName As String = "リンク一覧表示ヘルプ.chm"
    Public ShellLibraryName As String = "Interop.Shell32.DLL"
    Public ShortcutStoragePath As String = "短切フォルダ"

    Public SourcePath As String
    Public TargetPath As String

    Public RowNumberBase As Integer = 1
    Public MaxScrollSpeed As Integer = 640
    Public SearchField As Integer = 0


    Public SearchFileName As String
    Public SearchExtension As String
    Public SearchCreatedFrom As String
    Public SearchCreatedTo As String

    Public ProgressCaption As String = "リンク追跡"
    Public SearchModifiedFrom As String
    Public ProgressMessage As String = ""
    Public ProgressDetail As String = ""
    Public SearchQuery As String = ""
    Public ProgressCountText As String = ""
    Public ProgressFolderCounter As String = ""
    Public InstantScroll As Boolean = False
    Public ArgumentsFirst As Boolean = False
    Public ShowTimesAndCounts As Boolean = False
    Public ResolveLinks As Boolean = False
    Public EditHintShown As Boolean = False
    Public AutoSlidePanels As Boolean = False
    Public SearchModifiedTo As String
    Public SearchUseCount As Integer
    Public SearchDepth As Integer
    Public SearchShortcutName As String
    Public SearchArguments As String
    Public TargetPaths(0) As String
    Public LinkItems() As LinkItem

    Public IncludedFolders(0) As String
    Public WindowsVersionName As String
    Public ShowShortcutNames As Boolean = False
    Public ShortcutArguments As String
    Public ShortcutIconLocation As String
    Public IsRewritingShortcut As Boolean = False
    Public ShortcutDescription As String
    Public ShortcutHotkey As String
    Public ShortcutWindowStyle As Integer
    Public ShortcutWorkingDirectory As String
    Public InfoScrollShown As Boolean = False
  
End Module
