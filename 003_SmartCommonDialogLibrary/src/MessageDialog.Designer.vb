<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessageDialog
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.lblMessage = New System.Windows.Forms.Label
        Me.flpButtons = New System.Windows.Forms.FlowLayoutPanel
        Me.flpMessage = New System.Windows.Forms.FlowLayoutPanel
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpMessage.SuspendLayout()
        Me.SuspendLayout()
        '
        'picIcon
        '
        Me.picIcon.Location = New System.Drawing.Point(3, 3)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(33, 33)
        Me.picIcon.TabIndex = 2
        Me.picIcon.TabStop = False
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Location = New System.Drawing.Point(49, 3)
        Me.lblMessage.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.lblMessage.MaximumSize = New System.Drawing.Size(450, 0)
        Me.lblMessage.MinimumSize = New System.Drawing.Size(0, 33)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(439, 33)
        Me.lblMessage.TabIndex = 3
        Me.lblMessage.Text = "あいうえおあいうえおあいうえおあいうえおあいうえおあいうえおあいうえおあいうえおあいうえおあいうえお"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'flpButtons
        '
        Me.flpButtons.AutoSize = True
        Me.flpButtons.BackColor = System.Drawing.SystemColors.Control
        Me.flpButtons.Location = New System.Drawing.Point(15, 61)
        Me.flpButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.flpButtons.Name = "flpButtons"
        Me.flpButtons.Size = New System.Drawing.Size(50, 24)
        Me.flpButtons.TabIndex = 5
        '
        'flpMessage
        '
        Me.flpMessage.AutoSize = True
        Me.flpMessage.Controls.Add(Me.picIcon)
        Me.flpMessage.Controls.Add(Me.lblMessage)
        Me.flpMessage.Location = New System.Drawing.Point(12, 12)
        Me.flpMessage.Name = "flpMessage"
        Me.flpMessage.Size = New System.Drawing.Size(491, 39)
        Me.flpMessage.TabIndex = 6
        '
        'MessageBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(519, 118)
        Me.ControlBox = False
        Me.Controls.Add(Me.flpMessage)
        Me.Controls.Add(Me.flpButtons)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MessageBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " "
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpMessage.ResumeLayout(False)
        Me.flpMessage.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents flpButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents flpMessage As System.Windows.Forms.FlowLayoutPanel
End Class
