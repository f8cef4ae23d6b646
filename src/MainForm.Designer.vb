Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.LabelHeader = New System.Windows.Forms.Label()
        Me.ScrollBarLevel = New System.Windows.Forms.HScrollBar()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.ButtonApply = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.RadioOptionA = New System.Windows.Forms.RadioButton()
        Me.RadioOptionB = New System.Windows.Forms.RadioButton()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.RadioOptionC = New System.Windows.Forms.RadioButton()
        Me.RadioOptionD = New System.Windows.Forms.RadioButton()
        Me.RadioOptionE = New System.Windows.Forms.RadioButton()
        Me.RadioOptionF = New System.Windows.Forms.RadioButton()
        Me.RadioOptionG = New System.Windows.Forms.RadioButton()
        Me.RadioOptionH = New System.Windows.Forms.RadioButton()
        Me.ButtonBrowse = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.MenuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuMain = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.PictureBoxCanvas = New System.Windows.Forms.PictureBox()
        Me.ScrollBarZoom = New System.Windows.Forms.HScrollBar()
        Me.LabelInfo = New System.Windows.Forms.Label()
        Me.PictureBoxPreview = New System.Windows.Forms.PictureBox()
        Me.ContextMenuPreview = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.MenuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorFirst = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem01 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorSecond = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuReplace = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorThird = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorFourth = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextBoxInput = New System.Windows.Forms.TextBox()
        Me.TextBoxOutput = New System.Windows.Forms.TextBox()
        Me.TimerRefresh = New System.Windows.Forms.Timer(Me._components)
        Me.MenuRecent = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.WorkerLoad = New System.ComponentModel.BackgroundWorker()
        Me.RadioOptionI = New System.Windows.Forms.RadioButton()
        Me.RadioOptionJ = New System.Windows.Forms.RadioButton()
        Me.RadioOptionK = New System.Windows.Forms.RadioButton()
        Me.RadioOptionL = New System.Windows.Forms.RadioButton()
        Me.RadioOptionM = New System.Windows.Forms.RadioButton()
        Me.RadioOptionN = New System.Windows.Forms.RadioButton()
        Me.LabelHint = New System.Windows.Forms.Label()
        Me.RadioOptionO = New System.Windows.Forms.RadioButton()
        Me.PanelDetails = New System.Windows.Forms.Panel()
        Me.ChoiceRadioButton = New System.Windows.Forms.RadioButton()
        Me.RadioOptionP = New System.Windows.Forms.RadioButton()
        Me.RadioOptionQ = New System.Windows.Forms.RadioButton()
        Me.RadioOptionR = New System.Windows.Forms.RadioButton()
        Me.RadioOptionS = New System.Windows.Forms.RadioButton()
        Me.SaveFileDialogExport = New System.Windows.Forms.SaveFileDialog()
        Me.LabelFooter = New System.Windows.Forms.Label()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.OptionCheckBox01 = New System.Windows.Forms.CheckBox()
        Me.OptionCheckBox02 = New System.Windows.Forms.CheckBox()
        Me.OptionCheckBox03 = New System.Windows.Forms.CheckBox()
        Me.OptionCheckBox04 = New System.Windows.Forms.CheckBox()
        Me.OptionCheckBox05 = New System.Windows.Forms.CheckBox()
        Me.OptionCheckBox06 = New System.Windows.Forms.CheckBox()
        Me.OptionCheckBox07 = New System.Windows.Forms.CheckBox()
        Me.TitleLabel01 = New System.Windows.Forms.Label()
        Me.ContentPanel01 = New System.Windows.Forms.Panel()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.ContentPanel04 = New System.Windows.Forms.Panel()
        Me.ActionButton03 = New System.Windows.Forms.Button()
        Me.ActionButton02 = New System.Windows.Forms.Button()
        Me.ActionButton01 = New System.Windows.Forms.Button()
        Me.ValueTrackBar = New System.Windows.Forms.TrackBar()
        Me.ActionButton06 = New System.Windows.Forms.Button()
        Me.OptionCheckBox08 = New System.Windows.Forms.CheckBox()
        Me.OptionCheckBox09 = New System.Windows.Forms.CheckBox()
        Me.OptionCheckBox10 = New System.Windows.Forms.CheckBox()
        Me.OptionCheckBox11 = New System.Windows.Forms.CheckBox()
        Me.TitleLabel02 = New System.Windows.Forms.Label()
        Me.TitleLabel03 = New System.Windows.Forms.Label()
        Me.SelectionComboBox01 = New System.Windows.Forms.ComboBox()
        Me.TitleLabel04 = New System.Windows.Forms.Label()
        Me.TitleLabel05 = New System.Windows.Forms.Label()
        Me.TitleLabel06 = New System.Windows.Forms.Label()
        Me.TitleLabel07 = New System.Windows.Forms.Label()
        Me.TitleLabel08 = New System.Windows.Forms.Label()
        Me.TitleLabel09 = New System.Windows.Forms.Label()
        Me.InputTextBox01 = New System.Windows.Forms.TextBox()
        Me.InputTextBox02 = New System.Windows.Forms.TextBox()
        Me.InputTextBox03 = New System.Windows.Forms.TextBox()
        Me.NumberInput01 = New System.Windows.Forms.NumericUpDown()
        Me.NumberInput02 = New System.Windows.Forms.NumericUpDown()
        Me.NumberInput03 = New System.Windows.Forms.NumericUpDown()
        Me.NumberInput04 = New System.Windows.Forms.NumericUpDown()
        Me.NumberInput05 = New System.Windows.Forms.NumericUpDown()
        Me.NumberInput06 = New System.Windows.Forms.NumericUpDown()
        Me.TitleLabel10 = New System.Windows.Forms.Label()
        Me.TitleLabel11 = New System.Windows.Forms.Label()
        Me.NumberInput07 = New System.Windows.Forms.NumericUpDown()
        Me.NumberInput08 = New System.Windows.Forms.NumericUpDown()
        Me.NumberInput09 = New System.Windows.Forms.NumericUpDown()
        Me.NumberInput10 = New System.Windows.Forms.NumericUpDown()
        Me.TitleLabel12 = New System.Windows.Forms.Label()
        Me.TitleLabel13 = New System.Windows.Forms.Label()
        Me.ActionButton04 = New System.Windows.Forms.Button()
        Me.TitleLabel14 = New System.Windows.Forms.Label()
        Me.InputTextBox04 = New System.Windows.Forms.TextBox()
        Me.ContentPanel02 = New System.Windows.Forms.Panel()
        Me.TitleLabel15 = New System.Windows.Forms.Label()
        Me.ImageBox01 = New System.Windows.Forms.PictureBox()
        Me.RefreshTimer = New System.Windows.Forms.Timer(Me._components)
        Me.ContentPanel03 = New System.Windows.Forms.Panel()
        Me.OptionCheckBox12 = New System.Windows.Forms.CheckBox()
        Me.SelectionComboBox02 = New System.Windows.Forms.ComboBox()
        Me.ImageBox02 = New System.Windows.Forms.PictureBox()
        Me.ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.MenuItem09 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem04 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem02 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem03 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator01 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItem05 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem06 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem07 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator02 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItem08 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActionButton05 = New System.Windows.Forms.Button()
        Me.TitleLabel16 = New System.Windows.Forms.Label()
        Me.TitleLabel17 = New System.Windows.Forms.Label()
        Me.PanelMain.SuspendLayout()
        Me.ContextMenuMain.SuspendLayout()
        CType(Me.PictureBoxCanvas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuPreview.SuspendLayout()
        Me.PanelDetails.SuspendLayout()
        Me.ContentPanel01.SuspendLayout()
        Me.ContentPanel04.SuspendLayout()
        CType(Me.ValueTrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberInput01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberInput02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberInput03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberInput04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberInput05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberInput06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberInput07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberInput08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberInput09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberInput10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContentPanel02.SuspendLayout()
        CType(Me.ImageBox01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContentPanel03.SuspendLayout()
        CType(Me.ImageBox02, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelHeader
        '
        Me.LabelHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LabelHeader.Location = New System.Drawing.Point(288, 0)
        Me.LabelHeader.Name = "Label動き検索"
        Me.LabelHeader.Size = New System.Drawing.Size(400, 16)
        Me.LabelHeader.TabIndex = 23
        Me.LabelHeader.Text = "↓　　↓　　↓　　↓　　↓　　↓　　↓　　↓　　↓　　↓　　↓　　↓　　↓　　↓"
        '
        'ScrollBarLevel
        '
        Me.ScrollBarLevel.Location = New System.Drawing.Point(384, 320)
        Me.ScrollBarLevel.Minimum = 1
        Me.ScrollBarLevel.Name = "HScrollBarLinkX"
        Me.ScrollBarLevel.Size = New System.Drawing.Size(384, 32)
        Me.ScrollBarLevel.TabIndex = 12
        Me.ScrollBarLevel.Value = 1
        Me.ScrollBarLevel.Visible = False
        '
        'LabelTitle
        '
        Me.LabelTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelTitle.Location = New System.Drawing.Point(904, 440)
        Me.LabelTitle.Name = "Label消し幅"
        Me.LabelTitle.Size = New System.Drawing.Size(272, 8)
        Me.LabelTitle.TabIndex = 13
        '
        'ButtonApply
        '
        Me.ButtonApply.Location = New System.Drawing.Point(912, 40)
        Me.ButtonApply.Name = "Button1"
        Me.ButtonApply.Size = New System.Drawing.Size(56, 24)
        Me.ButtonApply.TabIndex = 3
        Me.ButtonApply.Text = "Folda"
        Me.ButtonApply.UseVisualStyleBackColor = True
        Me.ButtonApply.Visible = False
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(1632, 40)
        Me.ButtonCancel.Name = "Button2"
        Me.ButtonCancel.Size = New System.Drawing.Size(56, 24)
        Me.ButtonCancel.TabIndex = 4
        Me.ButtonCancel.Text = "File"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        Me.ButtonCancel.Visible = False
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.RadioOptionA)
        Me.PanelMain.Controls.Add(Me.RadioOptionB)
        Me.PanelMain.Controls.Add(Me.LabelStatus)
        Me.PanelMain.Controls.Add(Me.RadioOptionC)
        Me.PanelMain.Controls.Add(Me.RadioOptionD)
        Me.PanelMain.Controls.Add(Me.RadioOptionE)
        Me.PanelMain.Controls.Add(Me.RadioOptionF)
        Me.PanelMain.Controls.Add(Me.RadioOptionG)
        Me.PanelMain.Controls.Add(Me.RadioOptionH)
        Me.PanelMain.Location = New System.Drawing.Point(800, 352)
        Me.PanelMain.Name = "PanelFile"
        Me.PanelMain.Size = New System.Drawing.Size(96, 216)
        Me.PanelMain.TabIndex = 8
        '
        'RadioOptionA
        '
        Me.RadioOptionA.AutoSize = True
        Me.RadioOptionA.Location = New System.Drawing.Point(8, 200)
        Me.RadioOptionA.Name = "RadioButtonファイルサイズ"
        Me.RadioOptionA.Size = New System.Drawing.Size(86, 16)
        Me.RadioOptionA.TabIndex = 12
        Me.RadioOptionA.TabStop = True
        Me.RadioOptionA.Text = "ファイルサイズ"
        Me.RadioOptionA.UseVisualStyleBackColor = True
        '
        'RadioOptionB
        '
        Me.RadioOptionB.AutoSize = True
        Me.RadioOptionB.Location = New System.Drawing.Point(8, 176)
        Me.RadioOptionB.Name = "RadioButton重複数"
        Me.RadioOptionB.Size = New System.Drawing.Size(71, 16)
        Me.RadioOptionB.TabIndex = 7
        Me.RadioOptionB.TabStop = True
        Me.RadioOptionB.Text = "使用回数"
        Me.RadioOptionB.UseVisualStyleBackColor = True
        '
        'LabelStatus
        '
        Me.LabelStatus.AutoSize = True
        Me.LabelStatus.Location = New System.Drawing.Point(8, 8)
        Me.LabelStatus.Name = "Label1"
        Me.LabelStatus.Size = New System.Drawing.Size(72, 12)
        Me.LabelStatus.TabIndex = 6
        Me.LabelStatus.Text = "並べ替え規則"
        '
        'RadioOptionC
        '
        Me.RadioOptionC.AutoSize = True
        Me.RadioOptionC.Location = New System.Drawing.Point(8, 152)
        Me.RadioOptionC.Name = "RadioButton階層"
        Me.RadioOptionC.Size = New System.Drawing.Size(47, 16)
        Me.RadioOptionC.TabIndex = 5
        Me.RadioOptionC.TabStop = True
        Me.RadioOptionC.Text = "階層"
        Me.RadioOptionC.UseVisualStyleBackColor = True
        '
        'RadioOptionD
        '
        Me.RadioOptionD.AutoSize = True
        Me.RadioOptionD.Location = New System.Drawing.Point(8, 128)
        Me.RadioOptionD.Name = "RadioButton更新日時"
        Me.RadioOptionD.Size = New System.Drawing.Size(71, 16)
        Me.RadioOptionD.TabIndex = 4
        Me.RadioOptionD.TabStop = True
        Me.RadioOptionD.Text = "更新日時"
        Me.RadioOptionD.UseVisualStyleBackColor = True
        '
        'RadioOptionE
        '
        Me.RadioOptionE.AutoSize = True
        Me.RadioOptionE.Location = New System.Drawing.Point(8, 104)
        Me.RadioOptionE.Name = "RadioButton作成日時"
        Me.RadioOptionE.Size = New System.Drawing.Size(71, 16)
        Me.RadioOptionE.TabIndex = 3
        Me.RadioOptionE.TabStop = True
        Me.RadioOptionE.Text = "作成日時"
        Me.RadioOptionE.UseVisualStyleBackColor = True
        '
        'RadioOptionF
        '
        Me.RadioOptionF.AutoSize = True
        Me.RadioOptionF.Location = New System.Drawing.Point(8, 80)
        Me.RadioOptionF.Name = "RadioButton拡張子"
        Me.RadioOptionF.Size = New System.Drawing.Size(59, 16)
        Me.RadioOptionF.TabIndex = 2
        Me.RadioOptionF.TabStop = True
        Me.RadioOptionF.Text = "拡張子"
        Me.RadioOptionF.UseVisualStyleBackColor = True
        '
        'RadioOptionG
        '
        Me.RadioOptionG.AutoSize = True
        Me.RadioOptionG.Location = New System.Drawing.Point(8, 56)
        Me.RadioOptionG.Name = "RadioButtonファイル"
        Me.RadioOptionG.Size = New System.Drawing.Size(69, 16)
        Me.RadioOptionG.TabIndex = 1
        Me.RadioOptionG.TabStop = True
        Me.RadioOptionG.Text = "ファイル名"
        Me.RadioOptionG.UseVisualStyleBackColor = True
        '
        'RadioOptionH
        '
        Me.RadioOptionH.AutoSize = True
        Me.RadioOptionH.Location = New System.Drawing.Point(8, 32)
        Me.RadioOptionH.Name = "RadioButtonフォルダ"
        Me.RadioOptionH.Size = New System.Drawing.Size(60, 16)
        Me.RadioOptionH.TabIndex = 0
        Me.RadioOptionH.TabStop = True
        Me.RadioOptionH.Text = "フルパス"
        Me.RadioOptionH.UseVisualStyleBackColor = True
        '
        'ButtonBrowse
        '
        Me.ButtonBrowse.Location = New System.Drawing.Point(1632, 64)
        Me.ButtonBrowse.Name = "Button3"
        Me.ButtonBrowse.Size = New System.Drawing.Size(56, 24)
        Me.ButtonBrowse.TabIndex = 5
        Me.ButtonBrowse.Text = "拡張子"
        Me.ButtonBrowse.UseVisualStyleBackColor = True
        Me.ButtonBrowse.Visible = False
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(1632, 88)
        Me.ButtonSave.Name = "Button4"
        Me.ButtonSave.Size = New System.Drawing.Size(56, 24)
        Me.ButtonSave.TabIndex = 6
        Me.ButtonSave.Text = "作成日時"
        Me.ButtonSave.UseVisualStyleBackColor = True
        Me.ButtonSave.Visible = False
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(1632, 112)
        Me.ButtonClose.Name = "Button5"
        Me.ButtonClose.Size = New System.Drawing.Size(56, 24)
        Me.ButtonClose.TabIndex = 7
        Me.ButtonClose.Text = "更新日時"
        Me.ButtonClose.UseVisualStyleBackColor = True
        Me.ButtonClose.Visible = False
        '
        'MenuFile
        '
        Me.MenuFile.Enabled = False
        Me.MenuFile.Name = "ToolStripMenuItemFファイル名"
        Me.MenuFile.Size = New System.Drawing.Size(366, 34)
        Me.MenuFile.Text = "ファイル名"
        '
        'MenuOpen
        '
        Me.MenuOpen.Name = "ToolStripMenuItemFファイルのあるフォルダを開く"
        Me.MenuOpen.Size = New System.Drawing.Size(366, 34)
        Me.MenuOpen.Text = "ファイルのあるフォルダを開く"
        '
        'MenuSaveAs
        '
        Me.MenuSaveAs.Name = "ToolStripMenuItemFファイルを開く"
        Me.MenuSaveAs.Size = New System.Drawing.Size(366, 34)
        Me.MenuSaveAs.Text = "ファイルを開く"
        '
        'MenuExit
        '
        Me.MenuExit.Name = "ToolStripMenuItemFファイルの詳細情報"
        Me.MenuExit.Size = New System.Drawing.Size(366, 34)
        Me.MenuExit.Text = "ファイルの詳細情報"
        '
        'ContextMenuMain
        '
        Me.ContextMenuMain.Font = New System.Drawing.Font("メイリオ", 15.0!)
        Me.ContextMenuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFile, Me.MenuExit, Me.MenuOpen, Me.MenuSaveAs, Me.MenuRecent})
        Me.ContextMenuMain.Name = "ContextMenuStrip1"
        Me.ContextMenuMain.Size = New System.Drawing.Size(367, 140)
        '
        'PictureBoxCanvas
        '
        Me.PictureBoxCanvas.BackColor = System.Drawing.Color.White
        Me.PictureBoxCanvas.ContextMenuStrip = Me.ContextMenuMain
        Me.PictureBoxCanvas.Location = New System.Drawing.Point(0, 360)
        Me.PictureBoxCanvas.Name = "PictureBoxFile"
        Me.PictureBoxCanvas.Size = New System.Drawing.Size(776, 176)
        Me.PictureBoxCanvas.TabIndex = 2
        Me.PictureBoxCanvas.TabStop = False
        Me.PictureBoxCanvas.Visible = False
        '
        'ScrollBarZoom
        '
        Me.ScrollBarZoom.Location = New System.Drawing.Point(384, 536)
        Me.ScrollBarZoom.Minimum = 1
        Me.ScrollBarZoom.Name = "HScrollBarFileX"
        Me.ScrollBarZoom.Size = New System.Drawing.Size(384, 32)
        Me.ScrollBarZoom.TabIndex = 9
        Me.ScrollBarZoom.Value = 1
        Me.ScrollBarZoom.Visible = False
        '
        'LabelInfo
        '
        Me.LabelInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LabelInfo.Location = New System.Drawing.Point(784, 352)
        Me.LabelInfo.Name = "Label動き"
        Me.LabelInfo.Size = New System.Drawing.Size(16, 216)
        Me.LabelInfo.TabIndex = 10
        Me.LabelInfo.Text = "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←"
        '
        'PictureBoxPreview
        '
        Me.PictureBoxPreview.BackColor = System.Drawing.Color.White
        Me.PictureBoxPreview.ContextMenuStrip = Me.ContextMenuPreview
        Me.PictureBoxPreview.Location = New System.Drawing.Point(0, 96)
        Me.PictureBoxPreview.Name = "PictureBoxLink"
        Me.PictureBoxPreview.Size = New System.Drawing.Size(776, 224)
        Me.PictureBoxPreview.TabIndex = 11
        Me.PictureBoxPreview.TabStop = False
        Me.PictureBoxPreview.Visible = False
        '
        'ContextMenuPreview
        '
        Me.ContextMenuPreview.Font = New System.Drawing.Font("メイリオ", 15.0!)
        Me.ContextMenuPreview.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuEdit, Me.MenuView, Me.MenuOptions, Me.SeparatorFirst, Me.MenuUndo, Me.MenuRedo, Me.MenuItem01, Me.MenuCut, Me.MenuCopy, Me.SeparatorSecond, Me.MenuPaste, Me.MenuReplace, Me.MenuHelp, Me.MenuAbout, Me.SeparatorThird, Me.MenuSettings, Me.MenuTools, Me.SeparatorFourth, Me.MenuWindow})
        Me.ContextMenuPreview.Name = "ContextMenuStrip1"
        Me.ContextMenuPreview.Size = New System.Drawing.Size(437, 538)
        '
        'MenuEdit
        '
        Me.MenuEdit.Enabled = False
        Me.MenuEdit.Name = "ToolStripMenuItemリンク名"
        Me.MenuEdit.Size = New System.Drawing.Size(436, 34)
        Me.MenuEdit.Text = "リンク名"
        '
        'MenuView
        '
        Me.MenuView.Enabled = False
        Me.MenuView.Name = "ToolStripMenuItemファイル名"
        Me.MenuView.Size = New System.Drawing.Size(436, 34)
        Me.MenuView.Text = "ファイル名"
        '
        'MenuOptions
        '
        Me.MenuOptions.ForeColor = System.Drawing.Color.Blue
        Me.MenuOptions.Name = "リンク詳細情報ToolStripMenuItem"
        Me.MenuOptions.Size = New System.Drawing.Size(436, 34)
        Me.MenuOptions.Text = "リンクの詳細情報編集"
        '
        'SeparatorFirst
        '
        Me.SeparatorFirst.Name = "ToolStripSeparator1"
        Me.SeparatorFirst.Size = New System.Drawing.Size(433, 6)
        '
        'MenuUndo
        '
        Me.MenuUndo.Name = "ToolStripMenuItemリンクフォルダを開く"
        Me.MenuUndo.Size = New System.Drawing.Size(436, 34)
        Me.MenuUndo.Text = "リンクのあるフォルダを開く"
        '
        'MenuRedo
        '
        Me.MenuRedo.Name = "ToolStripMenuItemファイルフォルダを開く"
        Me.MenuRedo.Size = New System.Drawing.Size(436, 34)
        Me.MenuRedo.Text = "ファイルフォルダを開く"
        '
        'MenuItem01
        '
        Me.MenuItem01.Name = "ToolStripMenuItemアイコンフォルダ開く_リンクから"
        Me.MenuItem01.Size = New System.Drawing.Size(436, 34)
        Me.MenuItem01.Text = "アイコンのあるフォルダを開く"
        '
        'MenuCut
        '
        Me.MenuCut.Name = "ToolStripMenuItemファイルの詳細情報"
        Me.MenuCut.Size = New System.Drawing.Size(436, 34)
        Me.MenuCut.Text = "ファイルの詳細情報"
        '
        'MenuCopy
        '
        Me.MenuCopy.ForeColor = System.Drawing.Color.Green
        Me.MenuCopy.Name = "ToolStripMenuItemファイルを開く"
        Me.MenuCopy.Size = New System.Drawing.Size(436, 34)
        Me.MenuCopy.Text = "リンクを実行"
        '
        'SeparatorSecond
        '
        Me.SeparatorSecond.Name = "ToolStripSeparator3"
        Me.SeparatorSecond.Size = New System.Drawing.Size(433, 6)
        '
        'MenuPaste
        '
        Me.MenuPaste.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuSelectAll, Me.MenuFind})
        Me.MenuPaste.Name = "ToolStripMenuItem10"
        Me.MenuPaste.Size = New System.Drawing.Size(436, 34)
        Me.MenuPaste.Text = "同じリンク先のものを"
        '
        'MenuSelectAll
        '
        Me.MenuSelectAll.Name = "_削除候補に追加ToolStripMenuItem"
        Me.MenuSelectAll.Size = New System.Drawing.Size(246, 34)
        Me.MenuSelectAll.Text = "削除候補に追加"
        '
        'MenuFind
        '
        Me.MenuFind.Name = "_削除候補から除外ToolStripMenuItem"
        Me.MenuFind.Size = New System.Drawing.Size(246, 34)
        Me.MenuFind.Text = "削除候補から除外"
        '
        'MenuReplace
        '
        Me.MenuReplace.Name = "ToolStripMenuItemリンク先がないもの全部チェック付け"
        Me.MenuReplace.Size = New System.Drawing.Size(436, 34)
        Me.MenuReplace.Text = "リンク先がないもの全部削除候補に"
        '
        'MenuHelp
        '
        Me.MenuHelp.Name = "ToolStripMenuItem消したい候補を全て除外"
        Me.MenuHelp.Size = New System.Drawing.Size(436, 34)
        Me.MenuHelp.Text = "削除候補を全て除外(全チェック外す)"
        '
        'MenuAbout
        '
        Me.MenuAbout.Name = "ToolStripMenuItem全部選択"
        Me.MenuAbout.Size = New System.Drawing.Size(436, 34)
        Me.MenuAbout.Text = "全部を削除候補に(全チェック入れる)"
        '
        'SeparatorThird
        '
        Me.SeparatorThird.Name = "ToolStripSeparator4"
        Me.SeparatorThird.Size = New System.Drawing.Size(433, 6)
        '
        'MenuSettings
        '
        Me.MenuSettings.ForeColor = System.Drawing.Color.Red
        Me.MenuSettings.Name = "ToolStripMenuItem消したい候補を全て削除"
        Me.MenuSettings.Size = New System.Drawing.Size(436, 34)
        Me.MenuSettings.Text = "消したい候補を全て削除(ゴミ箱へ)"
        '
        'MenuTools
        '
        Me.MenuTools.ForeColor = System.Drawing.Color.Red
        Me.MenuTools.Name = "ToolStripMenuItemリンクを削除"
        Me.MenuTools.Size = New System.Drawing.Size(436, 34)
        Me.MenuTools.Text = "リンク1行を削除(選択行のみゴミ箱へ)"
        '
        'SeparatorFourth
        '
        Me.SeparatorFourth.Name = "ToolStripSeparator5"
        Me.SeparatorFourth.Size = New System.Drawing.Size(433, 6)
        '
        'MenuWindow
        '
        Me.MenuWindow.Name = "ToolStripMenuItemリンクをフォルダに保存"
        Me.MenuWindow.Size = New System.Drawing.Size(436, 34)
        Me.MenuWindow.Text = "リンクをフォルダに保存"
        '
        'TextBoxInput
        '
        Me.TextBoxInput.Location = New System.Drawing.Point(0, 328)
        Me.TextBoxInput.Multiline = True
        Me.TextBoxInput.Name = "TextBox2"
        Me.TextBoxInput.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxInput.Size = New System.Drawing.Size(520, 96)
        Me.TextBoxInput.TabIndex = 1
        '
        'TextBoxOutput
        '
        Me.TextBoxOutput.Location = New System.Drawing.Point(1088, 344)
        Me.TextBoxOutput.Multiline = True
        Me.TextBoxOutput.Name = "TextBox1"
        Me.TextBoxOutput.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxOutput.Size = New System.Drawing.Size(520, 168)
        Me.TextBoxOutput.TabIndex = 0
        '
        'TimerRefresh
        '
        Me.TimerRefresh.Enabled = True
        Me.TimerRefresh.Interval = 32
        '
        'MenuRecent
        '
        Me.MenuRecent.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuExport, Me.MenuImport})
        Me.MenuRecent.Name = "ToolStripMenuItem8"
        Me.MenuRecent.Size = New System.Drawing.Size(366, 34)
        Me.MenuRecent.Text = "ここを指すもの全部を"
        '
        'MenuExport
        '
        Me.MenuExport.Name = "ToolStripMenuItemF削除候補に追加"
        Me.MenuExport.Size = New System.Drawing.Size(172, 22)
        Me.MenuExport.Text = "削除候補に追加"
        '
        'MenuImport
        '
        Me.MenuImport.Name = "ToolStripMenuItemF削除候補から除外"
        Me.MenuImport.Size = New System.Drawing.Size(172, 22)
        Me.MenuImport.Text = "削除候補から除外"
        '
        'RadioOptionI
        '
        Me.RadioOptionI.AutoSize = True
        Me.RadioOptionI.Location = New System.Drawing.Point(8, 32)
        Me.RadioOptionI.Name = "RadioButtonL短切フォルダ"
        Me.RadioOptionI.Size = New System.Drawing.Size(84, 16)
        Me.RadioOptionI.TabIndex = 0
        Me.RadioOptionI.TabStop = True
        Me.RadioOptionI.Text = "短切フルパス"
        Me.RadioOptionI.UseVisualStyleBackColor = True
        '
        'RadioOptionJ
        '
        Me.RadioOptionJ.AutoSize = True
        Me.RadioOptionJ.Location = New System.Drawing.Point(8, 104)
        Me.RadioOptionJ.Name = "RadioButtonLファイル"
        Me.RadioOptionJ.Size = New System.Drawing.Size(69, 16)
        Me.RadioOptionJ.TabIndex = 1
        Me.RadioOptionJ.TabStop = True
        Me.RadioOptionJ.Text = "ファイル名"
        Me.RadioOptionJ.UseVisualStyleBackColor = True
        '
        'RadioOptionK
        '
        Me.RadioOptionK.AutoSize = True
        Me.RadioOptionK.Location = New System.Drawing.Point(8, 128)
        Me.RadioOptionK.Name = "RadioButtonL拡張子"
        Me.RadioOptionK.Size = New System.Drawing.Size(59, 16)
        Me.RadioOptionK.TabIndex = 2
        Me.RadioOptionK.TabStop = True
        Me.RadioOptionK.Text = "拡張子"
        Me.RadioOptionK.UseVisualStyleBackColor = True
        '
        'RadioOptionL
        '
        Me.RadioOptionL.AutoSize = True
        Me.RadioOptionL.Location = New System.Drawing.Point(8, 152)
        Me.RadioOptionL.Name = "RadioButtonL作成日時"
        Me.RadioOptionL.Size = New System.Drawing.Size(71, 16)
        Me.RadioOptionL.TabIndex = 3
        Me.RadioOptionL.TabStop = True
        Me.RadioOptionL.Text = "作成日時"
        Me.RadioOptionL.UseVisualStyleBackColor = True
        '
        'RadioOptionM
        '
        Me.RadioOptionM.AutoSize = True
        Me.RadioOptionM.Location = New System.Drawing.Point(8, 176)
        Me.RadioOptionM.Name = "RadioButtonL更新日時"
        Me.RadioOptionM.Size = New System.Drawing.Size(71, 16)
        Me.RadioOptionM.TabIndex = 4
        Me.RadioOptionM.TabStop = True
        Me.RadioOptionM.Text = "更新日時"
        Me.RadioOptionM.UseVisualStyleBackColor = True
        '
        'RadioOptionN
        '
        Me.RadioOptionN.AutoSize = True
        Me.RadioOptionN.Location = New System.Drawing.Point(8, 200)
        Me.RadioOptionN.Name = "RadioButtonL階層"
        Me.RadioOptionN.Size = New System.Drawing.Size(47, 16)
        Me.RadioOptionN.TabIndex = 5
        Me.RadioOptionN.TabStop = True
        Me.RadioOptionN.Text = "階層"
        Me.RadioOptionN.UseVisualStyleBackColor = True
        '
        'LabelHint
        '
        Me.LabelHint.AutoSize = True
        Me.LabelHint.Location = New System.Drawing.Point(8, 8)
        Me.LabelHint.Name = "Label2"
        Me.LabelHint.Size = New System.Drawing.Size(72, 12)
        Me.LabelHint.TabIndex = 6
        Me.LabelHint.Text = "並べ替え規則"
        '
        'RadioOptionO
        '
        Me.RadioOptionO.AutoSize = True
        Me.RadioOptionO.Location = New System.Drawing.Point(8, 224)
        Me.RadioOptionO.Name = "RadioButtonL重複数"
        Me.RadioOptionO.Size = New System.Drawing.Size(71, 16)
        Me.RadioOptionO.TabIndex = 8
        Me.RadioOptionO.TabStop = True
        Me.RadioOptionO.Text = "使用回数"
        Me.RadioOptionO.UseVisualStyleBackColor = True
        '
        'PanelDetails
        '
        Me.PanelDetails.Controls.Add(Me.ChoiceRadioButton)
        Me.PanelDetails.Controls.Add(Me.RadioOptionP)
        Me.PanelDetails.Controls.Add(Me.RadioOptionQ)
        Me.PanelDetails.Controls.Add(Me.RadioOptionR)
        Me.PanelDetails.Controls.Add(Me.RadioOptionS)
        Me.PanelDetails.Controls.Add(Me.RadioOptionO)
        Me.PanelDetails.Controls.Add(Me.LabelHint)
        Me.PanelDetails.Controls.Add(Me.RadioOptionN)
        Me.PanelDetails.Controls.Add(Me.RadioOptionM)
        Me.PanelDetails.Controls.Add(Me.RadioOptionL)
        Me.PanelDetails.Controls.Add(Me.RadioOptionK)
        Me.PanelDetails.Controls.Add(Me.RadioOptionJ)
        Me.PanelDetails.Controls.Add(Me.RadioOptionI)
        Me.PanelDetails.Location = New System.Drawing.Point(800, 32)
        Me.PanelDetails.Name = "PanelLink"
        Me.PanelDetails.Size = New System.Drawing.Size(96, 312)
        Me.PanelDetails.TabIndex = 14
        '
        'ChoiceRadioButton
        '
        Me.ChoiceRadioButton.AutoSize = True
        Me.ChoiceRadioButton.Location = New System.Drawing.Point(16, 296)
        Me.ChoiceRadioButton.Name = "RadioButtonL短切キー"
        Me.ChoiceRadioButton.Size = New System.Drawing.Size(67, 16)
        Me.ChoiceRadioButton.TabIndex = 24
        Me.ChoiceRadioButton.TabStop = True
        Me.ChoiceRadioButton.Text = "短切キー"
        Me.ChoiceRadioButton.UseVisualStyleBackColor = True
        '
        'RadioOptionP
        '
        Me.RadioOptionP.AutoSize = True
        Me.RadioOptionP.Location = New System.Drawing.Point(16, 248)
        Me.RadioOptionP.Name = "RadioButtonLオプション"
        Me.RadioOptionP.Size = New System.Drawing.Size(66, 16)
        Me.RadioOptionP.TabIndex = 13
        Me.RadioOptionP.TabStop = True
        Me.RadioOptionP.Text = "オプション"
        Me.RadioOptionP.UseVisualStyleBackColor = True
        '
        'RadioOptionQ
        '
        Me.RadioOptionQ.AutoSize = True
        Me.RadioOptionQ.Location = New System.Drawing.Point(8, 56)
        Me.RadioOptionQ.Name = "RadioButtonL短切名"
        Me.RadioOptionQ.Size = New System.Drawing.Size(59, 16)
        Me.RadioOptionQ.TabIndex = 12
        Me.RadioOptionQ.TabStop = True
        Me.RadioOptionQ.Text = "短切名"
        Me.RadioOptionQ.UseVisualStyleBackColor = True
        '
        'RadioOptionR
        '
        Me.RadioOptionR.AutoSize = True
        Me.RadioOptionR.Location = New System.Drawing.Point(8, 272)
        Me.RadioOptionR.Name = "RadioButtonLファイルサイズ上Pic"
        Me.RadioOptionR.Size = New System.Drawing.Size(86, 16)
        Me.RadioOptionR.TabIndex = 11
        Me.RadioOptionR.TabStop = True
        Me.RadioOptionR.Text = "ファイルサイズ"
        Me.RadioOptionR.UseVisualStyleBackColor = True
        '
        'RadioOptionS
        '
        Me.RadioOptionS.AutoSize = True
        Me.RadioOptionS.Location = New System.Drawing.Point(8, 80)
        Me.RadioOptionS.Name = "RadioButtonLリンク先ファイル"
        Me.RadioOptionS.Size = New System.Drawing.Size(78, 16)
        Me.RadioOptionS.TabIndex = 9
        Me.RadioOptionS.TabStop = True
        Me.RadioOptionS.Text = "リンク先パス"
        Me.RadioOptionS.UseVisualStyleBackColor = True
        '
        'SaveFileDialogExport
        '
        Me.SaveFileDialogExport.OverwritePrompt = False
        '
        'LabelFooter
        '
        Me.LabelFooter.AutoSize = True
        Me.LabelFooter.Location = New System.Drawing.Point(880, 24)
        Me.LabelFooter.Name = "Label3"
        Me.LabelFooter.Size = New System.Drawing.Size(38, 12)
        Me.LabelFooter.TabIndex = 16
        Me.LabelFooter.Text = "Label3"
        Me.LabelFooter.Visible = False
        '
        'InfoLabel
        '
        Me.InfoLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.InfoLabel.Location = New System.Drawing.Point(784, 32)
        Me.InfoLabel.Name = "Label動きLink"
        Me.InfoLabel.Size = New System.Drawing.Size(16, 312)
        Me.InfoLabel.TabIndex = 15
        Me.InfoLabel.Text = "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←"
        '
        'OptionCheckBox01
        '
        Me.OptionCheckBox01.AutoSize = True
        Me.OptionCheckBox01.Location = New System.Drawing.Point(16, 40)
        Me.OptionCheckBox01.Name = "CheckBox全部"
        Me.OptionCheckBox01.Size = New System.Drawing.Size(59, 20)
        Me.OptionCheckBox01.TabIndex = 20
        Me.OptionCheckBox01.Text = "全部"
        Me.OptionCheckBox01.UseVisualStyleBackColor = True
        '
        'OptionCheckBox02
        '
        Me.OptionCheckBox02.AutoSize = True
        Me.OptionCheckBox02.Location = New System.Drawing.Point(16, 16)
        Me.OptionCheckBox02.Name = "CheckBox短切表示"
        Me.OptionCheckBox02.Size = New System.Drawing.Size(106, 20)
        Me.OptionCheckBox02.TabIndex = 29
        Me.OptionCheckBox02.Text = "短切アイコン"
        Me.OptionCheckBox02.UseVisualStyleBackColor = True
        '
        'OptionCheckBox03
        '
        Me.OptionCheckBox03.AutoSize = True
        Me.OptionCheckBox03.Checked = True
        Me.OptionCheckBox03.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptionCheckBox03.ForeColor = System.Drawing.Color.Red
        Me.OptionCheckBox03.Location = New System.Drawing.Point(16, 64)
        Me.OptionCheckBox03.Name = "CheckBox消したい"
        Me.OptionCheckBox03.Size = New System.Drawing.Size(113, 20)
        Me.OptionCheckBox03.TabIndex = 17
        Me.OptionCheckBox03.Text = "消したい候補"
        Me.OptionCheckBox03.UseVisualStyleBackColor = True
        '
        'OptionCheckBox04
        '
        Me.OptionCheckBox04.AutoSize = True
        Me.OptionCheckBox04.Location = New System.Drawing.Point(160, 40)
        Me.OptionCheckBox04.Name = "CheckBox消したい候補を全て削除"
        Me.OptionCheckBox04.Size = New System.Drawing.Size(186, 20)
        Me.OptionCheckBox04.TabIndex = 18
        Me.OptionCheckBox04.Text = "消したい候補を全て削除"
        Me.OptionCheckBox04.UseVisualStyleBackColor = True
        '
        'OptionCheckBox05
        '
        Me.OptionCheckBox05.AutoSize = True
        Me.OptionCheckBox05.Location = New System.Drawing.Point(160, 16)
        Me.OptionCheckBox05.Name = "CheckBoxリンク先がない時チェック付け"
        Me.OptionCheckBox05.Size = New System.Drawing.Size(178, 20)
        Me.OptionCheckBox05.TabIndex = 19
        Me.OptionCheckBox05.Text = "リンク先なし全部候補に"
        Me.OptionCheckBox05.UseVisualStyleBackColor = True
        '
        'OptionCheckBox06
        '
        Me.OptionCheckBox06.AutoSize = True
        Me.OptionCheckBox06.Location = New System.Drawing.Point(352, 16)
        Me.OptionCheckBox06.Name = "CheckBoxこのソフトを再起動"
        Me.OptionCheckBox06.Size = New System.Drawing.Size(145, 20)
        Me.OptionCheckBox06.TabIndex = 21
        Me.OptionCheckBox06.Text = "このソフトを再起動"
        Me.OptionCheckBox06.UseVisualStyleBackColor = True
        '
        'OptionCheckBox07
        '
        Me.OptionCheckBox07.AutoSize = True
        Me.OptionCheckBox07.Location = New System.Drawing.Point(488, 72)
        Me.OptionCheckBox07.Name = "CheckBox通し番号表示Test"
        Me.OptionCheckBox07.Size = New System.Drawing.Size(149, 20)
        Me.OptionCheckBox07.TabIndex = 22
        Me.OptionCheckBox07.Text = "通し番号表示Test"
        Me.OptionCheckBox07.UseVisualStyleBackColor = True
        Me.OptionCheckBox07.Visible = False
        '
        'TitleLabel01
        '
        Me.TitleLabel01.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TitleLabel01.Location = New System.Drawing.Point(8, 0)
        Me.TitleLabel01.Name = "Label条件表示2"
        Me.TitleLabel01.Size = New System.Drawing.Size(264, 24)
        Me.TitleLabel01.TabIndex = 25
        Me.TitleLabel01.Text = "条件" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "aa"
        '
        'ContentPanel01
        '
        Me.ContentPanel01.Controls.Add(Me.HintLabel)
        Me.ContentPanel01.Controls.Add(Me.ContentPanel04)
        Me.ContentPanel01.Controls.Add(Me.ValueTrackBar)
        Me.ContentPanel01.Controls.Add(Me.ActionButton06)
        Me.ContentPanel01.Controls.Add(Me.OptionCheckBox08)
        Me.ContentPanel01.Controls.Add(Me.OptionCheckBox09)
        Me.ContentPanel01.Controls.Add(Me.OptionCheckBox10)
        Me.ContentPanel01.Controls.Add(Me.OptionCheckBox07)
        Me.ContentPanel01.Controls.Add(Me.OptionCheckBox06)
        Me.ContentPanel01.Controls.Add(Me.OptionCheckBox05)
        Me.ContentPanel01.Controls.Add(Me.OptionCheckBox04)
        Me.ContentPanel01.Controls.Add(Me.OptionCheckBox03)
        Me.ContentPanel01.Controls.Add(Me.OptionCheckBox02)
        Me.ContentPanel01.Controls.Add(Me.OptionCheckBox11)
        Me.ContentPanel01.Controls.Add(Me.OptionCheckBox01)
        Me.ContentPanel01.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ContentPanel01.Location = New System.Drawing.Point(0, 8)
        Me.ContentPanel01.Name = "Panel3"
        Me.ContentPanel01.Size = New System.Drawing.Size(776, 88)
        Me.ContentPanel01.TabIndex = 18
        Me.ContentPanel01.Visible = False
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HintLabel.Location = New System.Drawing.Point(280, 57)
        Me.HintLabel.Name = "Label大きさ文字"
        Me.HintLabel.Size = New System.Drawing.Size(32, 11)
        Me.HintLabel.TabIndex = 34
        Me.HintLabel.Text = "大きさ"
        '
        'ContentPanel04
        '
        Me.ContentPanel04.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ContentPanel04.Controls.Add(Me.ActionButton03)
        Me.ContentPanel04.Controls.Add(Me.ActionButton02)
        Me.ContentPanel04.Controls.Add(Me.ActionButton01)
        Me.ContentPanel04.Controls.Add(Me.TitleLabel01)
        Me.ContentPanel04.Location = New System.Drawing.Point(496, 8)
        Me.ContentPanel04.Name = "Panelボタン"
        Me.ContentPanel04.Size = New System.Drawing.Size(272, 64)
        Me.ContentPanel04.TabIndex = 33
        '
        'ActionButton03
        '
        Me.ActionButton03.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ActionButton03.Location = New System.Drawing.Point(192, 24)
        Me.ActionButton03.Name = "Button次を検索"
        Me.ActionButton03.Size = New System.Drawing.Size(80, 40)
        Me.ActionButton03.TabIndex = 23
        Me.ActionButton03.Text = "次を検索"
        Me.ActionButton03.UseVisualStyleBackColor = True
        '
        'ActionButton02
        '
        Me.ActionButton02.Location = New System.Drawing.Point(112, 24)
        Me.ActionButton02.Name = "Buttonヘルプ"
        Me.ActionButton02.Size = New System.Drawing.Size(72, 40)
        Me.ActionButton02.TabIndex = 26
        Me.ActionButton02.Text = "ヘルプ"
        Me.ActionButton02.UseVisualStyleBackColor = True
        '
        'ActionButton01
        '
        Me.ActionButton01.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ActionButton01.Location = New System.Drawing.Point(32, 24)
        Me.ActionButton01.Name = "ButtonCSV出力"
        Me.ActionButton01.Size = New System.Drawing.Size(72, 40)
        Me.ActionButton01.TabIndex = 28
        Me.ActionButton01.Text = "CSV出力"
        Me.ActionButton01.UseVisualStyleBackColor = True
        '
        'ValueTrackBar
        '
        Me.ValueTrackBar.AutoSize = False
        Me.ValueTrackBar.LargeChange = 3
        Me.ValueTrackBar.Location = New System.Drawing.Point(272, 64)
        Me.ValueTrackBar.Maximum = 14
        Me.ValueTrackBar.Minimum = 5
        Me.ValueTrackBar.Name = "TrackBar大きさ"
        Me.ValueTrackBar.Size = New System.Drawing.Size(80, 24)
        Me.ValueTrackBar.TabIndex = 24
        Me.ValueTrackBar.TickFrequency = 3
        Me.ValueTrackBar.Value = 5
        '
        'ActionButton06
        '
        Me.ActionButton06.Location = New System.Drawing.Point(280, 64)
        Me.ActionButton06.Name = "ButtonLine幅"
        Me.ActionButton06.Size = New System.Drawing.Size(64, 24)
        Me.ActionButton06.TabIndex = 32
        Me.ActionButton06.Text = "大　小"
        Me.ActionButton06.UseVisualStyleBackColor = True
        Me.ActionButton06.Visible = False
        '
        'OptionCheckBox08
        '
        Me.OptionCheckBox08.AutoSize = True
        Me.OptionCheckBox08.Location = New System.Drawing.Point(352, 64)
        Me.OptionCheckBox08.Name = "CheckBox時間と回数表示"
        Me.OptionCheckBox08.Size = New System.Drawing.Size(131, 20)
        Me.OptionCheckBox08.TabIndex = 31
        Me.OptionCheckBox08.Text = "時間・回数表示"
        Me.OptionCheckBox08.UseVisualStyleBackColor = True
        '
        'OptionCheckBox09
        '
        Me.OptionCheckBox09.AutoSize = True
        Me.OptionCheckBox09.Location = New System.Drawing.Point(160, 64)
        Me.OptionCheckBox09.Name = "CheckBoxオプション前に"
        Me.OptionCheckBox09.Size = New System.Drawing.Size(113, 20)
        Me.OptionCheckBox09.TabIndex = 30
        Me.OptionCheckBox09.Text = "オプション前に"
        Me.OptionCheckBox09.UseVisualStyleBackColor = True
        '
        'OptionCheckBox10
        '
        Me.OptionCheckBox10.AutoSize = True
        Me.OptionCheckBox10.Location = New System.Drawing.Point(352, 40)
        Me.OptionCheckBox10.Name = "CheckBoxスクロール"
        Me.OptionCheckBox10.Size = New System.Drawing.Size(138, 20)
        Me.OptionCheckBox10.TabIndex = 27
        Me.OptionCheckBox10.Text = "スムーススクロール"
        Me.OptionCheckBox10.UseVisualStyleBackColor = True
        '
        'OptionCheckBox11
        '
        Me.OptionCheckBox11.AutoSize = True
        Me.OptionCheckBox11.Location = New System.Drawing.Point(80, 40)
        Me.OptionCheckBox11.Name = "CheckBox1改行"
        Me.OptionCheckBox11.Size = New System.Drawing.Size(75, 20)
        Me.OptionCheckBox11.TabIndex = 26
        Me.OptionCheckBox11.Text = "複改行"
        Me.OptionCheckBox11.UseVisualStyleBackColor = True
        '
        'TitleLabel02
        '
        Me.TitleLabel02.AutoSize = True
        Me.TitleLabel02.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TitleLabel02.Location = New System.Drawing.Point(16, 328)
        Me.TitleLabel02.Name = "Label全ショートカット数"
        Me.TitleLabel02.Size = New System.Drawing.Size(153, 16)
        Me.TitleLabel02.TabIndex = 19
        Me.TitleLabel02.Text = "全ショートカット : 10000"
        '
        'TitleLabel03
        '
        Me.TitleLabel03.AutoSize = True
        Me.TitleLabel03.Location = New System.Drawing.Point(8, 8)
        Me.TitleLabel03.Name = "Label11"
        Me.TitleLabel03.Size = New System.Drawing.Size(89, 20)
        Me.TitleLabel03.TabIndex = 17
        Me.TitleLabel03.Text = "検索条件"
        '
        'SelectionComboBox01
        '
        Me.SelectionComboBox01.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelectionComboBox01.FormattingEnabled = True
        Me.SelectionComboBox01.Items.AddRange(New Object() {"ファイル名", "拡張子", "作成日時", "更新日時", "階層", "使用回数", "短切名", "オプション"})
        Me.SelectionComboBox01.Location = New System.Drawing.Point(96, 8)
        Me.SelectionComboBox01.Name = "ComboBox検索条件"
        Me.SelectionComboBox01.Size = New System.Drawing.Size(104, 28)
        Me.SelectionComboBox01.TabIndex = 0
        '
        'TitleLabel04
        '
        Me.TitleLabel04.AutoSize = True
        Me.TitleLabel04.Enabled = False
        Me.TitleLabel04.Location = New System.Drawing.Point(8, 48)
        Me.TitleLabel04.Name = "LabelKファイル名"
        Me.TitleLabel04.Size = New System.Drawing.Size(85, 20)
        Me.TitleLabel04.TabIndex = 1
        Me.TitleLabel04.Text = "ファイル名"
        '
        'TitleLabel05
        '
        Me.TitleLabel05.AutoSize = True
        Me.TitleLabel05.Enabled = False
        Me.TitleLabel05.Location = New System.Drawing.Point(8, 80)
        Me.TitleLabel05.Name = "LabelK拡張子"
        Me.TitleLabel05.Size = New System.Drawing.Size(69, 20)
        Me.TitleLabel05.TabIndex = 2
        Me.TitleLabel05.Text = "拡張子"
        '
        'TitleLabel06
        '
        Me.TitleLabel06.AutoSize = True
        Me.TitleLabel06.Enabled = False
        Me.TitleLabel06.Location = New System.Drawing.Point(8, 192)
        Me.TitleLabel06.Name = "LabelK作成日時"
        Me.TitleLabel06.Size = New System.Drawing.Size(89, 20)
        Me.TitleLabel06.TabIndex = 3
        Me.TitleLabel06.Text = "作成日時"
        '
        'TitleLabel07
        '
        Me.TitleLabel07.AutoSize = True
        Me.TitleLabel07.Enabled = False
        Me.TitleLabel07.Location = New System.Drawing.Point(8, 256)
        Me.TitleLabel07.Name = "LabelK階層"
        Me.TitleLabel07.Size = New System.Drawing.Size(49, 20)
        Me.TitleLabel07.TabIndex = 4
        Me.TitleLabel07.Text = "階層"
        '
        'TitleLabel08
        '
        Me.TitleLabel08.AutoSize = True
        Me.TitleLabel08.Enabled = False
        Me.TitleLabel08.Location = New System.Drawing.Point(8, 288)
        Me.TitleLabel08.Name = "LabelK重複回数"
        Me.TitleLabel08.Size = New System.Drawing.Size(89, 20)
        Me.TitleLabel08.TabIndex = 5
        Me.TitleLabel08.Text = "使用回数"
        '
        'TitleLabel09
        '
        Me.TitleLabel09.AutoSize = True
        Me.TitleLabel09.Enabled = False
        Me.TitleLabel09.Location = New System.Drawing.Point(8, 120)
        Me.TitleLabel09.Name = "LabelK短切名"
        Me.TitleLabel09.Size = New System.Drawing.Size(69, 20)
        Me.TitleLabel09.TabIndex = 6
        Me.TitleLabel09.Text = "短切名"
        '
        'InputTextBox01
        '
        Me.InputTextBox01.Enabled = False
        Me.InputTextBox01.Location = New System.Drawing.Point(104, 48)
        Me.InputTextBox01.Name = "TextBoxKファイル名"
        Me.InputTextBox01.Size = New System.Drawing.Size(280, 27)
        Me.InputTextBox01.TabIndex = 7
        Me.InputTextBox01.Text = "まだ"
        '
        'InputTextBox02
        '
        Me.InputTextBox02.Enabled = False
        Me.InputTextBox02.Location = New System.Drawing.Point(104, 80)
        Me.InputTextBox02.Name = "TextBoxK拡張子"
        Me.InputTextBox02.Size = New System.Drawing.Size(280, 27)
        Me.InputTextBox02.TabIndex = 8
        Me.InputTextBox02.Text = "まだ"
        '
        'InputTextBox03
        '
        Me.InputTextBox03.Enabled = False
        Me.InputTextBox03.Location = New System.Drawing.Point(104, 120)
        Me.InputTextBox03.Name = "TextBoxK短切名"
        Me.InputTextBox03.Size = New System.Drawing.Size(280, 27)
        Me.InputTextBox03.TabIndex = 9
        Me.InputTextBox03.Text = "まだ"
        '
        'NumberInput01
        '
        Me.NumberInput01.Enabled = False
        Me.NumberInput01.Location = New System.Drawing.Point(104, 192)
        Me.NumberInput01.Maximum = New Decimal(New Integer() {2079, 0, 0, 0})
        Me.NumberInput01.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.NumberInput01.Name = "NumericUpDownK作成年から"
        Me.NumberInput01.Size = New System.Drawing.Size(64, 27)
        Me.NumberInput01.TabIndex = 10
        Me.NumberInput01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumberInput01.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'NumberInput02
        '
        Me.NumberInput02.Enabled = False
        Me.NumberInput02.Location = New System.Drawing.Point(176, 192)
        Me.NumberInput02.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumberInput02.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumberInput02.Name = "NumericUpDownK作成月から"
        Me.NumberInput02.Size = New System.Drawing.Size(40, 27)
        Me.NumberInput02.TabIndex = 11
        Me.NumberInput02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumberInput02.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumberInput03
        '
        Me.NumberInput03.Enabled = False
        Me.NumberInput03.Location = New System.Drawing.Point(256, 192)
        Me.NumberInput03.Maximum = New Decimal(New Integer() {2079, 0, 0, 0})
        Me.NumberInput03.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.NumberInput03.Name = "NumericUpDownK作成年まで"
        Me.NumberInput03.Size = New System.Drawing.Size(64, 27)
        Me.NumberInput03.TabIndex = 12
        Me.NumberInput03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumberInput03.Value = New Decimal(New Integer() {2010, 0, 0, 0})
        '
        'NumberInput04
        '
        Me.NumberInput04.Enabled = False
        Me.NumberInput04.Location = New System.Drawing.Point(328, 192)
        Me.NumberInput04.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumberInput04.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumberInput04.Name = "NumericUpDownK作成月まで"
        Me.NumberInput04.Size = New System.Drawing.Size(40, 27)
        Me.NumberInput04.TabIndex = 13
        Me.NumberInput04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumberInput04.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'NumberInput05
        '
        Me.NumberInput05.Enabled = False
        Me.NumberInput05.Location = New System.Drawing.Point(104, 256)
        Me.NumberInput05.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.NumberInput05.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumberInput05.Name = "NumericUpDownK階層"
        Me.NumberInput05.Size = New System.Drawing.Size(48, 27)
        Me.NumberInput05.TabIndex = 14
        Me.NumberInput05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumberInput05.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumberInput06
        '
        Me.NumberInput06.Enabled = False
        Me.NumberInput06.Location = New System.Drawing.Point(104, 288)
        Me.NumberInput06.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumberInput06.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumberInput06.Name = "NumericUpDownK重複回数"
        Me.NumberInput06.Size = New System.Drawing.Size(48, 27)
        Me.NumberInput06.TabIndex = 15
        Me.NumberInput06.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumberInput06.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'TitleLabel10
        '
        Me.TitleLabel10.Enabled = False
        Me.TitleLabel10.Location = New System.Drawing.Point(224, 192)
        Me.TitleLabel10.Name = "LabelK作成波"
        Me.TitleLabel10.Size = New System.Drawing.Size(24, 23)
        Me.TitleLabel10.TabIndex = 16
        Me.TitleLabel10.Text = "～"
        Me.TitleLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TitleLabel11
        '
        Me.TitleLabel11.AutoSize = True
        Me.TitleLabel11.Enabled = False
        Me.TitleLabel11.Location = New System.Drawing.Point(8, 224)
        Me.TitleLabel11.Name = "LabelK更新日時"
        Me.TitleLabel11.Size = New System.Drawing.Size(89, 20)
        Me.TitleLabel11.TabIndex = 18
        Me.TitleLabel11.Text = "更新日時"
        '
        'NumberInput07
        '
        Me.NumberInput07.Enabled = False
        Me.NumberInput07.Location = New System.Drawing.Point(104, 224)
        Me.NumberInput07.Maximum = New Decimal(New Integer() {2079, 0, 0, 0})
        Me.NumberInput07.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.NumberInput07.Name = "NumericUpDownK更新年から"
        Me.NumberInput07.Size = New System.Drawing.Size(64, 27)
        Me.NumberInput07.TabIndex = 19
        Me.NumberInput07.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumberInput07.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'NumberInput08
        '
        Me.NumberInput08.Enabled = False
        Me.NumberInput08.Location = New System.Drawing.Point(176, 224)
        Me.NumberInput08.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumberInput08.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumberInput08.Name = "NumericUpDownK更新月から"
        Me.NumberInput08.Size = New System.Drawing.Size(40, 27)
        Me.NumberInput08.TabIndex = 20
        Me.NumberInput08.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumberInput08.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumberInput09
        '
        Me.NumberInput09.Enabled = False
        Me.NumberInput09.Location = New System.Drawing.Point(256, 224)
        Me.NumberInput09.Maximum = New Decimal(New Integer() {2079, 0, 0, 0})
        Me.NumberInput09.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.NumberInput09.Name = "NumericUpDownK更新年まで"
        Me.NumberInput09.Size = New System.Drawing.Size(64, 27)
        Me.NumberInput09.TabIndex = 21
        Me.NumberInput09.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumberInput09.Value = New Decimal(New Integer() {2010, 0, 0, 0})
        '
        'NumberInput10
        '
        Me.NumberInput10.Enabled = False
        Me.NumberInput10.Location = New System.Drawing.Point(328, 224)
        Me.NumberInput10.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumberInput10.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumberInput10.Name = "NumericUpDownK更新月まで"
        Me.NumberInput10.Size = New System.Drawing.Size(40, 27)
        Me.NumberInput10.TabIndex = 22
        Me.NumberInput10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumberInput10.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'TitleLabel12
        '
        Me.TitleLabel12.Enabled = False
        Me.TitleLabel12.Location = New System.Drawing.Point(224, 224)
        Me.TitleLabel12.Name = "LabelK更新波"
        Me.TitleLabel12.Size = New System.Drawing.Size(24, 23)
        Me.TitleLabel12.TabIndex = 23
        Me.TitleLabel12.Text = "～"
        Me.TitleLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TitleLabel13
        '
        Me.TitleLabel13.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TitleLabel13.Location = New System.Drawing.Point(208, 16)
        Me.TitleLabel13.Name = "Label条件表示"
        Me.TitleLabel13.Size = New System.Drawing.Size(192, 32)
        Me.TitleLabel13.TabIndex = 24
        Me.TitleLabel13.Text = "条件" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "aa"
        '
        'ActionButton04
        '
        Me.ActionButton04.Location = New System.Drawing.Point(240, 256)
        Me.ActionButton04.Name = "Button選択行からもらう"
        Me.ActionButton04.Size = New System.Drawing.Size(128, 56)
        Me.ActionButton04.TabIndex = 25
        Me.ActionButton04.Text = "選択行から　もらう　"
        Me.ActionButton04.UseVisualStyleBackColor = True
        '
        'TitleLabel14
        '
        Me.TitleLabel14.AutoSize = True
        Me.TitleLabel14.Enabled = False
        Me.TitleLabel14.Location = New System.Drawing.Point(8, 152)
        Me.TitleLabel14.Name = "LabelKオプション"
        Me.TitleLabel14.Size = New System.Drawing.Size(80, 20)
        Me.TitleLabel14.TabIndex = 26
        Me.TitleLabel14.Text = "オプション"
        '
        'InputTextBox04
        '
        Me.InputTextBox04.Enabled = False
        Me.InputTextBox04.Location = New System.Drawing.Point(104, 152)
        Me.InputTextBox04.Name = "TextBoxKオプション"
        Me.InputTextBox04.Size = New System.Drawing.Size(280, 27)
        Me.InputTextBox04.TabIndex = 27
        Me.InputTextBox04.Text = "まだ"
        '
        'ContentPanel02
        '
        Me.ContentPanel02.Controls.Add(Me.InputTextBox04)
        Me.ContentPanel02.Controls.Add(Me.TitleLabel14)
        Me.ContentPanel02.Controls.Add(Me.ActionButton04)
        Me.ContentPanel02.Controls.Add(Me.TitleLabel13)
        Me.ContentPanel02.Controls.Add(Me.TitleLabel12)
        Me.ContentPanel02.Controls.Add(Me.NumberInput10)
        Me.ContentPanel02.Controls.Add(Me.NumberInput09)
        Me.ContentPanel02.Controls.Add(Me.NumberInput08)
        Me.ContentPanel02.Controls.Add(Me.NumberInput07)
        Me.ContentPanel02.Controls.Add(Me.TitleLabel11)
        Me.ContentPanel02.Controls.Add(Me.TitleLabel10)
        Me.ContentPanel02.Controls.Add(Me.NumberInput06)
        Me.ContentPanel02.Controls.Add(Me.NumberInput05)
        Me.ContentPanel02.Controls.Add(Me.NumberInput04)
        Me.ContentPanel02.Controls.Add(Me.NumberInput03)
        Me.ContentPanel02.Controls.Add(Me.NumberInput02)
        Me.ContentPanel02.Controls.Add(Me.NumberInput01)
        Me.ContentPanel02.Controls.Add(Me.InputTextBox03)
        Me.ContentPanel02.Controls.Add(Me.InputTextBox02)
        Me.ContentPanel02.Controls.Add(Me.InputTextBox01)
        Me.ContentPanel02.Controls.Add(Me.TitleLabel09)
        Me.ContentPanel02.Controls.Add(Me.TitleLabel08)
        Me.ContentPanel02.Controls.Add(Me.TitleLabel07)
        Me.ContentPanel02.Controls.Add(Me.TitleLabel06)
        Me.ContentPanel02.Controls.Add(Me.TitleLabel05)
        Me.ContentPanel02.Controls.Add(Me.TitleLabel04)
        Me.ContentPanel02.Controls.Add(Me.SelectionComboBox01)
        Me.ContentPanel02.Controls.Add(Me.TitleLabel03)
        Me.ContentPanel02.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ContentPanel02.Location = New System.Drawing.Point(32, 128)
        Me.ContentPanel02.Name = "Panel検索"
        Me.ContentPanel02.Size = New System.Drawing.Size(408, 328)
        Me.ContentPanel02.TabIndex = 22
        '
        'TitleLabel15
        '
        Me.TitleLabel15.AutoSize = True
        Me.TitleLabel15.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TitleLabel15.Location = New System.Drawing.Point(16, 544)
        Me.TitleLabel15.Name = "Label全リンク先数"
        Me.TitleLabel15.Size = New System.Drawing.Size(125, 16)
        Me.TitleLabel15.TabIndex = 20
        Me.TitleLabel15.Text = "全リンク先 : 10000"
        '
        'ImageBox01
        '
        Me.ImageBox01.Location = New System.Drawing.Point(904, 64)
        Me.ImageBox01.Name = "PictureBoxTest"
        Me.ImageBox01.Size = New System.Drawing.Size(56, 56)
        Me.ImageBox01.TabIndex = 21
        Me.ImageBox01.TabStop = False
        Me.ImageBox01.Visible = False
        '
        'RefreshTimer
        '
        Me.RefreshTimer.Interval = 3000
        '
        'ContentPanel03
        '
        Me.ContentPanel03.Controls.Add(Me.OptionCheckBox12)
        Me.ContentPanel03.Controls.Add(Me.SelectionComboBox02)
        Me.ContentPanel03.Controls.Add(Me.ImageBox02)
        Me.ContentPanel03.Controls.Add(Me.LabelHeader)
        Me.ContentPanel03.Controls.Add(Me.ContentPanel02)
        Me.ContentPanel03.Controls.Add(Me.ContentPanel01)
        Me.ContentPanel03.Controls.Add(Me.PictureBoxCanvas)
        Me.ContentPanel03.Controls.Add(Me.ScrollBarZoom)
        Me.ContentPanel03.Controls.Add(Me.TitleLabel15)
        Me.ContentPanel03.Controls.Add(Me.ScrollBarLevel)
        Me.ContentPanel03.Controls.Add(Me.PictureBoxPreview)
        Me.ContentPanel03.Controls.Add(Me.TextBoxInput)
        Me.ContentPanel03.Controls.Add(Me.TitleLabel02)
        Me.ContentPanel03.Location = New System.Drawing.Point(0, 0)
        Me.ContentPanel03.Name = "Panel全体"
        Me.ContentPanel03.Size = New System.Drawing.Size(784, 576)
        Me.ContentPanel03.TabIndex = 24
        '
        'OptionCheckBox12
        '
        Me.OptionCheckBox12.AutoSize = True
        Me.OptionCheckBox12.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OptionCheckBox12.Location = New System.Drawing.Point(704, 0)
        Me.OptionCheckBox12.Name = "CheckBox出し入れ自動"
        Me.OptionCheckBox12.Size = New System.Drawing.Size(78, 17)
        Me.OptionCheckBox12.TabIndex = 26
        Me.OptionCheckBox12.Text = "出入自動"
        Me.OptionCheckBox12.UseVisualStyleBackColor = True
        '
        'SelectionComboBox02
        '
        Me.SelectionComboBox02.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelectionComboBox02.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SelectionComboBox02.FormattingEnabled = True
        Me.SelectionComboBox02.Items.AddRange(New Object() {"リンク先", "アイコン"})
        Me.SelectionComboBox02.Location = New System.Drawing.Point(280, 540)
        Me.SelectionComboBox02.Name = "ComboBoxアイコンorFile"
        Me.SelectionComboBox02.Size = New System.Drawing.Size(104, 28)
        Me.SelectionComboBox02.TabIndex = 25
        '
        'ImageBox02
        '
        Me.ImageBox02.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageBox02.ContextMenuStrip = Me.ContextMenu
        Me.ImageBox02.Location = New System.Drawing.Point(128, 536)
        Me.ImageBox02.Name = "PictureBoxIcon"
        Me.ImageBox02.Size = New System.Drawing.Size(88, 32)
        Me.ImageBox02.TabIndex = 24
        Me.ImageBox02.TabStop = False
        '
        'ContextMenu
        '
        Me.ContextMenu.Font = New System.Drawing.Font("メイリオ", 15.0!)
        Me.ContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem09, Me.MenuItem04, Me.MenuItem02, Me.MenuItem03, Me.MenuSeparator01, Me.MenuItem05, Me.MenuItem06, Me.MenuItem07, Me.MenuSeparator02, Me.MenuItem08, Me.MenuItem10})
        Me.ContextMenu.Name = "ContextMenuStripIcon"
        Me.ContextMenu.Size = New System.Drawing.Size(425, 322)
        '
        'MenuItem09
        '
        Me.MenuItem09.Enabled = False
        Me.MenuItem09.Name = "アイコン名ToolStripMenuItem"
        Me.MenuItem09.Size = New System.Drawing.Size(424, 34)
        Me.MenuItem09.Text = "アイコン名"
        '
        'MenuItem04
        '
        Me.MenuItem04.Name = "アイコンの詳細情報ToolStripMenuItem"
        Me.MenuItem04.Size = New System.Drawing.Size(424, 34)
        Me.MenuItem04.Text = "アイコンの詳細情報"
        '
        'MenuItem02
        '
        Me.MenuItem02.Name = "アイコンのあるフォルダ開くToolStripMenuItemアイコンから"
        Me.MenuItem02.Size = New System.Drawing.Size(424, 34)
        Me.MenuItem02.Text = "アイコンのあるフォルダ開く"
        '
        'MenuItem03
        '
        Me.MenuItem03.Name = "アイコンを開くToolStripMenuItem"
        Me.MenuItem03.Size = New System.Drawing.Size(424, 34)
        Me.MenuItem03.Text = "アイコンを開く"
        Me.MenuItem03.Visible = False
        '
        'MenuSeparator01
        '
        Me.MenuSeparator01.Name = "ToolStripSeparator2"
        Me.MenuSeparator01.Size = New System.Drawing.Size(421, 6)
        '
        'MenuItem05
        '
        Me.MenuItem05.Name = "未使用アイコンにチェックいれるToolStripMenuItem"
        Me.MenuItem05.Size = New System.Drawing.Size(424, 34)
        Me.MenuItem05.Text = "未使用アイコンにチェックいれる"
        '
        'MenuItem06
        '
        Me.MenuItem06.Name = "全アイコンのチェックを外すToolStripMenuItem"
        Me.MenuItem06.Size = New System.Drawing.Size(424, 34)
        Me.MenuItem06.Text = "全アイコンのチェックを外す"
        '
        'MenuItem07
        '
        Me.MenuItem07.Name = "VisualStudioのアイコンを無視するToolStripMenuItem"
        Me.MenuItem07.Size = New System.Drawing.Size(424, 34)
        Me.MenuItem07.Text = "VisualStudioのアイコンを無視する"
        '
        'MenuSeparator02
        '
        Me.MenuSeparator02.Name = "ToolStripSeparator6"
        Me.MenuSeparator02.Size = New System.Drawing.Size(421, 6)
        '
        'MenuItem08
        '
        Me.MenuItem08.ForeColor = System.Drawing.Color.Red
        Me.MenuItem08.Name = "チェックのあるアイコンを全部削除ToolStripMenuItem"
        Me.MenuItem08.Size = New System.Drawing.Size(424, 34)
        Me.MenuItem08.Text = "ﾁｪｯｸのあるｱｲｺﾝを全部削除(ゴミ箱へ)"
        '
        'MenuItem10
        '
        Me.MenuItem10.ForeColor = System.Drawing.Color.Red
        Me.MenuItem10.Name = "アイコン1行を削除ToolStripMenuItem"
        Me.MenuItem10.Size = New System.Drawing.Size(424, 34)
        Me.MenuItem10.Text = "アイコン1行を削除(ゴミ箱へ)"
        '
        'ActionButton05
        '
        Me.ActionButton05.Location = New System.Drawing.Point(736, 576)
        Me.ActionButton05.Name = "Button6"
        Me.ActionButton05.Size = New System.Drawing.Size(32, 23)
        Me.ActionButton05.TabIndex = 24
        Me.ActionButton05.UseVisualStyleBackColor = True
        Me.ActionButton05.Visible = False
        '
        'TitleLabel16
        '
        Me.TitleLabel16.BackColor = System.Drawing.Color.White
        Me.TitleLabel16.Location = New System.Drawing.Point(800, 0)
        Me.TitleLabel16.Name = "Label隠す"
        Me.TitleLabel16.Size = New System.Drawing.Size(352, 568)
        Me.TitleLabel16.TabIndex = 25
        '
        'TitleLabel17
        '
        Me.TitleLabel17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TitleLabel17.Location = New System.Drawing.Point(1024, 0)
        Me.TitleLabel17.Name = "Label4"
        Me.TitleLabel17.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TitleLabel17.Size = New System.Drawing.Size(16, 568)
        Me.TitleLabel17.TabIndex = 26
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(929, 571)
        Me.Controls.Add(Me.LabelInfo)
        Me.Controls.Add(Me.InfoLabel)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelDetails)
        Me.Controls.Add(Me.TitleLabel16)
        Me.Controls.Add(Me.TitleLabel17)
        Me.Controls.Add(Me.ActionButton05)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonBrowse)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ContentPanel03)
        Me.Controls.Add(Me.ImageBox01)
        Me.Controls.Add(Me.ButtonApply)
        Me.Controls.Add(Me.LabelFooter)
        Me.Controls.Add(Me.TextBoxOutput)
        Me.Controls.Add(Me.LabelTitle)
        Me.MinimumSize = New System.Drawing.Size(530, 400)
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "リンク一覧表示"
        Me.TopMost = True
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.ContextMenuMain.ResumeLayout(False)
        CType(Me.PictureBoxCanvas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuPreview.ResumeLayout(False)
        Me.PanelDetails.ResumeLayout(False)
        Me.PanelDetails.PerformLayout()
        Me.ContentPanel01.ResumeLayout(False)
        Me.ContentPanel01.PerformLayout()
        Me.ContentPanel04.ResumeLayout(False)
        CType(Me.ValueTrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberInput01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberInput02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberInput03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberInput04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberInput05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberInput06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberInput07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberInput08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberInput09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberInput10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContentPanel02.ResumeLayout(False)
        Me.ContentPanel02.PerformLayout()
        CType(Me.ImageBox01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContentPanel03.ResumeLayout(False)
        Me.ContentPanel03.PerformLayout()
        CType(Me.ImageBox02, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private _components As System.ComponentModel.IContainer
    Friend WithEvents LabelHeader As System.Windows.Forms.Label
    Friend WithEvents ScrollBarLevel As System.Windows.Forms.HScrollBar
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents ButtonApply As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents RadioOptionA As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOptionB As System.Windows.Forms.RadioButton
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents RadioOptionC As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOptionD As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOptionE As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOptionF As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOptionG As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOptionH As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonBrowse As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents MenuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PictureBoxCanvas As System.Windows.Forms.PictureBox
    Friend WithEvents ScrollBarZoom As System.Windows.Forms.HScrollBar
    Friend WithEvents LabelInfo As System.Windows.Forms.Label
    Friend WithEvents PictureBoxPreview As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenuPreview As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorFirst As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem01 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorSecond As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuReplace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorThird As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorFourth As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBoxInput As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxOutput As System.Windows.Forms.TextBox
    Friend WithEvents TimerRefresh As System.Windows.Forms.Timer
    Friend WithEvents MenuRecent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WorkerLoad As System.ComponentModel.BackgroundWorker
    Friend WithEvents RadioOptionI As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOptionJ As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOptionK As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOptionL As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOptionM As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOptionN As System.Windows.Forms.RadioButton
    Friend WithEvents LabelHint As System.Windows.Forms.Label
    Friend WithEvents RadioOptionO As System.Windows.Forms.RadioButton
    Friend WithEvents PanelDetails As System.Windows.Forms.Panel
    Friend WithEvents ChoiceRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOptionP As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOptionQ As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOptionR As System.Windows.Forms.RadioButton
    Friend WithEvents RadioOptionS As System.Windows.Forms.RadioButton
    Friend WithEvents SaveFileDialogExport As System.Windows.Forms.SaveFileDialog
    Friend WithEvents LabelFooter As System.Windows.Forms.Label
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents OptionCheckBox01 As System.Windows.Forms.CheckBox
    Friend WithEvents OptionCheckBox02 As System.Windows.Forms.CheckBox
    Friend WithEvents OptionCheckBox03 As System.Windows.Forms.CheckBox
    Friend WithEvents OptionCheckBox04 As System.Windows.Forms.CheckBox
    Friend WithEvents OptionCheckBox05 As System.Windows.Forms.CheckBox
    Friend WithEvents OptionCheckBox06 As System.Windows.Forms.CheckBox
    Friend WithEvents OptionCheckBox07 As System.Windows.Forms.CheckBox
    Friend WithEvents TitleLabel01 As System.Windows.Forms.Label
    Friend WithEvents ContentPanel01 As System.Windows.Forms.Panel
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents ContentPanel04 As System.Windows.Forms.Panel
    Friend WithEvents ActionButton03 As System.Windows.Forms.Button
    Friend WithEvents ActionButton02 As System.Windows.Forms.Button
    Friend WithEvents ActionButton01 As System.Windows.Forms.Button
    Friend WithEvents ValueTrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents ActionButton06 As System.Windows.Forms.Button
    Friend WithEvents OptionCheckBox08 As System.Windows.Forms.CheckBox
    Friend WithEvents OptionCheckBox09 As System.Windows.Forms.CheckBox
    Friend WithEvents OptionCheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents OptionCheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents TitleLabel02 As System.Windows.Forms.Label
    Friend WithEvents TitleLabel03 As System.Windows.Forms.Label
    Friend WithEvents SelectionComboBox01 As System.Windows.Forms.ComboBox
    Friend WithEvents TitleLabel04 As System.Windows.Forms.Label
    Friend WithEvents TitleLabel05 As System.Windows.Forms.Label
    Friend WithEvents TitleLabel06 As System.Windows.Forms.Label
    Friend WithEvents TitleLabel07 As System.Windows.Forms.Label
    Friend WithEvents TitleLabel08 As System.Windows.Forms.Label
    Friend WithEvents TitleLabel09 As System.Windows.Forms.Label
    Friend WithEvents InputTextBox01 As System.Windows.Forms.TextBox
    Friend WithEvents InputTextBox02 As System.Windows.Forms.TextBox
    Friend WithEvents InputTextBox03 As System.Windows.Forms.TextBox
    Friend WithEvents NumberInput01 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumberInput02 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumberInput03 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumberInput04 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumberInput05 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumberInput06 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TitleLabel10 As System.Windows.Forms.Label
    Friend WithEvents TitleLabel11 As System.Windows.Forms.Label
    Friend WithEvents NumberInput07 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumberInput08 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumberInput09 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumberInput10 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TitleLabel12 As System.Windows.Forms.Label
    Friend WithEvents TitleLabel13 As System.Windows.Forms.Label
    Friend WithEvents ActionButton04 As System.Windows.Forms.Button
    Friend WithEvents TitleLabel14 As System.Windows.Forms.Label
    Friend WithEvents InputTextBox04 As System.Windows.Forms.TextBox
    Friend WithEvents ContentPanel02 As System.Windows.Forms.Panel
    Friend WithEvents TitleLabel15 As System.Windows.Forms.Label
    Friend WithEvents ImageBox01 As System.Windows.Forms.PictureBox
    Friend WithEvents RefreshTimer As System.Windows.Forms.Timer
    Friend WithEvents ContentPanel03 As System.Windows.Forms.Panel
    Friend WithEvents OptionCheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents SelectionComboBox02 As System.Windows.Forms.ComboBox
    Friend WithEvents ImageBox02 As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem09 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem04 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem02 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem03 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSeparator01 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem05 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem06 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem07 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSeparator02 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem08 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActionButton05 As System.Windows.Forms.Button
    Friend WithEvents TitleLabel16 As System.Windows.Forms.Label
    Friend WithEvents TitleLabel17 As System.Windows.Forms.Label
End Class
