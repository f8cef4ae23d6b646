<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LinkInfoForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ShortNameLabel = New System.Windows.Forms.Label()
        Me.ShortPathLabel = New System.Windows.Forms.Label()
        Me.OptionsLabel = New System.Windows.Forms.Label()
        Me.CreatedLabel = New System.Windows.Forms.Label()
        Me.CreatedValueLabel = New System.Windows.Forms.Label()
        Me.UpdatedLabel = New System.Windows.Forms.Label()
        Me.UpdatedValueLabel = New System.Windows.Forms.Label()
        Me.PriceValueLabel = New System.Windows.Forms.Label()
        Me.UseCountLabel = New System.Windows.Forms.Label()
        Me.LinkFullPathLabel = New System.Windows.Forms.Label()
        Me.FileNameTitleLabel = New System.Windows.Forms.Label()
        Me.ExtensionLabel = New System.Windows.Forms.Label()
        Me.FileSizeValueLabel = New System.Windows.Forms.Label()
        Me.FilePriceLabel = New System.Windows.Forms.Label()
        Me.FileUpdatedTitleLabel = New System.Windows.Forms.Label()
        Me.FileUpdatedValueLabel = New System.Windows.Forms.Label()
        Me.FileCreatedTitleLabel = New System.Windows.Forms.Label()
        Me.FileCreatedValueLabel = New System.Windows.Forms.Label()
        Me.FileSizeTitleLabel = New System.Windows.Forms.Label()
        Me.LinkPictureBox = New System.Windows.Forms.PictureBox()
        Me.FilePictureBox = New System.Windows.Forms.PictureBox()
        Me.ShortNameTextBox = New System.Windows.Forms.TextBox()
        Me.ShortFullPathTextBox = New System.Windows.Forms.TextBox()
        Me.OptionsTextBox = New System.Windows.Forms.TextBox()
        Me.FileNameTextBox = New System.Windows.Forms.TextBox()
        Me.ExtensionTextBox = New System.Windows.Forms.TextBox()
        Me.FullPathTextBox = New System.Windows.Forms.TextBox()
        Me.OpenShortcutFolderButton = New System.Windows.Forms.Button()
        Me.OpenLinkFolderButton = New System.Windows.Forms.Button()
        Me.AllowShortcutEditCheckBox = New System.Windows.Forms.CheckBox()
        Me.OverwriteShortcutButton = New System.Windows.Forms.Button()
        Me.LinkFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.IconTextBox = New System.Windows.Forms.TextBox()
        Me.IconLabel = New System.Windows.Forms.Label()
        Me.IconFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.MainPanel = New System.Windows.Forms.Panel()
        Me.ReservedKeyCheckBox = New System.Windows.Forms.CheckBox()
        Me.WinKeyCheckBox = New System.Windows.Forms.CheckBox()
        Me.CapsKeyCheckBox = New System.Windows.Forms.CheckBox()
        Me.ShiftKeyCheckBox = New System.Windows.Forms.CheckBox()
        Me.AltKeyCheckBox = New System.Windows.Forms.CheckBox()
        Me.CtrlKeyCheckBox = New System.Windows.Forms.CheckBox()
        Me.LimitLabel = New System.Windows.Forms.Label()
        Me.WindowStyleComboBox = New System.Windows.Forms.ComboBox()
        Me.CommentLabel = New System.Windows.Forms.Label()
        Me.ShortcutKeyLabel = New System.Windows.Forms.Label()
        Me.WorkFolderLabel = New System.Windows.Forms.Label()
        Me.CommentTextBox = New System.Windows.Forms.TextBox()
        Me.ShortcutKeyTextBox = New System.Windows.Forms.TextBox()
        Me.WorkFolderTextBox = New System.Windows.Forms.TextBox()
        Me.WindowStyleTextBox = New System.Windows.Forms.TextBox()
        Me.WindowStyleLabel = New System.Windows.Forms.Label()
        CType(Me.LinkPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FilePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShortNameLabel
        '
        Me.ShortNameLabel.AutoSize = True
        Me.ShortNameLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ShortNameLabel.Location = New System.Drawing.Point(48, 40)
        Me.ShortNameLabel.Name = "Label1"
        Me.ShortNameLabel.Size = New System.Drawing.Size(69, 20)
        Me.ShortNameLabel.TabIndex = 1
        Me.ShortNameLabel.Text = "短切名"
        '
        'ShortPathLabel
        '
        Me.ShortPathLabel.AutoSize = True
        Me.ShortPathLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ShortPathLabel.Location = New System.Drawing.Point(16, 24)
        Me.ShortPathLabel.Name = "Label2"
        Me.ShortPathLabel.Size = New System.Drawing.Size(111, 20)
        Me.ShortPathLabel.TabIndex = 3
        Me.ShortPathLabel.Text = "短切フルパス"
        '
        'OptionsLabel
        '
        Me.OptionsLabel.AutoSize = True
        Me.OptionsLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OptionsLabel.Location = New System.Drawing.Point(16, 72)
        Me.OptionsLabel.Name = "Label3"
        Me.OptionsLabel.Size = New System.Drawing.Size(80, 20)
        Me.OptionsLabel.TabIndex = 5
        Me.OptionsLabel.Text = "オプション"
        '
        'CreatedLabel
        '
        Me.CreatedLabel.AutoSize = True
        Me.CreatedLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CreatedLabel.Location = New System.Drawing.Point(16, 104)
        Me.CreatedLabel.Name = "Label4"
        Me.CreatedLabel.Size = New System.Drawing.Size(89, 20)
        Me.CreatedLabel.TabIndex = 7
        Me.CreatedLabel.Text = "作成日時"
        '
        'CreatedValueLabel
        '
        Me.CreatedValueLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CreatedValueLabel.Location = New System.Drawing.Point(152, 104)
        Me.CreatedValueLabel.Name = "Label作成日時"
        Me.CreatedValueLabel.Size = New System.Drawing.Size(208, 24)
        Me.CreatedValueLabel.TabIndex = 6
        Me.CreatedValueLabel.Text = "Label作成日時"
        '
        'UpdatedLabel
        '
        Me.UpdatedLabel.AutoSize = True
        Me.UpdatedLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UpdatedLabel.Location = New System.Drawing.Point(16, 136)
        Me.UpdatedLabel.Name = "Label5"
        Me.UpdatedLabel.Size = New System.Drawing.Size(89, 20)
        Me.UpdatedLabel.TabIndex = 9
        Me.UpdatedLabel.Text = "更新日時"
        '
        'UpdatedValueLabel
        '
        Me.UpdatedValueLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UpdatedValueLabel.Location = New System.Drawing.Point(152, 136)
        Me.UpdatedValueLabel.Name = "Label更新日時"
        Me.UpdatedValueLabel.Size = New System.Drawing.Size(208, 24)
        Me.UpdatedValueLabel.TabIndex = 8
        Me.UpdatedValueLabel.Text = "Label更新日時"
        '
        'PriceValueLabel
        '
        Me.PriceValueLabel.AutoSize = True
        Me.PriceValueLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PriceValueLabel.Location = New System.Drawing.Point(152, 168)
        Me.PriceValueLabel.Name = "Label円数"
        Me.PriceValueLabel.Size = New System.Drawing.Size(94, 20)
        Me.PriceValueLabel.TabIndex = 10
        Me.PriceValueLabel.Text = "Label円数"
        '
        'UseCountLabel
        '
        Me.UseCountLabel.AutoSize = True
        Me.UseCountLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UseCountLabel.Location = New System.Drawing.Point(256, 168)
        Me.UseCountLabel.Name = "Label重複"
        Me.UseCountLabel.Size = New System.Drawing.Size(134, 20)
        Me.UseCountLabel.TabIndex = 11
        Me.UseCountLabel.Text = "Label重複回数"
        '
        'LinkFullPathLabel
        '
        Me.LinkFullPathLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LinkFullPathLabel.Font = New System.Drawing.Font("MS UI Gothic", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkFullPathLabel.Location = New System.Drawing.Point(48, 344)
        Me.LinkFullPathLabel.Name = "Labelリンク先フルパス"
        Me.LinkFullPathLabel.Size = New System.Drawing.Size(134, 32)
        Me.LinkFullPathLabel.TabIndex = 15
        Me.LinkFullPathLabel.Text = "リンク先フルパス"
        Me.LinkFullPathLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FileNameTitleLabel
        '
        Me.FileNameTitleLabel.AutoSize = True
        Me.FileNameTitleLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FileNameTitleLabel.Location = New System.Drawing.Point(48, 288)
        Me.FileNameTitleLabel.Name = "Labelファイル名項目"
        Me.FileNameTitleLabel.Size = New System.Drawing.Size(85, 20)
        Me.FileNameTitleLabel.TabIndex = 13
        Me.FileNameTitleLabel.Text = "ファイル名"
        '
        'ExtensionLabel
        '
        Me.ExtensionLabel.AutoSize = True
        Me.ExtensionLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ExtensionLabel.Location = New System.Drawing.Point(48, 320)
        Me.ExtensionLabel.Name = "Label10"
        Me.ExtensionLabel.Size = New System.Drawing.Size(69, 20)
        Me.ExtensionLabel.TabIndex = 17
        Me.ExtensionLabel.Text = "拡張子"
        '
        'FileSizeValueLabel
        '
        Me.FileSizeValueLabel.AutoSize = True
        Me.FileSizeValueLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FileSizeValueLabel.Location = New System.Drawing.Point(184, 504)
        Me.FileSizeValueLabel.Name = "Labelファイルサイズ"
        Me.FileSizeValueLabel.Size = New System.Drawing.Size(156, 20)
        Me.FileSizeValueLabel.TabIndex = 23
        Me.FileSizeValueLabel.Text = "Labelファイルサイズ"
        '
        'FilePriceLabel
        '
        Me.FilePriceLabel.AutoSize = True
        Me.FilePriceLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FilePriceLabel.Location = New System.Drawing.Point(48, 464)
        Me.FilePriceLabel.Name = "LabelF円数"
        Me.FilePriceLabel.Size = New System.Drawing.Size(105, 20)
        Me.FilePriceLabel.TabIndex = 22
        Me.FilePriceLabel.Text = "LabelF円数"
        '
        'FileUpdatedTitleLabel
        '
        Me.FileUpdatedTitleLabel.AutoSize = True
        Me.FileUpdatedTitleLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FileUpdatedTitleLabel.Location = New System.Drawing.Point(48, 432)
        Me.FileUpdatedTitleLabel.Name = "Label11"
        Me.FileUpdatedTitleLabel.Size = New System.Drawing.Size(89, 20)
        Me.FileUpdatedTitleLabel.TabIndex = 21
        Me.FileUpdatedTitleLabel.Text = "更新日時"
        '
        'FileUpdatedValueLabel
        '
        Me.FileUpdatedValueLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FileUpdatedValueLabel.Location = New System.Drawing.Point(184, 432)
        Me.FileUpdatedValueLabel.Name = "LabelF更新日時"
        Me.FileUpdatedValueLabel.Size = New System.Drawing.Size(208, 24)
        Me.FileUpdatedValueLabel.TabIndex = 20
        Me.FileUpdatedValueLabel.Text = "LabelF更新日時"
        '
        'FileCreatedTitleLabel
        '
        Me.FileCreatedTitleLabel.AutoSize = True
        Me.FileCreatedTitleLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FileCreatedTitleLabel.Location = New System.Drawing.Point(48, 400)
        Me.FileCreatedTitleLabel.Name = "Label13"
        Me.FileCreatedTitleLabel.Size = New System.Drawing.Size(89, 20)
        Me.FileCreatedTitleLabel.TabIndex = 19
        Me.FileCreatedTitleLabel.Text = "作成日時"
        '
        'FileCreatedValueLabel
        '
        Me.FileCreatedValueLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FileCreatedValueLabel.Location = New System.Drawing.Point(184, 400)
        Me.FileCreatedValueLabel.Name = "LabelF作成日時"
        Me.FileCreatedValueLabel.Size = New System.Drawing.Size(208, 24)
        Me.FileCreatedValueLabel.TabIndex = 18
        Me.FileCreatedValueLabel.Text = "LabelF作成日時"
        '
        'FileSizeTitleLabel
        '
        Me.FileSizeTitleLabel.AutoSize = True
        Me.FileSizeTitleLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FileSizeTitleLabel.Location = New System.Drawing.Point(48, 504)
        Me.FileSizeTitleLabel.Name = "Label7"
        Me.FileSizeTitleLabel.Size = New System.Drawing.Size(111, 20)
        Me.FileSizeTitleLabel.TabIndex = 24
        Me.FileSizeTitleLabel.Text = "ファイルサイズ"
        '
        'LinkPictureBox
        '
        Me.LinkPictureBox.Location = New System.Drawing.Point(8, 32)
        Me.LinkPictureBox.Name = "PictureBoxLink"
        Me.LinkPictureBox.Size = New System.Drawing.Size(40, 40)
        Me.LinkPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.LinkPictureBox.TabIndex = 25
        Me.LinkPictureBox.TabStop = False
        '
        'FilePictureBox
        '
        Me.FilePictureBox.Location = New System.Drawing.Point(8, 280)
        Me.FilePictureBox.Name = "PictureBoxFile"
        Me.FilePictureBox.Size = New System.Drawing.Size(40, 40)
        Me.FilePictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.FilePictureBox.TabIndex = 26
        Me.FilePictureBox.TabStop = False
        '
        'ShortNameTextBox
        '
        Me.ShortNameTextBox.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ShortNameTextBox.Location = New System.Drawing.Point(184, 40)
        Me.ShortNameTextBox.Name = "TextBox短切名"
        Me.ShortNameTextBox.ReadOnly = True
        Me.ShortNameTextBox.Size = New System.Drawing.Size(360, 27)
        Me.ShortNameTextBox.TabIndex = 27
        Me.ShortNameTextBox.Text = "Label短切名"
        '
        'ShortFullPathTextBox
        '
        Me.ShortFullPathTextBox.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ShortFullPathTextBox.Location = New System.Drawing.Point(151, 15)
        Me.ShortFullPathTextBox.Multiline = True
        Me.ShortFullPathTextBox.Name = "TextBox短切フルパス"
        Me.ShortFullPathTextBox.ReadOnly = True
        Me.ShortFullPathTextBox.Size = New System.Drawing.Size(360, 42)
        Me.ShortFullPathTextBox.TabIndex = 28
        Me.ShortFullPathTextBox.Text = "Label短切フルパス" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*"
        '
        'OptionsTextBox
        '
        Me.OptionsTextBox.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OptionsTextBox.Location = New System.Drawing.Point(152, 64)
        Me.OptionsTextBox.Multiline = True
        Me.OptionsTextBox.Name = "TextBoxオプション"
        Me.OptionsTextBox.ReadOnly = True
        Me.OptionsTextBox.Size = New System.Drawing.Size(360, 32)
        Me.OptionsTextBox.TabIndex = 29
        Me.OptionsTextBox.Text = "Labelオプション" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*"
        '
        'FileNameTextBox
        '
        Me.FileNameTextBox.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FileNameTextBox.Location = New System.Drawing.Point(184, 288)
        Me.FileNameTextBox.Name = "TextBoxファイル名"
        Me.FileNameTextBox.ReadOnly = True
        Me.FileNameTextBox.Size = New System.Drawing.Size(360, 27)
        Me.FileNameTextBox.TabIndex = 30
        Me.FileNameTextBox.Text = "Labelファイル名"
        '
        'ExtensionTextBox
        '
        Me.ExtensionTextBox.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ExtensionTextBox.Location = New System.Drawing.Point(184, 320)
        Me.ExtensionTextBox.Name = "TextBox拡張子"
        Me.ExtensionTextBox.ReadOnly = True
        Me.ExtensionTextBox.Size = New System.Drawing.Size(360, 27)
        Me.ExtensionTextBox.TabIndex = 31
        Me.ExtensionTextBox.Text = "Label拡張子"
        '
        'FullPathTextBox
        '
        Me.FullPathTextBox.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FullPathTextBox.Location = New System.Drawing.Point(184, 344)
        Me.FullPathTextBox.Multiline = True
        Me.FullPathTextBox.Name = "TextBoxフルパス"
        Me.FullPathTextBox.ReadOnly = True
        Me.FullPathTextBox.Size = New System.Drawing.Size(360, 48)
        Me.FullPathTextBox.TabIndex = 32
        Me.FullPathTextBox.Text = "Labelフルパス" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*"
        '
        'OpenShortcutFolderButton
        '
        Me.OpenShortcutFolderButton.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OpenShortcutFolderButton.Location = New System.Drawing.Point(368, 104)
        Me.OpenShortcutFolderButton.Name = "Button短切のあるフォルダを開く"
        Me.OpenShortcutFolderButton.Size = New System.Drawing.Size(144, 56)
        Me.OpenShortcutFolderButton.TabIndex = 33
        Me.OpenShortcutFolderButton.Text = "短切のある" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "フォルダを開く"
        Me.OpenShortcutFolderButton.UseVisualStyleBackColor = True
        '
        'OpenLinkFolderButton
        '
        Me.OpenLinkFolderButton.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OpenLinkFolderButton.Location = New System.Drawing.Point(400, 400)
        Me.OpenLinkFolderButton.Name = "Buttonリンク先のフォルダを開く"
        Me.OpenLinkFolderButton.Size = New System.Drawing.Size(144, 48)
        Me.OpenLinkFolderButton.TabIndex = 34
        Me.OpenLinkFolderButton.Text = "リンク先の" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "フォルダを開く"
        Me.OpenLinkFolderButton.UseVisualStyleBackColor = True
        '
        'AllowShortcutEditCheckBox
        '
        Me.AllowShortcutEditCheckBox.AutoSize = True
        Me.AllowShortcutEditCheckBox.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AllowShortcutEditCheckBox.Location = New System.Drawing.Point(184, 8)
        Me.AllowShortcutEditCheckBox.Name = "CheckBoxショートカット書き換え許可"
        Me.AllowShortcutEditCheckBox.Size = New System.Drawing.Size(235, 24)
        Me.AllowShortcutEditCheckBox.TabIndex = 35
        Me.AllowShortcutEditCheckBox.Text = "ショートカット書き換え許可"
        Me.AllowShortcutEditCheckBox.UseVisualStyleBackColor = True
        '
        'OverwriteShortcutButton
        '
        Me.OverwriteShortcutButton.Font = New System.Drawing.Font("MS UI Gothic", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OverwriteShortcutButton.Location = New System.Drawing.Point(400, 456)
        Me.OverwriteShortcutButton.Name = "Button短切上書き書き換え"
        Me.OverwriteShortcutButton.Size = New System.Drawing.Size(144, 48)
        Me.OverwriteShortcutButton.TabIndex = 36
        Me.OverwriteShortcutButton.Text = "短切上書き" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "書き換え"
        Me.OverwriteShortcutButton.UseVisualStyleBackColor = True
        '
        'LinkFileDialog
        '
        Me.LinkFileDialog.FileName = "OpenFileDialog1"
        '
        'IconTextBox
        '
        Me.IconTextBox.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IconTextBox.Location = New System.Drawing.Point(152, 208)
        Me.IconTextBox.Multiline = True
        Me.IconTextBox.Name = "TextBoxアイコン"
        Me.IconTextBox.ReadOnly = True
        Me.IconTextBox.Size = New System.Drawing.Size(360, 32)
        Me.IconTextBox.TabIndex = 38
        Me.IconTextBox.Text = "Labelアイコン" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*"
        '
        'IconLabel
        '
        Me.IconLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IconLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IconLabel.Location = New System.Drawing.Point(16, 208)
        Me.IconLabel.Name = "Labelアイコン"
        Me.IconLabel.Size = New System.Drawing.Size(128, 28)
        Me.IconLabel.TabIndex = 37
        Me.IconLabel.Text = "アイコン"
        '
        'IconFileDialog
        '
        Me.IconFileDialog.FileName = "OpenFileDialog2"
        '
        'MainPanel
        '
        Me.MainPanel.AutoScroll = True
        Me.MainPanel.Controls.Add(Me.ReservedKeyCheckBox)
        Me.MainPanel.Controls.Add(Me.WinKeyCheckBox)
        Me.MainPanel.Controls.Add(Me.CapsKeyCheckBox)
        Me.MainPanel.Controls.Add(Me.ShiftKeyCheckBox)
        Me.MainPanel.Controls.Add(Me.AltKeyCheckBox)
        Me.MainPanel.Controls.Add(Me.CtrlKeyCheckBox)
        Me.MainPanel.Controls.Add(Me.LimitLabel)
        Me.MainPanel.Controls.Add(Me.WindowStyleComboBox)
        Me.MainPanel.Controls.Add(Me.CommentLabel)
        Me.MainPanel.Controls.Add(Me.ShortcutKeyLabel)
        Me.MainPanel.Controls.Add(Me.WorkFolderLabel)
        Me.MainPanel.Controls.Add(Me.CommentTextBox)
        Me.MainPanel.Controls.Add(Me.ShortcutKeyTextBox)
        Me.MainPanel.Controls.Add(Me.WorkFolderTextBox)
        Me.MainPanel.Controls.Add(Me.OptionsLabel)
        Me.MainPanel.Controls.Add(Me.IconTextBox)
        Me.MainPanel.Controls.Add(Me.CreatedValueLabel)
        Me.MainPanel.Controls.Add(Me.IconLabel)
        Me.MainPanel.Controls.Add(Me.CreatedLabel)
        Me.MainPanel.Controls.Add(Me.UpdatedValueLabel)
        Me.MainPanel.Controls.Add(Me.ShortFullPathTextBox)
        Me.MainPanel.Controls.Add(Me.UpdatedLabel)
        Me.MainPanel.Controls.Add(Me.PriceValueLabel)
        Me.MainPanel.Controls.Add(Me.OpenShortcutFolderButton)
        Me.MainPanel.Controls.Add(Me.UseCountLabel)
        Me.MainPanel.Controls.Add(Me.OptionsTextBox)
        Me.MainPanel.Controls.Add(Me.ShortPathLabel)
        Me.MainPanel.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MainPanel.Location = New System.Drawing.Point(32, 72)
        Me.MainPanel.Name = "Panel1"
        Me.MainPanel.Size = New System.Drawing.Size(536, 200)
        Me.MainPanel.TabIndex = 39
        '
        'ReservedKeyCheckBox
        '
        Me.ReservedKeyCheckBox.AutoSize = True
        Me.ReservedKeyCheckBox.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ReservedKeyCheckBox.Location = New System.Drawing.Point(328, 408)
        Me.ReservedKeyCheckBox.Name = "CheckBox予約キーまだ"
        Me.ReservedKeyCheckBox.Size = New System.Drawing.Size(112, 24)
        Me.ReservedKeyCheckBox.TabIndex = 54
        Me.ReservedKeyCheckBox.Text = "予約　まだ"
        Me.ReservedKeyCheckBox.UseVisualStyleBackColor = True
        Me.ReservedKeyCheckBox.Visible = False
        '
        'WinKeyCheckBox
        '
        Me.WinKeyCheckBox.AutoSize = True
        Me.WinKeyCheckBox.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WinKeyCheckBox.Location = New System.Drawing.Point(240, 408)
        Me.WinKeyCheckBox.Name = "CheckBoxWinキー"
        Me.WinKeyCheckBox.Size = New System.Drawing.Size(57, 24)
        Me.WinKeyCheckBox.TabIndex = 53
        Me.WinKeyCheckBox.Text = "Win"
        Me.WinKeyCheckBox.UseVisualStyleBackColor = True
        Me.WinKeyCheckBox.Visible = False
        '
        'CapsKeyCheckBox
        '
        Me.CapsKeyCheckBox.AutoSize = True
        Me.CapsKeyCheckBox.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CapsKeyCheckBox.Location = New System.Drawing.Point(152, 408)
        Me.CapsKeyCheckBox.Name = "CheckBoxCapsキー"
        Me.CapsKeyCheckBox.Size = New System.Drawing.Size(70, 24)
        Me.CapsKeyCheckBox.TabIndex = 52
        Me.CapsKeyCheckBox.Text = "Caps"
        Me.CapsKeyCheckBox.UseVisualStyleBackColor = True
        Me.CapsKeyCheckBox.Visible = False
        '
        'ShiftKeyCheckBox
        '
        Me.ShiftKeyCheckBox.AutoSize = True
        Me.ShiftKeyCheckBox.Font = New System.Drawing.Font("MS UI Gothic", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ShiftKeyCheckBox.Location = New System.Drawing.Point(288, 332)
        Me.ShiftKeyCheckBox.Name = "CheckBoxShiftキー"
        Me.ShiftKeyCheckBox.Size = New System.Drawing.Size(66, 23)
        Me.ShiftKeyCheckBox.TabIndex = 51
        Me.ShiftKeyCheckBox.Text = "Shift"
        Me.ShiftKeyCheckBox.UseVisualStyleBackColor = True
        '
        'AltKeyCheckBox
        '
        Me.AltKeyCheckBox.AutoSize = True
        Me.AltKeyCheckBox.Font = New System.Drawing.Font("MS UI Gothic", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AltKeyCheckBox.Location = New System.Drawing.Point(224, 332)
        Me.AltKeyCheckBox.Name = "CheckBoxAltキー"
        Me.AltKeyCheckBox.Size = New System.Drawing.Size(51, 23)
        Me.AltKeyCheckBox.TabIndex = 50
        Me.AltKeyCheckBox.Text = "Alt"
        Me.AltKeyCheckBox.UseVisualStyleBackColor = True
        '
        'CtrlKeyCheckBox
        '
        Me.CtrlKeyCheckBox.AutoSize = True
        Me.CtrlKeyCheckBox.Font = New System.Drawing.Font("MS UI Gothic", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CtrlKeyCheckBox.Location = New System.Drawing.Point(152, 332)
        Me.CtrlKeyCheckBox.Name = "CheckBoxCtrlキー"
        Me.CtrlKeyCheckBox.Size = New System.Drawing.Size(59, 23)
        Me.CtrlKeyCheckBox.TabIndex = 49
        Me.CtrlKeyCheckBox.Text = "Ctrl"
        Me.CtrlKeyCheckBox.UseVisualStyleBackColor = True
        '
        'LimitLabel
        '
        Me.LimitLabel.AutoSize = True
        Me.LimitLabel.Location = New System.Drawing.Point(112, 416)
        Me.LimitLabel.Name = "LabelLimit"
        Me.LimitLabel.Size = New System.Drawing.Size(36, 14)
        Me.LimitLabel.TabIndex = 47
        Me.LimitLabel.Text = "Limit"
        '
        'WindowStyleComboBox
        '
        Me.WindowStyleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.WindowStyleComboBox.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WindowStyleComboBox.FormattingEnabled = True
        Me.WindowStyleComboBox.Items.AddRange(New Object() {"通常サイズ", "最小化", "最大化"})
        Me.WindowStyleComboBox.Location = New System.Drawing.Point(16, 168)
        Me.WindowStyleComboBox.Name = "ComboBoxWinStyle"
        Me.WindowStyleComboBox.Size = New System.Drawing.Size(128, 28)
        Me.WindowStyleComboBox.TabIndex = 40
        '
        'CommentLabel
        '
        Me.CommentLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommentLabel.Location = New System.Drawing.Point(16, 356)
        Me.CommentLabel.Name = "Labelコメント"
        Me.CommentLabel.Size = New System.Drawing.Size(128, 28)
        Me.CommentLabel.TabIndex = 46
        Me.CommentLabel.Text = "コメント"
        '
        'ShortcutKeyLabel
        '
        Me.ShortcutKeyLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ShortcutKeyLabel.Location = New System.Drawing.Point(16, 303)
        Me.ShortcutKeyLabel.Name = "Label9"
        Me.ShortcutKeyLabel.Size = New System.Drawing.Size(128, 28)
        Me.ShortcutKeyLabel.TabIndex = 45
        Me.ShortcutKeyLabel.Text = "ｼｮｰﾄｶｯﾄ キー"
        '
        'WorkFolderLabel
        '
        Me.WorkFolderLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.WorkFolderLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WorkFolderLabel.Location = New System.Drawing.Point(16, 249)
        Me.WorkFolderLabel.Name = "Label作業フォルダ"
        Me.WorkFolderLabel.Size = New System.Drawing.Size(128, 28)
        Me.WorkFolderLabel.TabIndex = 43
        Me.WorkFolderLabel.Text = "作業フォルダ"
        '
        'CommentTextBox
        '
        Me.CommentTextBox.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommentTextBox.Location = New System.Drawing.Point(152, 356)
        Me.CommentTextBox.Multiline = True
        Me.CommentTextBox.Name = "TextBoxコメント"
        Me.CommentTextBox.ReadOnly = True
        Me.CommentTextBox.Size = New System.Drawing.Size(360, 48)
        Me.CommentTextBox.TabIndex = 42
        Me.CommentTextBox.Text = "Labelコメント" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*"
        '
        'ShortcutKeyTextBox
        '
        Me.ShortcutKeyTextBox.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ShortcutKeyTextBox.Location = New System.Drawing.Point(152, 304)
        Me.ShortcutKeyTextBox.Multiline = True
        Me.ShortcutKeyTextBox.Name = "TextBoxショートカットキー"
        Me.ShortcutKeyTextBox.ReadOnly = True
        Me.ShortcutKeyTextBox.Size = New System.Drawing.Size(360, 24)
        Me.ShortcutKeyTextBox.TabIndex = 40
        Me.ShortcutKeyTextBox.Text = "Labelショートカットキー" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*"
        '
        'WorkFolderTextBox
        '
        Me.WorkFolderTextBox.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WorkFolderTextBox.Location = New System.Drawing.Point(152, 248)
        Me.WorkFolderTextBox.Multiline = True
        Me.WorkFolderTextBox.Name = "TextBox作業フォルダ"
        Me.WorkFolderTextBox.ReadOnly = True
        Me.WorkFolderTextBox.Size = New System.Drawing.Size(360, 45)
        Me.WorkFolderTextBox.TabIndex = 39
        Me.WorkFolderTextBox.Text = "Label作業フォルダ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*"
        '
        'WindowStyleTextBox
        '
        Me.WindowStyleTextBox.Location = New System.Drawing.Point(624, 240)
        Me.WindowStyleTextBox.Multiline = True
        Me.WindowStyleTextBox.Name = "TextBoxWindowStyle"
        Me.WindowStyleTextBox.ReadOnly = True
        Me.WindowStyleTextBox.Size = New System.Drawing.Size(360, 45)
        Me.WindowStyleTextBox.TabIndex = 41
        Me.WindowStyleTextBox.Text = "LabelＷｉｎスタイル" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "*"
        '
        'WindowStyleLabel
        '
        Me.WindowStyleLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.WindowStyleLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WindowStyleLabel.Location = New System.Drawing.Point(624, 296)
        Me.WindowStyleLabel.Name = "Label8"
        Me.WindowStyleLabel.Size = New System.Drawing.Size(128, 28)
        Me.WindowStyleLabel.TabIndex = 44
        Me.WindowStyleLabel.Text = "Winスタイル"
        '
        'LinkInfoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(589, 531)
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me.OverwriteShortcutButton)
        Me.Controls.Add(Me.AllowShortcutEditCheckBox)
        Me.Controls.Add(Me.WindowStyleLabel)
        Me.Controls.Add(Me.OpenLinkFolderButton)
        Me.Controls.Add(Me.FullPathTextBox)
        Me.Controls.Add(Me.ExtensionTextBox)
        Me.Controls.Add(Me.WindowStyleTextBox)
        Me.Controls.Add(Me.FileNameTextBox)
        Me.Controls.Add(Me.ShortNameTextBox)
        Me.Controls.Add(Me.FilePictureBox)
        Me.Controls.Add(Me.LinkPictureBox)
        Me.Controls.Add(Me.FileSizeTitleLabel)
        Me.Controls.Add(Me.FileSizeValueLabel)
        Me.Controls.Add(Me.FilePriceLabel)
        Me.Controls.Add(Me.FileUpdatedTitleLabel)
        Me.Controls.Add(Me.FileUpdatedValueLabel)
        Me.Controls.Add(Me.FileCreatedTitleLabel)
        Me.Controls.Add(Me.FileCreatedValueLabel)
        Me.Controls.Add(Me.ExtensionLabel)
        Me.Controls.Add(Me.LinkFullPathLabel)
        Me.Controls.Add(Me.FileNameTitleLabel)
        Me.Controls.Add(Me.ShortNameLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Formリンク情報"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "リンク詳細情報"
        Me.TopMost = True
        CType(Me.LinkPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FilePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainPanel.ResumeLayout(False)
        Me.MainPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShortNameLabel As System.Windows.Forms.Label
    Friend WithEvents ShortPathLabel As System.Windows.Forms.Label
    Friend WithEvents OptionsLabel As System.Windows.Forms.Label
    Friend WithEvents CreatedLabel As System.Windows.Forms.Label
    Friend WithEvents CreatedValueLabel As System.Windows.Forms.Label
    Friend WithEvents UpdatedLabel As System.Windows.Forms.Label
    Friend WithEvents UpdatedValueLabel As System.Windows.Forms.Label
    Friend WithEvents PriceValueLabel As System.Windows.Forms.Label
    Friend WithEvents UseCountLabel As System.Windows.Forms.Label
    Friend WithEvents LinkFullPathLabel As System.Windows.Forms.Label
    Friend WithEvents FileNameTitleLabel As System.Windows.Forms.Label
    Friend WithEvents ExtensionLabel As System.Windows.Forms.Label
    Friend WithEvents FileSizeValueLabel As System.Windows.Forms.Label
    Friend WithEvents FilePriceLabel As System.Windows.Forms.Label
    Friend WithEvents FileUpdatedTitleLabel As System.Windows.Forms.Label
    Friend WithEvents FileUpdatedValueLabel As System.Windows.Forms.Label
    Friend WithEvents FileCreatedTitleLabel As System.Windows.Forms.Label
    Friend WithEvents FileCreatedValueLabel As System.Windows.Forms.Label
    Friend WithEvents FileSizeTitleLabel As System.Windows.Forms.Label
    Friend WithEvents LinkPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents FilePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ShortNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ShortFullPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OptionsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FileNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExtensionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FullPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OpenShortcutFolderButton As System.Windows.Forms.Button
    Friend WithEvents OpenLinkFolderButton As System.Windows.Forms.Button
    Friend WithEvents AllowShortcutEditCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OverwriteShortcutButton As System.Windows.Forms.Button
    Friend WithEvents LinkFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents IconTextBox As System.Windows.Forms.TextBox
    Friend WithEvents IconLabel As System.Windows.Forms.Label
    Friend WithEvents IconFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MainPanel As System.Windows.Forms.Panel
    Friend WithEvents WorkFolderTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CommentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents WindowStyleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ShortcutKeyTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CommentLabel As System.Windows.Forms.Label
    Friend WithEvents ShortcutKeyLabel As System.Windows.Forms.Label
    Friend WithEvents WindowStyleLabel As System.Windows.Forms.Label
    Friend WithEvents WorkFolderLabel As System.Windows.Forms.Label
    Friend WithEvents WindowStyleComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents LimitLabel As System.Windows.Forms.Label
    Friend WithEvents ReservedKeyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents WinKeyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CapsKeyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ShiftKeyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AltKeyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CtrlKeyCheckBox As System.Windows.Forms.CheckBox
End Class
