<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConnectInfoInput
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
        Me.lblDataBaseTypeTitle = New System.Windows.Forms.Label()
        Me.txtUserID = New Smart.Common.ControlLibrary.TextBox()
        Me.txtServerName = New Smart.Common.ControlLibrary.TextBox()
        Me.txtPassword = New Smart.Common.ControlLibrary.TextBox()
        Me.lblServerNameTitle = New System.Windows.Forms.Label()
        Me.lblDataBaseNameTitle = New System.Windows.Forms.Label()
        Me.lblUserIDTitle = New System.Windows.Forms.Label()
        Me.lblPasswordTitle = New System.Windows.Forms.Label()
        Me.txtDataBaseName = New Smart.Common.ControlLibrary.TextBox()
        Me.flpAttestation = New System.Windows.Forms.FlowLayoutPanel()
        Me.rboWindowsAttestation = New Smart.Common.ControlLibrary.RadioButton()
        Me.rboSqlServerAttestation = New Smart.Common.ControlLibrary.RadioButton()
        Me.lblAttestationTypeTitle = New System.Windows.Forms.Label()
        Me.pnlSqlServerAttestation = New System.Windows.Forms.Panel()
        Me.txtDataBaseType = New Smart.Common.ControlLibrary.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.flpAttestation.SuspendLayout()
        Me.pnlSqlServerAttestation.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnEsc
        '
        Me.btnEsc.Text = "終了" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Esc"
        Me.ttipDescription.SetToolTip(Me.btnEsc, "プログラムを終了します。")
        '
        'btnF1
        '
        Me.btnF1.Text = Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F1"
        '
        'btnF11
        '
        Me.btnF11.Text = "登録終了" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F11"
        '
        'btnF12
        '
        Me.btnF12.Text = Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F12"
        '
        'btnF5
        '
        Me.btnF5.Text = "接続確認" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F5"
        '
        'lblFormTitle
        '
        Me.lblFormTitle.Text = "データベース接続設定"
        '
        'lblDataBaseTypeTitle
        '
        Me.lblDataBaseTypeTitle.AutoSize = True
        Me.lblDataBaseTypeTitle.Location = New System.Drawing.Point(329, 278)
        Me.lblDataBaseTypeTitle.Name = "lblDataBaseTypeTitle"
        Me.lblDataBaseTypeTitle.Size = New System.Drawing.Size(119, 13)
        Me.lblDataBaseTypeTitle.TabIndex = 0
        Me.lblDataBaseTypeTitle.Text = "データベース種類"
        Me.lblDataBaseTypeTitle.Visible = False
        '
        'txtUserID
        '
        Me.txtUserID.AllSelected = True
        Me.txtUserID.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtUserID.Location = New System.Drawing.Point(135, 3)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(146, 20)
        Me.txtUserID.TabIndex = 1
        Me.txtUserID.Text = "xxxxxxxxxOxxxxxxxxxO"
        '
        'txtServerName
        '
        Me.txtServerName.AllSelected = True
        Me.txtServerName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtServerName.Location = New System.Drawing.Point(461, 303)
        Me.txtServerName.Name = "txtServerName"
        Me.txtServerName.Size = New System.Drawing.Size(146, 20)
        Me.txtServerName.TabIndex = 2
        Me.txtServerName.Text = "xxxxxxxxxOxxxxxxxxxO"
        '
        'txtPassword
        '
        Me.txtPassword.AllSelected = True
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassword.Location = New System.Drawing.Point(135, 31)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(146, 20)
        Me.txtPassword.TabIndex = 2
        Me.txtPassword.Text = "xxxxxxxxxOxxxxxxxxxO"
        '
        'lblServerNameTitle
        '
        Me.lblServerNameTitle.AutoSize = True
        Me.lblServerNameTitle.Location = New System.Drawing.Point(329, 307)
        Me.lblServerNameTitle.Name = "lblServerNameTitle"
        Me.lblServerNameTitle.Size = New System.Drawing.Size(77, 13)
        Me.lblServerNameTitle.TabIndex = 0
        Me.lblServerNameTitle.Text = "サーバー名"
        '
        'lblDataBaseNameTitle
        '
        Me.lblDataBaseNameTitle.AutoSize = True
        Me.lblDataBaseNameTitle.Location = New System.Drawing.Point(329, 335)
        Me.lblDataBaseNameTitle.Name = "lblDataBaseNameTitle"
        Me.lblDataBaseNameTitle.Size = New System.Drawing.Size(105, 13)
        Me.lblDataBaseNameTitle.TabIndex = 0
        Me.lblDataBaseNameTitle.Text = "データベース名"
        '
        'lblUserIDTitle
        '
        Me.lblUserIDTitle.AutoSize = True
        Me.lblUserIDTitle.Location = New System.Drawing.Point(3, 7)
        Me.lblUserIDTitle.Name = "lblUserIDTitle"
        Me.lblUserIDTitle.Size = New System.Drawing.Size(77, 13)
        Me.lblUserIDTitle.TabIndex = 0
        Me.lblUserIDTitle.Text = "ユーザーID"
        '
        'lblPasswordTitle
        '
        Me.lblPasswordTitle.AutoSize = True
        Me.lblPasswordTitle.Location = New System.Drawing.Point(3, 35)
        Me.lblPasswordTitle.Name = "lblPasswordTitle"
        Me.lblPasswordTitle.Size = New System.Drawing.Size(77, 13)
        Me.lblPasswordTitle.TabIndex = 0
        Me.lblPasswordTitle.Text = "パスワード"
        '
        'txtDataBaseName
        '
        Me.txtDataBaseName.AllSelected = True
        Me.txtDataBaseName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDataBaseName.Location = New System.Drawing.Point(461, 331)
        Me.txtDataBaseName.Name = "txtDataBaseName"
        Me.txtDataBaseName.Size = New System.Drawing.Size(146, 20)
        Me.txtDataBaseName.TabIndex = 3
        Me.txtDataBaseName.Text = "xxxxxxxxxOxxxxxxxxxO"
        '
        'flpAttestation
        '
        Me.flpAttestation.Controls.Add(Me.rboWindowsAttestation)
        Me.flpAttestation.Controls.Add(Me.rboSqlServerAttestation)
        Me.flpAttestation.Location = New System.Drawing.Point(461, 359)
        Me.flpAttestation.Name = "flpAttestation"
        Me.flpAttestation.Size = New System.Drawing.Size(275, 25)
        Me.flpAttestation.TabIndex = 4
        '
        'rboWindowsAttestation
        '
        Me.rboWindowsAttestation.AutoSize = True
        Me.rboWindowsAttestation.Location = New System.Drawing.Point(3, 3)
        Me.rboWindowsAttestation.Name = "rboWindowsAttestation"
        Me.rboWindowsAttestation.Size = New System.Drawing.Size(102, 17)
        Me.rboWindowsAttestation.TabIndex = 0
        Me.rboWindowsAttestation.Text = "Windows認証"
        Me.rboWindowsAttestation.UseVisualStyleBackColor = True
        '
        'rboSqlServerAttestation
        '
        Me.rboSqlServerAttestation.AutoSize = True
        Me.rboSqlServerAttestation.Location = New System.Drawing.Point(111, 3)
        Me.rboSqlServerAttestation.Name = "rboSqlServerAttestation"
        Me.rboSqlServerAttestation.Size = New System.Drawing.Size(130, 17)
        Me.rboSqlServerAttestation.TabIndex = 1
        Me.rboSqlServerAttestation.Text = "SQL Server 認証"
        Me.rboSqlServerAttestation.UseVisualStyleBackColor = True
        '
        'lblAttestationTypeTitle
        '
        Me.lblAttestationTypeTitle.AutoSize = True
        Me.lblAttestationTypeTitle.Location = New System.Drawing.Point(329, 365)
        Me.lblAttestationTypeTitle.Name = "lblAttestationTypeTitle"
        Me.lblAttestationTypeTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblAttestationTypeTitle.TabIndex = 0
        Me.lblAttestationTypeTitle.Text = "認証方法"
        '
        'pnlSqlServerAttestation
        '
        Me.pnlSqlServerAttestation.Controls.Add(Me.lblUserIDTitle)
        Me.pnlSqlServerAttestation.Controls.Add(Me.lblPasswordTitle)
        Me.pnlSqlServerAttestation.Controls.Add(Me.txtPassword)
        Me.pnlSqlServerAttestation.Controls.Add(Me.txtUserID)
        Me.pnlSqlServerAttestation.Location = New System.Drawing.Point(326, 387)
        Me.pnlSqlServerAttestation.Name = "pnlSqlServerAttestation"
        Me.pnlSqlServerAttestation.Size = New System.Drawing.Size(294, 56)
        Me.pnlSqlServerAttestation.TabIndex = 5
        Me.pnlSqlServerAttestation.Visible = False
        '
        'txtDataBaseType
        '
        Me.txtDataBaseType.AllSelected = True
        Me.txtDataBaseType.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDataBaseType.Location = New System.Drawing.Point(461, 275)
        Me.txtDataBaseType.Name = "txtDataBaseType"
        Me.txtDataBaseType.ReadOnly = True
        Me.txtDataBaseType.Size = New System.Drawing.Size(146, 20)
        Me.txtDataBaseType.TabIndex = 1
        Me.txtDataBaseType.TabStop = False
        Me.txtDataBaseType.Text = "xxxxxxxxxOxxxxxxxxxO"
        Me.txtDataBaseType.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Blue
        Me.lblTitle.Location = New System.Drawing.Point(209, 169)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(600, 54)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "データベースへの接続が確認できませんでした" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "接続情報を修正してください"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BackgroundWorker1
        '
        '
        'ConnectInfoInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.txtDataBaseType)
        Me.Controls.Add(Me.pnlSqlServerAttestation)
        Me.Controls.Add(Me.flpAttestation)
        Me.Controls.Add(Me.txtDataBaseName)
        Me.Controls.Add(Me.txtServerName)
        Me.Controls.Add(Me.lblAttestationTypeTitle)
        Me.Controls.Add(Me.lblDataBaseNameTitle)
        Me.Controls.Add(Me.lblServerNameTitle)
        Me.Controls.Add(Me.lblDataBaseTypeTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "ConnectInfoInput"
        Me.Text = ""
        Me.ttipDescription.SetToolTip(Me, "  ")
        Me.Controls.SetChildIndex(Me.lblTitle, 0)
        Me.Controls.SetChildIndex(Me.lblDataBaseTypeTitle, 0)
        Me.Controls.SetChildIndex(Me.lblServerNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblDataBaseNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblAttestationTypeTitle, 0)
        Me.Controls.SetChildIndex(Me.txtServerName, 0)
        Me.Controls.SetChildIndex(Me.txtDataBaseName, 0)
        Me.Controls.SetChildIndex(Me.flpAttestation, 0)
        Me.Controls.SetChildIndex(Me.pnlSqlServerAttestation, 0)
        Me.Controls.SetChildIndex(Me.txtDataBaseType, 0)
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
        Me.flpAttestation.ResumeLayout(False)
        Me.flpAttestation.PerformLayout()
        Me.pnlSqlServerAttestation.ResumeLayout(False)
        Me.pnlSqlServerAttestation.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDataBaseTypeTitle As System.Windows.Forms.Label
    Friend WithEvents txtUserID As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtServerName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtPassword As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblServerNameTitle As System.Windows.Forms.Label
    Friend WithEvents lblDataBaseNameTitle As System.Windows.Forms.Label
    Friend WithEvents lblUserIDTitle As System.Windows.Forms.Label
    Friend WithEvents lblPasswordTitle As System.Windows.Forms.Label
    Friend WithEvents txtDataBaseName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents flpAttestation As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblAttestationTypeTitle As System.Windows.Forms.Label
    Friend WithEvents pnlSqlServerAttestation As System.Windows.Forms.Panel
    Friend WithEvents rboWindowsAttestation As Smart.Common.ControlLibrary.RadioButton
    Friend WithEvents rboSqlServerAttestation As Smart.Common.ControlLibrary.RadioButton
    Friend WithEvents txtDataBaseType As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
End Class
