<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProgressForm

    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
        Me.TickTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MessageLabel = New System.Windows.Forms.Label
        Me.CloseButton = New System.Windows.Forms.Button
        Me.TimeLabel = New System.Windows.Forms.Label
        Me.ProgressPicture = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'TimerP
        '
        Me.TickTimer.Interval = 1000
        '
        'Label1
        '
        Me.MessageLabel.Location = New System.Drawing.Point(0, 0)
        Me.MessageLabel.Name = "Label1"
        Me.MessageLabel.Size = New System.Drawing.Size(352, 72)
        Me.MessageLabel.TabIndex = 0
        Me.MessageLabel.Text = "まだ何もやってせえへん" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "おおきに"
        '
        'Button1
        '
        Me.CloseButton.BackColor = System.Drawing.Color.Red
        Me.CloseButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.Yellow
        Me.CloseButton.Location = New System.Drawing.Point(256, 56)
        Me.CloseButton.Name = "Button1"
        Me.CloseButton.Size = New System.Drawing.Size(96, 32)
        Me.CloseButton.TabIndex = 1
        Me.CloseButton.Text = "×　強制終了"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'LabelTime
        '
        Me.TimeLabel.AutoSize = True
        Me.TimeLabel.Location = New System.Drawing.Point(8, 72)
        Me.TimeLabel.Name = "LabelTime"
        Me.TimeLabel.Size = New System.Drawing.Size(38, 12)
        Me.TimeLabel.TabIndex = 2
        Me.TimeLabel.Text = "Label2"
        '
        'ProgressPicture
        '
        Me.ProgressPicture.Location = New System.Drawing.Point(64, 72)
        Me.ProgressPicture.Name = "ProgressPicture"
        Me.ProgressPicture.Size = New System.Drawing.Size(176, 16)
        Me.ProgressPicture.TabIndex = 3
        Me.ProgressPicture.TabStop = False
        '
        'FormPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(353, 89)
        Me.ControlBox = False
        Me.Controls.Add(Me.ProgressPicture)
        Me.Controls.Add(Me.TimeLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.MessageLabel)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(369, 180)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(369, 126)
        Me.Name = "FormPrint"
        Me.ShowInTaskbar = False
        Me.Text = "ファイル読込中"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TickTimer As System.Windows.Forms.Timer
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents TimeLabel As System.Windows.Forms.Label
    Friend WithEvents ProgressPicture As System.Windows.Forms.PictureBox

End Class
