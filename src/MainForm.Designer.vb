Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.Label動き検索 = New System.Windows.Forms.Label()
        Me.HScrollBarLinkX = New System.Windows.Forms.HScrollBar()
        Me.Label消し幅 = New System.Windows.Forms.Label()
        Me.Buttonフォルダ = New System.Windows.Forms.Button()
        Me.Buttonファイル = New System.Windows.Forms.Button()
        Me.PanelFile = New System.Windows.Forms.Panel()
        Me.RadioButtonファイルサイズ = New System.Windows.Forms.RadioButton()
        Me.RadioButton重複数 = New System.Windows.Forms.RadioButton()
        Me.Label並べ替え規則 = New System.Windows.Forms.Label()
        Me.RadioButton階層 = New System.Windows.Forms.RadioButton()
        Me.RadioButton更新日時 = New System.Windows.Forms.RadioButton()
        Me.RadioButton作成日時 = New System.Windows.Forms.RadioButton()
        Me.RadioButton拡張子 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonファイル = New System.Windows.Forms.RadioButton()
        Me.RadioButtonフォルダ = New System.Windows.Forms.RadioButton()
        Me.Button拡張子 = New System.Windows.Forms.Button()
        Me.Button作成日時 = New System.Windows.Forms.Button()
        Me.Button更新日時 = New System.Windows.Forms.Button()
        Me.ToolStripMenuItemFファイル名 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFファイルのあるフォルダを開く = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFファイルを開く = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFファイルの詳細情報 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStripFile = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.PictureBoxFile = New System.Windows.Forms.PictureBox()
        Me.HScrollBarFileX = New System.Windows.Forms.HScrollBar()
        Me.Label動き = New System.Windows.Forms.Label()
        Me.PictureBoxLink = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStripLink = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.ToolStripMenuItemリンク名 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemファイル名 = New System.Windows.Forms.ToolStripMenuItem()
        Me.リンク詳細情報ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorFirst = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemリンクフォルダを開く = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemファイルフォルダを開く = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemアイコンフォルダ開く_リンクから = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemファイルの詳細情報 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemファイルを開く = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorSecond = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem同じリンク先のものを = New System.Windows.Forms.ToolStripMenuItem()
        Me._削除候補に追加ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._削除候補から除外ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemリンク先がないもの全部チェック付け = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem消したい候補を全て除外 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem全部選択 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorThird = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem消したい候補を全て削除 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemリンクを削除 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorFourth = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemリンクをフォルダに保存 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextBoxInput = New System.Windows.Forms.TextBox()
        Me.TextBoxOutput = New System.Windows.Forms.TextBox()
        Me.TimerRefresh = New System.Windows.Forms.Timer(Me._components)
        Me.ToolStripMenuItemFここを指すもの全部を = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemF削除候補に追加 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemF削除候補から除外 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WorkerLoad = New System.ComponentModel.BackgroundWorker()
        Me.RadioButtonL短切フォルダ = New System.Windows.Forms.RadioButton()
        Me.RadioButtonLファイル = New System.Windows.Forms.RadioButton()
        Me.RadioButtonL拡張子 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonL作成日時 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonL更新日時 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonL階層 = New System.Windows.Forms.RadioButton()
        Me.LabelL並べ替え規則 = New System.Windows.Forms.Label()
        Me.RadioButtonL重複数 = New System.Windows.Forms.RadioButton()
        Me.PanelLink = New System.Windows.Forms.Panel()
        Me.RadioButtonL短切キー = New System.Windows.Forms.RadioButton()
        Me.RadioButtonLオプション = New System.Windows.Forms.RadioButton()
        Me.RadioButtonL短切名 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonLファイルサイズ上Pic = New System.Windows.Forms.RadioButton()
        Me.RadioButtonLリンク先ファイル = New System.Windows.Forms.RadioButton()
        Me.SaveFileDialogExport = New System.Windows.Forms.SaveFileDialog()
        Me.LabelFooter = New System.Windows.Forms.Label()
        Me.Label動きLink = New System.Windows.Forms.Label()
        Me.CheckBox全部 = New System.Windows.Forms.CheckBox()
        Me.CheckBox短切表示 = New System.Windows.Forms.CheckBox()
        Me.CheckBox消したい = New System.Windows.Forms.CheckBox()
        Me.CheckBox消したい候補を全て削除 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxリンク先がない時チェック付け = New System.Windows.Forms.CheckBox()
        Me.CheckBoxこのソフトを再起動 = New System.Windows.Forms.CheckBox()
        Me.CheckBox通し番号表示Test = New System.Windows.Forms.CheckBox()
        Me.Label条件表示2 = New System.Windows.Forms.Label()
        Me.ContentPanel01 = New System.Windows.Forms.Panel()
        Me.Label大きさ文字 = New System.Windows.Forms.Label()
        Me.Panelボタン = New System.Windows.Forms.Panel()
        Me.Button次を検索 = New System.Windows.Forms.Button()
        Me.Buttonヘルプ = New System.Windows.Forms.Button()
        Me.ButtonCSV出力 = New System.Windows.Forms.Button()
        Me.TrackBar大きさ = New System.Windows.Forms.TrackBar()
        Me.ButtonLine幅 = New System.Windows.Forms.Button()
        Me.CheckBox時間と回数表示 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxオプション前に = New System.Windows.Forms.CheckBox()
        Me.CheckBoxスクロール = New System.Windows.Forms.CheckBox()
        Me.CheckBox1改行 = New System.Windows.Forms.CheckBox()
        Me.Label全ショートカット数 = New System.Windows.Forms.Label()
        Me.Label検索条件 = New System.Windows.Forms.Label()
        Me.ComboBox検索条件 = New System.Windows.Forms.ComboBox()
        Me.LabelKファイル名 = New System.Windows.Forms.Label()
        Me.LabelK拡張子 = New System.Windows.Forms.Label()
        Me.LabelK作成日時 = New System.Windows.Forms.Label()
        Me.LabelK階層 = New System.Windows.Forms.Label()
        Me.LabelK重複回数 = New System.Windows.Forms.Label()
        Me.LabelK短切名 = New System.Windows.Forms.Label()
        Me.TextBoxKファイル名 = New System.Windows.Forms.TextBox()
        Me.TextBoxK拡張子 = New System.Windows.Forms.TextBox()
        Me.TextBoxK短切名 = New System.Windows.Forms.TextBox()
        Me.NumericUpDownK作成年から = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownK作成月から = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownK作成年まで = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownK作成月まで = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownK階層 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownK重複回数 = New System.Windows.Forms.NumericUpDown()
        Me.LabelK作成波 = New System.Windows.Forms.Label()
        Me.LabelK更新日時 = New System.Windows.Forms.Label()
        Me.NumericUpDownK更新年から = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownK更新月から = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownK更新年まで = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownK更新月まで = New System.Windows.Forms.NumericUpDown()
        Me.LabelK更新波 = New System.Windows.Forms.Label()
        Me.Label条件表示 = New System.Windows.Forms.Label()
        Me.Button選択行からもらう = New System.Windows.Forms.Button()
        Me.LabelKオプション = New System.Windows.Forms.Label()
        Me.TextBoxKオプション = New System.Windows.Forms.TextBox()
        Me.Panel検索 = New System.Windows.Forms.Panel()
        Me.Label全リンク先数 = New System.Windows.Forms.Label()
        Me.PictureBoxTest = New System.Windows.Forms.PictureBox()
        Me.RefreshTimer = New System.Windows.Forms.Timer(Me._components)
        Me.Panel全体 = New System.Windows.Forms.Panel()
        Me.CheckBox出し入れ自動 = New System.Windows.Forms.CheckBox()
        Me.ComboBoxアイコンorFile = New System.Windows.Forms.ComboBox()
        Me.PictureBoxIcon = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStripIcon = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.アイコン名ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.アイコンの詳細情報ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.アイコンのあるフォルダ開くToolStripMenuItemアイコンから = New System.Windows.Forms.ToolStripMenuItem()
        Me.アイコンを開くToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator01 = New System.Windows.Forms.ToolStripSeparator()
        Me.未使用アイコンにチェックいれるToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全アイコンのチェックを外すToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisualStudioのアイコンを無視するToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator02 = New System.Windows.Forms.ToolStripSeparator()
        Me.チェックのあるアイコンを全部削除ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.アイコン1行を削除ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActionButton05 = New System.Windows.Forms.Button()
        Me.Label隠す = New System.Windows.Forms.Label()
        Me.TitleLabel17 = New System.Windows.Forms.Label()
        Me.PanelFile.SuspendLayout()
        Me.ContextMenuStripFile.SuspendLayout()
        CType(Me.PictureBoxFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxLink, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripLink.SuspendLayout()
        Me.PanelLink.SuspendLayout()
        Me.ContentPanel01.SuspendLayout()
        Me.Panelボタン.SuspendLayout()
        CType(Me.TrackBar大きさ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownK作成年から, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownK作成月から, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownK作成年まで, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownK作成月まで, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownK階層, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownK重複回数, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownK更新年から, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownK更新月から, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownK更新年まで, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownK更新月まで, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel検索.SuspendLayout()
        CType(Me.PictureBoxTest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel全体.SuspendLayout()
        CType(Me.PictureBoxIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripIcon.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label動き検索
        '
        Me.Label動き検索.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label動き検索.Location = New System.Drawing.Point(288, 0)
        Me.Label動き検索.Name = "Label動き検索"
        Me.Label動き検索.Size = New System.Drawing.Size(400, 16)
        Me.Label動き検索.TabIndex = 23
        Me.Label動き検索.Text = "↓　　↓　　↓　　↓　　↓　　↓　　↓　　↓　　↓　　↓　　↓　　↓　　↓　　↓"
        '
        'HScrollBarLinkX
        '
        Me.HScrollBarLinkX.Location = New System.Drawing.Point(384, 320)
        Me.HScrollBarLinkX.Minimum = 1
        Me.HScrollBarLinkX.Name = "HScrollBarLinkX"
        Me.HScrollBarLinkX.Size = New System.Drawing.Size(384, 32)
        Me.HScrollBarLinkX.TabIndex = 12
        Me.HScrollBarLinkX.Value = 1
        Me.HScrollBarLinkX.Visible = False
        '
        'Label消し幅
        '
        Me.Label消し幅.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label消し幅.Location = New System.Drawing.Point(904, 440)
        Me.Label消し幅.Name = "Label消し幅"
        Me.Label消し幅.Size = New System.Drawing.Size(272, 8)
        Me.Label消し幅.TabIndex = 13
        '
        'Buttonフォルダ
        '
        Me.Buttonフォルダ.Location = New System.Drawing.Point(912, 40)
        Me.Buttonフォルダ.Name = "Button1"
        Me.Buttonフォルダ.Size = New System.Drawing.Size(56, 24)
        Me.Buttonフォルダ.TabIndex = 3
        Me.Buttonフォルダ.Text = "Folda"
        Me.Buttonフォルダ.UseVisualStyleBackColor = True
        Me.Buttonフォルダ.Visible = False
        '
        'Buttonファイル
        '
        Me.Buttonファイル.Location = New System.Drawing.Point(1632, 40)
        Me.Buttonファイル.Name = "Button2"
        Me.Buttonファイル.Size = New System.Drawing.Size(56, 24)
        Me.Buttonファイル.TabIndex = 4
        Me.Buttonファイル.Text = "File"
        Me.Buttonファイル.UseVisualStyleBackColor = True
        Me.Buttonファイル.Visible = False
        '
        'PanelFile
        '
        Me.PanelFile.Controls.Add(Me.RadioButtonファイルサイズ)
        Me.PanelFile.Controls.Add(Me.RadioButton重複数)
        Me.PanelFile.Controls.Add(Me.Label並べ替え規則)
        Me.PanelFile.Controls.Add(Me.RadioButton階層)
        Me.PanelFile.Controls.Add(Me.RadioButton更新日時)
        Me.PanelFile.Controls.Add(Me.RadioButton作成日時)
        Me.PanelFile.Controls.Add(Me.RadioButton拡張子)
        Me.PanelFile.Controls.Add(Me.RadioButtonファイル)
        Me.PanelFile.Controls.Add(Me.RadioButtonフォルダ)
        Me.PanelFile.Location = New System.Drawing.Point(800, 352)
        Me.PanelFile.Name = "PanelFile"
        Me.PanelFile.Size = New System.Drawing.Size(96, 216)
        Me.PanelFile.TabIndex = 8
        '
        'RadioButtonファイルサイズ
        '
        Me.RadioButtonファイルサイズ.AutoSize = True
        Me.RadioButtonファイルサイズ.Location = New System.Drawing.Point(8, 200)
        Me.RadioButtonファイルサイズ.Name = "RadioButtonファイルサイズ"
        Me.RadioButtonファイルサイズ.Size = New System.Drawing.Size(86, 16)
        Me.RadioButtonファイルサイズ.TabIndex = 12
        Me.RadioButtonファイルサイズ.TabStop = True
        Me.RadioButtonファイルサイズ.Text = "ファイルサイズ"
        Me.RadioButtonファイルサイズ.UseVisualStyleBackColor = True
        '
        'RadioButton重複数
        '
        Me.RadioButton重複数.AutoSize = True
        Me.RadioButton重複数.Location = New System.Drawing.Point(8, 176)
        Me.RadioButton重複数.Name = "RadioButton重複数"
        Me.RadioButton重複数.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton重複数.TabIndex = 7
        Me.RadioButton重複数.TabStop = True
        Me.RadioButton重複数.Text = "使用回数"
        Me.RadioButton重複数.UseVisualStyleBackColor = True
        '
        'Label並べ替え規則
        '
        Me.Label並べ替え規則.AutoSize = True
        Me.Label並べ替え規則.Location = New System.Drawing.Point(8, 8)
        Me.Label並べ替え規則.Name = "Label1"
        Me.Label並べ替え規則.Size = New System.Drawing.Size(72, 12)
        Me.Label並べ替え規則.TabIndex = 6
        Me.Label並べ替え規則.Text = "並べ替え規則"
        '
        'RadioButton階層
        '
        Me.RadioButton階層.AutoSize = True
        Me.RadioButton階層.Location = New System.Drawing.Point(8, 152)
        Me.RadioButton階層.Name = "RadioButton階層"
        Me.RadioButton階層.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton階層.TabIndex = 5
        Me.RadioButton階層.TabStop = True
        Me.RadioButton階層.Text = "階層"
        Me.RadioButton階層.UseVisualStyleBackColor = True
        '
        'RadioButton更新日時
        '
        Me.RadioButton更新日時.AutoSize = True
        Me.RadioButton更新日時.Location = New System.Drawing.Point(8, 128)
        Me.RadioButton更新日時.Name = "RadioButton更新日時"
        Me.RadioButton更新日時.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton更新日時.TabIndex = 4
        Me.RadioButton更新日時.TabStop = True
        Me.RadioButton更新日時.Text = "更新日時"
        Me.RadioButton更新日時.UseVisualStyleBackColor = True
        '
        'RadioButton作成日時
        '
        Me.RadioButton作成日時.AutoSize = True
        Me.RadioButton作成日時.Location = New System.Drawing.Point(8, 104)
        Me.RadioButton作成日時.Name = "RadioButton作成日時"
        Me.RadioButton作成日時.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton作成日時.TabIndex = 3
        Me.RadioButton作成日時.TabStop = True
        Me.RadioButton作成日時.Text = "作成日時"
        Me.RadioButton作成日時.UseVisualStyleBackColor = True
        '
        'RadioButton拡張子
        '
        Me.RadioButton拡張子.AutoSize = True
        Me.RadioButton拡張子.Location = New System.Drawing.Point(8, 80)
        Me.RadioButton拡張子.Name = "RadioButton拡張子"
        Me.RadioButton拡張子.Size = New System.Drawing.Size(59, 16)
        Me.RadioButton拡張子.TabIndex = 2
        Me.RadioButton拡張子.TabStop = True
        Me.RadioButton拡張子.Text = "拡張子"
        Me.RadioButton拡張子.UseVisualStyleBackColor = True
        '
        'RadioButtonファイル
        '
        Me.RadioButtonファイル.AutoSize = True
        Me.RadioButtonファイル.Location = New System.Drawing.Point(8, 56)
        Me.RadioButtonファイル.Name = "RadioButtonファイル"
        Me.RadioButtonファイル.Size = New System.Drawing.Size(69, 16)
        Me.RadioButtonファイル.TabIndex = 1
        Me.RadioButtonファイル.TabStop = True
        Me.RadioButtonファイル.Text = "ファイル名"
        Me.RadioButtonファイル.UseVisualStyleBackColor = True
        '
        'RadioButtonフォルダ
        '
        Me.RadioButtonフォルダ.AutoSize = True
        Me.RadioButtonフォルダ.Location = New System.Drawing.Point(8, 32)
        Me.RadioButtonフォルダ.Name = "RadioButtonフォルダ"
        Me.RadioButtonフォルダ.Size = New System.Drawing.Size(60, 16)
        Me.RadioButtonフォルダ.TabIndex = 0
        Me.RadioButtonフォルダ.TabStop = True
        Me.RadioButtonフォルダ.Text = "フルパス"
        Me.RadioButtonフォルダ.UseVisualStyleBackColor = True
        '
        'Button拡張子
        '
        Me.Button拡張子.Location = New System.Drawing.Point(1632, 64)
        Me.Button拡張子.Name = "Button3"
        Me.Button拡張子.Size = New System.Drawing.Size(56, 24)
        Me.Button拡張子.TabIndex = 5
        Me.Button拡張子.Text = "拡張子"
        Me.Button拡張子.UseVisualStyleBackColor = True
        Me.Button拡張子.Visible = False
        '
        'Button作成日時
        '
        Me.Button作成日時.Location = New System.Drawing.Point(1632, 88)
        Me.Button作成日時.Name = "Button4"
        Me.Button作成日時.Size = New System.Drawing.Size(56, 24)
        Me.Button作成日時.TabIndex = 6
        Me.Button作成日時.Text = "作成日時"
        Me.Button作成日時.UseVisualStyleBackColor = True
        Me.Button作成日時.Visible = False
        '
        'Button更新日時
        '
        Me.Button更新日時.Location = New System.Drawing.Point(1632, 112)
        Me.Button更新日時.Name = "Button5"
        Me.Button更新日時.Size = New System.Drawing.Size(56, 24)
        Me.Button更新日時.TabIndex = 7
        Me.Button更新日時.Text = "更新日時"
        Me.Button更新日時.UseVisualStyleBackColor = True
        Me.Button更新日時.Visible = False
        '
        'ToolStripMenuItemFファイル名
        '
        Me.ToolStripMenuItemFファイル名.Enabled = False
        Me.ToolStripMenuItemFファイル名.Name = "ToolStripMenuItemFファイル名"
        Me.ToolStripMenuItemFファイル名.Size = New System.Drawing.Size(366, 34)
        Me.ToolStripMenuItemFファイル名.Text = "ファイル名"
        '
        'ToolStripMenuItemFファイルのあるフォルダを開く
        '
        Me.ToolStripMenuItemFファイルのあるフォルダを開く.Name = "ToolStripMenuItemFファイルのあるフォルダを開く"
        Me.ToolStripMenuItemFファイルのあるフォルダを開く.Size = New System.Drawing.Size(366, 34)
        Me.ToolStripMenuItemFファイルのあるフォルダを開く.Text = "ファイルのあるフォルダを開く"
        '
        'ToolStripMenuItemFファイルを開く
        '
        Me.ToolStripMenuItemFファイルを開く.Name = "ToolStripMenuItemFファイルを開く"
        Me.ToolStripMenuItemFファイルを開く.Size = New System.Drawing.Size(366, 34)
        Me.ToolStripMenuItemFファイルを開く.Text = "ファイルを開く"
        '
        'ToolStripMenuItemFファイルの詳細情報
        '
        Me.ToolStripMenuItemFファイルの詳細情報.Name = "ToolStripMenuItemFファイルの詳細情報"
        Me.ToolStripMenuItemFファイルの詳細情報.Size = New System.Drawing.Size(366, 34)
        Me.ToolStripMenuItemFファイルの詳細情報.Text = "ファイルの詳細情報"
        '
        'ContextMenuStripFile
        '
        Me.ContextMenuStripFile.Font = New System.Drawing.Font("メイリオ", 15.0!)
        Me.ContextMenuStripFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemFファイル名, Me.ToolStripMenuItemFファイルの詳細情報, Me.ToolStripMenuItemFファイルのあるフォルダを開く, Me.ToolStripMenuItemFファイルを開く, Me.ToolStripMenuItemFここを指すもの全部を})
        Me.ContextMenuStripFile.Name = "ContextMenuStrip1"
        Me.ContextMenuStripFile.Size = New System.Drawing.Size(367, 140)
        '
        'PictureBoxFile
        '
        Me.PictureBoxFile.BackColor = System.Drawing.Color.White
        Me.PictureBoxFile.ContextMenuStrip = Me.ContextMenuStripFile
        Me.PictureBoxFile.Location = New System.Drawing.Point(0, 360)
        Me.PictureBoxFile.Name = "PictureBoxFile"
        Me.PictureBoxFile.Size = New System.Drawing.Size(776, 176)
        Me.PictureBoxFile.TabIndex = 2
        Me.PictureBoxFile.TabStop = False
        Me.PictureBoxFile.Visible = False
        '
        'HScrollBarFileX
        '
        Me.HScrollBarFileX.Location = New System.Drawing.Point(384, 536)
        Me.HScrollBarFileX.Minimum = 1
        Me.HScrollBarFileX.Name = "HScrollBarFileX"
        Me.HScrollBarFileX.Size = New System.Drawing.Size(384, 32)
        Me.HScrollBarFileX.TabIndex = 9
        Me.HScrollBarFileX.Value = 1
        Me.HScrollBarFileX.Visible = False
        '
        'Label動き
        '
        Me.Label動き.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label動き.Location = New System.Drawing.Point(784, 352)
        Me.Label動き.Name = "Label動き"
        Me.Label動き.Size = New System.Drawing.Size(16, 216)
        Me.Label動き.TabIndex = 10
        Me.Label動き.Text = "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←"
        '
        'PictureBoxLink
        '
        Me.PictureBoxLink.BackColor = System.Drawing.Color.White
        Me.PictureBoxLink.ContextMenuStrip = Me.ContextMenuStripLink
        Me.PictureBoxLink.Location = New System.Drawing.Point(0, 96)
        Me.PictureBoxLink.Name = "PictureBoxLink"
        Me.PictureBoxLink.Size = New System.Drawing.Size(776, 224)
        Me.PictureBoxLink.TabIndex = 11
        Me.PictureBoxLink.TabStop = False
        Me.PictureBoxLink.Visible = False
        '
        'ContextMenuStripLink
        '
        Me.ContextMenuStripLink.Font = New System.Drawing.Font("メイリオ", 15.0!)
        Me.ContextMenuStripLink.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemリンク名, Me.ToolStripMenuItemファイル名, Me.リンク詳細情報ToolStripMenuItem, Me.SeparatorFirst, Me.ToolStripMenuItemリンクフォルダを開く, Me.ToolStripMenuItemファイルフォルダを開く, Me.ToolStripMenuItemアイコンフォルダ開く_リンクから, Me.ToolStripMenuItemファイルの詳細情報, Me.ToolStripMenuItemファイルを開く, Me.SeparatorSecond, Me.ToolStripMenuItem同じリンク先のものを, Me.ToolStripMenuItemリンク先がないもの全部チェック付け, Me.ToolStripMenuItem消したい候補を全て除外, Me.ToolStripMenuItem全部選択, Me.SeparatorThird, Me.ToolStripMenuItem消したい候補を全て削除, Me.ToolStripMenuItemリンクを削除, Me.SeparatorFourth, Me.ToolStripMenuItemリンクをフォルダに保存})
        Me.ContextMenuStripLink.Name = "ContextMenuStrip1"
        Me.ContextMenuStripLink.Size = New System.Drawing.Size(437, 538)
        '
        'ToolStripMenuItemリンク名
        '
        Me.ToolStripMenuItemリンク名.Enabled = False
        Me.ToolStripMenuItemリンク名.Name = "ToolStripMenuItemリンク名"
        Me.ToolStripMenuItemリンク名.Size = New System.Drawing.Size(436, 34)
        Me.ToolStripMenuItemリンク名.Text = "リンク名"
        '
        'ToolStripMenuItemファイル名
        '
        Me.ToolStripMenuItemファイル名.Enabled = False
        Me.ToolStripMenuItemファイル名.Name = "ToolStripMenuItemファイル名"
        Me.ToolStripMenuItemファイル名.Size = New System.Drawing.Size(436, 34)
        Me.ToolStripMenuItemファイル名.Text = "ファイル名"
        '
        'リンク詳細情報ToolStripMenuItem
        '
        Me.リンク詳細情報ToolStripMenuItem.ForeColor = System.Drawing.Color.Blue
        Me.リンク詳細情報ToolStripMenuItem.Name = "リンク詳細情報ToolStripMenuItem"
        Me.リンク詳細情報ToolStripMenuItem.Size = New System.Drawing.Size(436, 34)
        Me.リンク詳細情報ToolStripMenuItem.Text = "リンクの詳細情報編集"
        '
        'SeparatorFirst
        '
        Me.SeparatorFirst.Name = "ToolStripSeparator1"
        Me.SeparatorFirst.Size = New System.Drawing.Size(433, 6)
        '
        'ToolStripMenuItemリンクフォルダを開く
        '
        Me.ToolStripMenuItemリンクフォルダを開く.Name = "ToolStripMenuItemリンクフォルダを開く"
        Me.ToolStripMenuItemリンクフォルダを開く.Size = New System.Drawing.Size(436, 34)
        Me.ToolStripMenuItemリンクフォルダを開く.Text = "リンクのあるフォルダを開く"
        '
        'ToolStripMenuItemファイルフォルダを開く
        '
        Me.ToolStripMenuItemファイルフォルダを開く.Name = "ToolStripMenuItemファイルフォルダを開く"
        Me.ToolStripMenuItemファイルフォルダを開く.Size = New System.Drawing.Size(436, 34)
        Me.ToolStripMenuItemファイルフォルダを開く.Text = "ファイルフォルダを開く"
        '
        'ToolStripMenuItemアイコンフォルダ開く_リンクから
        '
        Me.ToolStripMenuItemアイコンフォルダ開く_リンクから.Name = "ToolStripMenuItemアイコンフォルダ開く_リンクから"
        Me.ToolStripMenuItemアイコンフォルダ開く_リンクから.Size = New System.Drawing.Size(436, 34)
        Me.ToolStripMenuItemアイコンフォルダ開く_リンクから.Text = "アイコンのあるフォルダを開く"
        '
        'ToolStripMenuItemファイルの詳細情報
        '
        Me.ToolStripMenuItemファイルの詳細情報.Name = "ToolStripMenuItemファイルの詳細情報"
        Me.ToolStripMenuItemファイルの詳細情報.Size = New System.Drawing.Size(436, 34)
        Me.ToolStripMenuItemファイルの詳細情報.Text = "ファイルの詳細情報"
        '
        'ToolStripMenuItemファイルを開く
        '
        Me.ToolStripMenuItemファイルを開く.ForeColor = System.Drawing.Color.Green
        Me.ToolStripMenuItemファイルを開く.Name = "ToolStripMenuItemファイルを開く"
        Me.ToolStripMenuItemファイルを開く.Size = New System.Drawing.Size(436, 34)
        Me.ToolStripMenuItemファイルを開く.Text = "リンクを実行"
        '
        'SeparatorSecond
        '
        Me.SeparatorSecond.Name = "ToolStripSeparator3"
        Me.SeparatorSecond.Size = New System.Drawing.Size(433, 6)
        '
        'ToolStripMenuItem同じリンク先のものを
        '
        Me.ToolStripMenuItem同じリンク先のものを.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._削除候補に追加ToolStripMenuItem, Me._削除候補から除外ToolStripMenuItem})
        Me.ToolStripMenuItem同じリンク先のものを.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem同じリンク先のものを.Size = New System.Drawing.Size(436, 34)
        Me.ToolStripMenuItem同じリンク先のものを.Text = "同じリンク先のものを"
        '
        '_削除候補に追加ToolStripMenuItem
        '
        Me._削除候補に追加ToolStripMenuItem.Name = "_削除候補に追加ToolStripMenuItem"
        Me._削除候補に追加ToolStripMenuItem.Size = New System.Drawing.Size(246, 34)
        Me._削除候補に追加ToolStripMenuItem.Text = "削除候補に追加"
        '
        '_削除候補から除外ToolStripMenuItem
        '
        Me._削除候補から除外ToolStripMenuItem.Name = "_削除候補から除外ToolStripMenuItem"
        Me._削除候補から除外ToolStripMenuItem.Size = New System.Drawing.Size(246, 34)
        Me._削除候補から除外ToolStripMenuItem.Text = "削除候補から除外"
        '
        'ToolStripMenuItemリンク先がないもの全部チェック付け
        '
        Me.ToolStripMenuItemリンク先がないもの全部チェック付け.Name = "ToolStripMenuItemリンク先がないもの全部チェック付け"
        Me.ToolStripMenuItemリンク先がないもの全部チェック付け.Size = New System.Drawing.Size(436, 34)
        Me.ToolStripMenuItemリンク先がないもの全部チェック付け.Text = "リンク先がないもの全部削除候補に"
        '
        'ToolStripMenuItem消したい候補を全て除外
        '
        Me.ToolStripMenuItem消したい候補を全て除外.Name = "ToolStripMenuItem消したい候補を全て除外"
        Me.ToolStripMenuItem消したい候補を全て除外.Size = New System.Drawing.Size(436, 34)
        Me.ToolStripMenuItem消したい候補を全て除外.Text = "削除候補を全て除外(全チェック外す)"
        '
        'ToolStripMenuItem全部選択
        '
        Me.ToolStripMenuItem全部選択.Name = "ToolStripMenuItem全部選択"
        Me.ToolStripMenuItem全部選択.Size = New System.Drawing.Size(436, 34)
        Me.ToolStripMenuItem全部選択.Text = "全部を削除候補に(全チェック入れる)"
        '
        'SeparatorThird
        '
        Me.SeparatorThird.Name = "ToolStripSeparator4"
        Me.SeparatorThird.Size = New System.Drawing.Size(433, 6)
        '
        'ToolStripMenuItem消したい候補を全て削除
        '
        Me.ToolStripMenuItem消したい候補を全て削除.ForeColor = System.Drawing.Color.Red
        Me.ToolStripMenuItem消したい候補を全て削除.Name = "ToolStripMenuItem消したい候補を全て削除"
        Me.ToolStripMenuItem消したい候補を全て削除.Size = New System.Drawing.Size(436, 34)
        Me.ToolStripMenuItem消したい候補を全て削除.Text = "消したい候補を全て削除(ゴミ箱へ)"
        '
        'ToolStripMenuItemリンクを削除
        '
        Me.ToolStripMenuItemリンクを削除.ForeColor = System.Drawing.Color.Red
        Me.ToolStripMenuItemリンクを削除.Name = "ToolStripMenuItemリンクを削除"
        Me.ToolStripMenuItemリンクを削除.Size = New System.Drawing.Size(436, 34)
        Me.ToolStripMenuItemリンクを削除.Text = "リンク1行を削除(選択行のみゴミ箱へ)"
        '
        'SeparatorFourth
        '
        Me.SeparatorFourth.Name = "ToolStripSeparator5"
        Me.SeparatorFourth.Size = New System.Drawing.Size(433, 6)
        '
        'ToolStripMenuItemリンクをフォルダに保存
        '
        Me.ToolStripMenuItemリンクをフォルダに保存.Name = "ToolStripMenuItemリンクをフォルダに保存"
        Me.ToolStripMenuItemリンクをフォルダに保存.Size = New System.Drawing.Size(436, 34)
        Me.ToolStripMenuItemリンクをフォルダに保存.Text = "リンクをフォルダに保存"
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
        'ToolStripMenuItemFここを指すもの全部を
        '
        Me.ToolStripMenuItemFここを指すもの全部を.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemF削除候補に追加, Me.ToolStripMenuItemF削除候補から除外})
        Me.ToolStripMenuItemFここを指すもの全部を.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItemFここを指すもの全部を.Size = New System.Drawing.Size(366, 34)
        Me.ToolStripMenuItemFここを指すもの全部を.Text = "ここを指すもの全部を"
        '
        'ToolStripMenuItemF削除候補に追加
        '
        Me.ToolStripMenuItemF削除候補に追加.Name = "ToolStripMenuItemF削除候補に追加"
        Me.ToolStripMenuItemF削除候補に追加.Size = New System.Drawing.Size(172, 22)
        Me.ToolStripMenuItemF削除候補に追加.Text = "削除候補に追加"
        '
        'ToolStripMenuItemF削除候補から除外
        '
        Me.ToolStripMenuItemF削除候補から除外.Name = "ToolStripMenuItemF削除候補から除外"
        Me.ToolStripMenuItemF削除候補から除外.Size = New System.Drawing.Size(172, 22)
        Me.ToolStripMenuItemF削除候補から除外.Text = "削除候補から除外"
        '
        'RadioButtonL短切フォルダ
        '
        Me.RadioButtonL短切フォルダ.AutoSize = True
        Me.RadioButtonL短切フォルダ.Location = New System.Drawing.Point(8, 32)
        Me.RadioButtonL短切フォルダ.Name = "RadioButtonL短切フォルダ"
        Me.RadioButtonL短切フォルダ.Size = New System.Drawing.Size(84, 16)
        Me.RadioButtonL短切フォルダ.TabIndex = 0
        Me.RadioButtonL短切フォルダ.TabStop = True
        Me.RadioButtonL短切フォルダ.Text = "短切フルパス"
        Me.RadioButtonL短切フォルダ.UseVisualStyleBackColor = True
        '
        'RadioButtonLファイル
        '
        Me.RadioButtonLファイル.AutoSize = True
        Me.RadioButtonLファイル.Location = New System.Drawing.Point(8, 104)
        Me.RadioButtonLファイル.Name = "RadioButtonLファイル"
        Me.RadioButtonLファイル.Size = New System.Drawing.Size(69, 16)
        Me.RadioButtonLファイル.TabIndex = 1
        Me.RadioButtonLファイル.TabStop = True
        Me.RadioButtonLファイル.Text = "ファイル名"
        Me.RadioButtonLファイル.UseVisualStyleBackColor = True
        '
        'RadioButtonL拡張子
        '
        Me.RadioButtonL拡張子.AutoSize = True
        Me.RadioButtonL拡張子.Location = New System.Drawing.Point(8, 128)
        Me.RadioButtonL拡張子.Name = "RadioButtonL拡張子"
        Me.RadioButtonL拡張子.Size = New System.Drawing.Size(59, 16)
        Me.RadioButtonL拡張子.TabIndex = 2
        Me.RadioButtonL拡張子.TabStop = True
        Me.RadioButtonL拡張子.Text = "拡張子"
        Me.RadioButtonL拡張子.UseVisualStyleBackColor = True
        '
        'RadioButtonL作成日時
        '
        Me.RadioButtonL作成日時.AutoSize = True
        Me.RadioButtonL作成日時.Location = New System.Drawing.Point(8, 152)
        Me.RadioButtonL作成日時.Name = "RadioButtonL作成日時"
        Me.RadioButtonL作成日時.Size = New System.Drawing.Size(71, 16)
        Me.RadioButtonL作成日時.TabIndex = 3
        Me.RadioButtonL作成日時.TabStop = True
        Me.RadioButtonL作成日時.Text = "作成日時"
        Me.RadioButtonL作成日時.UseVisualStyleBackColor = True
        '
        'RadioButtonL更新日時
        '
        Me.RadioButtonL更新日時.AutoSize = True
        Me.RadioButtonL更新日時.Location = New System.Drawing.Point(8, 176)
        Me.RadioButtonL更新日時.Name = "RadioButtonL更新日時"
        Me.RadioButtonL更新日時.Size = New System.Drawing.Size(71, 16)
        Me.RadioButtonL更新日時.TabIndex = 4
        Me.RadioButtonL更新日時.TabStop = True
        Me.RadioButtonL更新日時.Text = "更新日時"
        Me.RadioButtonL更新日時.UseVisualStyleBackColor = True
        '
        'RadioButtonL階層
        '
        Me.RadioButtonL階層.AutoSize = True
        Me.RadioButtonL階層.Location = New System.Drawing.Point(8, 200)
        Me.RadioButtonL階層.Name = "RadioButtonL階層"
        Me.RadioButtonL階層.Size = New System.Drawing.Size(47, 16)
        Me.RadioButtonL階層.TabIndex = 5
        Me.RadioButtonL階層.TabStop = True
        Me.RadioButtonL階層.Text = "階層"
        Me.RadioButtonL階層.UseVisualStyleBackColor = True
        '
        'LabelL並べ替え規則
        '
        Me.LabelL並べ替え規則.AutoSize = True
        Me.LabelL並べ替え規則.Location = New System.Drawing.Point(8, 8)
        Me.LabelL並べ替え規則.Name = "Label2"
        Me.LabelL並べ替え規則.Size = New System.Drawing.Size(72, 12)
        Me.LabelL並べ替え規則.TabIndex = 6
        Me.LabelL並べ替え規則.Text = "並べ替え規則"
        '
        'RadioButtonL重複数
        '
        Me.RadioButtonL重複数.AutoSize = True
        Me.RadioButtonL重複数.Location = New System.Drawing.Point(8, 224)
        Me.RadioButtonL重複数.Name = "RadioButtonL重複数"
        Me.RadioButtonL重複数.Size = New System.Drawing.Size(71, 16)
        Me.RadioButtonL重複数.TabIndex = 8
        Me.RadioButtonL重複数.TabStop = True
        Me.RadioButtonL重複数.Text = "使用回数"
        Me.RadioButtonL重複数.UseVisualStyleBackColor = True
        '
        'PanelLink
        '
        Me.PanelLink.Controls.Add(Me.RadioButtonL短切キー)
        Me.PanelLink.Controls.Add(Me.RadioButtonLオプション)
        Me.PanelLink.Controls.Add(Me.RadioButtonL短切名)
        Me.PanelLink.Controls.Add(Me.RadioButtonLファイルサイズ上Pic)
        Me.PanelLink.Controls.Add(Me.RadioButtonLリンク先ファイル)
        Me.PanelLink.Controls.Add(Me.RadioButtonL重複数)
        Me.PanelLink.Controls.Add(Me.LabelL並べ替え規則)
        Me.PanelLink.Controls.Add(Me.RadioButtonL階層)
        Me.PanelLink.Controls.Add(Me.RadioButtonL更新日時)
        Me.PanelLink.Controls.Add(Me.RadioButtonL作成日時)
        Me.PanelLink.Controls.Add(Me.RadioButtonL拡張子)
        Me.PanelLink.Controls.Add(Me.RadioButtonLファイル)
        Me.PanelLink.Controls.Add(Me.RadioButtonL短切フォルダ)
        Me.PanelLink.Location = New System.Drawing.Point(800, 32)
        Me.PanelLink.Name = "PanelLink"
        Me.PanelLink.Size = New System.Drawing.Size(96, 312)
        Me.PanelLink.TabIndex = 14
        '
        'RadioButtonL短切キー
        '
        Me.RadioButtonL短切キー.AutoSize = True
        Me.RadioButtonL短切キー.Location = New System.Drawing.Point(16, 296)
        Me.RadioButtonL短切キー.Name = "RadioButtonL短切キー"
        Me.RadioButtonL短切キー.Size = New System.Drawing.Size(67, 16)
        Me.RadioButtonL短切キー.TabIndex = 24
        Me.RadioButtonL短切キー.TabStop = True
        Me.RadioButtonL短切キー.Text = "短切キー"
        Me.RadioButtonL短切キー.UseVisualStyleBackColor = True
        '
        'RadioButtonLオプション
        '
        Me.RadioButtonLオプション.AutoSize = True
        Me.RadioButtonLオプション.Location = New System.Drawing.Point(16, 248)
        Me.RadioButtonLオプション.Name = "RadioButtonLオプション"
        Me.RadioButtonLオプション.Size = New System.Drawing.Size(66, 16)
        Me.RadioButtonLオプション.TabIndex = 13
        Me.RadioButtonLオプション.TabStop = True
        Me.RadioButtonLオプション.Text = "オプション"
        Me.RadioButtonLオプション.UseVisualStyleBackColor = True
        '
        'RadioButtonL短切名
        '
        Me.RadioButtonL短切名.AutoSize = True
        Me.RadioButtonL短切名.Location = New System.Drawing.Point(8, 56)
        Me.RadioButtonL短切名.Name = "RadioButtonL短切名"
        Me.RadioButtonL短切名.Size = New System.Drawing.Size(59, 16)
        Me.RadioButtonL短切名.TabIndex = 12
        Me.RadioButtonL短切名.TabStop = True
        Me.RadioButtonL短切名.Text = "短切名"
        Me.RadioButtonL短切名.UseVisualStyleBackColor = True
        '
        'RadioButtonLファイルサイズ上Pic
        '
        Me.RadioButtonLファイルサイズ上Pic.AutoSize = True
        Me.RadioButtonLファイルサイズ上Pic.Location = New System.Drawing.Point(8, 272)
        Me.RadioButtonLファイルサイズ上Pic.Name = "RadioButtonLファイルサイズ上Pic"
        Me.RadioButtonLファイルサイズ上Pic.Size = New System.Drawing.Size(86, 16)
        Me.RadioButtonLファイルサイズ上Pic.TabIndex = 11
        Me.RadioButtonLファイルサイズ上Pic.TabStop = True
        Me.RadioButtonLファイルサイズ上Pic.Text = "ファイルサイズ"
        Me.RadioButtonLファイルサイズ上Pic.UseVisualStyleBackColor = True
        '
        'RadioButtonLリンク先ファイル
        '
        Me.RadioButtonLリンク先ファイル.AutoSize = True
        Me.RadioButtonLリンク先ファイル.Location = New System.Drawing.Point(8, 80)
        Me.RadioButtonLリンク先ファイル.Name = "RadioButtonLリンク先ファイル"
        Me.RadioButtonLリンク先ファイル.Size = New System.Drawing.Size(78, 16)
        Me.RadioButtonLリンク先ファイル.TabIndex = 9
        Me.RadioButtonLリンク先ファイル.TabStop = True
        Me.RadioButtonLリンク先ファイル.Text = "リンク先パス"
        Me.RadioButtonLリンク先ファイル.UseVisualStyleBackColor = True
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
        'Label動きLink
        '
        Me.Label動きLink.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label動きLink.Location = New System.Drawing.Point(784, 32)
        Me.Label動きLink.Name = "Label動きLink"
        Me.Label動きLink.Size = New System.Drawing.Size(16, 312)
        Me.Label動きLink.TabIndex = 15
        Me.Label動きLink.Text = "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "←"
        '
        'CheckBox全部
        '
        Me.CheckBox全部.AutoSize = True
        Me.CheckBox全部.Location = New System.Drawing.Point(16, 40)
        Me.CheckBox全部.Name = "CheckBox全部"
        Me.CheckBox全部.Size = New System.Drawing.Size(59, 20)
        Me.CheckBox全部.TabIndex = 20
        Me.CheckBox全部.Text = "全部"
        Me.CheckBox全部.UseVisualStyleBackColor = True
        '
        'CheckBox短切表示
        '
        Me.CheckBox短切表示.AutoSize = True
        Me.CheckBox短切表示.Location = New System.Drawing.Point(16, 16)
        Me.CheckBox短切表示.Name = "CheckBox短切表示"
        Me.CheckBox短切表示.Size = New System.Drawing.Size(106, 20)
        Me.CheckBox短切表示.TabIndex = 29
        Me.CheckBox短切表示.Text = "短切アイコン"
        Me.CheckBox短切表示.UseVisualStyleBackColor = True
        '
        'CheckBox消したい
        '
        Me.CheckBox消したい.AutoSize = True
        Me.CheckBox消したい.Checked = True
        Me.CheckBox消したい.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox消したい.ForeColor = System.Drawing.Color.Red
        Me.CheckBox消したい.Location = New System.Drawing.Point(16, 64)
        Me.CheckBox消したい.Name = "CheckBox消したい"
        Me.CheckBox消したい.Size = New System.Drawing.Size(113, 20)
        Me.CheckBox消したい.TabIndex = 17
        Me.CheckBox消したい.Text = "消したい候補"
        Me.CheckBox消したい.UseVisualStyleBackColor = True
        '
        'CheckBox消したい候補を全て削除
        '
        Me.CheckBox消したい候補を全て削除.AutoSize = True
        Me.CheckBox消したい候補を全て削除.Location = New System.Drawing.Point(160, 40)
        Me.CheckBox消したい候補を全て削除.Name = "CheckBox消したい候補を全て削除"
        Me.CheckBox消したい候補を全て削除.Size = New System.Drawing.Size(186, 20)
        Me.CheckBox消したい候補を全て削除.TabIndex = 18
        Me.CheckBox消したい候補を全て削除.Text = "消したい候補を全て削除"
        Me.CheckBox消したい候補を全て削除.UseVisualStyleBackColor = True
        '
        'CheckBoxリンク先がない時チェック付け
        '
        Me.CheckBoxリンク先がない時チェック付け.AutoSize = True
        Me.CheckBoxリンク先がない時チェック付け.Location = New System.Drawing.Point(160, 16)
        Me.CheckBoxリンク先がない時チェック付け.Name = "CheckBoxリンク先がない時チェック付け"
        Me.CheckBoxリンク先がない時チェック付け.Size = New System.Drawing.Size(178, 20)
        Me.CheckBoxリンク先がない時チェック付け.TabIndex = 19
        Me.CheckBoxリンク先がない時チェック付け.Text = "リンク先なし全部候補に"
        Me.CheckBoxリンク先がない時チェック付け.UseVisualStyleBackColor = True
        '
        'CheckBoxこのソフトを再起動
        '
        Me.CheckBoxこのソフトを再起動.AutoSize = True
        Me.CheckBoxこのソフトを再起動.Location = New System.Drawing.Point(352, 16)
        Me.CheckBoxこのソフトを再起動.Name = "CheckBoxこのソフトを再起動"
        Me.CheckBoxこのソフトを再起動.Size = New System.Drawing.Size(145, 20)
        Me.CheckBoxこのソフトを再起動.TabIndex = 21
        Me.CheckBoxこのソフトを再起動.Text = "このソフトを再起動"
        Me.CheckBoxこのソフトを再起動.UseVisualStyleBackColor = True
        '
        'CheckBox通し番号表示Test
        '
        Me.CheckBox通し番号表示Test.AutoSize = True
        Me.CheckBox通し番号表示Test.Location = New System.Drawing.Point(488, 72)
        Me.CheckBox通し番号表示Test.Name = "CheckBox通し番号表示Test"
        Me.CheckBox通し番号表示Test.Size = New System.Drawing.Size(149, 20)
        Me.CheckBox通し番号表示Test.TabIndex = 22
        Me.CheckBox通し番号表示Test.Text = "通し番号表示Test"
        Me.CheckBox通し番号表示Test.UseVisualStyleBackColor = True
        Me.CheckBox通し番号表示Test.Visible = False
        '
        'Label条件表示2
        '
        Me.Label条件表示2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label条件表示2.Location = New System.Drawing.Point(8, 0)
        Me.Label条件表示2.Name = "Label条件表示2"
        Me.Label条件表示2.Size = New System.Drawing.Size(264, 24)
        Me.Label条件表示2.TabIndex = 25
        Me.Label条件表示2.Text = "条件" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "aa"
        '
        'ContentPanel01
        '
        Me.ContentPanel01.Controls.Add(Me.Label大きさ文字)
        Me.ContentPanel01.Controls.Add(Me.Panelボタン)
        Me.ContentPanel01.Controls.Add(Me.TrackBar大きさ)
        Me.ContentPanel01.Controls.Add(Me.ButtonLine幅)
        Me.ContentPanel01.Controls.Add(Me.CheckBox時間と回数表示)
        Me.ContentPanel01.Controls.Add(Me.CheckBoxオプション前に)
        Me.ContentPanel01.Controls.Add(Me.CheckBoxスクロール)
        Me.ContentPanel01.Controls.Add(Me.CheckBox通し番号表示Test)
        Me.ContentPanel01.Controls.Add(Me.CheckBoxこのソフトを再起動)
        Me.ContentPanel01.Controls.Add(Me.CheckBoxリンク先がない時チェック付け)
        Me.ContentPanel01.Controls.Add(Me.CheckBox消したい候補を全て削除)
        Me.ContentPanel01.Controls.Add(Me.CheckBox消したい)
        Me.ContentPanel01.Controls.Add(Me.CheckBox短切表示)
        Me.ContentPanel01.Controls.Add(Me.CheckBox1改行)
        Me.ContentPanel01.Controls.Add(Me.CheckBox全部)
        Me.ContentPanel01.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ContentPanel01.Location = New System.Drawing.Point(0, 8)
        Me.ContentPanel01.Name = "Panel3"
        Me.ContentPanel01.Size = New System.Drawing.Size(776, 88)
        Me.ContentPanel01.TabIndex = 18
        Me.ContentPanel01.Visible = False
        '
        'Label大きさ文字
        '
        Me.Label大きさ文字.AutoSize = True
        Me.Label大きさ文字.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label大きさ文字.Location = New System.Drawing.Point(280, 57)
        Me.Label大きさ文字.Name = "Label大きさ文字"
        Me.Label大きさ文字.Size = New System.Drawing.Size(32, 11)
        Me.Label大きさ文字.TabIndex = 34
        Me.Label大きさ文字.Text = "大きさ"
        '
        'Panelボタン
        '
        Me.Panelボタン.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panelボタン.Controls.Add(Me.Button次を検索)
        Me.Panelボタン.Controls.Add(Me.Buttonヘルプ)
        Me.Panelボタン.Controls.Add(Me.ButtonCSV出力)
        Me.Panelボタン.Controls.Add(Me.Label条件表示2)
        Me.Panelボタン.Location = New System.Drawing.Point(496, 8)
        Me.Panelボタン.Name = "Panelボタン"
        Me.Panelボタン.Size = New System.Drawing.Size(272, 64)
        Me.Panelボタン.TabIndex = 33
        '
        'Button次を検索
        '
        Me.Button次を検索.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button次を検索.Location = New System.Drawing.Point(192, 24)
        Me.Button次を検索.Name = "Button次を検索"
        Me.Button次を検索.Size = New System.Drawing.Size(80, 40)
        Me.Button次を検索.TabIndex = 23
        Me.Button次を検索.Text = "次を検索"
        Me.Button次を検索.UseVisualStyleBackColor = True
        '
        'Buttonヘルプ
        '
        Me.Buttonヘルプ.Location = New System.Drawing.Point(112, 24)
        Me.Buttonヘルプ.Name = "Buttonヘルプ"
        Me.Buttonヘルプ.Size = New System.Drawing.Size(72, 40)
        Me.Buttonヘルプ.TabIndex = 26
        Me.Buttonヘルプ.Text = "ヘルプ"
        Me.Buttonヘルプ.UseVisualStyleBackColor = True
        '
        'ButtonCSV出力
        '
        Me.ButtonCSV出力.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonCSV出力.Location = New System.Drawing.Point(32, 24)
        Me.ButtonCSV出力.Name = "ButtonCSV出力"
        Me.ButtonCSV出力.Size = New System.Drawing.Size(72, 40)
        Me.ButtonCSV出力.TabIndex = 28
        Me.ButtonCSV出力.Text = "CSV出力"
        Me.ButtonCSV出力.UseVisualStyleBackColor = True
        '
        'TrackBar大きさ
        '
        Me.TrackBar大きさ.AutoSize = False
        Me.TrackBar大きさ.LargeChange = 3
        Me.TrackBar大きさ.Location = New System.Drawing.Point(272, 64)
        Me.TrackBar大きさ.Maximum = 14
        Me.TrackBar大きさ.Minimum = 5
        Me.TrackBar大きさ.Name = "TrackBar大きさ"
        Me.TrackBar大きさ.Size = New System.Drawing.Size(80, 24)
        Me.TrackBar大きさ.TabIndex = 24
        Me.TrackBar大きさ.TickFrequency = 3
        Me.TrackBar大きさ.Value = 5
        '
        'ButtonLine幅
        '
        Me.ButtonLine幅.Location = New System.Drawing.Point(280, 64)
        Me.ButtonLine幅.Name = "ButtonLine幅"
        Me.ButtonLine幅.Size = New System.Drawing.Size(64, 24)
        Me.ButtonLine幅.TabIndex = 32
        Me.ButtonLine幅.Text = "大　小"
        Me.ButtonLine幅.UseVisualStyleBackColor = True
        Me.ButtonLine幅.Visible = False
        '
        'CheckBox時間と回数表示
        '
        Me.CheckBox時間と回数表示.AutoSize = True
        Me.CheckBox時間と回数表示.Location = New System.Drawing.Point(352, 64)
        Me.CheckBox時間と回数表示.Name = "CheckBox時間と回数表示"
        Me.CheckBox時間と回数表示.Size = New System.Drawing.Size(131, 20)
        Me.CheckBox時間と回数表示.TabIndex = 31
        Me.CheckBox時間と回数表示.Text = "時間・回数表示"
        Me.CheckBox時間と回数表示.UseVisualStyleBackColor = True
        '
        'CheckBoxオプション前に
        '
        Me.CheckBoxオプション前に.AutoSize = True
        Me.CheckBoxオプション前に.Location = New System.Drawing.Point(160, 64)
        Me.CheckBoxオプション前に.Name = "CheckBoxオプション前に"
        Me.CheckBoxオプション前に.Size = New System.Drawing.Size(113, 20)
        Me.CheckBoxオプション前に.TabIndex = 30
        Me.CheckBoxオプション前に.Text = "オプション前に"
        Me.CheckBoxオプション前に.UseVisualStyleBackColor = True
        '
        'CheckBoxスクロール
        '
        Me.CheckBoxスクロール.AutoSize = True
        Me.CheckBoxスクロール.Location = New System.Drawing.Point(352, 40)
        Me.CheckBoxスクロール.Name = "CheckBoxスクロール"
        Me.CheckBoxスクロール.Size = New System.Drawing.Size(138, 20)
        Me.CheckBoxスクロール.TabIndex = 27
        Me.CheckBoxスクロール.Text = "スムーススクロール"
        Me.CheckBoxスクロール.UseVisualStyleBackColor = True
        '
        'CheckBox1改行
        '
        Me.CheckBox1改行.AutoSize = True
        Me.CheckBox1改行.Location = New System.Drawing.Point(80, 40)
        Me.CheckBox1改行.Name = "CheckBox1改行"
        Me.CheckBox1改行.Size = New System.Drawing.Size(75, 20)
        Me.CheckBox1改行.TabIndex = 26
        Me.CheckBox1改行.Text = "複改行"
        Me.CheckBox1改行.UseVisualStyleBackColor = True
        '
        'Label全ショートカット数
        '
        Me.Label全ショートカット数.AutoSize = True
        Me.Label全ショートカット数.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label全ショートカット数.Location = New System.Drawing.Point(16, 328)
        Me.Label全ショートカット数.Name = "Label全ショートカット数"
        Me.Label全ショートカット数.Size = New System.Drawing.Size(153, 16)
        Me.Label全ショートカット数.TabIndex = 19
        Me.Label全ショートカット数.Text = "全ショートカット : 10000"
        '
        'Label検索条件
        '
        Me.Label検索条件.AutoSize = True
        Me.Label検索条件.Location = New System.Drawing.Point(8, 8)
        Me.Label検索条件.Name = "Label11"
        Me.Label検索条件.Size = New System.Drawing.Size(89, 20)
        Me.Label検索条件.TabIndex = 17
        Me.Label検索条件.Text = "検索条件"
        '
        'ComboBox検索条件
        '
        Me.ComboBox検索条件.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox検索条件.FormattingEnabled = True
        Me.ComboBox検索条件.Items.AddRange(New Object() {"ファイル名", "拡張子", "作成日時", "更新日時", "階層", "使用回数", "短切名", "オプション"})
        Me.ComboBox検索条件.Location = New System.Drawing.Point(96, 8)
        Me.ComboBox検索条件.Name = "ComboBox検索条件"
        Me.ComboBox検索条件.Size = New System.Drawing.Size(104, 28)
        Me.ComboBox検索条件.TabIndex = 0
        '
        'LabelKファイル名
        '
        Me.LabelKファイル名.AutoSize = True
        Me.LabelKファイル名.Enabled = False
        Me.LabelKファイル名.Location = New System.Drawing.Point(8, 48)
        Me.LabelKファイル名.Name = "LabelKファイル名"
        Me.LabelKファイル名.Size = New System.Drawing.Size(85, 20)
        Me.LabelKファイル名.TabIndex = 1
        Me.LabelKファイル名.Text = "ファイル名"
        '
        'LabelK拡張子
        '
        Me.LabelK拡張子.AutoSize = True
        Me.LabelK拡張子.Enabled = False
        Me.LabelK拡張子.Location = New System.Drawing.Point(8, 80)
        Me.LabelK拡張子.Name = "LabelK拡張子"
        Me.LabelK拡張子.Size = New System.Drawing.Size(69, 20)
        Me.LabelK拡張子.TabIndex = 2
        Me.LabelK拡張子.Text = "拡張子"
        '
        'LabelK作成日時
        '
        Me.LabelK作成日時.AutoSize = True
        Me.LabelK作成日時.Enabled = False
        Me.LabelK作成日時.Location = New System.Drawing.Point(8, 192)
        Me.LabelK作成日時.Name = "LabelK作成日時"
        Me.LabelK作成日時.Size = New System.Drawing.Size(89, 20)
        Me.LabelK作成日時.TabIndex = 3
        Me.LabelK作成日時.Text = "作成日時"
        '
        'LabelK階層
        '
        Me.LabelK階層.AutoSize = True
        Me.LabelK階層.Enabled = False
        Me.LabelK階層.Location = New System.Drawing.Point(8, 256)
        Me.LabelK階層.Name = "LabelK階層"
        Me.LabelK階層.Size = New System.Drawing.Size(49, 20)
        Me.LabelK階層.TabIndex = 4
        Me.LabelK階層.Text = "階層"
        '
        'LabelK重複回数
        '
        Me.LabelK重複回数.AutoSize = True
        Me.LabelK重複回数.Enabled = False
        Me.LabelK重複回数.Location = New System.Drawing.Point(8, 288)
        Me.LabelK重複回数.Name = "LabelK重複回数"
        Me.LabelK重複回数.Size = New System.Drawing.Size(89, 20)
        Me.LabelK重複回数.TabIndex = 5
        Me.LabelK重複回数.Text = "使用回数"
        '
        'LabelK短切名
        '
        Me.LabelK短切名.AutoSize = True
        Me.LabelK短切名.Enabled = False
        Me.LabelK短切名.Location = New System.Drawing.Point(8, 120)
        Me.LabelK短切名.Name = "LabelK短切名"
        Me.LabelK短切名.Size = New System.Drawing.Size(69, 20)
        Me.LabelK短切名.TabIndex = 6
        Me.LabelK短切名.Text = "短切名"
        '
        'TextBoxKファイル名
        '
        Me.TextBoxKファイル名.Enabled = False
        Me.TextBoxKファイル名.Location = New System.Drawing.Point(104, 48)
        Me.TextBoxKファイル名.Name = "TextBoxKファイル名"
        Me.TextBoxKファイル名.Size = New System.Drawing.Size(280, 27)
        Me.TextBoxKファイル名.TabIndex = 7
        Me.TextBoxKファイル名.Text = "まだ"
        '
        'TextBoxK拡張子
        '
        Me.TextBoxK拡張子.Enabled = False
        Me.TextBoxK拡張子.Location = New System.Drawing.Point(104, 80)
        Me.TextBoxK拡張子.Name = "TextBoxK拡張子"
        Me.TextBoxK拡張子.Size = New System.Drawing.Size(280, 27)
        Me.TextBoxK拡張子.TabIndex = 8
        Me.TextBoxK拡張子.Text = "まだ"
        '
        'TextBoxK短切名
        '
        Me.TextBoxK短切名.Enabled = False
        Me.TextBoxK短切名.Location = New System.Drawing.Point(104, 120)
        Me.TextBoxK短切名.Name = "TextBoxK短切名"
        Me.TextBoxK短切名.Size = New System.Drawing.Size(280, 27)
        Me.TextBoxK短切名.TabIndex = 9
        Me.TextBoxK短切名.Text = "まだ"
        '
        'NumericUpDownK作成年から
        '
        Me.NumericUpDownK作成年から.Enabled = False
        Me.NumericUpDownK作成年から.Location = New System.Drawing.Point(104, 192)
        Me.NumericUpDownK作成年から.Maximum = New Decimal(New Integer() {2079, 0, 0, 0})
        Me.NumericUpDownK作成年から.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.NumericUpDownK作成年から.Name = "NumericUpDownK作成年から"
        Me.NumericUpDownK作成年から.Size = New System.Drawing.Size(64, 27)
        Me.NumericUpDownK作成年から.TabIndex = 10
        Me.NumericUpDownK作成年から.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDownK作成年から.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'NumericUpDownK作成月から
        '
        Me.NumericUpDownK作成月から.Enabled = False
        Me.NumericUpDownK作成月から.Location = New System.Drawing.Point(176, 192)
        Me.NumericUpDownK作成月から.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumericUpDownK作成月から.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownK作成月から.Name = "NumericUpDownK作成月から"
        Me.NumericUpDownK作成月から.Size = New System.Drawing.Size(40, 27)
        Me.NumericUpDownK作成月から.TabIndex = 11
        Me.NumericUpDownK作成月から.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDownK作成月から.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDownK作成年まで
        '
        Me.NumericUpDownK作成年まで.Enabled = False
        Me.NumericUpDownK作成年まで.Location = New System.Drawing.Point(256, 192)
        Me.NumericUpDownK作成年まで.Maximum = New Decimal(New Integer() {2079, 0, 0, 0})
        Me.NumericUpDownK作成年まで.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.NumericUpDownK作成年まで.Name = "NumericUpDownK作成年まで"
        Me.NumericUpDownK作成年まで.Size = New System.Drawing.Size(64, 27)
        Me.NumericUpDownK作成年まで.TabIndex = 12
        Me.NumericUpDownK作成年まで.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDownK作成年まで.Value = New Decimal(New Integer() {2010, 0, 0, 0})
        '
        'NumericUpDownK作成月まで
        '
        Me.NumericUpDownK作成月まで.Enabled = False
        Me.NumericUpDownK作成月まで.Location = New System.Drawing.Point(328, 192)
        Me.NumericUpDownK作成月まで.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumericUpDownK作成月まで.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownK作成月まで.Name = "NumericUpDownK作成月まで"
        Me.NumericUpDownK作成月まで.Size = New System.Drawing.Size(40, 27)
        Me.NumericUpDownK作成月まで.TabIndex = 13
        Me.NumericUpDownK作成月まで.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDownK作成月まで.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'NumericUpDownK階層
        '
        Me.NumericUpDownK階層.Enabled = False
        Me.NumericUpDownK階層.Location = New System.Drawing.Point(104, 256)
        Me.NumericUpDownK階層.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.NumericUpDownK階層.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownK階層.Name = "NumericUpDownK階層"
        Me.NumericUpDownK階層.Size = New System.Drawing.Size(48, 27)
        Me.NumericUpDownK階層.TabIndex = 14
        Me.NumericUpDownK階層.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDownK階層.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDownK重複回数
        '
        Me.NumericUpDownK重複回数.Enabled = False
        Me.NumericUpDownK重複回数.Location = New System.Drawing.Point(104, 288)
        Me.NumericUpDownK重複回数.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumericUpDownK重複回数.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownK重複回数.Name = "NumericUpDownK重複回数"
        Me.NumericUpDownK重複回数.Size = New System.Drawing.Size(48, 27)
        Me.NumericUpDownK重複回数.TabIndex = 15
        Me.NumericUpDownK重複回数.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDownK重複回数.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LabelK作成波
        '
        Me.LabelK作成波.Enabled = False
        Me.LabelK作成波.Location = New System.Drawing.Point(224, 192)
        Me.LabelK作成波.Name = "LabelK作成波"
        Me.LabelK作成波.Size = New System.Drawing.Size(24, 23)
        Me.LabelK作成波.TabIndex = 16
        Me.LabelK作成波.Text = "～"
        Me.LabelK作成波.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelK更新日時
        '
        Me.LabelK更新日時.AutoSize = True
        Me.LabelK更新日時.Enabled = False
        Me.LabelK更新日時.Location = New System.Drawing.Point(8, 224)
        Me.LabelK更新日時.Name = "LabelK更新日時"
        Me.LabelK更新日時.Size = New System.Drawing.Size(89, 20)
        Me.LabelK更新日時.TabIndex = 18
        Me.LabelK更新日時.Text = "更新日時"
        '
        'NumericUpDownK更新年から
        '
        Me.NumericUpDownK更新年から.Enabled = False
        Me.NumericUpDownK更新年から.Location = New System.Drawing.Point(104, 224)
        Me.NumericUpDownK更新年から.Maximum = New Decimal(New Integer() {2079, 0, 0, 0})
        Me.NumericUpDownK更新年から.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.NumericUpDownK更新年から.Name = "NumericUpDownK更新年から"
        Me.NumericUpDownK更新年から.Size = New System.Drawing.Size(64, 27)
        Me.NumericUpDownK更新年から.TabIndex = 19
        Me.NumericUpDownK更新年から.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDownK更新年から.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'NumericUpDownK更新月から
        '
        Me.NumericUpDownK更新月から.Enabled = False
        Me.NumericUpDownK更新月から.Location = New System.Drawing.Point(176, 224)
        Me.NumericUpDownK更新月から.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumericUpDownK更新月から.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownK更新月から.Name = "NumericUpDownK更新月から"
        Me.NumericUpDownK更新月から.Size = New System.Drawing.Size(40, 27)
        Me.NumericUpDownK更新月から.TabIndex = 20
        Me.NumericUpDownK更新月から.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDownK更新月から.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDownK更新年まで
        '
        Me.NumericUpDownK更新年まで.Enabled = False
        Me.NumericUpDownK更新年まで.Location = New System.Drawing.Point(256, 224)
        Me.NumericUpDownK更新年まで.Maximum = New Decimal(New Integer() {2079, 0, 0, 0})
        Me.NumericUpDownK更新年まで.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.NumericUpDownK更新年まで.Name = "NumericUpDownK更新年まで"
        Me.NumericUpDownK更新年まで.Size = New System.Drawing.Size(64, 27)
        Me.NumericUpDownK更新年まで.TabIndex = 21
        Me.NumericUpDownK更新年まで.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDownK更新年まで.Value = New Decimal(New Integer() {2010, 0, 0, 0})
        '
        'NumericUpDownK更新月まで
        '
        Me.NumericUpDownK更新月まで.Enabled = False
        Me.NumericUpDownK更新月まで.Location = New System.Drawing.Point(328, 224)
        Me.NumericUpDownK更新月まで.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumericUpDownK更新月まで.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownK更新月まで.Name = "NumericUpDownK更新月まで"
        Me.NumericUpDownK更新月まで.Size = New System.Drawing.Size(40, 27)
        Me.NumericUpDownK更新月まで.TabIndex = 22
        Me.NumericUpDownK更新月まで.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDownK更新月まで.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'LabelK更新波
        '
        Me.LabelK更新波.Enabled = False
        Me.LabelK更新波.Location = New System.Drawing.Point(224, 224)
        Me.LabelK更新波.Name = "LabelK更新波"
        Me.LabelK更新波.Size = New System.Drawing.Size(24, 23)
        Me.LabelK更新波.TabIndex = 23
        Me.LabelK更新波.Text = "～"
        Me.LabelK更新波.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label条件表示
        '
        Me.Label条件表示.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label条件表示.Location = New System.Drawing.Point(208, 16)
        Me.Label条件表示.Name = "Label条件表示"
        Me.Label条件表示.Size = New System.Drawing.Size(192, 32)
        Me.Label条件表示.TabIndex = 24
        Me.Label条件表示.Text = "条件" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "aa"
        '
        'Button選択行からもらう
        '
        Me.Button選択行からもらう.Location = New System.Drawing.Point(240, 256)
        Me.Button選択行からもらう.Name = "Button選択行からもらう"
        Me.Button選択行からもらう.Size = New System.Drawing.Size(128, 56)
        Me.Button選択行からもらう.TabIndex = 25
        Me.Button選択行からもらう.Text = "選択行から　もらう　"
        Me.Button選択行からもらう.UseVisualStyleBackColor = True
        '
        'LabelKオプション
        '
        Me.LabelKオプション.AutoSize = True
        Me.LabelKオプション.Enabled = False
        Me.LabelKオプション.Location = New System.Drawing.Point(8, 152)
        Me.LabelKオプション.Name = "LabelKオプション"
        Me.LabelKオプション.Size = New System.Drawing.Size(80, 20)
        Me.LabelKオプション.TabIndex = 26
        Me.LabelKオプション.Text = "オプション"
        '
        'TextBoxKオプション
        '
        Me.TextBoxKオプション.Enabled = False
        Me.TextBoxKオプション.Location = New System.Drawing.Point(104, 152)
        Me.TextBoxKオプション.Name = "TextBoxKオプション"
        Me.TextBoxKオプション.Size = New System.Drawing.Size(280, 27)
        Me.TextBoxKオプション.TabIndex = 27
        Me.TextBoxKオプション.Text = "まだ"
        '
        'Panel検索
        '
        Me.Panel検索.Controls.Add(Me.TextBoxKオプション)
        Me.Panel検索.Controls.Add(Me.LabelKオプション)
        Me.Panel検索.Controls.Add(Me.Button選択行からもらう)
        Me.Panel検索.Controls.Add(Me.Label条件表示)
        Me.Panel検索.Controls.Add(Me.LabelK更新波)
        Me.Panel検索.Controls.Add(Me.NumericUpDownK更新月まで)
        Me.Panel検索.Controls.Add(Me.NumericUpDownK更新年まで)
        Me.Panel検索.Controls.Add(Me.NumericUpDownK更新月から)
        Me.Panel検索.Controls.Add(Me.NumericUpDownK更新年から)
        Me.Panel検索.Controls.Add(Me.LabelK更新日時)
        Me.Panel検索.Controls.Add(Me.LabelK作成波)
        Me.Panel検索.Controls.Add(Me.NumericUpDownK重複回数)
        Me.Panel検索.Controls.Add(Me.NumericUpDownK階層)
        Me.Panel検索.Controls.Add(Me.NumericUpDownK作成月まで)
        Me.Panel検索.Controls.Add(Me.NumericUpDownK作成年まで)
        Me.Panel検索.Controls.Add(Me.NumericUpDownK作成月から)
        Me.Panel検索.Controls.Add(Me.NumericUpDownK作成年から)
        Me.Panel検索.Controls.Add(Me.TextBoxK短切名)
        Me.Panel検索.Controls.Add(Me.TextBoxK拡張子)
        Me.Panel検索.Controls.Add(Me.TextBoxKファイル名)
        Me.Panel検索.Controls.Add(Me.LabelK短切名)
        Me.Panel検索.Controls.Add(Me.LabelK重複回数)
        Me.Panel検索.Controls.Add(Me.LabelK階層)
        Me.Panel検索.Controls.Add(Me.LabelK作成日時)
        Me.Panel検索.Controls.Add(Me.LabelK拡張子)
        Me.Panel検索.Controls.Add(Me.LabelKファイル名)
        Me.Panel検索.Controls.Add(Me.ComboBox検索条件)
        Me.Panel検索.Controls.Add(Me.Label検索条件)
        Me.Panel検索.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel検索.Location = New System.Drawing.Point(32, 128)
        Me.Panel検索.Name = "Panel検索"
        Me.Panel検索.Size = New System.Drawing.Size(408, 328)
        Me.Panel検索.TabIndex = 22
        '
        'Label全リンク先数
        '
        Me.Label全リンク先数.AutoSize = True
        Me.Label全リンク先数.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label全リンク先数.Location = New System.Drawing.Point(16, 544)
        Me.Label全リンク先数.Name = "Label全リンク先数"
        Me.Label全リンク先数.Size = New System.Drawing.Size(125, 16)
        Me.Label全リンク先数.TabIndex = 20
        Me.Label全リンク先数.Text = "全リンク先 : 10000"
        '
        'PictureBoxTest
        '
        Me.PictureBoxTest.Location = New System.Drawing.Point(904, 64)
        Me.PictureBoxTest.Name = "PictureBoxTest"
        Me.PictureBoxTest.Size = New System.Drawing.Size(56, 56)
        Me.PictureBoxTest.TabIndex = 21
        Me.PictureBoxTest.TabStop = False
        Me.PictureBoxTest.Visible = False
        '
        'RefreshTimer
        '
        Me.RefreshTimer.Interval = 3000
        '
        'Panel全体
        '
        Me.Panel全体.Controls.Add(Me.CheckBox出し入れ自動)
        Me.Panel全体.Controls.Add(Me.ComboBoxアイコンorFile)
        Me.Panel全体.Controls.Add(Me.PictureBoxIcon)
        Me.Panel全体.Controls.Add(Me.Label動き検索)
        Me.Panel全体.Controls.Add(Me.Panel検索)
        Me.Panel全体.Controls.Add(Me.ContentPanel01)
        Me.Panel全体.Controls.Add(Me.PictureBoxFile)
        Me.Panel全体.Controls.Add(Me.HScrollBarFileX)
        Me.Panel全体.Controls.Add(Me.Label全リンク先数)
        Me.Panel全体.Controls.Add(Me.HScrollBarLinkX)
        Me.Panel全体.Controls.Add(Me.PictureBoxLink)
        Me.Panel全体.Controls.Add(Me.TextBoxInput)
        Me.Panel全体.Controls.Add(Me.Label全ショートカット数)
        Me.Panel全体.Location = New System.Drawing.Point(0, 0)
        Me.Panel全体.Name = "Panel全体"
        Me.Panel全体.Size = New System.Drawing.Size(784, 576)
        Me.Panel全体.TabIndex = 24
        '
        'CheckBox出し入れ自動
        '
        Me.CheckBox出し入れ自動.AutoSize = True
        Me.CheckBox出し入れ自動.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox出し入れ自動.Location = New System.Drawing.Point(704, 0)
        Me.CheckBox出し入れ自動.Name = "CheckBox出し入れ自動"
        Me.CheckBox出し入れ自動.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox出し入れ自動.TabIndex = 26
        Me.CheckBox出し入れ自動.Text = "出入自動"
        Me.CheckBox出し入れ自動.UseVisualStyleBackColor = True
        '
        'ComboBoxアイコンorFile
        '
        Me.ComboBoxアイコンorFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxアイコンorFile.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxアイコンorFile.FormattingEnabled = True
        Me.ComboBoxアイコンorFile.Items.AddRange(New Object() {"リンク先", "アイコン"})
        Me.ComboBoxアイコンorFile.Location = New System.Drawing.Point(280, 540)
        Me.ComboBoxアイコンorFile.Name = "ComboBoxアイコンorFile"
        Me.ComboBoxアイコンorFile.Size = New System.Drawing.Size(104, 28)
        Me.ComboBoxアイコンorFile.TabIndex = 25
        '
        'PictureBoxIcon
        '
        Me.PictureBoxIcon.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBoxIcon.ContextMenuStrip = Me.ContextMenuStripIcon
        Me.PictureBoxIcon.Location = New System.Drawing.Point(128, 536)
        Me.PictureBoxIcon.Name = "PictureBoxIcon"
        Me.PictureBoxIcon.Size = New System.Drawing.Size(88, 32)
        Me.PictureBoxIcon.TabIndex = 24
        Me.PictureBoxIcon.TabStop = False
        '
        'ContextMenuStripIcon
        '
        Me.ContextMenuStripIcon.Font = New System.Drawing.Font("メイリオ", 15.0!)
        Me.ContextMenuStripIcon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.アイコン名ToolStripMenuItem, Me.アイコンの詳細情報ToolStripMenuItem, Me.アイコンのあるフォルダ開くToolStripMenuItemアイコンから, Me.アイコンを開くToolStripMenuItem, Me.MenuSeparator01, Me.未使用アイコンにチェックいれるToolStripMenuItem, Me.全アイコンのチェックを外すToolStripMenuItem, Me.VisualStudioのアイコンを無視するToolStripMenuItem, Me.MenuSeparator02, Me.チェックのあるアイコンを全部削除ToolStripMenuItem, Me.アイコン1行を削除ToolStripMenuItem})
        Me.ContextMenuStripIcon.Name = "ContextMenuStripIcon"
        Me.ContextMenuStripIcon.Size = New System.Drawing.Size(425, 322)
        '
        'アイコン名ToolStripMenuItem
        '
        Me.アイコン名ToolStripMenuItem.Enabled = False
        Me.アイコン名ToolStripMenuItem.Name = "アイコン名ToolStripMenuItem"
        Me.アイコン名ToolStripMenuItem.Size = New System.Drawing.Size(424, 34)
        Me.アイコン名ToolStripMenuItem.Text = "アイコン名"
        '
        'アイコンの詳細情報ToolStripMenuItem
        '
        Me.アイコンの詳細情報ToolStripMenuItem.Name = "アイコンの詳細情報ToolStripMenuItem"
        Me.アイコンの詳細情報ToolStripMenuItem.Size = New System.Drawing.Size(424, 34)
        Me.アイコンの詳細情報ToolStripMenuItem.Text = "アイコンの詳細情報"
        '
        'アイコンのあるフォルダ開くToolStripMenuItemアイコンから
        '
        Me.アイコンのあるフォルダ開くToolStripMenuItemアイコンから.Name = "アイコンのあるフォルダ開くToolStripMenuItemアイコンから"
        Me.アイコンのあるフォルダ開くToolStripMenuItemアイコンから.Size = New System.Drawing.Size(424, 34)
        Me.アイコンのあるフォルダ開くToolStripMenuItemアイコンから.Text = "アイコンのあるフォルダ開く"
        '
        'アイコンを開くToolStripMenuItem
        '
        Me.アイコンを開くToolStripMenuItem.Name = "アイコンを開くToolStripMenuItem"
        Me.アイコンを開くToolStripMenuItem.Size = New System.Drawing.Size(424, 34)
        Me.アイコンを開くToolStripMenuItem.Text = "アイコンを開く"
        Me.アイコンを開くToolStripMenuItem.Visible = False
        '
        'MenuSeparator01
        '
        Me.MenuSeparator01.Name = "ToolStripSeparator2"
        Me.MenuSeparator01.Size = New System.Drawing.Size(421, 6)
        '
        '未使用アイコンにチェックいれるToolStripMenuItem
        '
        Me.未使用アイコンにチェックいれるToolStripMenuItem.Name = "未使用アイコンにチェックいれるToolStripMenuItem"
        Me.未使用アイコンにチェックいれるToolStripMenuItem.Size = New System.Drawing.Size(424, 34)
        Me.未使用アイコンにチェックいれるToolStripMenuItem.Text = "未使用アイコンにチェックいれる"
        '
        '全アイコンのチェックを外すToolStripMenuItem
        '
        Me.全アイコンのチェックを外すToolStripMenuItem.Name = "全アイコンのチェックを外すToolStripMenuItem"
        Me.全アイコンのチェックを外すToolStripMenuItem.Size = New System.Drawing.Size(424, 34)
        Me.全アイコンのチェックを外すToolStripMenuItem.Text = "全アイコンのチェックを外す"
        '
        'VisualStudioのアイコンを無視するToolStripMenuItem
        '
        Me.VisualStudioのアイコンを無視するToolStripMenuItem.Name = "VisualStudioのアイコンを無視するToolStripMenuItem"
        Me.VisualStudioのアイコンを無視するToolStripMenuItem.Size = New System.Drawing.Size(424, 34)
        Me.VisualStudioのアイコンを無視するToolStripMenuItem.Text = "VisualStudioのアイコンを無視する"
        '
        'MenuSeparator02
        '
        Me.MenuSeparator02.Name = "ToolStripSeparator6"
        Me.MenuSeparator02.Size = New System.Drawing.Size(421, 6)
        '
        'チェックのあるアイコンを全部削除ToolStripMenuItem
        '
        Me.チェックのあるアイコンを全部削除ToolStripMenuItem.ForeColor = System.Drawing.Color.Red
        Me.チェックのあるアイコンを全部削除ToolStripMenuItem.Name = "チェックのあるアイコンを全部削除ToolStripMenuItem"
        Me.チェックのあるアイコンを全部削除ToolStripMenuItem.Size = New System.Drawing.Size(424, 34)
        Me.チェックのあるアイコンを全部削除ToolStripMenuItem.Text = "ﾁｪｯｸのあるｱｲｺﾝを全部削除(ゴミ箱へ)"
        '
        'アイコン1行を削除ToolStripMenuItem
        '
        Me.アイコン1行を削除ToolStripMenuItem.ForeColor = System.Drawing.Color.Red
        Me.アイコン1行を削除ToolStripMenuItem.Name = "アイコン1行を削除ToolStripMenuItem"
        Me.アイコン1行を削除ToolStripMenuItem.Size = New System.Drawing.Size(424, 34)
        Me.アイコン1行を削除ToolStripMenuItem.Text = "アイコン1行を削除(ゴミ箱へ)"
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
        'Label隠す
        '
        Me.Label隠す.BackColor = System.Drawing.Color.White
        Me.Label隠す.Location = New System.Drawing.Point(800, 0)
        Me.Label隠す.Name = "Label隠す"
        Me.Label隠す.Size = New System.Drawing.Size(352, 568)
        Me.Label隠す.TabIndex = 25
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
        Me.Controls.Add(Me.Label動き)
        Me.Controls.Add(Me.Label動きLink)
        Me.Controls.Add(Me.PanelFile)
        Me.Controls.Add(Me.PanelLink)
        Me.Controls.Add(Me.Label隠す)
        Me.Controls.Add(Me.TitleLabel17)
        Me.Controls.Add(Me.ActionButton05)
        Me.Controls.Add(Me.Button更新日時)
        Me.Controls.Add(Me.Button作成日時)
        Me.Controls.Add(Me.Button拡張子)
        Me.Controls.Add(Me.Buttonファイル)
        Me.Controls.Add(Me.Panel全体)
        Me.Controls.Add(Me.PictureBoxTest)
        Me.Controls.Add(Me.Buttonフォルダ)
        Me.Controls.Add(Me.LabelFooter)
        Me.Controls.Add(Me.TextBoxOutput)
        Me.Controls.Add(Me.Label消し幅)
        Me.MinimumSize = New System.Drawing.Size(530, 400)
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "リンク一覧表示"
        Me.TopMost = True
        Me.PanelFile.ResumeLayout(False)
        Me.PanelFile.PerformLayout()
        Me.ContextMenuStripFile.ResumeLayout(False)
        CType(Me.PictureBoxFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxLink, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripLink.ResumeLayout(False)
        Me.PanelLink.ResumeLayout(False)
        Me.PanelLink.PerformLayout()
        Me.ContentPanel01.ResumeLayout(False)
        Me.ContentPanel01.PerformLayout()
        Me.Panelボタン.ResumeLayout(False)
        CType(Me.TrackBar大きさ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownK作成年から, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownK作成月から, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownK作成年まで, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownK作成月まで, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownK階層, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownK重複回数, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownK更新年から, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownK更新月から, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownK更新年まで, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownK更新月まで, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel検索.ResumeLayout(False)
        Me.Panel検索.PerformLayout()
        CType(Me.PictureBoxTest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel全体.ResumeLayout(False)
        Me.Panel全体.PerformLayout()
        CType(Me.PictureBoxIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripIcon.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private _components As System.ComponentModel.IContainer
    Friend WithEvents Label動き検索 As System.Windows.Forms.Label
    Friend WithEvents HScrollBarLinkX As System.Windows.Forms.HScrollBar
    Friend WithEvents Label消し幅 As System.Windows.Forms.Label
    Friend WithEvents Buttonフォルダ As System.Windows.Forms.Button
    Friend WithEvents Buttonファイル As System.Windows.Forms.Button
    Friend WithEvents PanelFile As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonファイルサイズ As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton重複数 As System.Windows.Forms.RadioButton
    Friend WithEvents Label並べ替え規則 As System.Windows.Forms.Label
    Friend WithEvents RadioButton階層 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton更新日時 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton作成日時 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton拡張子 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonファイル As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonフォルダ As System.Windows.Forms.RadioButton
    Friend WithEvents Button拡張子 As System.Windows.Forms.Button
    Friend WithEvents Button作成日時 As System.Windows.Forms.Button
    Friend WithEvents Button更新日時 As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItemFファイル名 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFファイルのあるフォルダを開く As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFファイルを開く As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFファイルの詳細情報 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripFile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PictureBoxFile As System.Windows.Forms.PictureBox
    Friend WithEvents HScrollBarFileX As System.Windows.Forms.HScrollBar
    Friend WithEvents Label動き As System.Windows.Forms.Label
    Friend WithEvents PictureBoxLink As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenuStripLink As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemリンク名 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemファイル名 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents リンク詳細情報ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorFirst As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemリンクフォルダを開く As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemファイルフォルダを開く As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemアイコンフォルダ開く_リンクから As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemファイルの詳細情報 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemファイルを開く As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorSecond As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem同じリンク先のものを As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _削除候補に追加ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _削除候補から除外ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemリンク先がないもの全部チェック付け As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem消したい候補を全て除外 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem全部選択 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorThird As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem消したい候補を全て削除 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemリンクを削除 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorFourth As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemリンクをフォルダに保存 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBoxInput As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxOutput As System.Windows.Forms.TextBox
    Friend WithEvents TimerRefresh As System.Windows.Forms.Timer
    Friend WithEvents ToolStripMenuItemFここを指すもの全部を As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemF削除候補に追加 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemF削除候補から除外 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WorkerLoad As System.ComponentModel.BackgroundWorker
    Friend WithEvents RadioButtonL短切フォルダ As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLファイル As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonL拡張子 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonL作成日時 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonL更新日時 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonL階層 As System.Windows.Forms.RadioButton
    Friend WithEvents LabelL並べ替え規則 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonL重複数 As System.Windows.Forms.RadioButton
    Friend WithEvents PanelLink As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonL短切キー As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLオプション As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonL短切名 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLファイルサイズ上Pic As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLリンク先ファイル As System.Windows.Forms.RadioButton
    Friend WithEvents SaveFileDialogExport As System.Windows.Forms.SaveFileDialog
    Friend WithEvents LabelFooter As System.Windows.Forms.Label
    Friend WithEvents Label動きLink As System.Windows.Forms.Label
    Friend WithEvents CheckBox全部 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox短切表示 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox消したい As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox消したい候補を全て削除 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxリンク先がない時チェック付け As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxこのソフトを再起動 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox通し番号表示Test As System.Windows.Forms.CheckBox
    Friend WithEvents Label条件表示2 As System.Windows.Forms.Label
    Friend WithEvents ContentPanel01 As System.Windows.Forms.Panel
    Friend WithEvents Label大きさ文字 As System.Windows.Forms.Label
    Friend WithEvents Panelボタン As System.Windows.Forms.Panel
    Friend WithEvents Button次を検索 As System.Windows.Forms.Button
    Friend WithEvents Buttonヘルプ As System.Windows.Forms.Button
    Friend WithEvents ButtonCSV出力 As System.Windows.Forms.Button
    Friend WithEvents TrackBar大きさ As System.Windows.Forms.TrackBar
    Friend WithEvents ButtonLine幅 As System.Windows.Forms.Button
    Friend WithEvents CheckBox時間と回数表示 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxオプション前に As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxスクロール As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1改行 As System.Windows.Forms.CheckBox
    Friend WithEvents Label全ショートカット数 As System.Windows.Forms.Label
    Friend WithEvents Label検索条件 As System.Windows.Forms.Label
    Friend WithEvents ComboBox検索条件 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelKファイル名 As System.Windows.Forms.Label
    Friend WithEvents LabelK拡張子 As System.Windows.Forms.Label
    Friend WithEvents LabelK作成日時 As System.Windows.Forms.Label
    Friend WithEvents LabelK階層 As System.Windows.Forms.Label
    Friend WithEvents LabelK重複回数 As System.Windows.Forms.Label
    Friend WithEvents LabelK短切名 As System.Windows.Forms.Label
    Friend WithEvents TextBoxKファイル名 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxK拡張子 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxK短切名 As System.Windows.Forms.TextBox
    Friend WithEvents NumericUpDownK作成年から As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownK作成月から As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownK作成年まで As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownK作成月まで As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownK階層 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownK重複回数 As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelK作成波 As System.Windows.Forms.Label
    Friend WithEvents LabelK更新日時 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownK更新年から As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownK更新月から As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownK更新年まで As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownK更新月まで As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelK更新波 As System.Windows.Forms.Label
    Friend WithEvents Label条件表示 As System.Windows.Forms.Label
    Friend WithEvents Button選択行からもらう As System.Windows.Forms.Button
    Friend WithEvents LabelKオプション As System.Windows.Forms.Label
    Friend WithEvents TextBoxKオプション As System.Windows.Forms.TextBox
    Friend WithEvents Panel検索 As System.Windows.Forms.Panel
    Friend WithEvents Label全リンク先数 As System.Windows.Forms.Label
    Friend WithEvents PictureBoxTest As System.Windows.Forms.PictureBox
    Friend WithEvents RefreshTimer As System.Windows.Forms.Timer
    Friend WithEvents Panel全体 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox出し入れ自動 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxアイコンorFile As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBoxIcon As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenuStripIcon As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents アイコン名ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents アイコンの詳細情報ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents アイコンのあるフォルダ開くToolStripMenuItemアイコンから As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents アイコンを開くToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSeparator01 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 未使用アイコンにチェックいれるToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 全アイコンのチェックを外すToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisualStudioのアイコンを無視するToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSeparator02 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents チェックのあるアイコンを全部削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents アイコン1行を削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActionButton05 As System.Windows.Forms.Button
    Friend WithEvents Label隠す As System.Windows.Forms.Label
    Friend WithEvents TitleLabel17 As System.Windows.Forms.Label
End Class
