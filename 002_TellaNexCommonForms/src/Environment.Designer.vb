<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class Environment
    Inherits InputLogBaseForm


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
        Me.Label1 = New Smart.Common.ControlLibrary.Label()
        Me.Label2 = New Smart.Common.ControlLibrary.Label()
        Me.txtPrefecture = New Smart.Common.ControlLibrary.TextBox()
        Me.txtAddressOther = New Smart.Common.ControlLibrary.TextBox()
        Me.txtCity = New Smart.Common.ControlLibrary.TextBox()
        Me.txtAddressNO = New Smart.Common.ControlLibrary.TextBox()
        Me.lblPrefecturesTitle = New System.Windows.Forms.Label()
        Me.txtZipCode = New Smart.Common.ControlLibrary.MaskedTextBox()
        Me.btnAddressSearch = New System.Windows.Forms.Button()
        Me.lblAddressTitle = New System.Windows.Forms.Label()
        Me.lblZipCodeTitle = New System.Windows.Forms.Label()
        Me.lblCityTitle = New System.Windows.Forms.Label()
        Me.lblAddressNOTitle = New System.Windows.Forms.Label()
        Me.lblAddressOtherTitle = New System.Windows.Forms.Label()
        Me.lblTelephoneTitle = New System.Windows.Forms.Label()
        Me.txtTelephone = New Smart.Common.ControlLibrary.TextBox()
        Me.txtCompanyName = New Smart.Common.ControlLibrary.TextBox()
        Me.txtCompanyLogoPath = New Smart.Common.ControlLibrary.TextBox()
        Me.txtFax = New Smart.Common.ControlLibrary.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtRepresentative = New Smart.Common.ControlLibrary.TextBox()
        Me.txtRepresentativeName = New Smart.Common.ControlLibrary.TextBox()
        Me.txtURL = New Smart.Common.ControlLibrary.TextBox()
        Me.SuspendLayout()
        '
        'btnF11
        '
        Me.btnF11.Text = "登録終了" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F11"
        '
        'btnF12
        '
        Me.btnF12.Text = "登録" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F12"
        '
        'lblFormTitle
        '
        Me.lblFormTitle.Text = "環境設定"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(35, 126)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "会社名"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(35, 151)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "会社ロゴ"
        '
        'txtPrefecture
        '
        Me.txtPrefecture.AllSelected = True
        Me.txtPrefecture.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtPrefecture.InputLogKeepLimitxCounts = 5
        Me.txtPrefecture.InputLogOutputListBox = Me.lstInputLog
        Me.txtPrefecture.InputLogSave = True
        Me.txtPrefecture.Location = New System.Drawing.Point(334, 170)
        Me.txtPrefecture.Name = "txtPrefecture"
        Me.txtPrefecture.Size = New System.Drawing.Size(70, 20)
        Me.txtPrefecture.TabIndex = 4
        Me.txtPrefecture.Text = "xxxxOxxx"
        '
        'txtAddressOther
        '
        Me.txtAddressOther.AllSelected = True
        Me.txtAddressOther.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAddressOther.InputLogOutputListBox = Me.lstInputLog
        Me.txtAddressOther.Location = New System.Drawing.Point(168, 270)
        Me.txtAddressOther.Name = "txtAddressOther"
        Me.txtAddressOther.Size = New System.Drawing.Size(436, 20)
        Me.txtAddressOther.TabIndex = 8
        Me.txtAddressOther.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'txtCity
        '
        Me.txtCity.AllSelected = True
        Me.txtCity.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtCity.InputLogOutputListBox = Me.lstInputLog
        Me.txtCity.Location = New System.Drawing.Point(168, 220)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(436, 20)
        Me.txtCity.TabIndex = 6
        Me.txtCity.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'txtAddressNO
        '
        Me.txtAddressNO.AllSelected = True
        Me.txtAddressNO.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAddressNO.InputLogOutputListBox = Me.lstInputLog
        Me.txtAddressNO.Location = New System.Drawing.Point(168, 245)
        Me.txtAddressNO.Name = "txtAddressNO"
        Me.txtAddressNO.Size = New System.Drawing.Size(436, 20)
        Me.txtAddressNO.TabIndex = 7
        Me.txtAddressNO.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'lblPrefecturesTitle
        '
        Me.lblPrefecturesTitle.AutoSize = True
        Me.lblPrefecturesTitle.Location = New System.Drawing.Point(265, 174)
        Me.lblPrefecturesTitle.Name = "lblPrefecturesTitle"
        Me.lblPrefecturesTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblPrefecturesTitle.TabIndex = 0
        Me.lblPrefecturesTitle.Text = "都道府県"
        '
        'txtZipCode
        '
        Me.txtZipCode.AllSelected = True
        Me.txtZipCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtZipCode.InputLogKeepLimitxCounts = 5
        Me.txtZipCode.InputLogOutputListBox = Me.lstInputLog
        Me.txtZipCode.InputLogSave = True
        Me.txtZipCode.Location = New System.Drawing.Point(168, 170)
        Me.txtZipCode.Mask = "000-0000"
        Me.txtZipCode.Name = "txtZipCode"
        Me.txtZipCode.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtZipCode.Size = New System.Drawing.Size(65, 20)
        Me.txtZipCode.TabIndex = 3
        Me.txtZipCode.Text = "9999999"
        '
        'btnAddressSearch
        '
        Me.btnAddressSearch.Location = New System.Drawing.Point(410, 169)
        Me.btnAddressSearch.Name = "btnAddressSearch"
        Me.btnAddressSearch.Size = New System.Drawing.Size(123, 23)
        Me.btnAddressSearch.TabIndex = 5
        Me.btnAddressSearch.TabStop = False
        Me.btnAddressSearch.Text = "郵便番号検索(&A)"
        Me.btnAddressSearch.UseVisualStyleBackColor = True
        '
        'lblAddressTitle
        '
        Me.lblAddressTitle.AutoSize = True
        Me.lblAddressTitle.Location = New System.Drawing.Point(35, 199)
        Me.lblAddressTitle.Name = "lblAddressTitle"
        Me.lblAddressTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblAddressTitle.TabIndex = 0
        Me.lblAddressTitle.Text = "住所"
        '
        'lblZipCodeTitle
        '
        Me.lblZipCodeTitle.AutoSize = True
        Me.lblZipCodeTitle.Location = New System.Drawing.Point(35, 174)
        Me.lblZipCodeTitle.Name = "lblZipCodeTitle"
        Me.lblZipCodeTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblZipCodeTitle.TabIndex = 0
        Me.lblZipCodeTitle.Text = "郵便番号"
        '
        'lblCityTitle
        '
        Me.lblCityTitle.AutoSize = True
        Me.lblCityTitle.Location = New System.Drawing.Point(47, 224)
        Me.lblCityTitle.Name = "lblCityTitle"
        Me.lblCityTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblCityTitle.TabIndex = 0
        Me.lblCityTitle.Text = "市町村"
        '
        'lblAddressNOTitle
        '
        Me.lblAddressNOTitle.AutoSize = True
        Me.lblAddressNOTitle.Location = New System.Drawing.Point(47, 249)
        Me.lblAddressNOTitle.Name = "lblAddressNOTitle"
        Me.lblAddressNOTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblAddressNOTitle.TabIndex = 0
        Me.lblAddressNOTitle.Text = "番地"
        '
        'lblAddressOtherTitle
        '
        Me.lblAddressOtherTitle.AutoSize = True
        Me.lblAddressOtherTitle.Location = New System.Drawing.Point(47, 274)
        Me.lblAddressOtherTitle.Name = "lblAddressOtherTitle"
        Me.lblAddressOtherTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblAddressOtherTitle.TabIndex = 0
        Me.lblAddressOtherTitle.Text = "その他"
        '
        'lblTelephoneTitle
        '
        Me.lblTelephoneTitle.AutoSize = True
        Me.lblTelephoneTitle.Location = New System.Drawing.Point(35, 299)
        Me.lblTelephoneTitle.Name = "lblTelephoneTitle"
        Me.lblTelephoneTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblTelephoneTitle.TabIndex = 0
        Me.lblTelephoneTitle.Text = "電話番号"
        '
        'txtTelephone
        '
        Me.txtTelephone.AllSelected = True
        Me.txtTelephone.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTelephone.InputLogOutputListBox = Me.lstInputLog
        Me.txtTelephone.Location = New System.Drawing.Point(168, 295)
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(113, 20)
        Me.txtTelephone.TabIndex = 9
        Me.txtTelephone.Text = "xxxxxxxxxOxxxxx"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.AllSelected = True
        Me.txtCompanyName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtCompanyName.InputLogKeepLimitxCounts = 5
        Me.txtCompanyName.InputLogOutputListBox = Me.lstInputLog
        Me.txtCompanyName.InputLogSave = True
        Me.txtCompanyName.Location = New System.Drawing.Point(168, 123)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(290, 20)
        Me.txtCompanyName.TabIndex = 1
        Me.txtCompanyName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'txtCompanyLogoPath
        '
        Me.txtCompanyLogoPath.AllowDrop = True
        Me.txtCompanyLogoPath.AllSelected = True
        Me.txtCompanyLogoPath.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtCompanyLogoPath.InputLogKeepLimitxCounts = 5
        Me.txtCompanyLogoPath.InputLogOutputListBox = Me.lstInputLog
        Me.txtCompanyLogoPath.InputLogSave = True
        Me.txtCompanyLogoPath.Location = New System.Drawing.Point(168, 147)
        Me.txtCompanyLogoPath.Name = "txtCompanyLogoPath"
        Me.txtCompanyLogoPath.Size = New System.Drawing.Size(436, 20)
        Me.txtCompanyLogoPath.TabIndex = 2
        Me.txtCompanyLogoPath.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'txtFax
        '
        Me.txtFax.AllSelected = True
        Me.txtFax.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtFax.InputLogKeepLimitxCounts = 5
        Me.txtFax.InputLogOutputListBox = Me.lstInputLog
        Me.txtFax.InputLogSave = True
        Me.txtFax.Location = New System.Drawing.Point(168, 320)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(113, 20)
        Me.txtFax.TabIndex = 10
        Me.txtFax.Text = "999-999-9999"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(35, 324)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "ＦＡＸ番号"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(35, 349)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "代表取締役役職"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(35, 374)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(105, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "代表取締役氏名"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(35, 399)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "ＵＲＬ"
        '
        'txtRepresentative
        '
        Me.txtRepresentative.AllSelected = True
        Me.txtRepresentative.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtRepresentative.InputLogKeepLimitxCounts = 5
        Me.txtRepresentative.InputLogOutputListBox = Me.lstInputLog
        Me.txtRepresentative.InputLogSave = True
        Me.txtRepresentative.Location = New System.Drawing.Point(168, 345)
        Me.txtRepresentative.Name = "txtRepresentative"
        Me.txtRepresentative.Size = New System.Drawing.Size(290, 20)
        Me.txtRepresentative.TabIndex = 11
        Me.txtRepresentative.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'txtRepresentativeName
        '
        Me.txtRepresentativeName.AllSelected = True
        Me.txtRepresentativeName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtRepresentativeName.InputLogKeepLimitxCounts = 5
        Me.txtRepresentativeName.InputLogOutputListBox = Me.lstInputLog
        Me.txtRepresentativeName.InputLogSave = True
        Me.txtRepresentativeName.Location = New System.Drawing.Point(168, 370)
        Me.txtRepresentativeName.Name = "txtRepresentativeName"
        Me.txtRepresentativeName.Size = New System.Drawing.Size(290, 20)
        Me.txtRepresentativeName.TabIndex = 12
        Me.txtRepresentativeName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'txtURL
        '
        Me.txtURL.AllSelected = True
        Me.txtURL.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtURL.InputLogKeepLimitxCounts = 5
        Me.txtURL.InputLogOutputListBox = Me.lstInputLog
        Me.txtURL.InputLogSave = True
        Me.txtURL.Location = New System.Drawing.Point(168, 395)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(436, 20)
        Me.txtURL.TabIndex = 13
        Me.txtURL.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'Environment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.txtCompanyLogoPath)
        Me.Controls.Add(Me.txtCompanyName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtZipCode)
        Me.Controls.Add(Me.lblTelephoneTitle)
        Me.Controls.Add(Me.lblAddressOtherTitle)
        Me.Controls.Add(Me.lblAddressNOTitle)
        Me.Controls.Add(Me.lblCityTitle)
        Me.Controls.Add(Me.lblZipCodeTitle)
        Me.Controls.Add(Me.lblAddressTitle)
        Me.Controls.Add(Me.btnAddressSearch)
        Me.Controls.Add(Me.lblPrefecturesTitle)
        Me.Controls.Add(Me.txtAddressNO)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.txtAddressOther)
        Me.Controls.Add(Me.txtPrefecture)
        Me.Controls.Add(Me.txtTelephone)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.txtRepresentativeName)
        Me.Controls.Add(Me.txtRepresentative)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.Label3)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "Environment"
        Me.Text = ""
        Me.ttipDescription.SetToolTip(Me, "  ")
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.txtFax, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.txtRepresentative, 0)
        Me.Controls.SetChildIndex(Me.txtRepresentativeName, 0)
        Me.Controls.SetChildIndex(Me.txtURL, 0)
        Me.Controls.SetChildIndex(Me.txtTelephone, 0)
        Me.Controls.SetChildIndex(Me.txtPrefecture, 0)
        Me.Controls.SetChildIndex(Me.txtAddressOther, 0)
        Me.Controls.SetChildIndex(Me.txtCity, 0)
        Me.Controls.SetChildIndex(Me.txtAddressNO, 0)
        Me.Controls.SetChildIndex(Me.lblPrefecturesTitle, 0)
        Me.Controls.SetChildIndex(Me.btnAddressSearch, 0)
        Me.Controls.SetChildIndex(Me.lblAddressTitle, 0)
        Me.Controls.SetChildIndex(Me.lblZipCodeTitle, 0)
        Me.Controls.SetChildIndex(Me.lblCityTitle, 0)
        Me.Controls.SetChildIndex(Me.lblAddressNOTitle, 0)
        Me.Controls.SetChildIndex(Me.lblAddressOtherTitle, 0)
        Me.Controls.SetChildIndex(Me.lblTelephoneTitle, 0)
        Me.Controls.SetChildIndex(Me.txtZipCode, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtCompanyName, 0)
        Me.Controls.SetChildIndex(Me.txtCompanyLogoPath, 0)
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
        Me.Controls.SetChildIndex(Me.lstInputLog, 0)
        Me.Controls.SetChildIndex(Me.lblInputLogTitle, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Smart.Common.ControlLibrary.Label
    Friend WithEvents Label2 As Smart.Common.ControlLibrary.Label
    Friend WithEvents txtPrefecture As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtAddressOther As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtCity As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtAddressNO As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblPrefecturesTitle As System.Windows.Forms.Label
    Friend WithEvents txtZipCode As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents btnAddressSearch As System.Windows.Forms.Button
    Friend WithEvents lblAddressTitle As System.Windows.Forms.Label
    Friend WithEvents lblZipCodeTitle As System.Windows.Forms.Label
    Friend WithEvents lblCityTitle As System.Windows.Forms.Label
    Friend WithEvents lblAddressNOTitle As System.Windows.Forms.Label
    Friend WithEvents lblAddressOtherTitle As System.Windows.Forms.Label
    Friend WithEvents lblTelephoneTitle As System.Windows.Forms.Label
    Friend WithEvents txtTelephone As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtCompanyName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtCompanyLogoPath As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtFax As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtRepresentative As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtRepresentativeName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtURL As Smart.Common.ControlLibrary.TextBox

End Class
