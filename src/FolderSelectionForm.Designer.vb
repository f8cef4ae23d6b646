<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FolderSelectionForm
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.FolderList = New System.Windows.Forms.CheckedListBox

        Me.CancelButton = New System.Windows.Forms.Button
        Me.ConfirmButton = New System.Windows.Forms.Button
        Me.HintLabel = New System.Windows.Forms.Label
        Me.SelectAllCheckBox = New System.Windows.Forms.CheckBox
        Me.ClearAllCheckBox = New System.Windows.Forms.CheckBox
        Me.IconScanCheckBox = New System.Windows.Forms.CheckBox
        Me.RefreshTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'FolderList
        '
        Me.FolderList.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FolderList.FormattingEnabled = True
        Me.FolderList.Location = New System.Drawing.Point(16, 32)
        Me.FolderList.Name = "CheckedListBox1"
        Me.FolderList.Size = New System.Drawing.Size(408, 224)
        Me.FolderList.TabIndex = 0
        '
        'CancelButton
        '
        Me.CancelButton.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CancelButton.Location = New System.Drawing.Point(224, 328)
        Me.CancelButton.Name = "Button実行しないで終了"
        Me.CancelButton.Size = New System.Drawing.Size(200, 40)
        Me.CancelButton.TabIndex = 1
        Me.CancelButton.Text = "実行しないで終了"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'ConfirmButton
        '
        Me.ConfirmButton.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ConfirmButton.Location = New System.Drawing.Point(16, 328)
        Me.ConfirmButton.Name = "Buttonフォルダ決定して続行"
        Me.ConfirmButton.Size = New System.Drawing.Size(200, 40)
        Me.ConfirmButton.TabIndex = 2
        Me.ConfirmButton.Text = "フォルダ決定して続行"
        Me.ConfirmButton.UseVisualStyleBackColor = True
        '
        'Label大きさ文字
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HintLabel.Location = New System.Drawing.Point(16, 272)
        Me.HintLabel.Name = "Label簡易説明"
        Me.HintLabel.Size = New System.Drawing.Size(410, 42)
        Me.HintLabel.TabIndex = 3
        Me.HintLabel.Text = "検索したい項目にチェックを入れて下さい." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "チェック項目が多いと検索に時間がかかります"
        '
        'SelectAllCheckBox
        '
        Me.SelectAllCheckBox.AutoSize = True
        Me.SelectAllCheckBox.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SelectAllCheckBox.Location = New System.Drawing.Point(272, 8)
        Me.SelectAllCheckBox.Name = "CheckBox全選択"
        Me.SelectAllCheckBox.Size = New System.Drawing.Size(75, 20)
        Me.SelectAllCheckBox.TabIndex = 4
        Me.SelectAllCheckBox.Text = "全選択"
        Me.SelectAllCheckBox.UseVisualStyleBackColor = True
        '
        'ClearAllCheckBox
        '
        Me.ClearAllCheckBox.AutoSize = True
        Me.ClearAllCheckBox.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ClearAllCheckBox.Location = New System.Drawing.Point(360, 8)
        Me.ClearAllCheckBox.Name = "CheckBox全解除"
        Me.ClearAllCheckBox.Size = New System.Drawing.Size(75, 20)
        Me.ClearAllCheckBox.TabIndex = 5
        Me.ClearAllCheckBox.Text = "全解除"
        Me.ClearAllCheckBox.UseVisualStyleBackColor = True
        '
        'IconScanCheckBox
        '
        Me.IconScanCheckBox.AutoSize = True
        Me.IconScanCheckBox.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IconScanCheckBox.Location = New System.Drawing.Point(16, 8)
        Me.IconScanCheckBox.Name = "CheckBoxアイコン調査"
        Me.IconScanCheckBox.Size = New System.Drawing.Size(106, 20)
        Me.IconScanCheckBox.TabIndex = 6
        Me.IconScanCheckBox.Text = "アイコン調査"
        Me.IconScanCheckBox.UseVisualStyleBackColor = True
        '
        'RefreshTimer
        '
        Me.RefreshTimer.Interval = 500
        '
        'Formルート
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 385)
        Me.ControlBox = False
        Me.Controls.Add(Me.IconScanCheckBox)
        Me.Controls.Add(Me.ClearAllCheckBox)
        Me.Controls.Add(Me.SelectAllCheckBox)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.ConfirmButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.FolderList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Formルート"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "フォルダ選択"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderList As System.Windows.Forms.CheckedListBox
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents ConfirmButton As System.Windows.Forms.Button
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents SelectAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ClearAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents IconScanCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents RefreshTimer As System.Windows.Forms.Timer
End Class
