' Holds the form's shared state: flags for mouse, drag, pause, animation, snapping and export,
' counters, layout sizes, scaling factors and two 64 by 64 marker bitmaps, all set when the
' instance is created and left for the rest of the partial class to read and change. The
' constructor builds the designer controls, and Dispose releases the designer component container
' before the base form does its own cleanup.
Partial Public Class MainForm
    Inherits Form

    Private _isMouseDown As Boolean = False
    Private _scrollBarWidth As Integer = 40
    Public DelayMilliseconds As Integer = 100
    Private _directoryCount As Integer = 0
    Private _fileCount As Integer = 0

    Private _isPaused As Boolean = False
    Private _exitRequested As Boolean = False

    ''' <summary>
    ''' Declared with upper bound 1, so each array starts with two empty slots, indices 0 and 1.
    ''' </summary>
    Private _directories(1) As String
    Private _files(1) As String

    Private _linkCount As Integer = -1
    Private _lastIconIndex As Integer = 0

    Private _isStartingUp As Boolean = True

    Private _moveFilesToTrash As Boolean = True

    Private _showIndex As Boolean = False

    Private _upMarkerImage As New Bitmap(64, 64)
    Private _downMarkerImage As New Bitmap(64, 64)
    Private _baseClientWidth As Integer = 806
    Private _baseClientHeight As Integer = 571
    Private _iconCount As Integer = 822
    Private _deletedCount As Integer = 608
    Private _frameWidth As Integer = 822
    Private _frameHeight As Integer = 608
    ''' <summary>
    ''' The minimum client size is half the base size: 806 / 2 = 403, and 571 / 2 = 285.5, given
    ''' here as 286.
    ''' </summary>
    Private _minClientWidth As Integer = 403
    Private _minClientHeight As Integer = 286
    Private _multiLineRows As Boolean = False
    Private _profileUnderOneDrive As Boolean = False
    Private _oneDriveFolder As String = ""
    Private _isAnimating As Boolean = False
    Private _isSnapping As Boolean = False
    Private _isScrollBarDrag As Boolean = False
    Private _isLinkScrollBarDrag As Boolean = False
    Private _selectedRowY As Integer = 0

    Private _showMoveMarkers As Boolean = False
    Private _isDirty As Boolean = False
    Private _isMarkerPressed As Boolean = False
    Private _lastClickX As Integer = 0
    Private _resetFilePanelGesture As Boolean = False
    Private _resetLinkPanelGesture As Boolean = False
    Private _resetSearchPanelGesture As Boolean = False
    Private _isSyncingDateRange As Boolean = False
    Private _exporting As Boolean = False

    Public ScaleFactor As Single = 1
    Public UiScale As Single = 1

    Private SizeLabel As New Label
    Private FontLabel As New Label
    Private _checkedCount As Integer = 0
    Private _checkedIconCount As Integer = 0
    Private _gridScale As Integer = 55
    Private _isOnZoomInHalf As Boolean = False
    Private _isLayingOutControls As Boolean = False
    Private _ignoreVsIcons As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The debugger treats this method as non-user code and steps over it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' released only on an explicit Dispose.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
