<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PasswordChange
    Inherits TellaNex.Common.Forms.BaseForm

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
        Me.lblNowPasswordTitle = New System.Windows.Forms.Label()
        Me.txtNowPassword = New Smart.Common.ControlLibrary.TextBox()
        Me.lblNewPasswordTitle = New System.Windows.Forms.Label()
        Me.txtNewPassword = New Smart.Common.ControlLibrary.TextBox()
        Me.lblConfirmPasswordTitle = New System.Windows.Forms.Label()
        Me.txtConfirmPassword = New Smart.Common.ControlLibrary.TextBox()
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
        Me.lblFormTitle.Text = "パスワード変更"
        '
        'lblNowPasswordTitle
        '
        Me.lblNowPasswordTitle.AutoSize = True
        Me.lblNowPasswordTitle.Location = New System.Drawing.Point(250, 184)
        Me.lblNowPasswordTitle.Name = "lblNowPasswordTitle"
        Me.lblNowPasswordTitle.Size = New System.Drawing.Size(77, 13)
        Me.lblNowPasswordTitle.TabIndex = 0
        Me.lblNowPasswordTitle.Text = "現在のパスワード"
        '
        'txtNowPassword
        '
        Me.txtNowPassword.Location = New System.Drawing.Point(420, 180)
        Me.txtNowPassword.Name = "txtNowPassword"
        Me.txtNowPassword.Size = New System.Drawing.Size(160, 20)
        Me.txtNowPassword.TabIndex = 1
        Me.txtNowPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNowPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'lblNewPasswordTitle
        '
        Me.lblNewPasswordTitle.AutoSize = True
        Me.lblNewPasswordTitle.Location = New System.Drawing.Point(250, 214)
        Me.lblNewPasswordTitle.Name = "lblNewPasswordTitle"
        Me.lblNewPasswordTitle.Size = New System.Drawing.Size(77, 13)
        Me.lblNewPasswordTitle.TabIndex = 0
        Me.lblNewPasswordTitle.Text = "新しいパスワード"
        '
        'txtNewPassword
        '
        Me.txtNewPassword.Location = New System.Drawing.Point(420, 210)
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.Size = New System.Drawing.Size(160, 20)
        Me.txtNewPassword.TabIndex = 2
        Me.txtNewPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'lblConfirmPasswordTitle
        '
        Me.lblConfirmPasswordTitle.AutoSize = True
        Me.lblConfirmPasswordTitle.Location = New System.Drawing.Point(250, 244)
        Me.lblConfirmPasswordTitle.Name = "lblConfirmPasswordTitle"
        Me.lblConfirmPasswordTitle.Size = New System.Drawing.Size(77, 13)
        Me.lblConfirmPasswordTitle.TabIndex = 0
        Me.lblConfirmPasswordTitle.Text = "新しいパスワード(確認)"
        '
        'txtConfirmPassword
        '
        Me.txtConfirmPassword.Location = New System.Drawing.Point(420, 240)
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.Size = New System.Drawing.Size(160, 20)
        Me.txtConfirmPassword.TabIndex = 3
        Me.txtConfirmPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtConfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'PasswordChange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.lblNowPasswordTitle)
        Me.Controls.Add(Me.txtNowPassword)
        Me.Controls.Add(Me.lblNewPasswordTitle)
        Me.Controls.Add(Me.txtNewPassword)
        Me.Controls.Add(Me.lblConfirmPasswordTitle)
        Me.Controls.Add(Me.txtConfirmPassword)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "PasswordChange"
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNowPasswordTitle As System.Windows.Forms.Label
    Friend WithEvents txtNowPassword As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblNewPasswordTitle As System.Windows.Forms.Label
    Friend WithEvents txtNewPassword As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblConfirmPasswordTitle As System.Windows.Forms.Label
    Friend WithEvents txtConfirmPassword As Smart.Common.ControlLibrary.TextBox
End Class
