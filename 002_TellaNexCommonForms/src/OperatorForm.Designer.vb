<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OperatorForm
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
        Me.lblOperatorIDTitle = New System.Windows.Forms.Label()
        Me.lblOperatorID = New System.Windows.Forms.Label()
        Me.lblOperatorNameTitle = New System.Windows.Forms.Label()
        Me.txtOperatorName = New Smart.Common.ControlLibrary.TextBox()
        Me.lblAccountIDTitle = New System.Windows.Forms.Label()
        Me.txtAccountID = New Smart.Common.ControlLibrary.TextBox()
        Me.lblAccountPasswordTitle = New System.Windows.Forms.Label()
        Me.txtAccountPassword = New Smart.Common.ControlLibrary.TextBox()
        Me.lblAuthorityTitle = New System.Windows.Forms.Label()
        Me.txtAuthority = New Smart.Common.ControlLibrary.TextBox()
        Me.SuspendLayout()
        '
        'btnEsc
        '
        Me.btnEsc.Text = "戻る" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Esc"
        '
        'btnF3
        '
        Me.btnF3.Text = "新規" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F3"
        '
        'btnF6
        '
        Me.btnF6.Text = "前へ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F6"
        '
        'btnF7
        '
        Me.btnF7.Text = "次へ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F7"
        '
        'btnF8
        '
        Me.btnF8.Text = "削除" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F8"
        '
        'btnF12
        '
        Me.btnF12.Text = "登録" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F12"
        '
        'lblFormTitle
        '
        Me.lblFormTitle.Text = "操作者追加削除"
        '
        'lblOperatorIDTitle
        '
        Me.lblOperatorIDTitle.AutoSize = True
        Me.lblOperatorIDTitle.Location = New System.Drawing.Point(250, 184)
        Me.lblOperatorIDTitle.Name = "lblOperatorIDTitle"
        Me.lblOperatorIDTitle.Size = New System.Drawing.Size(77, 13)
        Me.lblOperatorIDTitle.TabIndex = 0
        Me.lblOperatorIDTitle.Text = "操作者ＩＤ"
        '
        'lblOperatorID
        '
        Me.lblOperatorID.Location = New System.Drawing.Point(420, 180)
        Me.lblOperatorID.Name = "lblOperatorID"
        Me.lblOperatorID.Size = New System.Drawing.Size(100, 20)
        Me.lblOperatorID.TabIndex = 1
        Me.lblOperatorID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        '
        'lblOperatorNameTitle
        '
        Me.lblOperatorNameTitle.AutoSize = True
        Me.lblOperatorNameTitle.Location = New System.Drawing.Point(250, 214)
        Me.lblOperatorNameTitle.Name = "lblOperatorNameTitle"
        Me.lblOperatorNameTitle.Size = New System.Drawing.Size(77, 13)
        Me.lblOperatorNameTitle.TabIndex = 0
        Me.lblOperatorNameTitle.Text = "名称"
        '
        'txtOperatorName
        '
        Me.txtOperatorName.Location = New System.Drawing.Point(420, 210)
        Me.txtOperatorName.Name = "txtOperatorName"
        Me.txtOperatorName.Size = New System.Drawing.Size(290, 20)
        Me.txtOperatorName.TabIndex = 2
        Me.txtOperatorName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        '
        'lblAccountIDTitle
        '
        Me.lblAccountIDTitle.AutoSize = True
        Me.lblAccountIDTitle.Location = New System.Drawing.Point(250, 244)
        Me.lblAccountIDTitle.Name = "lblAccountIDTitle"
        Me.lblAccountIDTitle.Size = New System.Drawing.Size(77, 13)
        Me.lblAccountIDTitle.TabIndex = 0
        Me.lblAccountIDTitle.Text = "ログインＩＤ"
        '
        'txtAccountID
        '
        Me.txtAccountID.Location = New System.Drawing.Point(420, 240)
        Me.txtAccountID.Name = "txtAccountID"
        Me.txtAccountID.Size = New System.Drawing.Size(160, 20)
        Me.txtAccountID.TabIndex = 3
        Me.txtAccountID.ImeMode = System.Windows.Forms.ImeMode.Disable
        '
        'lblAccountPasswordTitle
        '
        Me.lblAccountPasswordTitle.AutoSize = True
        Me.lblAccountPasswordTitle.Location = New System.Drawing.Point(250, 274)
        Me.lblAccountPasswordTitle.Name = "lblAccountPasswordTitle"
        Me.lblAccountPasswordTitle.Size = New System.Drawing.Size(77, 13)
        Me.lblAccountPasswordTitle.TabIndex = 0
        Me.lblAccountPasswordTitle.Text = "パスワード"
        '
        'txtAccountPassword
        '
        Me.txtAccountPassword.Location = New System.Drawing.Point(420, 270)
        Me.txtAccountPassword.Name = "txtAccountPassword"
        Me.txtAccountPassword.Size = New System.Drawing.Size(160, 20)
        Me.txtAccountPassword.TabIndex = 4
        Me.txtAccountPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtAccountPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'lblAuthorityTitle
        '
        Me.lblAuthorityTitle.AutoSize = True
        Me.lblAuthorityTitle.Location = New System.Drawing.Point(250, 304)
        Me.lblAuthorityTitle.Name = "lblAuthorityTitle"
        Me.lblAuthorityTitle.Size = New System.Drawing.Size(77, 13)
        Me.lblAuthorityTitle.TabIndex = 0
        Me.lblAuthorityTitle.Text = "権限"
        '
        'txtAuthority
        '
        Me.txtAuthority.Location = New System.Drawing.Point(420, 300)
        Me.txtAuthority.Name = "txtAuthority"
        Me.txtAuthority.Size = New System.Drawing.Size(30, 20)
        Me.txtAuthority.TabIndex = 5
        Me.txtAuthority.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtAuthority.MaxLength = 1
        '
        'OperatorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.lblOperatorIDTitle)
        Me.Controls.Add(Me.lblOperatorID)
        Me.Controls.Add(Me.lblOperatorNameTitle)
        Me.Controls.Add(Me.txtOperatorName)
        Me.Controls.Add(Me.lblAccountIDTitle)
        Me.Controls.Add(Me.txtAccountID)
        Me.Controls.Add(Me.lblAccountPasswordTitle)
        Me.Controls.Add(Me.txtAccountPassword)
        Me.Controls.Add(Me.lblAuthorityTitle)
        Me.Controls.Add(Me.txtAuthority)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "OperatorForm"
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblOperatorIDTitle As System.Windows.Forms.Label
    Friend WithEvents lblOperatorID As System.Windows.Forms.Label
    Friend WithEvents lblOperatorNameTitle As System.Windows.Forms.Label
    Friend WithEvents txtOperatorName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblAccountIDTitle As System.Windows.Forms.Label
    Friend WithEvents txtAccountID As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblAccountPasswordTitle As System.Windows.Forms.Label
    Friend WithEvents txtAccountPassword As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblAuthorityTitle As System.Windows.Forms.Label
    Friend WithEvents txtAuthority As Smart.Common.ControlLibrary.TextBox
End Class
