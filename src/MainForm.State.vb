Partial Public Class MainForm
    Inherits Form

    Private _isBusy As Boolean = False
    Private _scrollBarWidth As Integer = 40
    Public ProgressValue As Integer = 100
    Private _directoryCount As Integer = 0
    Private _fileCount As Integer = 0

    Private _isCancelled As Boolean = False
    Private _exitRequested As Boolean = False

    ''' <summary>
    ''' VB array declarations give the upper bound, so each array starts with two elements, indexes
    ''' 0 and 1.
    ''' </summary>
    Private _directories(1) As String
    Private _files(1) As String

    Private _linkCount As Integer = -1
    Private _entryCount As Integer = 0

    Private _isAnimated As Boolean = True

    Private _deleteTargetFiles As Boolean = True

    Private _showIndex As Boolean = False

    Private _bufferImage As New Bitmap(64, 64)
    Private _backImage As New Bitmap(64, 64)
    Private _fileCount2 As Integer = 806
    Private _linkCount2 As Integer = 571
    Private _iconCount As Integer = 822
    Private _deletedCount As Integer = 608
    Private _frameWidth As Integer = 822
    Private _frameHeight As Integer = 608
    Private _labelLeft As Integer = 403
    Private _labelTop As Integer = 286
    Private _isLoaded As Boolean = False
    Private _isHovering As Boolean = False
    Private _extraFolder As String = ""
    Private _isAnimating As Boolean = False
    Private _isSnapping As Boolean = False
    Private _isLinkMode As Boolean = False
    Private _ignoreEvents As Boolean = False
    Private _hoverY As Integer = 0

    Private _hasChanges As Boolean = False
    Private _isDirty As Boolean = False
    Private _isClosing As Boolean = False
    Private _lastClickX As Integer = 0
    Private _keepOpen As Boolean = False
    Private _autoRefresh As Boolean = False
    Private _isFirstRun As Boolean = False
    Private _isMinimized As Boolean = False
    Private _exporting As Boolean = False

    Public ScaleFactor As Single = 1
    Public ScaleY As Single = 1

    Private SizeLabel As New Label
    Private FontLabel As New Label
    Private _checkedCount As Integer = 0
    Private _pageCount As Integer = 0
    Private _gridScale As Integer = 55
    Private _isCanceling As Boolean = False
    Private _isLoadingPages As Boolean = False
    Private _filterChecked As Boolean = False

    ''' <summary>
    ''' Code that touches designer controls must come after InitializeComponent, which creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Form still releases its window handle and resources even
        ' if disposing the container throws.
        Try
            ' disposing is False when called from the finalizer, where other managed objects may
            ' already be gone, so the container is only touched on an explicit Dispose. It is
            ' Nothing when the designer added no components.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
