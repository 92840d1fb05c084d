<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Login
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
        Me.lblAccountTitle = New System.Windows.Forms.Label()
        Me.txtAccount = New Smart.Common.ControlLibrary.TextBox()
        Me.lblPasswordTitle = New System.Windows.Forms.Label()
        Me.txtPassword = New Smart.Common.ControlLibrary.TextBox()
        Me.SuspendLayout()
        '
        'btnEsc
        '
        Me.btnEsc.Text = "終了" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Esc"
        '
        'btnF1
        '
        Me.btnF1.Text = Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F1"
        '
        'btnF12
        '
        Me.btnF12.Text = "ログイン" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F12"
        '
        'lblFormTitle
        '
        Me.lblFormTitle.Text = "ログイン"
        '
        'lblAccountTitle
        '
        Me.lblAccountTitle.AutoSize = True
        Me.lblAccountTitle.Location = New System.Drawing.Point(329, 307)
        Me.lblAccountTitle.Name = "lblAccountTitle"
        Me.lblAccountTitle.Size = New System.Drawing.Size(77, 13)
        Me.lblAccountTitle.TabIndex = 0
        Me.lblAccountTitle.Text = "ユーザID"
        '
        'txtAccount
        '
        Me.txtAccount.AllSelected = True
        Me.txtAccount.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtAccount.Location = New System.Drawing.Point(461, 303)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.Size = New System.Drawing.Size(146, 20)
        Me.txtAccount.TabIndex = 1
        '
        'lblPasswordTitle
        '
        Me.lblPasswordTitle.AutoSize = True
        Me.lblPasswordTitle.Location = New System.Drawing.Point(329, 335)
        Me.lblPasswordTitle.Name = "lblPasswordTitle"
        Me.lblPasswordTitle.Size = New System.Drawing.Size(77, 13)
        Me.lblPasswordTitle.TabIndex = 0
        Me.lblPasswordTitle.Text = "パスワード"
        '
        'txtPassword
        '
        Me.txtPassword.AllSelected = True
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassword.Location = New System.Drawing.Point(461, 331)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(146, 20)
        Me.txtPassword.TabIndex = 2
        '
        'Login
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblPasswordTitle)
        Me.Controls.Add(Me.txtAccount)
        Me.Controls.Add(Me.lblAccountTitle)
        Me.Name = "Login"
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAccountTitle As System.Windows.Forms.Label
    Friend WithEvents txtAccount As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblPasswordTitle As System.Windows.Forms.Label
    Friend WithEvents txtPassword As Smart.Common.ControlLibrary.TextBox
End Class
