<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseFileEntry
    Inherits TellaNex.Common.Forms.BaseForm

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtLicenseFilePath = New Smart.Common.ControlLibrary.TextBox
        Me.btnReference = New System.Windows.Forms.Button
        Me.lblLicenseFilePathTitle = New System.Windows.Forms.Label
        Me.lblMessage = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnEsc
        '
        Me.btnEsc.Text = "戻る" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Esc"
        '
        'btnF11
        '
        Me.btnF11.Text = "登録終了" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F11"
        '
        'lblFormTitle
        '
        Me.lblFormTitle.Text = "製品版ライセンス登録"
        '
        'txtLicenseFilePath
        '
        Me.txtLicenseFilePath.AllSelected = true
        Me.txtLicenseFilePath.Location = New System.Drawing.Point(342, 356)
        Me.txtLicenseFilePath.Name = "txtLicenseFilePath"
        Me.txtLicenseFilePath.Size = New System.Drawing.Size(369, 20)
        Me.txtLicenseFilePath.TabIndex = 1
        '
        'btnReference
        '
        Me.btnReference.Location = New System.Drawing.Point(717, 354)
        Me.btnReference.Name = "btnReference"
        Me.btnReference.Size = New System.Drawing.Size(75, 23)
        Me.btnReference.TabIndex = 2
        Me.btnReference.TabStop = false
        Me.btnReference.Text = "参照(&B)"
        Me.btnReference.UseVisualStyleBackColor = true
        '
        'lblLicenseFilePathTitle
        '
        Me.lblLicenseFilePathTitle.AutoSize = true
        Me.lblLicenseFilePathTitle.Location = New System.Drawing.Point(176, 360)
        Me.lblLicenseFilePathTitle.Name = "lblLicenseFilePathTitle"
        Me.lblLicenseFilePathTitle.Size = New System.Drawing.Size(161, 13)
        Me.lblLicenseFilePathTitle.TabIndex = 0
        Me.lblLicenseFilePathTitle.Text = "ライセンスファイルパス"
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = true
        Me.lblMessage.Font = New System.Drawing.Font("ＭＳ ゴシック", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.Blue
        Me.lblMessage.Location = New System.Drawing.Point(252, 198)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(514, 24)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.Text = "製品版ライセンスファイルを選択してください"
        '
        'LicenseFileEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 13!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.txtLicenseFilePath)
        Me.Controls.Add(Me.lblLicenseFilePathTitle)
        Me.Controls.Add(Me.btnReference)
        Me.Name = "LicenseFileEntry"
        Me.Text = ""
        Me.ttipDescription.SetToolTip(Me, "  ")
        Me.Controls.SetChildIndex(Me.btnReference, 0)
        Me.Controls.SetChildIndex(Me.lblLicenseFilePathTitle, 0)
        Me.Controls.SetChildIndex(Me.txtLicenseFilePath, 0)
        Me.Controls.SetChildIndex(Me.lblMessage, 0)
        Me.Controls.SetChildIndex(Me.btnEsc, 0)
        Me.Controls.SetChildIndex(Me.btnF1, 0)
        Me.Controls.SetChildIndex(Me.btnF2, 0)
        Me.Controls.SetChildIndex(Me.btnF3, 0)
        Me.Controls.SetChildIndex(Me.btnF4, 0)
        Me.Controls.SetChildIndex(Me.btnF5, 0)
        Me.Controls.SetChildIndex(Me.btnF6, 0)
        Me.Controls.SetChildIndex(Me.btnF7, 0)
        Me.Controls.SetChildIndex(Me.btnF8, 0)
        Me.Controls.SetChildIndex(Me.btnF9, 0)
        Me.Controls.SetChildIndex(Me.btnF10, 0)
        Me.Controls.SetChildIndex(Me.btnF11, 0)
        Me.Controls.SetChildIndex(Me.btnF12, 0)
        Me.Controls.SetChildIndex(Me.lblFormTitle, 0)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents txtLicenseFilePath As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents btnReference As System.Windows.Forms.Button
    Friend WithEvents lblLicenseFilePathTitle As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
End Class
