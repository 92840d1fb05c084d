Partial Public Class EmployeeInput
    Inherits Common.Forms.InputLogBaseForm

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmployeeInput))
        Me.lblBirthdayTitle = New System.Windows.Forms.Label
        Me.lblFamilyNameTitle = New System.Windows.Forms.Label
        Me.lblEmployeeID = New System.Windows.Forms.Label
        Me.lblEmployeeIDTitle = New System.Windows.Forms.Label
        Me.lblNameTitle = New System.Windows.Forms.Label
        Me.lblNameKanaTitle = New System.Windows.Forms.Label
        Me.lblEmployeeNoTitle = New System.Windows.Forms.Label
        Me.lblFirstNameTitle = New System.Windows.Forms.Label
        Me.flpSex = New System.Windows.Forms.FlowLayoutPanel
        Me.rdoSex1 = New Smart.Common.ControlLibrary.RadioButton
        Me.rdoSex2 = New Smart.Common.ControlLibrary.RadioButton
        Me.lblSexTitle = New System.Windows.Forms.Label
        Me.lblEmploymentClassTitle = New System.Windows.Forms.Label
        Me.btnAddressSearch = New System.Windows.Forms.Button
        Me.txtTelephone = New Smart.Common.ControlLibrary.TextBox
        Me.txtAddressOther = New Smart.Common.ControlLibrary.TextBox
        Me.txtAddressNO = New Smart.Common.ControlLibrary.TextBox
        Me.lblAddressTitle = New System.Windows.Forms.Label
        Me.lblZipCodeTitle = New System.Windows.Forms.Label
        Me.lblAddress1Title = New System.Windows.Forms.Label
        Me.lblAddress2Title = New System.Windows.Forms.Label
        Me.lblAddress3Title = New System.Windows.Forms.Label
        Me.lblTelephoneTitle = New System.Windows.Forms.Label
        Me.txtCity = New Smart.Common.ControlLibrary.TextBox
        Me.lblAllPrefecturesTitle = New System.Windows.Forms.Label
        Me.txtPrefecture = New Smart.Common.ControlLibrary.TextBox
        Me.txtZipCode = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.lblPortableTitle = New System.Windows.Forms.Label
        Me.lblMailTitle = New System.Windows.Forms.Label
        Me.lblMailPortableTitle = New System.Windows.Forms.Label
        Me.lblMailHouseTitle = New System.Windows.Forms.Label
        Me.picPhoto = New System.Windows.Forms.PictureBox
        Me.cmsImage = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiChange = New System.Windows.Forms.ToolStripMenuItem
        Me.tssSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiClear = New System.Windows.Forms.ToolStripMenuItem
        Me.lblPhotoTitle = New System.Windows.Forms.Label
        Me.btnReference = New System.Windows.Forms.Button
        Me.tabHistoryInfomation = New System.Windows.Forms.TabControl
        Me.tbpSchoolHistory = New System.Windows.Forms.TabPage
        Me.cboSchoolClass = New Smart.Common.ControlLibrary.ComboBox
        Me.lstSchoolHistory = New System.Windows.Forms.ListBox
        Me.cmsSchoolHistory = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSchoolHistoryEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiSchoolHistoryDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiSchoolHistoryAllDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.lblSchoolClassTitle = New System.Windows.Forms.Label
        Me.lblSchoolTimingTitle = New System.Windows.Forms.Label
        Me.lblSchoolNameTitle = New System.Windows.Forms.Label
        Me.txtSchoolTiming = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.txtSchoolName = New Smart.Common.ControlLibrary.TextBox
        Me.btnSchoolHistoryDelete = New System.Windows.Forms.Button
        Me.btnSchoolHistoryEntry = New System.Windows.Forms.Button
        Me.tbpCompanyHistory = New System.Windows.Forms.TabPage
        Me.cboCompanyClass = New Smart.Common.ControlLibrary.ComboBox
        Me.lstCompanyHistory = New System.Windows.Forms.ListBox
        Me.cmsCompanyHistory = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiCompanyHistoryEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCompanyHistoryDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCompanyHistoryAllDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.lblCompanyClassTitle = New System.Windows.Forms.Label
        Me.lblCompanyTimingTitle = New System.Windows.Forms.Label
        Me.lblCompanyNameTitle = New System.Windows.Forms.Label
        Me.txtCompanyTiming = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.txtCompanyName = New Smart.Common.ControlLibrary.TextBox
        Me.btnCompanyHistoryDelete = New System.Windows.Forms.Button
        Me.btnCompanyHistoryEntry = New System.Windows.Forms.Button
        Me.tabQualificationInfo = New System.Windows.Forms.TabControl
        Me.tbpQualification = New System.Windows.Forms.TabPage
        Me.btnQualificationSearch = New System.Windows.Forms.Button
        Me.lstQualification = New System.Windows.Forms.ListBox
        Me.cmsQualification = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiQualificationEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiQualificationDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiQualificationAllDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.lblQualificationTimingTitle = New System.Windows.Forms.Label
        Me.lblQualificationNameTitle = New System.Windows.Forms.Label
        Me.txtQualificationTiming = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.txtQualificationName = New Smart.Common.ControlLibrary.TextBox
        Me.btnQualificationDelete = New System.Windows.Forms.Button
        Me.btnQualificationEntry = New System.Windows.Forms.Button
        Me.ofdImage = New System.Windows.Forms.OpenFileDialog
        Me.txtPortableMailAddress = New Smart.Common.ControlLibrary.TextBox
        Me.txtMailAddress = New Smart.Common.ControlLibrary.TextBox
        Me.txtBirthday = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.txtFirstName = New Smart.Common.ControlLibrary.TextBox
        Me.txtFamilyNameKana = New Smart.Common.ControlLibrary.TextBox
        Me.txtFirstNameKana = New Smart.Common.ControlLibrary.TextBox
        Me.txtFamilyName = New Smart.Common.ControlLibrary.TextBox
        Me.pnlBirthdayJpn = New System.Windows.Forms.Panel
        Me.txtBirthdayDay = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.lblBirthdayJpnTitle = New System.Windows.Forms.Label
        Me.txtBirthdayMonth = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.lblBirthdayDayTitle = New System.Windows.Forms.Label
        Me.lblBirthdayMonthTitle = New System.Windows.Forms.Label
        Me.lblAge = New System.Windows.Forms.Label
        Me.lblBirthdayYearTitle = New System.Windows.Forms.Label
        Me.txtBirthdayYear = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.lblAgeTitle = New System.Windows.Forms.Label
        Me.txtBirthdayEra = New Smart.Common.ControlLibrary.TextBox
        Me.txtPortablephone = New Smart.Common.ControlLibrary.TextBox
        Me.lblEditModeTitle = New System.Windows.Forms.Label
        Me.lblEditMode = New System.Windows.Forms.Label
        Me.lstQualificationID = New System.Windows.Forms.ListBox
        Me.lstSchoolName = New System.Windows.Forms.ListBox
        Me.lstCompanyName = New System.Windows.Forms.ListBox
        Me.lstQualificationDelete = New System.Windows.Forms.ListBox
        Me.txtEmployeeNo = New Smart.Common.ControlLibrary.TextBox
        Me.txtEmploymentClassName = New Smart.Common.ControlLibrary.TextBox
        Me.btnEmploymentClassSearch = New System.Windows.Forms.Button
        Me.tabWork = New System.Windows.Forms.TabControl
        Me.tbpWorkHistory = New System.Windows.Forms.TabPage
        Me.cboWorkClass = New Smart.Common.ControlLibrary.ComboBox
        Me.lstWorkHistory = New System.Windows.Forms.ListBox
        Me.cmsWorkHistory = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiWorkHistoryEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiWorkHistoryDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiWorkHistoryAllDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.lblWorkTiming = New System.Windows.Forms.Label
        Me.lblWorkClassTitle = New System.Windows.Forms.Label
        Me.txtWorkTiming = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.btnWorkHistoryDelete = New System.Windows.Forms.Button
        Me.btnWorkHistoryEntry = New System.Windows.Forms.Button
        Me.lblSectionNameTitle = New System.Windows.Forms.Label
        Me.lblPostNameTitle = New System.Windows.Forms.Label
        Me.lblPostName = New System.Windows.Forms.Label
        Me.lblSectionName1 = New System.Windows.Forms.Label
        Me.lblSectionName2 = New System.Windows.Forms.Label
        Me.lblSectionName3 = New System.Windows.Forms.Label
        Me.lblSectionName4 = New System.Windows.Forms.Label
        Me.lblSectionName5 = New System.Windows.Forms.Label
        Me.lblEmploymentClassID = New System.Windows.Forms.Label
        Me.lstWorkHistoryDelete = New System.Windows.Forms.ListBox
        Me.lstWorkHistoryID = New System.Windows.Forms.ListBox
        Me.flpSex.SuspendLayout()
        CType(Me.picPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsImage.SuspendLayout()
        Me.tabHistoryInfomation.SuspendLayout()
        Me.tbpSchoolHistory.SuspendLayout()
        Me.cmsSchoolHistory.SuspendLayout()
        Me.tbpCompanyHistory.SuspendLayout()
        Me.cmsCompanyHistory.SuspendLayout()
        Me.tabQualificationInfo.SuspendLayout()
        Me.tbpQualification.SuspendLayout()
        Me.cmsQualification.SuspendLayout()
        Me.pnlBirthdayJpn.SuspendLayout()
        Me.tabWork.SuspendLayout()
        Me.tbpWorkHistory.SuspendLayout()
        Me.cmsWorkHistory.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInputLogTitle
        '
        Me.lblInputLogTitle.Location = New System.Drawing.Point(864, 116)
        '
        'lstInputLog
        '
        Me.lstInputLog.Location = New System.Drawing.Point(867, 130)
        '
        'btnF2
        '
        Me.btnF2.Text = "コピー" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F2"
        '
        'btnF4
        '
        Me.btnF4.Text = "採用者" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "指定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F4"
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
        'btnF9
        '
        Me.btnF9.Text = "クリア" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F9"
        '
        'btnF10
        '
        Me.btnF10.Text = "所属役職" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "履歴編集" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F1" & _
            "0"
        '
        'btnF11
        '
        Me.btnF11.Text = "登録終了" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F1" & _
            "1"
        '
        'btnF12
        '
        Me.btnF12.Text = "登録" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F1" & _
            "2"
        '
        'btnF5
        '
        Me.btnF5.Text = "照会" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F5"
        '
        'btnF3
        '
        Me.btnF3.Text = "新規" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F3"
        '
        'lblFormTitle
        '
        Me.lblFormTitle.Text = "社員登録"
        '
        'lblBirthdayTitle
        '
        Me.lblBirthdayTitle.AutoSize = True
        Me.lblBirthdayTitle.Location = New System.Drawing.Point(12, 209)
        Me.lblBirthdayTitle.Name = "lblBirthdayTitle"
        Me.lblBirthdayTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblBirthdayTitle.TabIndex = 0
        Me.lblBirthdayTitle.Text = "生年月日"
        '
        'lblFamilyNameTitle
        '
        Me.lblFamilyNameTitle.AutoSize = True
        Me.lblFamilyNameTitle.Location = New System.Drawing.Point(158, 137)
        Me.lblFamilyNameTitle.Name = "lblFamilyNameTitle"
        Me.lblFamilyNameTitle.Size = New System.Drawing.Size(21, 13)
        Me.lblFamilyNameTitle.TabIndex = 0
        Me.lblFamilyNameTitle.Text = "姓"
        '
        'lblEmployeeID
        '
        Me.lblEmployeeID.Location = New System.Drawing.Point(95, 93)
        Me.lblEmployeeID.Name = "lblEmployeeID"
        Me.lblEmployeeID.Size = New System.Drawing.Size(77, 13)
        Me.lblEmployeeID.TabIndex = 0
        Me.lblEmployeeID.Text = "9999999999"
        Me.lblEmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEmployeeIDTitle
        '
        Me.lblEmployeeIDTitle.AutoSize = True
        Me.lblEmployeeIDTitle.Location = New System.Drawing.Point(12, 93)
        Me.lblEmployeeIDTitle.Name = "lblEmployeeIDTitle"
        Me.lblEmployeeIDTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblEmployeeIDTitle.TabIndex = 0
        Me.lblEmployeeIDTitle.Text = "社員ID"
        '
        'lblNameTitle
        '
        Me.lblNameTitle.AutoSize = True
        Me.lblNameTitle.Location = New System.Drawing.Point(12, 178)
        Me.lblNameTitle.Name = "lblNameTitle"
        Me.lblNameTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblNameTitle.TabIndex = 0
        Me.lblNameTitle.Text = "氏名"
        '
        'lblNameKanaTitle
        '
        Me.lblNameKanaTitle.AutoSize = True
        Me.lblNameKanaTitle.Location = New System.Drawing.Point(12, 157)
        Me.lblNameKanaTitle.Name = "lblNameKanaTitle"
        Me.lblNameKanaTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblNameKanaTitle.TabIndex = 0
        Me.lblNameKanaTitle.Text = "フリガナ"
        '
        'lblEmployeeNoTitle
        '
        Me.lblEmployeeNoTitle.AutoSize = True
        Me.lblEmployeeNoTitle.Location = New System.Drawing.Point(12, 113)
        Me.lblEmployeeNoTitle.Name = "lblEmployeeNoTitle"
        Me.lblEmployeeNoTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblEmployeeNoTitle.TabIndex = 0
        Me.lblEmployeeNoTitle.Text = "社員番号"
        '
        'lblFirstNameTitle
        '
        Me.lblFirstNameTitle.AutoSize = True
        Me.lblFirstNameTitle.Location = New System.Drawing.Point(309, 137)
        Me.lblFirstNameTitle.Name = "lblFirstNameTitle"
        Me.lblFirstNameTitle.Size = New System.Drawing.Size(21, 13)
        Me.lblFirstNameTitle.TabIndex = 0
        Me.lblFirstNameTitle.Text = "名"
        '
        'flpSex
        '
        Me.flpSex.AutoSize = True
        Me.flpSex.Controls.Add(Me.rdoSex1)
        Me.flpSex.Controls.Add(Me.rdoSex2)
        Me.flpSex.Location = New System.Drawing.Point(417, 173)
        Me.flpSex.Name = "flpSex"
        Me.flpSex.Size = New System.Drawing.Size(103, 23)
        Me.flpSex.TabIndex = 9
        '
        'rdoSex1
        '
        Me.rdoSex1.AutoSize = True
        Me.rdoSex1.Checked = True
        Me.rdoSex1.Location = New System.Drawing.Point(3, 3)
        Me.rdoSex1.Name = "rdoSex1"
        Me.rdoSex1.Size = New System.Drawing.Size(39, 17)
        Me.rdoSex1.TabIndex = 0
        Me.rdoSex1.TabStop = True
        Me.rdoSex1.Text = "男"
        Me.rdoSex1.UseVisualStyleBackColor = True
        '
        'rdoSex2
        '
        Me.rdoSex2.AutoSize = True
        Me.rdoSex2.Location = New System.Drawing.Point(48, 3)
        Me.rdoSex2.Name = "rdoSex2"
        Me.rdoSex2.Size = New System.Drawing.Size(39, 17)
        Me.rdoSex2.TabIndex = 1
        Me.rdoSex2.Text = "女"
        Me.rdoSex2.UseVisualStyleBackColor = True
        '
        'lblSexTitle
        '
        Me.lblSexTitle.AutoSize = True
        Me.lblSexTitle.Location = New System.Drawing.Point(417, 157)
        Me.lblSexTitle.Name = "lblSexTitle"
        Me.lblSexTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblSexTitle.TabIndex = 0
        Me.lblSexTitle.Text = "性別"
        '
        'lblEmploymentClassTitle
        '
        Me.lblEmploymentClassTitle.AutoSize = True
        Me.lblEmploymentClassTitle.Location = New System.Drawing.Point(247, 94)
        Me.lblEmploymentClassTitle.Name = "lblEmploymentClassTitle"
        Me.lblEmploymentClassTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblEmploymentClassTitle.TabIndex = 0
        Me.lblEmploymentClassTitle.Text = "雇用区分"
        '
        'btnAddressSearch
        '
        Me.btnAddressSearch.Location = New System.Drawing.Point(332, 250)
        Me.btnAddressSearch.Name = "btnAddressSearch"
        Me.btnAddressSearch.Size = New System.Drawing.Size(66, 23)
        Me.btnAddressSearch.TabIndex = 14
        Me.btnAddressSearch.TabStop = False
        Me.btnAddressSearch.Text = "検索(&B)"
        Me.btnAddressSearch.UseVisualStyleBackColor = True
        '
        'txtTelephone
        '
        Me.txtTelephone.AllSelected = True
        Me.txtTelephone.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTelephone.InputLogOutputListBox = Me.lstInputLog
        Me.txtTelephone.Location = New System.Drawing.Point(95, 339)
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(114, 20)
        Me.txtTelephone.TabIndex = 18
        Me.txtTelephone.Text = "xxxxxxxxx0xxxxx"
        '
        'txtAddressOther
        '
        Me.txtAddressOther.AllSelected = True
        Me.txtAddressOther.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAddressOther.InputLogOutputListBox = Me.lstInputLog
        Me.txtAddressOther.Location = New System.Drawing.Point(95, 315)
        Me.txtAddressOther.Name = "txtAddressOther"
        Me.txtAddressOther.Size = New System.Drawing.Size(436, 20)
        Me.txtAddressOther.TabIndex = 17
        Me.txtAddressOther.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'txtAddressNO
        '
        Me.txtAddressNO.AllSelected = True
        Me.txtAddressNO.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAddressNO.InputLogOutputListBox = Me.lstInputLog
        Me.txtAddressNO.Location = New System.Drawing.Point(95, 294)
        Me.txtAddressNO.Name = "txtAddressNO"
        Me.txtAddressNO.Size = New System.Drawing.Size(436, 20)
        Me.txtAddressNO.TabIndex = 16
        Me.txtAddressNO.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'lblAddressTitle
        '
        Me.lblAddressTitle.AutoSize = True
        Me.lblAddressTitle.Location = New System.Drawing.Point(12, 238)
        Me.lblAddressTitle.Name = "lblAddressTitle"
        Me.lblAddressTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblAddressTitle.TabIndex = 0
        Me.lblAddressTitle.Text = "住所"
        '
        'lblZipCodeTitle
        '
        Me.lblZipCodeTitle.AutoSize = True
        Me.lblZipCodeTitle.Location = New System.Drawing.Point(26, 255)
        Me.lblZipCodeTitle.Name = "lblZipCodeTitle"
        Me.lblZipCodeTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblZipCodeTitle.TabIndex = 0
        Me.lblZipCodeTitle.Text = "郵便番号"
        '
        'lblAddress1Title
        '
        Me.lblAddress1Title.AutoSize = True
        Me.lblAddress1Title.Location = New System.Drawing.Point(26, 275)
        Me.lblAddress1Title.Name = "lblAddress1Title"
        Me.lblAddress1Title.Size = New System.Drawing.Size(49, 13)
        Me.lblAddress1Title.TabIndex = 0
        Me.lblAddress1Title.Text = "市町村"
        '
        'lblAddress2Title
        '
        Me.lblAddress2Title.AutoSize = True
        Me.lblAddress2Title.Location = New System.Drawing.Point(26, 298)
        Me.lblAddress2Title.Name = "lblAddress2Title"
        Me.lblAddress2Title.Size = New System.Drawing.Size(35, 13)
        Me.lblAddress2Title.TabIndex = 0
        Me.lblAddress2Title.Text = "番地"
        '
        'lblAddress3Title
        '
        Me.lblAddress3Title.AutoSize = True
        Me.lblAddress3Title.Location = New System.Drawing.Point(26, 319)
        Me.lblAddress3Title.Name = "lblAddress3Title"
        Me.lblAddress3Title.Size = New System.Drawing.Size(49, 13)
        Me.lblAddress3Title.TabIndex = 0
        Me.lblAddress3Title.Text = "その他"
        '
        'lblTelephoneTitle
        '
        Me.lblTelephoneTitle.AutoSize = True
        Me.lblTelephoneTitle.Location = New System.Drawing.Point(12, 343)
        Me.lblTelephoneTitle.Name = "lblTelephoneTitle"
        Me.lblTelephoneTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblTelephoneTitle.TabIndex = 0
        Me.lblTelephoneTitle.Text = "電話番号"
        '
        'txtCity
        '
        Me.txtCity.AllSelected = True
        Me.txtCity.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtCity.InputLogOutputListBox = Me.lstInputLog
        Me.txtCity.Location = New System.Drawing.Point(95, 273)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(436, 20)
        Me.txtCity.TabIndex = 15
        Me.txtCity.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'lblAllPrefecturesTitle
        '
        Me.lblAllPrefecturesTitle.AutoSize = True
        Me.lblAllPrefecturesTitle.Location = New System.Drawing.Point(187, 255)
        Me.lblAllPrefecturesTitle.Name = "lblAllPrefecturesTitle"
        Me.lblAllPrefecturesTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblAllPrefecturesTitle.TabIndex = 0
        Me.lblAllPrefecturesTitle.Text = "都道府県"
        '
        'txtPrefecture
        '
        Me.txtPrefecture.AllSelected = True
        Me.txtPrefecture.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtPrefecture.InputLogKeepLimitxCounts = 5
        Me.txtPrefecture.InputLogOutputListBox = Me.lstInputLog
        Me.txtPrefecture.InputLogSave = True
        Me.txtPrefecture.Location = New System.Drawing.Point(256, 251)
        Me.txtPrefecture.Name = "txtPrefecture"
        Me.txtPrefecture.Size = New System.Drawing.Size(70, 20)
        Me.txtPrefecture.TabIndex = 13
        Me.txtPrefecture.Text = "xxxxxxxx"
        '
        'txtZipCode
        '
        Me.txtZipCode.AllSelected = True
        Me.txtZipCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtZipCode.InputLogOutputListBox = Me.lstInputLog
        Me.txtZipCode.Location = New System.Drawing.Point(95, 251)
        Me.txtZipCode.Mask = "000-0000"
        Me.txtZipCode.Name = "txtZipCode"
        Me.txtZipCode.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtZipCode.Size = New System.Drawing.Size(65, 20)
        Me.txtZipCode.TabIndex = 12
        Me.txtZipCode.Text = "9999999"
        '
        'lblPortableTitle
        '
        Me.lblPortableTitle.AutoSize = True
        Me.lblPortableTitle.Location = New System.Drawing.Point(12, 364)
        Me.lblPortableTitle.Name = "lblPortableTitle"
        Me.lblPortableTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblPortableTitle.TabIndex = 0
        Me.lblPortableTitle.Text = "携帯番号"
        '
        'lblMailTitle
        '
        Me.lblMailTitle.AutoSize = True
        Me.lblMailTitle.Location = New System.Drawing.Point(12, 386)
        Me.lblMailTitle.Name = "lblMailTitle"
        Me.lblMailTitle.Size = New System.Drawing.Size(105, 13)
        Me.lblMailTitle.TabIndex = 0
        Me.lblMailTitle.Text = "メールアドレス"
        '
        'lblMailPortableTitle
        '
        Me.lblMailPortableTitle.AutoSize = True
        Me.lblMailPortableTitle.Location = New System.Drawing.Point(26, 427)
        Me.lblMailPortableTitle.Name = "lblMailPortableTitle"
        Me.lblMailPortableTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblMailPortableTitle.TabIndex = 0
        Me.lblMailPortableTitle.Text = "携帯"
        '
        'lblMailHouseTitle
        '
        Me.lblMailHouseTitle.AutoSize = True
        Me.lblMailHouseTitle.Location = New System.Drawing.Point(26, 406)
        Me.lblMailHouseTitle.Name = "lblMailHouseTitle"
        Me.lblMailHouseTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblMailHouseTitle.TabIndex = 0
        Me.lblMailHouseTitle.Text = "自宅"
        '
        'picPhoto
        '
        Me.picPhoto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPhoto.ContextMenuStrip = Me.cmsImage
        Me.picPhoto.Image = CType(resources.GetObject("picPhoto.Image"), System.Drawing.Image)
        Me.picPhoto.Location = New System.Drawing.Point(611, 123)
        Me.picPhoto.Name = "picPhoto"
        Me.picPhoto.Size = New System.Drawing.Size(200, 190)
        Me.picPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picPhoto.TabIndex = 191
        Me.picPhoto.TabStop = False
        '
        'cmsImage
        '
        Me.cmsImage.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmsImage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiChange, Me.tssSeparator, Me.tsmiClear})
        Me.cmsImage.Name = "cmsImage"
        Me.cmsImage.Size = New System.Drawing.Size(156, 54)
        '
        'tsmiChange
        '
        Me.tsmiChange.Name = "tsmiChange"
        Me.tsmiChange.Size = New System.Drawing.Size(155, 22)
        Me.tsmiChange.Text = "画像を変更(&E)"
        '
        'tssSeparator
        '
        Me.tssSeparator.Name = "tssSeparator"
        Me.tssSeparator.Size = New System.Drawing.Size(152, 6)
        '
        'tsmiClear
        '
        Me.tsmiClear.Name = "tsmiClear"
        Me.tsmiClear.Size = New System.Drawing.Size(155, 22)
        Me.tsmiClear.Text = "画像を削除(&D)"
        '
        'lblPhotoTitle
        '
        Me.lblPhotoTitle.AutoSize = True
        Me.lblPhotoTitle.Location = New System.Drawing.Point(608, 103)
        Me.lblPhotoTitle.Name = "lblPhotoTitle"
        Me.lblPhotoTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblPhotoTitle.TabIndex = 0
        Me.lblPhotoTitle.Text = "写真"
        '
        'btnReference
        '
        Me.btnReference.Location = New System.Drawing.Point(743, 98)
        Me.btnReference.Name = "btnReference"
        Me.btnReference.Size = New System.Drawing.Size(68, 23)
        Me.btnReference.TabIndex = 4
        Me.btnReference.TabStop = False
        Me.btnReference.Text = "参照(&A)"
        Me.btnReference.UseVisualStyleBackColor = True
        '
        'tabHistoryInfomation
        '
        Me.tabHistoryInfomation.Controls.Add(Me.tbpSchoolHistory)
        Me.tabHistoryInfomation.Controls.Add(Me.tbpCompanyHistory)
        Me.tabHistoryInfomation.Location = New System.Drawing.Point(5, 453)
        Me.tabHistoryInfomation.Name = "tabHistoryInfomation"
        Me.tabHistoryInfomation.SelectedIndex = 0
        Me.tabHistoryInfomation.Size = New System.Drawing.Size(536, 243)
        Me.tabHistoryInfomation.TabIndex = 22
        '
        'tbpSchoolHistory
        '
        Me.tbpSchoolHistory.Controls.Add(Me.cboSchoolClass)
        Me.tbpSchoolHistory.Controls.Add(Me.lstSchoolHistory)
        Me.tbpSchoolHistory.Controls.Add(Me.lblSchoolClassTitle)
        Me.tbpSchoolHistory.Controls.Add(Me.lblSchoolTimingTitle)
        Me.tbpSchoolHistory.Controls.Add(Me.lblSchoolNameTitle)
        Me.tbpSchoolHistory.Controls.Add(Me.txtSchoolTiming)
        Me.tbpSchoolHistory.Controls.Add(Me.txtSchoolName)
        Me.tbpSchoolHistory.Controls.Add(Me.btnSchoolHistoryDelete)
        Me.tbpSchoolHistory.Controls.Add(Me.btnSchoolHistoryEntry)
        Me.tbpSchoolHistory.Location = New System.Drawing.Point(4, 23)
        Me.tbpSchoolHistory.Name = "tbpSchoolHistory"
        Me.tbpSchoolHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpSchoolHistory.Size = New System.Drawing.Size(528, 216)
        Me.tbpSchoolHistory.TabIndex = 0
        Me.tbpSchoolHistory.Text = "学歴情報"
        Me.tbpSchoolHistory.UseVisualStyleBackColor = True
        '
        'cboSchoolClass
        '
        Me.cboSchoolClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSchoolClass.FormattingEnabled = True
        Me.cboSchoolClass.Location = New System.Drawing.Point(363, 27)
        Me.cboSchoolClass.Name = "cboSchoolClass"
        Me.cboSchoolClass.Size = New System.Drawing.Size(92, 21)
        Me.cboSchoolClass.TabIndex = 2
        '
        'lstSchoolHistory
        '
        Me.lstSchoolHistory.ContextMenuStrip = Me.cmsSchoolHistory
        Me.lstSchoolHistory.FormattingEnabled = True
        Me.lstSchoolHistory.Location = New System.Drawing.Point(6, 49)
        Me.lstSchoolHistory.Name = "lstSchoolHistory"
        Me.lstSchoolHistory.Size = New System.Drawing.Size(468, 160)
        Me.lstSchoolHistory.TabIndex = 3
        Me.lstSchoolHistory.TabStop = False
        '
        'cmsSchoolHistory
        '
        Me.cmsSchoolHistory.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSchoolHistoryEdit, Me.tsmiSchoolHistoryDelete, Me.tsmiSchoolHistoryAllDelete})
        Me.cmsSchoolHistory.Name = "cmsQualification"
        Me.cmsSchoolHistory.Size = New System.Drawing.Size(143, 70)
        '
        'tsmiSchoolHistoryEdit
        '
        Me.tsmiSchoolHistoryEdit.Name = "tsmiSchoolHistoryEdit"
        Me.tsmiSchoolHistoryEdit.Size = New System.Drawing.Size(142, 22)
        Me.tsmiSchoolHistoryEdit.Text = "編集(&E)"
        '
        'tsmiSchoolHistoryDelete
        '
        Me.tsmiSchoolHistoryDelete.Name = "tsmiSchoolHistoryDelete"
        Me.tsmiSchoolHistoryDelete.Size = New System.Drawing.Size(142, 22)
        Me.tsmiSchoolHistoryDelete.Text = "削除(&D)"
        '
        'tsmiSchoolHistoryAllDelete
        '
        Me.tsmiSchoolHistoryAllDelete.Name = "tsmiSchoolHistoryAllDelete"
        Me.tsmiSchoolHistoryAllDelete.Size = New System.Drawing.Size(142, 22)
        Me.tsmiSchoolHistoryAllDelete.Text = "全て削除(&C)"
        '
        'lblSchoolClassTitle
        '
        Me.lblSchoolClassTitle.Location = New System.Drawing.Point(363, 13)
        Me.lblSchoolClassTitle.Name = "lblSchoolClassTitle"
        Me.lblSchoolClassTitle.Size = New System.Drawing.Size(92, 13)
        Me.lblSchoolClassTitle.TabIndex = 0
        Me.lblSchoolClassTitle.Text = "区分"
        Me.lblSchoolClassTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSchoolTimingTitle
        '
        Me.lblSchoolTimingTitle.Location = New System.Drawing.Point(302, 13)
        Me.lblSchoolTimingTitle.Name = "lblSchoolTimingTitle"
        Me.lblSchoolTimingTitle.Size = New System.Drawing.Size(58, 13)
        Me.lblSchoolTimingTitle.TabIndex = 0
        Me.lblSchoolTimingTitle.Text = "年月"
        Me.lblSchoolTimingTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSchoolNameTitle
        '
        Me.lblSchoolNameTitle.Location = New System.Drawing.Point(7, 13)
        Me.lblSchoolNameTitle.Name = "lblSchoolNameTitle"
        Me.lblSchoolNameTitle.Size = New System.Drawing.Size(295, 13)
        Me.lblSchoolNameTitle.TabIndex = 0
        Me.lblSchoolNameTitle.Text = "学校名"
        Me.lblSchoolNameTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSchoolTiming
        '
        Me.txtSchoolTiming.AllSelected = True
        Me.txtSchoolTiming.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSchoolTiming.InputLogOutputListBox = Me.lstInputLog
        Me.txtSchoolTiming.Location = New System.Drawing.Point(302, 27)
        Me.txtSchoolTiming.Mask = "0000/00"
        Me.txtSchoolTiming.Name = "txtSchoolTiming"
        Me.txtSchoolTiming.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtSchoolTiming.Size = New System.Drawing.Size(58, 20)
        Me.txtSchoolTiming.TabIndex = 1
        Me.txtSchoolTiming.Text = "999999"
        '
        'txtSchoolName
        '
        Me.txtSchoolName.AllSelected = True
        Me.txtSchoolName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSchoolName.InputLogKeepLimitxCounts = 5
        Me.txtSchoolName.InputLogOutputListBox = Me.lstInputLog
        Me.txtSchoolName.InputLogSave = True
        Me.txtSchoolName.Location = New System.Drawing.Point(7, 27)
        Me.txtSchoolName.Name = "txtSchoolName"
        Me.txtSchoolName.Size = New System.Drawing.Size(295, 20)
        Me.txtSchoolName.TabIndex = 0
        Me.txtSchoolName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'btnSchoolHistoryDelete
        '
        Me.btnSchoolHistoryDelete.Location = New System.Drawing.Point(461, 25)
        Me.btnSchoolHistoryDelete.Name = "btnSchoolHistoryDelete"
        Me.btnSchoolHistoryDelete.Size = New System.Drawing.Size(66, 23)
        Me.btnSchoolHistoryDelete.TabIndex = 5
        Me.btnSchoolHistoryDelete.TabStop = False
        Me.btnSchoolHistoryDelete.Text = "削除(&E)"
        Me.btnSchoolHistoryDelete.UseVisualStyleBackColor = True
        '
        'btnSchoolHistoryEntry
        '
        Me.btnSchoolHistoryEntry.Location = New System.Drawing.Point(461, 3)
        Me.btnSchoolHistoryEntry.Name = "btnSchoolHistoryEntry"
        Me.btnSchoolHistoryEntry.Size = New System.Drawing.Size(66, 23)
        Me.btnSchoolHistoryEntry.TabIndex = 4
        Me.btnSchoolHistoryEntry.TabStop = False
        Me.btnSchoolHistoryEntry.Text = "登録(&D)"
        Me.btnSchoolHistoryEntry.UseVisualStyleBackColor = True
        '
        'tbpCompanyHistory
        '
        Me.tbpCompanyHistory.Controls.Add(Me.cboCompanyClass)
        Me.tbpCompanyHistory.Controls.Add(Me.lstCompanyHistory)
        Me.tbpCompanyHistory.Controls.Add(Me.lblCompanyClassTitle)
        Me.tbpCompanyHistory.Controls.Add(Me.lblCompanyTimingTitle)
        Me.tbpCompanyHistory.Controls.Add(Me.lblCompanyNameTitle)
        Me.tbpCompanyHistory.Controls.Add(Me.txtCompanyTiming)
        Me.tbpCompanyHistory.Controls.Add(Me.txtCompanyName)
        Me.tbpCompanyHistory.Controls.Add(Me.btnCompanyHistoryDelete)
        Me.tbpCompanyHistory.Controls.Add(Me.btnCompanyHistoryEntry)
        Me.tbpCompanyHistory.Location = New System.Drawing.Point(4, 23)
        Me.tbpCompanyHistory.Name = "tbpCompanyHistory"
        Me.tbpCompanyHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpCompanyHistory.Size = New System.Drawing.Size(528, 216)
        Me.tbpCompanyHistory.TabIndex = 1
        Me.tbpCompanyHistory.Text = "職歴情報"
        Me.tbpCompanyHistory.UseVisualStyleBackColor = True
        '
        'cboCompanyClass
        '
        Me.cboCompanyClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompanyClass.FormattingEnabled = True
        Me.cboCompanyClass.Location = New System.Drawing.Point(363, 27)
        Me.cboCompanyClass.Name = "cboCompanyClass"
        Me.cboCompanyClass.Size = New System.Drawing.Size(92, 21)
        Me.cboCompanyClass.TabIndex = 2
        '
        'lstCompanyHistory
        '
        Me.lstCompanyHistory.ContextMenuStrip = Me.cmsCompanyHistory
        Me.lstCompanyHistory.FormattingEnabled = True
        Me.lstCompanyHistory.Location = New System.Drawing.Point(6, 49)
        Me.lstCompanyHistory.Name = "lstCompanyHistory"
        Me.lstCompanyHistory.Size = New System.Drawing.Size(468, 160)
        Me.lstCompanyHistory.TabIndex = 3
        Me.lstCompanyHistory.TabStop = False
        '
        'cmsCompanyHistory
        '
        Me.cmsCompanyHistory.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCompanyHistoryEdit, Me.tsmiCompanyHistoryDelete, Me.tsmiCompanyHistoryAllDelete})
        Me.cmsCompanyHistory.Name = "cmsQualification"
        Me.cmsCompanyHistory.Size = New System.Drawing.Size(143, 70)
        '
        'tsmiCompanyHistoryEdit
        '
        Me.tsmiCompanyHistoryEdit.Name = "tsmiCompanyHistoryEdit"
        Me.tsmiCompanyHistoryEdit.Size = New System.Drawing.Size(142, 22)
        Me.tsmiCompanyHistoryEdit.Text = "編集(&E)"
        '
        'tsmiCompanyHistoryDelete
        '
        Me.tsmiCompanyHistoryDelete.Name = "tsmiCompanyHistoryDelete"
        Me.tsmiCompanyHistoryDelete.Size = New System.Drawing.Size(142, 22)
        Me.tsmiCompanyHistoryDelete.Text = "削除(&D)"
        '
        'tsmiCompanyHistoryAllDelete
        '
        Me.tsmiCompanyHistoryAllDelete.Name = "tsmiCompanyHistoryAllDelete"
        Me.tsmiCompanyHistoryAllDelete.Size = New System.Drawing.Size(142, 22)
        Me.tsmiCompanyHistoryAllDelete.Text = "全て削除(&C)"
        '
        'lblCompanyClassTitle
        '
        Me.lblCompanyClassTitle.Location = New System.Drawing.Point(363, 13)
        Me.lblCompanyClassTitle.Name = "lblCompanyClassTitle"
        Me.lblCompanyClassTitle.Size = New System.Drawing.Size(92, 13)
        Me.lblCompanyClassTitle.TabIndex = 0
        Me.lblCompanyClassTitle.Text = "区分"
        Me.lblCompanyClassTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCompanyTimingTitle
        '
        Me.lblCompanyTimingTitle.Location = New System.Drawing.Point(302, 13)
        Me.lblCompanyTimingTitle.Name = "lblCompanyTimingTitle"
        Me.lblCompanyTimingTitle.Size = New System.Drawing.Size(58, 13)
        Me.lblCompanyTimingTitle.TabIndex = 0
        Me.lblCompanyTimingTitle.Text = "年月"
        Me.lblCompanyTimingTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCompanyNameTitle
        '
        Me.lblCompanyNameTitle.Location = New System.Drawing.Point(7, 13)
        Me.lblCompanyNameTitle.Name = "lblCompanyNameTitle"
        Me.lblCompanyNameTitle.Size = New System.Drawing.Size(295, 13)
        Me.lblCompanyNameTitle.TabIndex = 0
        Me.lblCompanyNameTitle.Text = "会社名"
        Me.lblCompanyNameTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCompanyTiming
        '
        Me.txtCompanyTiming.AllSelected = True
        Me.txtCompanyTiming.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtCompanyTiming.InputLogOutputListBox = Me.lstInputLog
        Me.txtCompanyTiming.Location = New System.Drawing.Point(302, 27)
        Me.txtCompanyTiming.Mask = "0000/00"
        Me.txtCompanyTiming.Name = "txtCompanyTiming"
        Me.txtCompanyTiming.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtCompanyTiming.Size = New System.Drawing.Size(58, 20)
        Me.txtCompanyTiming.TabIndex = 1
        Me.txtCompanyTiming.Text = "999999"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.AllSelected = True
        Me.txtCompanyName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtCompanyName.InputLogKeepLimitxCounts = 5
        Me.txtCompanyName.InputLogOutputListBox = Me.lstInputLog
        Me.txtCompanyName.InputLogSave = True
        Me.txtCompanyName.Location = New System.Drawing.Point(7, 27)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(295, 20)
        Me.txtCompanyName.TabIndex = 0
        Me.txtCompanyName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'btnCompanyHistoryDelete
        '
        Me.btnCompanyHistoryDelete.Location = New System.Drawing.Point(461, 25)
        Me.btnCompanyHistoryDelete.Name = "btnCompanyHistoryDelete"
        Me.btnCompanyHistoryDelete.Size = New System.Drawing.Size(66, 23)
        Me.btnCompanyHistoryDelete.TabIndex = 5
        Me.btnCompanyHistoryDelete.TabStop = False
        Me.btnCompanyHistoryDelete.Text = "削除(&G)"
        Me.btnCompanyHistoryDelete.UseVisualStyleBackColor = True
        '
        'btnCompanyHistoryEntry
        '
        Me.btnCompanyHistoryEntry.Location = New System.Drawing.Point(461, 3)
        Me.btnCompanyHistoryEntry.Name = "btnCompanyHistoryEntry"
        Me.btnCompanyHistoryEntry.Size = New System.Drawing.Size(66, 23)
        Me.btnCompanyHistoryEntry.TabIndex = 4
        Me.btnCompanyHistoryEntry.TabStop = False
        Me.btnCompanyHistoryEntry.Text = "登録(&F)"
        Me.btnCompanyHistoryEntry.UseVisualStyleBackColor = True
        '
        'tabQualificationInfo
        '
        Me.tabQualificationInfo.Controls.Add(Me.tbpQualification)
        Me.tabQualificationInfo.Location = New System.Drawing.Point(547, 453)
        Me.tabQualificationInfo.Name = "tabQualificationInfo"
        Me.tabQualificationInfo.SelectedIndex = 0
        Me.tabQualificationInfo.Size = New System.Drawing.Size(468, 122)
        Me.tabQualificationInfo.TabIndex = 23
        '
        'tbpQualification
        '
        Me.tbpQualification.Controls.Add(Me.btnQualificationSearch)
        Me.tbpQualification.Controls.Add(Me.lstQualification)
        Me.tbpQualification.Controls.Add(Me.lblQualificationTimingTitle)
        Me.tbpQualification.Controls.Add(Me.lblQualificationNameTitle)
        Me.tbpQualification.Controls.Add(Me.txtQualificationTiming)
        Me.tbpQualification.Controls.Add(Me.txtQualificationName)
        Me.tbpQualification.Controls.Add(Me.btnQualificationDelete)
        Me.tbpQualification.Controls.Add(Me.btnQualificationEntry)
        Me.tbpQualification.Location = New System.Drawing.Point(4, 23)
        Me.tbpQualification.Name = "tbpQualification"
        Me.tbpQualification.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpQualification.Size = New System.Drawing.Size(460, 95)
        Me.tbpQualification.TabIndex = 0
        Me.tbpQualification.Text = "資格情報"
        Me.tbpQualification.UseVisualStyleBackColor = True
        '
        'btnQualificationSearch
        '
        Me.btnQualificationSearch.Location = New System.Drawing.Point(388, 8)
        Me.btnQualificationSearch.Name = "btnQualificationSearch"
        Me.btnQualificationSearch.Size = New System.Drawing.Size(66, 23)
        Me.btnQualificationSearch.TabIndex = 3
        Me.btnQualificationSearch.TabStop = False
        Me.btnQualificationSearch.Text = "検索(&H)"
        Me.btnQualificationSearch.UseVisualStyleBackColor = True
        '
        'lstQualification
        '
        Me.lstQualification.ContextMenuStrip = Me.cmsQualification
        Me.lstQualification.FormattingEnabled = True
        Me.lstQualification.Location = New System.Drawing.Point(5, 44)
        Me.lstQualification.Name = "lstQualification"
        Me.lstQualification.Size = New System.Drawing.Size(380, 43)
        Me.lstQualification.TabIndex = 2
        Me.lstQualification.TabStop = False
        '
        'cmsQualification
        '
        Me.cmsQualification.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiQualificationEdit, Me.tsmiQualificationDelete, Me.tsmiQualificationAllDelete})
        Me.cmsQualification.Name = "cmsQualification"
        Me.cmsQualification.Size = New System.Drawing.Size(143, 70)
        '
        'tsmiQualificationEdit
        '
        Me.tsmiQualificationEdit.Name = "tsmiQualificationEdit"
        Me.tsmiQualificationEdit.Size = New System.Drawing.Size(142, 22)
        Me.tsmiQualificationEdit.Text = "編集(&E)"
        '
        'tsmiQualificationDelete
        '
        Me.tsmiQualificationDelete.Name = "tsmiQualificationDelete"
        Me.tsmiQualificationDelete.Size = New System.Drawing.Size(142, 22)
        Me.tsmiQualificationDelete.Text = "削除(&D)"
        '
        'tsmiQualificationAllDelete
        '
        Me.tsmiQualificationAllDelete.Name = "tsmiQualificationAllDelete"
        Me.tsmiQualificationAllDelete.Size = New System.Drawing.Size(142, 22)
        Me.tsmiQualificationAllDelete.Text = "全て削除(&C)"
        '
        'lblQualificationTimingTitle
        '
        Me.lblQualificationTimingTitle.AutoSize = True
        Me.lblQualificationTimingTitle.Location = New System.Drawing.Point(301, 8)
        Me.lblQualificationTimingTitle.Name = "lblQualificationTimingTitle"
        Me.lblQualificationTimingTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblQualificationTimingTitle.TabIndex = 0
        Me.lblQualificationTimingTitle.Text = "取得年月"
        Me.lblQualificationTimingTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblQualificationNameTitle
        '
        Me.lblQualificationNameTitle.Location = New System.Drawing.Point(6, 8)
        Me.lblQualificationNameTitle.Name = "lblQualificationNameTitle"
        Me.lblQualificationNameTitle.Size = New System.Drawing.Size(295, 13)
        Me.lblQualificationNameTitle.TabIndex = 0
        Me.lblQualificationNameTitle.Text = "資格名"
        Me.lblQualificationNameTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtQualificationTiming
        '
        Me.txtQualificationTiming.AllSelected = True
        Me.txtQualificationTiming.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtQualificationTiming.InputLogOutputListBox = Me.lstInputLog
        Me.txtQualificationTiming.Location = New System.Drawing.Point(301, 22)
        Me.txtQualificationTiming.Mask = "0000/00"
        Me.txtQualificationTiming.Name = "txtQualificationTiming"
        Me.txtQualificationTiming.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtQualificationTiming.Size = New System.Drawing.Size(58, 20)
        Me.txtQualificationTiming.TabIndex = 1
        Me.txtQualificationTiming.Text = "999999"
        '
        'txtQualificationName
        '
        Me.txtQualificationName.AllSelected = True
        Me.txtQualificationName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtQualificationName.InputLogKeepLimitxCounts = 5
        Me.txtQualificationName.InputLogOutputListBox = Me.lstInputLog
        Me.txtQualificationName.InputLogSave = True
        Me.txtQualificationName.Location = New System.Drawing.Point(6, 22)
        Me.txtQualificationName.Name = "txtQualificationName"
        Me.txtQualificationName.Size = New System.Drawing.Size(295, 20)
        Me.txtQualificationName.TabIndex = 0
        Me.txtQualificationName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'btnQualificationDelete
        '
        Me.btnQualificationDelete.Location = New System.Drawing.Point(388, 53)
        Me.btnQualificationDelete.Name = "btnQualificationDelete"
        Me.btnQualificationDelete.Size = New System.Drawing.Size(66, 23)
        Me.btnQualificationDelete.TabIndex = 5
        Me.btnQualificationDelete.TabStop = False
        Me.btnQualificationDelete.Text = "削除(&J)"
        Me.btnQualificationDelete.UseVisualStyleBackColor = True
        '
        'btnQualificationEntry
        '
        Me.btnQualificationEntry.Location = New System.Drawing.Point(388, 31)
        Me.btnQualificationEntry.Name = "btnQualificationEntry"
        Me.btnQualificationEntry.Size = New System.Drawing.Size(66, 23)
        Me.btnQualificationEntry.TabIndex = 4
        Me.btnQualificationEntry.TabStop = False
        Me.btnQualificationEntry.Text = "登録(&I)"
        Me.btnQualificationEntry.UseVisualStyleBackColor = True
        '
        'ofdImage
        '
        Me.ofdImage.AddExtension = False
        Me.ofdImage.Filter = "イメージファイル(*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png)|*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png|すべ" & _
            "てのファイル(*.*)|*.*"
        Me.ofdImage.RestoreDirectory = True
        Me.ofdImage.Title = "写真の画像ファイルを選択してください"
        '
        'txtPortableMailAddress
        '
        Me.txtPortableMailAddress.AllSelected = True
        Me.txtPortableMailAddress.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPortableMailAddress.InputLogOutputListBox = Me.lstInputLog
        Me.txtPortableMailAddress.Location = New System.Drawing.Point(95, 423)
        Me.txtPortableMailAddress.Name = "txtPortableMailAddress"
        Me.txtPortableMailAddress.Size = New System.Drawing.Size(436, 20)
        Me.txtPortableMailAddress.TabIndex = 21
        Me.txtPortableMailAddress.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'txtMailAddress
        '
        Me.txtMailAddress.AllSelected = True
        Me.txtMailAddress.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMailAddress.InputLogOutputListBox = Me.lstInputLog
        Me.txtMailAddress.Location = New System.Drawing.Point(95, 402)
        Me.txtMailAddress.Name = "txtMailAddress"
        Me.txtMailAddress.Size = New System.Drawing.Size(436, 20)
        Me.txtMailAddress.TabIndex = 20
        Me.txtMailAddress.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'txtBirthday
        '
        Me.txtBirthday.AllSelected = True
        Me.txtBirthday.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBirthday.InputLogKeepLimitxCounts = 5
        Me.txtBirthday.InputLogOutputListBox = Me.lstInputLog
        Me.txtBirthday.Location = New System.Drawing.Point(95, 205)
        Me.txtBirthday.Mask = "0000/00/00"
        Me.txtBirthday.Name = "txtBirthday"
        Me.txtBirthday.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtBirthday.Size = New System.Drawing.Size(77, 20)
        Me.txtBirthday.TabIndex = 10
        Me.txtBirthday.Text = "99999999"
        Me.txtBirthday.ValidatingType = GetType(Date)
        '
        'txtFirstName
        '
        Me.txtFirstName.AllSelected = True
        Me.txtFirstName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtFirstName.InputLogKeepLimitxCounts = 5
        Me.txtFirstName.InputLogOutputListBox = Me.lstInputLog
        Me.txtFirstName.InputLogSave = True
        Me.txtFirstName.Location = New System.Drawing.Point(247, 174)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(145, 20)
        Me.txtFirstName.TabIndex = 8
        Me.txtFirstName.Text = "xxxxxxxxx0xxxxxxxxx0"
        '
        'txtFamilyNameKana
        '
        Me.txtFamilyNameKana.AllSelected = True
        Me.txtFamilyNameKana.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.txtFamilyNameKana.InputLogKeepLimitxCounts = 5
        Me.txtFamilyNameKana.InputLogOutputListBox = Me.lstInputLog
        Me.txtFamilyNameKana.InputLogSave = True
        Me.txtFamilyNameKana.Location = New System.Drawing.Point(96, 153)
        Me.txtFamilyNameKana.Name = "txtFamilyNameKana"
        Me.txtFamilyNameKana.Size = New System.Drawing.Size(145, 20)
        Me.txtFamilyNameKana.TabIndex = 5
        Me.txtFamilyNameKana.Text = "xxxxxxxxx0xxxxxxxxx0"
        '
        'txtFirstNameKana
        '
        Me.txtFirstNameKana.AllSelected = True
        Me.txtFirstNameKana.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.txtFirstNameKana.InputLogKeepLimitxCounts = 5
        Me.txtFirstNameKana.InputLogOutputListBox = Me.lstInputLog
        Me.txtFirstNameKana.InputLogSave = True
        Me.txtFirstNameKana.Location = New System.Drawing.Point(247, 153)
        Me.txtFirstNameKana.Name = "txtFirstNameKana"
        Me.txtFirstNameKana.Size = New System.Drawing.Size(145, 20)
        Me.txtFirstNameKana.TabIndex = 6
        Me.txtFirstNameKana.Text = "xxxxxxxxx0xxxxxxxxx0"
        '
        'txtFamilyName
        '
        Me.txtFamilyName.AllSelected = True
        Me.txtFamilyName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtFamilyName.InputLogKeepLimitxCounts = 5
        Me.txtFamilyName.InputLogOutputListBox = Me.lstInputLog
        Me.txtFamilyName.InputLogSave = True
        Me.txtFamilyName.Location = New System.Drawing.Point(96, 174)
        Me.txtFamilyName.Name = "txtFamilyName"
        Me.txtFamilyName.Size = New System.Drawing.Size(145, 20)
        Me.txtFamilyName.TabIndex = 7
        Me.txtFamilyName.Text = "xxxxxxxxx0xxxxxxxxx0"
        '
        'pnlBirthdayJpn
        '
        Me.pnlBirthdayJpn.Controls.Add(Me.txtBirthdayDay)
        Me.pnlBirthdayJpn.Controls.Add(Me.lblBirthdayJpnTitle)
        Me.pnlBirthdayJpn.Controls.Add(Me.txtBirthdayMonth)
        Me.pnlBirthdayJpn.Controls.Add(Me.lblBirthdayDayTitle)
        Me.pnlBirthdayJpn.Controls.Add(Me.lblBirthdayMonthTitle)
        Me.pnlBirthdayJpn.Controls.Add(Me.lblAge)
        Me.pnlBirthdayJpn.Controls.Add(Me.lblBirthdayYearTitle)
        Me.pnlBirthdayJpn.Controls.Add(Me.txtBirthdayYear)
        Me.pnlBirthdayJpn.Controls.Add(Me.lblAgeTitle)
        Me.pnlBirthdayJpn.Controls.Add(Me.txtBirthdayEra)
        Me.pnlBirthdayJpn.Location = New System.Drawing.Point(212, 205)
        Me.pnlBirthdayJpn.Name = "pnlBirthdayJpn"
        Me.pnlBirthdayJpn.Size = New System.Drawing.Size(314, 39)
        Me.pnlBirthdayJpn.TabIndex = 11
        '
        'txtBirthdayDay
        '
        Me.txtBirthdayDay.AllSelected = True
        Me.txtBirthdayDay.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBirthdayDay.InputLogKeepLimitxCounts = 5
        Me.txtBirthdayDay.InputLogOutputListBox = Me.lstInputLog
        Me.txtBirthdayDay.InputLogSave = True
        Me.txtBirthdayDay.Location = New System.Drawing.Point(173, 2)
        Me.txtBirthdayDay.Mask = "00"
        Me.txtBirthdayDay.Name = "txtBirthdayDay"
        Me.txtBirthdayDay.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtBirthdayDay.Size = New System.Drawing.Size(24, 20)
        Me.txtBirthdayDay.TabIndex = 3
        Me.txtBirthdayDay.Text = "99"
        Me.txtBirthdayDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBirthdayJpnTitle
        '
        Me.lblBirthdayJpnTitle.AutoSize = True
        Me.lblBirthdayJpnTitle.Location = New System.Drawing.Point(3, 6)
        Me.lblBirthdayJpnTitle.Name = "lblBirthdayJpnTitle"
        Me.lblBirthdayJpnTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblBirthdayJpnTitle.TabIndex = 0
        Me.lblBirthdayJpnTitle.Text = "和暦"
        '
        'txtBirthdayMonth
        '
        Me.txtBirthdayMonth.AllSelected = True
        Me.txtBirthdayMonth.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBirthdayMonth.InputLogKeepLimitxCounts = 5
        Me.txtBirthdayMonth.InputLogOutputListBox = Me.lstInputLog
        Me.txtBirthdayMonth.InputLogSave = True
        Me.txtBirthdayMonth.Location = New System.Drawing.Point(128, 2)
        Me.txtBirthdayMonth.Mask = "00"
        Me.txtBirthdayMonth.Name = "txtBirthdayMonth"
        Me.txtBirthdayMonth.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtBirthdayMonth.Size = New System.Drawing.Size(24, 20)
        Me.txtBirthdayMonth.TabIndex = 2
        Me.txtBirthdayMonth.Text = "99"
        Me.txtBirthdayMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBirthdayDayTitle
        '
        Me.lblBirthdayDayTitle.AutoSize = True
        Me.lblBirthdayDayTitle.Location = New System.Drawing.Point(197, 6)
        Me.lblBirthdayDayTitle.Name = "lblBirthdayDayTitle"
        Me.lblBirthdayDayTitle.Size = New System.Drawing.Size(21, 13)
        Me.lblBirthdayDayTitle.TabIndex = 0
        Me.lblBirthdayDayTitle.Text = "日"
        '
        'lblBirthdayMonthTitle
        '
        Me.lblBirthdayMonthTitle.AutoSize = True
        Me.lblBirthdayMonthTitle.Location = New System.Drawing.Point(152, 6)
        Me.lblBirthdayMonthTitle.Name = "lblBirthdayMonthTitle"
        Me.lblBirthdayMonthTitle.Size = New System.Drawing.Size(21, 13)
        Me.lblBirthdayMonthTitle.TabIndex = 0
        Me.lblBirthdayMonthTitle.Text = "月"
        '
        'lblAge
        '
        Me.lblAge.AutoSize = True
        Me.lblAge.Location = New System.Drawing.Point(233, 6)
        Me.lblAge.Name = "lblAge"
        Me.lblAge.Size = New System.Drawing.Size(28, 13)
        Me.lblAge.TabIndex = 0
        Me.lblAge.Text = "999"
        Me.lblAge.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBirthdayYearTitle
        '
        Me.lblBirthdayYearTitle.AutoSize = True
        Me.lblBirthdayYearTitle.Location = New System.Drawing.Point(107, 6)
        Me.lblBirthdayYearTitle.Name = "lblBirthdayYearTitle"
        Me.lblBirthdayYearTitle.Size = New System.Drawing.Size(21, 13)
        Me.lblBirthdayYearTitle.TabIndex = 1
        Me.lblBirthdayYearTitle.Text = "年"
        '
        'txtBirthdayYear
        '
        Me.txtBirthdayYear.AllSelected = True
        Me.txtBirthdayYear.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBirthdayYear.InputLogKeepLimitxCounts = 5
        Me.txtBirthdayYear.InputLogOutputListBox = Me.lstInputLog
        Me.txtBirthdayYear.InputLogSave = True
        Me.txtBirthdayYear.Location = New System.Drawing.Point(83, 2)
        Me.txtBirthdayYear.Mask = "00"
        Me.txtBirthdayYear.Name = "txtBirthdayYear"
        Me.txtBirthdayYear.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtBirthdayYear.Size = New System.Drawing.Size(24, 20)
        Me.txtBirthdayYear.TabIndex = 1
        Me.txtBirthdayYear.Text = "99"
        Me.txtBirthdayYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAgeTitle
        '
        Me.lblAgeTitle.AutoSize = True
        Me.lblAgeTitle.Location = New System.Drawing.Point(263, 6)
        Me.lblAgeTitle.Name = "lblAgeTitle"
        Me.lblAgeTitle.Size = New System.Drawing.Size(21, 13)
        Me.lblAgeTitle.TabIndex = 0
        Me.lblAgeTitle.Text = "歳"
        '
        'txtBirthdayEra
        '
        Me.txtBirthdayEra.AllSelected = True
        Me.txtBirthdayEra.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtBirthdayEra.InputLogKeepLimitxCounts = 5
        Me.txtBirthdayEra.InputLogOutputListBox = Me.lstInputLog
        Me.txtBirthdayEra.InputLogSave = True
        Me.txtBirthdayEra.Location = New System.Drawing.Point(44, 2)
        Me.txtBirthdayEra.Name = "txtBirthdayEra"
        Me.txtBirthdayEra.Size = New System.Drawing.Size(38, 20)
        Me.txtBirthdayEra.TabIndex = 0
        Me.txtBirthdayEra.Text = "年号"
        '
        'txtPortablephone
        '
        Me.txtPortablephone.AllSelected = True
        Me.txtPortablephone.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPortablephone.InputLogOutputListBox = Me.lstInputLog
        Me.txtPortablephone.Location = New System.Drawing.Point(95, 360)
        Me.txtPortablephone.Name = "txtPortablephone"
        Me.txtPortablephone.Size = New System.Drawing.Size(114, 20)
        Me.txtPortablephone.TabIndex = 19
        Me.txtPortablephone.Text = "xxxxxxxxx0xxxxx"
        '
        'lblEditModeTitle
        '
        Me.lblEditModeTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEditModeTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblEditModeTitle.Location = New System.Drawing.Point(943, 0)
        Me.lblEditModeTitle.Name = "lblEditModeTitle"
        Me.lblEditModeTitle.Size = New System.Drawing.Size(75, 23)
        Me.lblEditModeTitle.TabIndex = 0
        Me.lblEditModeTitle.Text = "更新"
        Me.lblEditModeTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEditMode
        '
        Me.lblEditMode.Location = New System.Drawing.Point(398, 84)
        Me.lblEditMode.Name = "lblEditMode"
        Me.lblEditMode.Size = New System.Drawing.Size(49, 13)
        Me.lblEditMode.TabIndex = 0
        Me.lblEditMode.Text = "editmode"
        Me.lblEditMode.Visible = False
        '
        'lstQualificationID
        '
        Me.lstQualificationID.FormattingEnabled = True
        Me.lstQualificationID.Location = New System.Drawing.Point(846, 594)
        Me.lstQualificationID.Name = "lstQualificationID"
        Me.lstQualificationID.Size = New System.Drawing.Size(160, 17)
        Me.lstQualificationID.TabIndex = 0
        Me.lstQualificationID.TabStop = False
        Me.lstQualificationID.Visible = False
        '
        'lstSchoolName
        '
        Me.lstSchoolName.FormattingEnabled = True
        Me.lstSchoolName.Location = New System.Drawing.Point(846, 662)
        Me.lstSchoolName.Name = "lstSchoolName"
        Me.lstSchoolName.Size = New System.Drawing.Size(160, 17)
        Me.lstSchoolName.TabIndex = 0
        Me.lstSchoolName.TabStop = False
        Me.lstSchoolName.Visible = False
        '
        'lstCompanyName
        '
        Me.lstCompanyName.FormattingEnabled = True
        Me.lstCompanyName.Location = New System.Drawing.Point(846, 679)
        Me.lstCompanyName.Name = "lstCompanyName"
        Me.lstCompanyName.Size = New System.Drawing.Size(160, 17)
        Me.lstCompanyName.TabIndex = 0
        Me.lstCompanyName.TabStop = False
        Me.lstCompanyName.Visible = False
        '
        'lstQualificationDelete
        '
        Me.lstQualificationDelete.FormattingEnabled = True
        Me.lstQualificationDelete.HorizontalScrollbar = True
        Me.lstQualificationDelete.Location = New System.Drawing.Point(846, 611)
        Me.lstQualificationDelete.Name = "lstQualificationDelete"
        Me.lstQualificationDelete.Size = New System.Drawing.Size(160, 17)
        Me.lstQualificationDelete.TabIndex = 0
        Me.lstQualificationDelete.TabStop = False
        Me.lstQualificationDelete.Visible = False
        '
        'txtEmployeeNo
        '
        Me.txtEmployeeNo.AllSelected = True
        Me.txtEmployeeNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEmployeeNo.Location = New System.Drawing.Point(96, 109)
        Me.txtEmployeeNo.Name = "txtEmployeeNo"
        Me.txtEmployeeNo.Size = New System.Drawing.Size(145, 20)
        Me.txtEmployeeNo.TabIndex = 1
        Me.txtEmployeeNo.Text = "xxxxxxxxx0xxxxxxxxx0"
        '
        'txtEmploymentClassName
        '
        Me.txtEmploymentClassName.AllSelected = True
        Me.txtEmploymentClassName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEmploymentClassName.Location = New System.Drawing.Point(247, 110)
        Me.txtEmploymentClassName.Name = "txtEmploymentClassName"
        Me.txtEmploymentClassName.ReadOnly = True
        Me.txtEmploymentClassName.Size = New System.Drawing.Size(296, 20)
        Me.txtEmploymentClassName.TabIndex = 2
        Me.txtEmploymentClassName.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'btnEmploymentClassSearch
        '
        Me.btnEmploymentClassSearch.Location = New System.Drawing.Point(477, 87)
        Me.btnEmploymentClassSearch.Name = "btnEmploymentClassSearch"
        Me.btnEmploymentClassSearch.Size = New System.Drawing.Size(66, 23)
        Me.btnEmploymentClassSearch.TabIndex = 3
        Me.btnEmploymentClassSearch.TabStop = False
        Me.btnEmploymentClassSearch.Text = "検索(&K)"
        Me.btnEmploymentClassSearch.UseVisualStyleBackColor = True
        '
        'tabWork
        '
        Me.tabWork.Controls.Add(Me.tbpWorkHistory)
        Me.tabWork.Location = New System.Drawing.Point(547, 575)
        Me.tabWork.Name = "tabWork"
        Me.tabWork.SelectedIndex = 0
        Me.tabWork.Size = New System.Drawing.Size(282, 121)
        Me.tabWork.TabIndex = 24
        '
        'tbpWorkHistory
        '
        Me.tbpWorkHistory.Controls.Add(Me.cboWorkClass)
        Me.tbpWorkHistory.Controls.Add(Me.lstWorkHistory)
        Me.tbpWorkHistory.Controls.Add(Me.lblWorkTiming)
        Me.tbpWorkHistory.Controls.Add(Me.lblWorkClassTitle)
        Me.tbpWorkHistory.Controls.Add(Me.txtWorkTiming)
        Me.tbpWorkHistory.Controls.Add(Me.btnWorkHistoryDelete)
        Me.tbpWorkHistory.Controls.Add(Me.btnWorkHistoryEntry)
        Me.tbpWorkHistory.Location = New System.Drawing.Point(4, 23)
        Me.tbpWorkHistory.Name = "tbpWorkHistory"
        Me.tbpWorkHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpWorkHistory.Size = New System.Drawing.Size(274, 94)
        Me.tbpWorkHistory.TabIndex = 0
        Me.tbpWorkHistory.Text = "就業履歴"
        Me.tbpWorkHistory.UseVisualStyleBackColor = True
        '
        'cboWorkClass
        '
        Me.cboWorkClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWorkClass.FormattingEnabled = True
        Me.cboWorkClass.Location = New System.Drawing.Point(5, 22)
        Me.cboWorkClass.Name = "cboWorkClass"
        Me.cboWorkClass.Size = New System.Drawing.Size(93, 21)
        Me.cboWorkClass.TabIndex = 0
        '
        'lstWorkHistory
        '
        Me.lstWorkHistory.ContextMenuStrip = Me.cmsWorkHistory
        Me.lstWorkHistory.FormattingEnabled = True
        Me.lstWorkHistory.Location = New System.Drawing.Point(5, 44)
        Me.lstWorkHistory.Name = "lstWorkHistory"
        Me.lstWorkHistory.Size = New System.Drawing.Size(195, 43)
        Me.lstWorkHistory.TabIndex = 2
        Me.lstWorkHistory.TabStop = False
        '
        'cmsWorkHistory
        '
        Me.cmsWorkHistory.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiWorkHistoryEdit, Me.tsmiWorkHistoryDelete, Me.tsmiWorkHistoryAllDelete})
        Me.cmsWorkHistory.Name = "cmsQualification"
        Me.cmsWorkHistory.Size = New System.Drawing.Size(143, 70)
        '
        'tsmiWorkHistoryEdit
        '
        Me.tsmiWorkHistoryEdit.Name = "tsmiWorkHistoryEdit"
        Me.tsmiWorkHistoryEdit.Size = New System.Drawing.Size(142, 22)
        Me.tsmiWorkHistoryEdit.Text = "編集(&E)"
        '
        'tsmiWorkHistoryDelete
        '
        Me.tsmiWorkHistoryDelete.Name = "tsmiWorkHistoryDelete"
        Me.tsmiWorkHistoryDelete.Size = New System.Drawing.Size(142, 22)
        Me.tsmiWorkHistoryDelete.Text = "削除(&D)"
        '
        'tsmiWorkHistoryAllDelete
        '
        Me.tsmiWorkHistoryAllDelete.Name = "tsmiWorkHistoryAllDelete"
        Me.tsmiWorkHistoryAllDelete.Size = New System.Drawing.Size(142, 22)
        Me.tsmiWorkHistoryAllDelete.Text = "全て削除(&C)"
        '
        'lblWorkTiming
        '
        Me.lblWorkTiming.Location = New System.Drawing.Point(104, 8)
        Me.lblWorkTiming.Name = "lblWorkTiming"
        Me.lblWorkTiming.Size = New System.Drawing.Size(76, 13)
        Me.lblWorkTiming.TabIndex = 0
        Me.lblWorkTiming.Text = "日付"
        Me.lblWorkTiming.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblWorkClassTitle
        '
        Me.lblWorkClassTitle.Location = New System.Drawing.Point(5, 8)
        Me.lblWorkClassTitle.Name = "lblWorkClassTitle"
        Me.lblWorkClassTitle.Size = New System.Drawing.Size(93, 13)
        Me.lblWorkClassTitle.TabIndex = 0
        Me.lblWorkClassTitle.Text = "区分"
        Me.lblWorkClassTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtWorkTiming
        '
        Me.txtWorkTiming.AllSelected = True
        Me.txtWorkTiming.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtWorkTiming.Location = New System.Drawing.Point(104, 23)
        Me.txtWorkTiming.Mask = "0000/00/00"
        Me.txtWorkTiming.Name = "txtWorkTiming"
        Me.txtWorkTiming.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtWorkTiming.Size = New System.Drawing.Size(76, 20)
        Me.txtWorkTiming.TabIndex = 1
        Me.txtWorkTiming.Text = "99999999"
        Me.txtWorkTiming.ValidatingType = GetType(Date)
        '
        'btnWorkHistoryDelete
        '
        Me.btnWorkHistoryDelete.Location = New System.Drawing.Point(202, 31)
        Me.btnWorkHistoryDelete.Name = "btnWorkHistoryDelete"
        Me.btnWorkHistoryDelete.Size = New System.Drawing.Size(66, 23)
        Me.btnWorkHistoryDelete.TabIndex = 4
        Me.btnWorkHistoryDelete.TabStop = False
        Me.btnWorkHistoryDelete.Text = "削除(&M)"
        Me.btnWorkHistoryDelete.UseVisualStyleBackColor = True
        '
        'btnWorkHistoryEntry
        '
        Me.btnWorkHistoryEntry.Location = New System.Drawing.Point(202, 8)
        Me.btnWorkHistoryEntry.Name = "btnWorkHistoryEntry"
        Me.btnWorkHistoryEntry.Size = New System.Drawing.Size(66, 23)
        Me.btnWorkHistoryEntry.TabIndex = 3
        Me.btnWorkHistoryEntry.TabStop = False
        Me.btnWorkHistoryEntry.Text = "登録(&L)"
        Me.btnWorkHistoryEntry.UseVisualStyleBackColor = True
        '
        'lblSectionNameTitle
        '
        Me.lblSectionNameTitle.AutoSize = True
        Me.lblSectionNameTitle.Location = New System.Drawing.Point(608, 324)
        Me.lblSectionNameTitle.Name = "lblSectionNameTitle"
        Me.lblSectionNameTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblSectionNameTitle.TabIndex = 0
        Me.lblSectionNameTitle.Text = "所属"
        '
        'lblPostNameTitle
        '
        Me.lblPostNameTitle.AutoSize = True
        Me.lblPostNameTitle.Location = New System.Drawing.Point(608, 429)
        Me.lblPostNameTitle.Name = "lblPostNameTitle"
        Me.lblPostNameTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblPostNameTitle.TabIndex = 0
        Me.lblPostNameTitle.Text = "役職"
        '
        'lblPostName
        '
        Me.lblPostName.AutoSize = True
        Me.lblPostName.Location = New System.Drawing.Point(657, 429)
        Me.lblPostName.Name = "lblPostName"
        Me.lblPostName.Size = New System.Drawing.Size(287, 13)
        Me.lblPostName.TabIndex = 0
        Me.lblPostName.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        Me.lblPostName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSectionName1
        '
        Me.lblSectionName1.AutoSize = True
        Me.lblSectionName1.Location = New System.Drawing.Point(657, 324)
        Me.lblSectionName1.Name = "lblSectionName1"
        Me.lblSectionName1.Size = New System.Drawing.Size(287, 13)
        Me.lblSectionName1.TabIndex = 0
        Me.lblSectionName1.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        Me.lblSectionName1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSectionName2
        '
        Me.lblSectionName2.AutoSize = True
        Me.lblSectionName2.Location = New System.Drawing.Point(657, 345)
        Me.lblSectionName2.Name = "lblSectionName2"
        Me.lblSectionName2.Size = New System.Drawing.Size(287, 13)
        Me.lblSectionName2.TabIndex = 0
        Me.lblSectionName2.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        Me.lblSectionName2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSectionName3
        '
        Me.lblSectionName3.AutoSize = True
        Me.lblSectionName3.Location = New System.Drawing.Point(657, 366)
        Me.lblSectionName3.Name = "lblSectionName3"
        Me.lblSectionName3.Size = New System.Drawing.Size(287, 13)
        Me.lblSectionName3.TabIndex = 0
        Me.lblSectionName3.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        Me.lblSectionName3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSectionName4
        '
        Me.lblSectionName4.AutoSize = True
        Me.lblSectionName4.Location = New System.Drawing.Point(657, 387)
        Me.lblSectionName4.Name = "lblSectionName4"
        Me.lblSectionName4.Size = New System.Drawing.Size(287, 13)
        Me.lblSectionName4.TabIndex = 0
        Me.lblSectionName4.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        Me.lblSectionName4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSectionName5
        '
        Me.lblSectionName5.AutoSize = True
        Me.lblSectionName5.Location = New System.Drawing.Point(657, 408)
        Me.lblSectionName5.Name = "lblSectionName5"
        Me.lblSectionName5.Size = New System.Drawing.Size(287, 13)
        Me.lblSectionName5.TabIndex = 0
        Me.lblSectionName5.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        Me.lblSectionName5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEmploymentClassID
        '
        Me.lblEmploymentClassID.Location = New System.Drawing.Point(556, 112)
        Me.lblEmploymentClassID.Name = "lblEmploymentClassID"
        Me.lblEmploymentClassID.Size = New System.Drawing.Size(49, 13)
        Me.lblEmploymentClassID.TabIndex = 0
        Me.lblEmploymentClassID.Text = "EmploymentClassID"
        Me.lblEmploymentClassID.Visible = False
        '
        'lstWorkHistoryDelete
        '
        Me.lstWorkHistoryDelete.FormattingEnabled = True
        Me.lstWorkHistoryDelete.HorizontalScrollbar = True
        Me.lstWorkHistoryDelete.Location = New System.Drawing.Point(846, 645)
        Me.lstWorkHistoryDelete.Name = "lstWorkHistoryDelete"
        Me.lstWorkHistoryDelete.Size = New System.Drawing.Size(160, 17)
        Me.lstWorkHistoryDelete.TabIndex = 0
        Me.lstWorkHistoryDelete.TabStop = False
        Me.lstWorkHistoryDelete.Visible = False
        '
        'lstWorkHistoryID
        '
        Me.lstWorkHistoryID.FormattingEnabled = True
        Me.lstWorkHistoryID.Location = New System.Drawing.Point(846, 628)
        Me.lstWorkHistoryID.Name = "lstWorkHistoryID"
        Me.lstWorkHistoryID.Size = New System.Drawing.Size(160, 17)
        Me.lstWorkHistoryID.TabIndex = 0
        Me.lstWorkHistoryID.TabStop = False
        Me.lstWorkHistoryID.Visible = False
        '
        'EmployeeInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.lblEditModeTitle)
        Me.Controls.Add(Me.lstSchoolName)
        Me.Controls.Add(Me.lstQualificationDelete)
        Me.Controls.Add(Me.lstQualificationID)
        Me.Controls.Add(Me.btnAddressSearch)
        Me.Controls.Add(Me.btnEmploymentClassSearch)
        Me.Controls.Add(Me.txtTelephone)
        Me.Controls.Add(Me.txtAddressOther)
        Me.Controls.Add(Me.txtEmploymentClassName)
        Me.Controls.Add(Me.txtAddressNO)
        Me.Controls.Add(Me.txtEmployeeNo)
        Me.Controls.Add(Me.lblAddressTitle)
        Me.Controls.Add(Me.lblZipCodeTitle)
        Me.Controls.Add(Me.lblPostNameTitle)
        Me.Controls.Add(Me.lblSectionNameTitle)
        Me.Controls.Add(Me.lblAddress1Title)
        Me.Controls.Add(Me.lblAddress2Title)
        Me.Controls.Add(Me.lblEmploymentClassID)
        Me.Controls.Add(Me.lblEditMode)
        Me.Controls.Add(Me.lblAddress3Title)
        Me.Controls.Add(Me.lblTelephoneTitle)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.lblAllPrefecturesTitle)
        Me.Controls.Add(Me.txtPrefecture)
        Me.Controls.Add(Me.txtPortablephone)
        Me.Controls.Add(Me.txtZipCode)
        Me.Controls.Add(Me.pnlBirthdayJpn)
        Me.Controls.Add(Me.txtMailAddress)
        Me.Controls.Add(Me.picPhoto)
        Me.Controls.Add(Me.tabWork)
        Me.Controls.Add(Me.tabQualificationInfo)
        Me.Controls.Add(Me.tabHistoryInfomation)
        Me.Controls.Add(Me.btnReference)
        Me.Controls.Add(Me.txtPortableMailAddress)
        Me.Controls.Add(Me.lblPortableTitle)
        Me.Controls.Add(Me.lblMailTitle)
        Me.Controls.Add(Me.lblMailPortableTitle)
        Me.Controls.Add(Me.lblMailHouseTitle)
        Me.Controls.Add(Me.lblBirthdayTitle)
        Me.Controls.Add(Me.lblFamilyNameTitle)
        Me.Controls.Add(Me.txtBirthday)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.lblSectionName5)
        Me.Controls.Add(Me.lblSectionName4)
        Me.Controls.Add(Me.lstWorkHistoryID)
        Me.Controls.Add(Me.lblSectionName3)
        Me.Controls.Add(Me.lblSectionName2)
        Me.Controls.Add(Me.lblSectionName1)
        Me.Controls.Add(Me.lblPostName)
        Me.Controls.Add(Me.lblEmployeeID)
        Me.Controls.Add(Me.lblEmployeeIDTitle)
        Me.Controls.Add(Me.lstCompanyName)
        Me.Controls.Add(Me.lblNameTitle)
        Me.Controls.Add(Me.lblNameKanaTitle)
        Me.Controls.Add(Me.lblEmployeeNoTitle)
        Me.Controls.Add(Me.lblFirstNameTitle)
        Me.Controls.Add(Me.txtFamilyNameKana)
        Me.Controls.Add(Me.flpSex)
        Me.Controls.Add(Me.txtFirstNameKana)
        Me.Controls.Add(Me.txtFamilyName)
        Me.Controls.Add(Me.lblPhotoTitle)
        Me.Controls.Add(Me.lblSexTitle)
        Me.Controls.Add(Me.lblEmploymentClassTitle)
        Me.Controls.Add(Me.lstWorkHistoryDelete)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "EmployeeInput"
        Me.Text = ""
        Me.ttipDescription.SetToolTip(Me, "  ")
        Me.Controls.SetChildIndex(Me.lstWorkHistoryDelete, 0)
        Me.Controls.SetChildIndex(Me.lblEmploymentClassTitle, 0)
        Me.Controls.SetChildIndex(Me.lblSexTitle, 0)
        Me.Controls.SetChildIndex(Me.lblPhotoTitle, 0)
        Me.Controls.SetChildIndex(Me.txtFamilyName, 0)
        Me.Controls.SetChildIndex(Me.txtFirstNameKana, 0)
        Me.Controls.SetChildIndex(Me.flpSex, 0)
        Me.Controls.SetChildIndex(Me.txtFamilyNameKana, 0)
        Me.Controls.SetChildIndex(Me.lblFirstNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeNoTitle, 0)
        Me.Controls.SetChildIndex(Me.lblNameKanaTitle, 0)
        Me.Controls.SetChildIndex(Me.lblNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lstCompanyName, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeIDTitle, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeID, 0)
        Me.Controls.SetChildIndex(Me.lblPostName, 0)
        Me.Controls.SetChildIndex(Me.lblSectionName1, 0)
        Me.Controls.SetChildIndex(Me.lblSectionName2, 0)
        Me.Controls.SetChildIndex(Me.lblSectionName3, 0)
        Me.Controls.SetChildIndex(Me.lstWorkHistoryID, 0)
        Me.Controls.SetChildIndex(Me.lblSectionName4, 0)
        Me.Controls.SetChildIndex(Me.lblSectionName5, 0)
        Me.Controls.SetChildIndex(Me.txtFirstName, 0)
        Me.Controls.SetChildIndex(Me.txtBirthday, 0)
        Me.Controls.SetChildIndex(Me.lblFamilyNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblBirthdayTitle, 0)
        Me.Controls.SetChildIndex(Me.lblMailHouseTitle, 0)
        Me.Controls.SetChildIndex(Me.lblMailPortableTitle, 0)
        Me.Controls.SetChildIndex(Me.lblMailTitle, 0)
        Me.Controls.SetChildIndex(Me.lblPortableTitle, 0)
        Me.Controls.SetChildIndex(Me.txtPortableMailAddress, 0)
        Me.Controls.SetChildIndex(Me.btnReference, 0)
        Me.Controls.SetChildIndex(Me.tabHistoryInfomation, 0)
        Me.Controls.SetChildIndex(Me.tabQualificationInfo, 0)
        Me.Controls.SetChildIndex(Me.tabWork, 0)
        Me.Controls.SetChildIndex(Me.picPhoto, 0)
        Me.Controls.SetChildIndex(Me.txtMailAddress, 0)
        Me.Controls.SetChildIndex(Me.pnlBirthdayJpn, 0)
        Me.Controls.SetChildIndex(Me.txtZipCode, 0)
        Me.Controls.SetChildIndex(Me.txtPortablephone, 0)
        Me.Controls.SetChildIndex(Me.txtPrefecture, 0)
        Me.Controls.SetChildIndex(Me.lblAllPrefecturesTitle, 0)
        Me.Controls.SetChildIndex(Me.txtCity, 0)
        Me.Controls.SetChildIndex(Me.lblTelephoneTitle, 0)
        Me.Controls.SetChildIndex(Me.lblAddress3Title, 0)
        Me.Controls.SetChildIndex(Me.lblEditMode, 0)
        Me.Controls.SetChildIndex(Me.lblEmploymentClassID, 0)
        Me.Controls.SetChildIndex(Me.lblAddress2Title, 0)
        Me.Controls.SetChildIndex(Me.lblAddress1Title, 0)
        Me.Controls.SetChildIndex(Me.lblSectionNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblPostNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblZipCodeTitle, 0)
        Me.Controls.SetChildIndex(Me.lblAddressTitle, 0)
        Me.Controls.SetChildIndex(Me.txtEmployeeNo, 0)
        Me.Controls.SetChildIndex(Me.txtAddressNO, 0)
        Me.Controls.SetChildIndex(Me.txtEmploymentClassName, 0)
        Me.Controls.SetChildIndex(Me.txtAddressOther, 0)
        Me.Controls.SetChildIndex(Me.txtTelephone, 0)
        Me.Controls.SetChildIndex(Me.btnEmploymentClassSearch, 0)
        Me.Controls.SetChildIndex(Me.btnAddressSearch, 0)
        Me.Controls.SetChildIndex(Me.lstQualificationID, 0)
        Me.Controls.SetChildIndex(Me.lstQualificationDelete, 0)
        Me.Controls.SetChildIndex(Me.lblInputLogTitle, 0)
        Me.Controls.SetChildIndex(Me.lstInputLog, 0)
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
        Me.Controls.SetChildIndex(Me.lstSchoolName, 0)
        Me.Controls.SetChildIndex(Me.lblEditModeTitle, 0)
        Me.flpSex.ResumeLayout(False)
        Me.flpSex.PerformLayout()
        CType(Me.picPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsImage.ResumeLayout(False)
        Me.tabHistoryInfomation.ResumeLayout(False)
        Me.tbpSchoolHistory.ResumeLayout(False)
        Me.tbpSchoolHistory.PerformLayout()
        Me.cmsSchoolHistory.ResumeLayout(False)
        Me.tbpCompanyHistory.ResumeLayout(False)
        Me.tbpCompanyHistory.PerformLayout()
        Me.cmsCompanyHistory.ResumeLayout(False)
        Me.tabQualificationInfo.ResumeLayout(False)
        Me.tbpQualification.ResumeLayout(False)
        Me.tbpQualification.PerformLayout()
        Me.cmsQualification.ResumeLayout(False)
        Me.pnlBirthdayJpn.ResumeLayout(False)
        Me.pnlBirthdayJpn.PerformLayout()
        Me.tabWork.ResumeLayout(False)
        Me.tbpWorkHistory.ResumeLayout(False)
        Me.tbpWorkHistory.PerformLayout()
        Me.cmsWorkHistory.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
