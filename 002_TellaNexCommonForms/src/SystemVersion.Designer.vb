<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SystemVersion
    Inherits Smart.Common.InheritFormLibrary.BaseForm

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
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblLicenseTargetTitle = New System.Windows.Forms.Label()
        Me.lblTimeLimitTitle = New System.Windows.Forms.Label()
        Me.lblTimeLimit = New System.Windows.Forms.Label()
        Me.lblLicenseMark = New System.Windows.Forms.Label()
        Me.grpLicenseInfo = New System.Windows.Forms.GroupBox()
        Me.lblErrorCode = New System.Windows.Forms.Label()
        Me.lblError = New System.Windows.Forms.Label()
        Me.lblLicenser = New System.Windows.Forms.Label()
        Me.lblLicenseNo = New System.Windows.Forms.Label()
        Me.lblLicenseNoTitle = New System.Windows.Forms.Label()
        Me.lblFormTitle = New System.Windows.Forms.Label()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.lblProductName2 = New System.Windows.Forms.Label()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLicenseInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(12, 37)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(73, 66)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogo.TabIndex = 0
        Me.picLogo.TabStop = False
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(271, 116)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(151, 19)
        Me.lblVersion.TabIndex = 0
        Me.lblVersion.Text = "Ver. 2007.01.02"
        '
        'lblCopyright
        '
        Me.lblCopyright.AutoSize = True
        Me.lblCopyright.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyright.Location = New System.Drawing.Point(17, 336)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(329, 16)
        Me.lblCopyright.TabIndex = 0
        Me.lblCopyright.Text = "Copyright (C)  2007  Contoso Systems. All rights reserved."
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(352, 331)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 27)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblLicenseTargetTitle
        '
        Me.lblLicenseTargetTitle.AutoSize = True
        Me.lblLicenseTargetTitle.Location = New System.Drawing.Point(6, 23)
        Me.lblLicenseTargetTitle.Name = "lblLicenseTargetTitle"
        Me.lblLicenseTargetTitle.Size = New System.Drawing.Size(113, 15)
        Me.lblLicenseTargetTitle.TabIndex = 0
        Me.lblLicenseTargetTitle.Text = "ライセンス先 ： "
        '
        'lblTimeLimitTitle
        '
        Me.lblTimeLimitTitle.AutoSize = True
        Me.lblTimeLimitTitle.Location = New System.Drawing.Point(6, 75)
        Me.lblTimeLimitTitle.Name = "lblTimeLimitTitle"
        Me.lblTimeLimitTitle.Size = New System.Drawing.Size(92, 15)
        Me.lblTimeLimitTitle.TabIndex = 0
        Me.lblTimeLimitTitle.Text = "有効期間 ： "
        '
        'lblTimeLimit
        '
        Me.lblTimeLimit.AutoSize = True
        Me.lblTimeLimit.Location = New System.Drawing.Point(138, 77)
        Me.lblTimeLimit.Name = "lblTimeLimit"
        Me.lblTimeLimit.Size = New System.Drawing.Size(39, 15)
        Me.lblTimeLimit.TabIndex = 0
        Me.lblTimeLimit.Text = "期間"
        '
        'lblLicenseMark
        '
        Me.lblLicenseMark.AutoSize = True
        Me.lblLicenseMark.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicenseMark.Location = New System.Drawing.Point(11, 116)
        Me.lblLicenseMark.Name = "lblLicenseMark"
        Me.lblLicenseMark.Size = New System.Drawing.Size(83, 19)
        Me.lblLicenseMark.TabIndex = 0
        Me.lblLicenseMark.Text = "(試用版)"
        '
        'grpLicenseInfo
        '
        Me.grpLicenseInfo.Controls.Add(Me.lblErrorCode)
        Me.grpLicenseInfo.Controls.Add(Me.lblError)
        Me.grpLicenseInfo.Controls.Add(Me.lblLicenser)
        Me.grpLicenseInfo.Controls.Add(Me.lblLicenseNo)
        Me.grpLicenseInfo.Controls.Add(Me.lblLicenseNoTitle)
        Me.grpLicenseInfo.Controls.Add(Me.lblTimeLimit)
        Me.grpLicenseInfo.Controls.Add(Me.lblLicenseTargetTitle)
        Me.grpLicenseInfo.Controls.Add(Me.lblTimeLimitTitle)
        Me.grpLicenseInfo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grpLicenseInfo.Location = New System.Drawing.Point(15, 222)
        Me.grpLicenseInfo.Name = "grpLicenseInfo"
        Me.grpLicenseInfo.Size = New System.Drawing.Size(407, 103)
        Me.grpLicenseInfo.TabIndex = 0
        Me.grpLicenseInfo.TabStop = False
        Me.grpLicenseInfo.Text = "ライセンス情報"
        '
        'lblErrorCode
        '
        Me.lblErrorCode.AutoSize = True
        Me.lblErrorCode.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblErrorCode.ForeColor = System.Drawing.Color.Red
        Me.lblErrorCode.Location = New System.Drawing.Point(248, 76)
        Me.lblErrorCode.Name = "lblErrorCode"
        Me.lblErrorCode.Size = New System.Drawing.Size(141, 15)
        Me.lblErrorCode.TabIndex = 0
        Me.lblErrorCode.Text = "(ErrorCode:10000)"
        Me.lblErrorCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblErrorCode.Visible = False
        '
        'lblError
        '
        Me.lblError.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblError.ForeColor = System.Drawing.Color.Red
        Me.lblError.Location = New System.Drawing.Point(134, 17)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(255, 59)
        Me.lblError.TabIndex = 0
        Me.lblError.Text = "ライセンス認証に失敗しました!!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ライ" & _
            "センス発行元にお問い合わせください"
        Me.lblError.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblError.Visible = False
        '
        'lblLicenser
        '
        Me.lblLicenser.AutoSize = True
        Me.lblLicenser.Location = New System.Drawing.Point(138, 25)
        Me.lblLicenser.Name = "lblLicenser"
        Me.lblLicenser.Size = New System.Drawing.Size(92, 15)
        Me.lblLicenser.TabIndex = 0
        Me.lblLicenser.Text = "ライセンサー"
        '
        'lblLicenseNo
        '
        Me.lblLicenseNo.AutoSize = True
        Me.lblLicenseNo.Location = New System.Drawing.Point(138, 51)
        Me.lblLicenseNo.Name = "lblLicenseNo"
        Me.lblLicenseNo.Size = New System.Drawing.Size(30, 15)
        Me.lblLicenseNo.TabIndex = 0
        Me.lblLicenseNo.Text = "Ｎｏ"
        '
        'lblLicenseNoTitle
        '
        Me.lblLicenseNoTitle.AutoSize = True
        Me.lblLicenseNoTitle.Location = New System.Drawing.Point(6, 49)
        Me.lblLicenseNoTitle.Name = "lblLicenseNoTitle"
        Me.lblLicenseNoTitle.Size = New System.Drawing.Size(129, 15)
        Me.lblLicenseNoTitle.TabIndex = 0
        Me.lblLicenseNoTitle.Text = "ライセンス番号 ： "
        '
        'lblFormTitle
        '
        Me.lblFormTitle.BackColor = System.Drawing.Color.LightBlue
        Me.lblFormTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFormTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFormTitle.ForeColor = System.Drawing.Color.White
        Me.lblFormTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblFormTitle.Name = "lblFormTitle"
        Me.lblFormTitle.Size = New System.Drawing.Size(439, 23)
        Me.lblFormTitle.TabIndex = 0
        Me.lblFormTitle.Text = "バージョン情報"
        Me.lblFormTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProductName
        '
        Me.lblProductName.AutoSize = True
        Me.lblProductName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductName.Location = New System.Drawing.Point(100, 45)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(162, 19)
        Me.lblProductName.TabIndex = 0
        Me.lblProductName.Text = "会計ソリューション"
        Me.lblProductName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDescription
        '
        Me.txtDescription.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(15, 138)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(407, 84)
        Me.txtDescription.TabIndex = 0
        Me.txtDescription.TabStop = False
        Me.txtDescription.Text = "この製品は、日本国著作権法および国際条約により保護されています。この製品の全部または一部を" & _
            "無断で複製したり、無断で複製物を頒布すると、著作権の侵害となりますのでご注意ください。"
        '
        'lblProductName2
        '
        Me.lblProductName2.AutoSize = True
        Me.lblProductName2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductName2.Location = New System.Drawing.Point(168, 78)
        Me.lblProductName2.Name = "lblProductName2"
        Me.lblProductName2.Size = New System.Drawing.Size(163, 19)
        Me.lblProductName2.TabIndex = 0
        Me.lblProductName2.Text = "会計管理システム"
        Me.lblProductName2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SystemVersion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(439, 372)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblFormTitle)
        Me.Controls.Add(Me.grpLicenseInfo)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblLicenseMark)
        Me.Controls.Add(Me.lblProductName2)
        Me.Controls.Add(Me.lblProductName)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.txtDescription)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "SystemVersion"
        Me.Text = "ERPパッケージ"
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLicenseInfo.ResumeLayout(False)
        Me.grpLicenseInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblLicenseTargetTitle As System.Windows.Forms.Label
    Friend WithEvents lblTimeLimitTitle As System.Windows.Forms.Label
    Friend WithEvents lblTimeLimit As System.Windows.Forms.Label
    Friend WithEvents lblLicenseMark As System.Windows.Forms.Label
    Friend WithEvents grpLicenseInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lblLicenseNoTitle As System.Windows.Forms.Label
    Protected Friend Shadows WithEvents lblFormTitle As System.Windows.Forms.Label
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents lblLicenser As System.Windows.Forms.Label
    Friend WithEvents lblLicenseNo As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblProductName2 As System.Windows.Forms.Label
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents lblErrorCode As System.Windows.Forms.Label

End Class
