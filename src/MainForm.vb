' Declares the controls and working state of a Windows Forms window as fields of a partial Form
' class. Each control field is Friend WithEvents, so any method of the class can attach to its
' events with a Handles clause, and assigning a new object to the field moves those handlers to
' the new object. Control fields stay Nothing until something creates and assigns them, so no
' handler fires and no member can be used before then. The two Forms timers tick on the UI thread,
' while the BackgroundWorker runs its work on another thread, so only the worker's progress and
' completion events may touch these controls. The plain fields at the end live as long as the form
' and start at the language defaults: Nothing for strings, arrays and objects, and 0 for Integers.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MainForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend makes these fields reachable from any code in the same assembly, not only from this
    ''' form, so another class holding a MainForm reference can read or even replace a control.
    ''' </summary>
    Friend WithEvents _moveSearchLabel As System.Windows.Forms.Label
    Friend WithEvents _linkScrollBarX As System.Windows.Forms.HScrollBar
    Friend WithEvents _eraseWidthLabel As System.Windows.Forms.Label
    Friend WithEvents _firstButton As System.Windows.Forms.Button
    Friend WithEvents _secondButton As System.Windows.Forms.Button
    Friend WithEvents _filePanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Windows Forms groups RadioButtons by their parent container. With AutoCheck on, checking one
    ''' clears every other radio in that same container, so radios meant as separate choices must
    ''' sit in different containers.
    ''' </summary>
    Friend WithEvents _fileSizeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _duplicateCountRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _label1 As System.Windows.Forms.Label
    Friend WithEvents _hierarchyRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _updatedDateRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _createdDateRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _extensionRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _fileRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _folderRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _thirdButton As System.Windows.Forms.Button
    Friend WithEvents _fourthButton As System.Windows.Forms.Button
    Friend WithEvents _fifthButton As System.Windows.Forms.Button
    Friend WithEvents _fileNameMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _openFileFolderMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _openFileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _fileDetailsMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ContextMenuStrip raises Opening before it is shown, and setting e.Cancel there stops it
    ''' from opening; the actual actions come from each item's own Click event.
    ''' </summary>
    Friend WithEvents _fileContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _filePictureBox As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The user can only move an HScrollBar's Value up to Maximum - LargeChange + 1, not up to
    ''' Maximum. For example, with Minimum 0, Maximum 100 and LargeChange 10, the highest value
    ''' reachable by dragging is 91, so Maximum must be sized with that in mind.
    ''' </summary>
    Friend WithEvents _fileScrollBarX As System.Windows.Forms.HScrollBar
    Friend WithEvents _moveLabel As System.Windows.Forms.Label
    Friend WithEvents _linkPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _linkContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _linkNameMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _linkFileNameMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _openLinkFolderMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _openLinkFileFolderMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _linkFileDetailsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _linkOpenFileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _addCandidateMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _removeCandidateMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _checkAllNoLinkMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _excludeAllCandidatesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _selectAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _deleteAllCandidatesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _deleteLinkMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _linkDetailsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _saveLinkToFolderMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _textBox2 As System.Windows.Forms.TextBox
    Friend WithEvents _textBox1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A Forms.Timer raises Tick on the UI thread through the message loop. Tick handlers can
    ''' therefore touch controls directly, but a tick is delayed while that thread is busy, and
    ''' nothing ticks until Enabled is True or Start is called.
    ''' </summary>
    Friend WithEvents _timer1 As System.Windows.Forms.Timer
    Friend WithEvents _menuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _addFileCandidateMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _removeFileCandidateMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' BackgroundWorker runs DoWork on a thread-pool thread, where no control may be touched.
    ''' ProgressChanged and RunWorkerCompleted are raised back on the thread that called
    ''' RunWorkerAsync when that is the UI thread. ReportProgress throws unless
    ''' WorkerReportsProgress is True, CancelAsync throws unless WorkerSupportsCancellation is True,
    ''' and calling RunWorkerAsync while IsBusy is True throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents _backgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents _shortFolderRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _linkFileRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _linkExtensionRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _linkCreatedDateRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _linkUpdatedDateRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _linkHierarchyRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _label2 As System.Windows.Forms.Label
    Friend WithEvents _linkDuplicateCountRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _linkPanel As System.Windows.Forms.Panel
    Friend WithEvents _linkOptionRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _linkShortNameRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _linkFileSizeUpRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _linkTargetFileRadio As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' SaveFileDialog.FileName holds a usable chosen path only when ShowDialog returns
    ''' DialogResult.OK.
    ''' </summary>
    Friend WithEvents _saveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents _label3 As System.Windows.Forms.Label
    Friend WithEvents _moveLinkLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Unless ThreeState is set, a CheckBox has just two states and Checked alone tells which.
    ''' CheckedChanged fires both for user clicks and for assignments made from code.
    ''' </summary>
    Friend WithEvents _allCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _shortNameCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _deleteCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _deleteAllCandidatesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _checkNoLinkTargetCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _restartCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _serialNumberTestCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _conditionLabel2 As System.Windows.Forms.Label
    Friend WithEvents _panel3 As System.Windows.Forms.Panel
    Friend WithEvents _timeCountCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _optionBeforeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _csvExportButton As System.Windows.Forms.Button
    Friend WithEvents _scrollCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _helpButton As System.Windows.Forms.Button
    Friend WithEvents _searchNextButton As System.Windows.Forms.Button
    Friend WithEvents _totalShortcutCountLabel As System.Windows.Forms.Label
    Friend WithEvents _label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ComboBox reports SelectedIndex -1 and SelectedItem Nothing when no entry is selected, so
    ''' code reading it must handle that case before indexing.
    ''' </summary>
    Friend WithEvents _searchConditionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _linkFileNameLabel As System.Windows.Forms.Label
    Friend WithEvents _linkExtensionLabel As System.Windows.Forms.Label
    Friend WithEvents _linkCreatedDateLabel As System.Windows.Forms.Label
    Friend WithEvents _linkHierarchyLabel As System.Windows.Forms.Label
    Friend WithEvents _linkDuplicateCountLabel As System.Windows.Forms.Label
    Friend WithEvents _linkShortNameLabel As System.Windows.Forms.Label
    Friend WithEvents _linkFileNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _linkExtensionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _linkShortNameTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal held between Minimum and Maximum, and assigning a value
    ''' outside that range throws ArgumentOutOfRangeException. Storing it in an Integer needs a
    ''' conversion, and CInt rounds halves to even, so CInt(2.5D) gives 2.
    ''' </summary>
    Friend WithEvents _createdFromYearUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents _createdFromMonthUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents _createdToYearUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents _createdToMonthUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents _hierarchyUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents _duplicateCountUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents _createdWaveLabel As System.Windows.Forms.Label
    Friend WithEvents _updatedDateLabel As System.Windows.Forms.Label
    Friend WithEvents _updatedFromYearUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents _updatedFromMonthUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents _updatedToYearUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents _updatedToMonthUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents _updatedWaveLabel As System.Windows.Forms.Label
    Friend WithEvents _conditionLabel As System.Windows.Forms.Label
    Friend WithEvents _selectRowButton As System.Windows.Forms.Button
    Friend WithEvents _optionLabel As System.Windows.Forms.Label
    Friend WithEvents _optionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _searchPanel As System.Windows.Forms.Panel
    Friend WithEvents _totalLinkCountLabel As System.Windows.Forms.Label
    Friend WithEvents _testPictureBox As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Like the other Forms timer, this one ticks on the UI thread, and only after it has been
    ''' enabled.
    ''' </summary>
    Friend WithEvents _endTimer As System.Windows.Forms.Timer
    Friend WithEvents _mainPanel As System.Windows.Forms.Panel
    Friend WithEvents _button6 As System.Windows.Forms.Button
    Friend WithEvents _lineWidthButton As System.Windows.Forms.Button
    Friend WithEvents _hideLabel As System.Windows.Forms.Label
    Friend WithEvents _newLineCheckBox As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' TrackBar.Value is an Integer kept between Minimum and Maximum, and assigning a value outside
    ''' that range throws.
    ''' </summary>
    Friend WithEvents _sizeTrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents _buttonPanel As System.Windows.Forms.Panel
    Friend WithEvents _label4 As System.Windows.Forms.Label
    Friend WithEvents _shortKeyLinkRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _iconPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _iconOrFileComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _openIconFolderFromLinkMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _iconContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _openIconFolderMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _openIconMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _iconDetailsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _checkUnusedIconsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _uncheckAllIconsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _ignoreVsIconsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _deleteCheckedIconsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _iconNameMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _deleteIconLineMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _autoShowHideCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _sizeTextLabel As System.Windows.Forms.Label

    ''' <summary>
    ''' Both folder strings start as Nothing. In Visual Basic, Nothing = "" is True and
    ''' String.IsNullOrEmpty treats both alike, but calling a String method on Nothing throws
    ''' NullReferenceException.
    ''' </summary>
    Private _rootFolder As String
    Private _mouseDownX As Integer
    Private _mouseDownY As Integer
    ''' <summary>
    ''' The array stays Nothing until assigned, so reading Length, calling UBound or running For
    ''' Each over it before then throws.
    ''' </summary>
    Private _entryPaths As String()
    ''' <summary>
    ''' These Public Bitmap fields can be read or replaced by any code holding the form. A Bitmap
    ''' owns an unmanaged GDI+ image that is released by Dispose, so it must not be disposed while
    ''' anything still draws it.
    ''' </summary>
    Public DefaultIcon As System.Drawing.Bitmap
    Public UndefinedIconImage As System.Drawing.Bitmap
    Private _borderWidth As Integer
    Private _borderHeight As Integer
    ''' <summary>
    ''' Holding the Mutex in a field keeps the object and its OS handle alive as long as the form is
    ''' reachable. ReleaseMutex must be called on the thread that acquired the mutex, or it throws
    ''' ApplicationException.
    ''' </summary>
    Public SingleInstanceMutex As System.Threading.Mutex
    Private _publicFolder As String
    Private _checkBoxLeft As Integer
    ''' <summary>
    ''' As separate Integers, a year and month pair orders correctly only when the year is compared
    ''' first. For example, year 2019 with month 11 comes before year 2020 with month 2, even though
    ''' 11 &gt; 2.
    ''' </summary>
    Private _startYear As Integer
    Private _endYear As Integer
    Private _startMonth As Integer
    Private _endMonth As Integer
    ''' <summary>
    ''' All of these start at 0, and a DateTime built with year 0 or month 0 throws
    ''' ArgumentOutOfRangeException, so they must be set before any date is built from them.
    ''' </summary>
    Private _startMonthIndex As Integer
    Private _endMonthIndex As Integer
End Class
