<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SectionApplication
    Inherits TellaNex.Common.Forms.InputLogBaseForm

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
        Me.lblSearchConditionTitle = New System.Windows.Forms.Label
        Me.txtEmployeeNoFrom = New Smart.Common.ControlLibrary.TextBox
        Me.lblEntranceDateTitle = New System.Windows.Forms.Label
        Me.lblNameKanaTitle = New System.Windows.Forms.Label
        Me.lblEmploymentClassNameTitle = New System.Windows.Forms.Label
        Me.lblAddressTitle = New System.Windows.Forms.Label
        Me.lblSchoolNameTitle = New System.Windows.Forms.Label
        Me.lblQualificationNameTitle = New System.Windows.Forms.Label
        Me.txtFamilyNameKana = New Smart.Common.ControlLibrary.TextBox
        Me.txtEntranceDateFrom = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.txtEmploymentClassName = New Smart.Common.ControlLibrary.TextBox
        Me.txtAddress = New Smart.Common.ControlLibrary.TextBox
        Me.txtSchoolName = New Smart.Common.ControlLibrary.TextBox
        Me.txtQualificationName = New Smart.Common.ControlLibrary.TextBox
        Me.lblBirthdayTitle = New System.Windows.Forms.Label
        Me.lblEmployeeNoTitle = New System.Windows.Forms.Label
        Me.txtBirthdayFrom = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.lblFirstNameTitle = New System.Windows.Forms.Label
        Me.lblEmployeeNoFromTo = New System.Windows.Forms.Label
        Me.lblBirthdayFromTo = New System.Windows.Forms.Label
        Me.lblEntranceDateFromTo = New System.Windows.Forms.Label
        Me.txtEmployeeNoTo = New Smart.Common.ControlLibrary.TextBox
        Me.lblFamilyNameTitle = New System.Windows.Forms.Label
        Me.txtBirthdayTo = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.btnEmploymentClassSearch = New System.Windows.Forms.Button
        Me.txtEntranceDateTo = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.txtFirstNameKana = New Smart.Common.ControlLibrary.TextBox
        Me.lblSearchResultTitle = New System.Windows.Forms.Label
        Me.lblSearchResult = New System.Windows.Forms.Label
        Me.dgvSectionApplicationInfo = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnSectionSearch = New System.Windows.Forms.Button
        Me.lblApplicationDateTitle = New System.Windows.Forms.Label
        Me.lblStartDateTitle = New System.Windows.Forms.Label
        Me.lblApplicationNoTitle = New System.Windows.Forms.Label
        Me.txtApplicationDate = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.txtStartDate = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.txtApplicationNo = New Smart.Common.ControlLibrary.TextBox
        Me.lblApplicationName = New System.Windows.Forms.Label
        Me.lblApplicationID = New System.Windows.Forms.Label
        Me.btnSectionClear = New System.Windows.Forms.Button
        CType(Me.dgvSectionApplicationInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblInputLogTitle
        '
        Me.lblInputLogTitle.Location = New System.Drawing.Point(855, 102)
        '
        'lstInputLog
        '
        Me.lstInputLog.Location = New System.Drawing.Point(858, 116)
        '
        'btnF10
        '
        Me.btnF10.Text = "社員一覧" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "出力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F10"
        '
        'btnF11
        '
        Me.btnF11.Text = "登録終了" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F11"
        '
        'btnF12
        '
        Me.btnF12.Text = "登録" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F12"
        '
        'btnF5
        '
        Me.btnF5.Text = "検索実行" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F5"
        '
        'lblFormTitle
        '
        Me.lblFormTitle.Text = "初回配属申請"
        '
        'lblSearchConditionTitle
        '
        Me.lblSearchConditionTitle.AutoSize = True
        Me.lblSearchConditionTitle.Location = New System.Drawing.Point(22, 178)
        Me.lblSearchConditionTitle.Name = "lblSearchConditionTitle"
        Me.lblSearchConditionTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblSearchConditionTitle.TabIndex = 0
        Me.lblSearchConditionTitle.Text = "検索条件"
        Me.lblSearchConditionTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmployeeNoFrom
        '
        Me.txtEmployeeNoFrom.AllSelected = True
        Me.txtEmployeeNoFrom.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.txtEmployeeNoFrom.InputLogKeepLimitxCounts = 5
        Me.txtEmployeeNoFrom.InputLogSave = True
        Me.txtEmployeeNoFrom.Location = New System.Drawing.Point(161, 196)
        Me.txtEmployeeNoFrom.Name = "txtEmployeeNoFrom"
        Me.txtEmployeeNoFrom.Size = New System.Drawing.Size(150, 20)
        Me.txtEmployeeNoFrom.TabIndex = 3
        Me.txtEmployeeNoFrom.Text = "xxxxxxxxxOxxxxxxxxxO"
        '
        'lblEntranceDateTitle
        '
        Me.lblEntranceDateTitle.AutoSize = True
        Me.lblEntranceDateTitle.Location = New System.Drawing.Point(37, 242)
        Me.lblEntranceDateTitle.Name = "lblEntranceDateTitle"
        Me.lblEntranceDateTitle.Size = New System.Drawing.Size(91, 13)
        Me.lblEntranceDateTitle.TabIndex = 0
        Me.lblEntranceDateTitle.Text = "入社生年月日"
        Me.lblEntranceDateTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNameKanaTitle
        '
        Me.lblNameKanaTitle.AutoSize = True
        Me.lblNameKanaTitle.Location = New System.Drawing.Point(37, 263)
        Me.lblNameKanaTitle.Name = "lblNameKanaTitle"
        Me.lblNameKanaTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblNameKanaTitle.TabIndex = 0
        Me.lblNameKanaTitle.Text = "フリガナ"
        '
        'lblEmploymentClassNameTitle
        '
        Me.lblEmploymentClassNameTitle.AutoSize = True
        Me.lblEmploymentClassNameTitle.Location = New System.Drawing.Point(37, 284)
        Me.lblEmploymentClassNameTitle.Name = "lblEmploymentClassNameTitle"
        Me.lblEmploymentClassNameTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblEmploymentClassNameTitle.TabIndex = 0
        Me.lblEmploymentClassNameTitle.Text = "雇用区分"
        Me.lblEmploymentClassNameTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAddressTitle
        '
        Me.lblAddressTitle.AutoSize = True
        Me.lblAddressTitle.Location = New System.Drawing.Point(37, 305)
        Me.lblAddressTitle.Name = "lblAddressTitle"
        Me.lblAddressTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblAddressTitle.TabIndex = 0
        Me.lblAddressTitle.Text = "住所"
        Me.lblAddressTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSchoolNameTitle
        '
        Me.lblSchoolNameTitle.AutoSize = True
        Me.lblSchoolNameTitle.Location = New System.Drawing.Point(37, 326)
        Me.lblSchoolNameTitle.Name = "lblSchoolNameTitle"
        Me.lblSchoolNameTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblSchoolNameTitle.TabIndex = 0
        Me.lblSchoolNameTitle.Text = "学校名"
        Me.lblSchoolNameTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblQualificationNameTitle
        '
        Me.lblQualificationNameTitle.AutoSize = True
        Me.lblQualificationNameTitle.Location = New System.Drawing.Point(37, 347)
        Me.lblQualificationNameTitle.Name = "lblQualificationNameTitle"
        Me.lblQualificationNameTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblQualificationNameTitle.TabIndex = 0
        Me.lblQualificationNameTitle.Text = "資格名"
        Me.lblQualificationNameTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFamilyNameKana
        '
        Me.txtFamilyNameKana.AllSelected = True
        Me.txtFamilyNameKana.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.txtFamilyNameKana.InputLogKeepLimitxCounts = 5
        Me.txtFamilyNameKana.InputLogOutputListBox = Me.lstInputLog
        Me.txtFamilyNameKana.InputLogSave = True
        Me.txtFamilyNameKana.Location = New System.Drawing.Point(161, 259)
        Me.txtFamilyNameKana.Name = "txtFamilyNameKana"
        Me.txtFamilyNameKana.Size = New System.Drawing.Size(150, 20)
        Me.txtFamilyNameKana.TabIndex = 9
        Me.txtFamilyNameKana.Text = "xxxxxxxxxOxxxxxxxxxO"
        '
        'txtEntranceDateFrom
        '
        Me.txtEntranceDateFrom.AllSelected = True
        Me.txtEntranceDateFrom.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEntranceDateFrom.InputLogKeepLimitxCounts = 5
        Me.txtEntranceDateFrom.InputLogSave = True
        Me.txtEntranceDateFrom.Location = New System.Drawing.Point(161, 238)
        Me.txtEntranceDateFrom.Mask = "0000/00/00"
        Me.txtEntranceDateFrom.Name = "txtEntranceDateFrom"
        Me.txtEntranceDateFrom.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtEntranceDateFrom.Size = New System.Drawing.Size(81, 20)
        Me.txtEntranceDateFrom.TabIndex = 7
        Me.txtEntranceDateFrom.Text = "99999999"
        Me.txtEntranceDateFrom.ValidatingType = GetType(Date)
        '
        'txtEmploymentClassName
        '
        Me.txtEmploymentClassName.AllSelected = True
        Me.txtEmploymentClassName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtEmploymentClassName.InputLogKeepLimitxCounts = 5
        Me.txtEmploymentClassName.InputLogSave = True
        Me.txtEmploymentClassName.Location = New System.Drawing.Point(161, 280)
        Me.txtEmploymentClassName.Name = "txtEmploymentClassName"
        Me.txtEmploymentClassName.Size = New System.Drawing.Size(288, 20)
        Me.txtEmploymentClassName.TabIndex = 11
        Me.txtEmploymentClassName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'txtAddress
        '
        Me.txtAddress.AllSelected = True
        Me.txtAddress.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAddress.InputLogKeepLimitxCounts = 5
        Me.txtAddress.InputLogOutputListBox = Me.lstInputLog
        Me.txtAddress.InputLogSave = True
        Me.txtAddress.Location = New System.Drawing.Point(161, 301)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(430, 20)
        Me.txtAddress.TabIndex = 13
        Me.txtAddress.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'txtSchoolName
        '
        Me.txtSchoolName.AllSelected = True
        Me.txtSchoolName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSchoolName.InputLogKeepLimitxCounts = 5
        Me.txtSchoolName.InputLogSave = True
        Me.txtSchoolName.Location = New System.Drawing.Point(161, 322)
        Me.txtSchoolName.Name = "txtSchoolName"
        Me.txtSchoolName.Size = New System.Drawing.Size(288, 20)
        Me.txtSchoolName.TabIndex = 14
        Me.txtSchoolName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'txtQualificationName
        '
        Me.txtQualificationName.AllSelected = True
        Me.txtQualificationName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtQualificationName.InputLogKeepLimitxCounts = 5
        Me.txtQualificationName.InputLogSave = True
        Me.txtQualificationName.Location = New System.Drawing.Point(161, 343)
        Me.txtQualificationName.Name = "txtQualificationName"
        Me.txtQualificationName.Size = New System.Drawing.Size(288, 20)
        Me.txtQualificationName.TabIndex = 15
        Me.txtQualificationName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'lblBirthdayTitle
        '
        Me.lblBirthdayTitle.AutoSize = True
        Me.lblBirthdayTitle.Location = New System.Drawing.Point(37, 221)
        Me.lblBirthdayTitle.Name = "lblBirthdayTitle"
        Me.lblBirthdayTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblBirthdayTitle.TabIndex = 0
        Me.lblBirthdayTitle.Text = "生年月日"
        Me.lblBirthdayTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEmployeeNoTitle
        '
        Me.lblEmployeeNoTitle.AutoSize = True
        Me.lblEmployeeNoTitle.Location = New System.Drawing.Point(37, 200)
        Me.lblEmployeeNoTitle.Name = "lblEmployeeNoTitle"
        Me.lblEmployeeNoTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblEmployeeNoTitle.TabIndex = 0
        Me.lblEmployeeNoTitle.Text = "社員番号"
        Me.lblEmployeeNoTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBirthdayFrom
        '
        Me.txtBirthdayFrom.AllSelected = True
        Me.txtBirthdayFrom.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBirthdayFrom.InputLogKeepLimitxCounts = 5
        Me.txtBirthdayFrom.InputLogOutputListBox = Me.lstInputLog
        Me.txtBirthdayFrom.InputLogSave = True
        Me.txtBirthdayFrom.Location = New System.Drawing.Point(161, 217)
        Me.txtBirthdayFrom.Mask = "0000/00/00"
        Me.txtBirthdayFrom.Name = "txtBirthdayFrom"
        Me.txtBirthdayFrom.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtBirthdayFrom.Size = New System.Drawing.Size(81, 20)
        Me.txtBirthdayFrom.TabIndex = 5
        Me.txtBirthdayFrom.Text = "99999999"
        Me.txtBirthdayFrom.ValidatingType = GetType(Date)
        '
        'lblFirstNameTitle
        '
        Me.lblFirstNameTitle.AutoSize = True
        Me.lblFirstNameTitle.Location = New System.Drawing.Point(319, 263)
        Me.lblFirstNameTitle.Name = "lblFirstNameTitle"
        Me.lblFirstNameTitle.Size = New System.Drawing.Size(21, 13)
        Me.lblFirstNameTitle.TabIndex = 0
        Me.lblFirstNameTitle.Text = "名"
        '
        'lblEmployeeNoFromTo
        '
        Me.lblEmployeeNoFromTo.AutoSize = True
        Me.lblEmployeeNoFromTo.Location = New System.Drawing.Point(319, 200)
        Me.lblEmployeeNoFromTo.Name = "lblEmployeeNoFromTo"
        Me.lblEmployeeNoFromTo.Size = New System.Drawing.Size(21, 13)
        Me.lblEmployeeNoFromTo.TabIndex = 0
        Me.lblEmployeeNoFromTo.Text = "～"
        Me.lblEmployeeNoFromTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBirthdayFromTo
        '
        Me.lblBirthdayFromTo.AutoSize = True
        Me.lblBirthdayFromTo.Location = New System.Drawing.Point(319, 221)
        Me.lblBirthdayFromTo.Name = "lblBirthdayFromTo"
        Me.lblBirthdayFromTo.Size = New System.Drawing.Size(21, 13)
        Me.lblBirthdayFromTo.TabIndex = 0
        Me.lblBirthdayFromTo.Text = "～"
        Me.lblBirthdayFromTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEntranceDateFromTo
        '
        Me.lblEntranceDateFromTo.AutoSize = True
        Me.lblEntranceDateFromTo.Location = New System.Drawing.Point(319, 242)
        Me.lblEntranceDateFromTo.Name = "lblEntranceDateFromTo"
        Me.lblEntranceDateFromTo.Size = New System.Drawing.Size(21, 13)
        Me.lblEntranceDateFromTo.TabIndex = 0
        Me.lblEntranceDateFromTo.Text = "～"
        Me.lblEntranceDateFromTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmployeeNoTo
        '
        Me.txtEmployeeNoTo.AllSelected = True
        Me.txtEmployeeNoTo.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.txtEmployeeNoTo.InputLogKeepLimitxCounts = 5
        Me.txtEmployeeNoTo.InputLogSave = True
        Me.txtEmployeeNoTo.Location = New System.Drawing.Point(348, 196)
        Me.txtEmployeeNoTo.Name = "txtEmployeeNoTo"
        Me.txtEmployeeNoTo.Size = New System.Drawing.Size(150, 20)
        Me.txtEmployeeNoTo.TabIndex = 4
        Me.txtEmployeeNoTo.Text = "xxxxxxxxxOxxxxxxxxxO"
        '
        'lblFamilyNameTitle
        '
        Me.lblFamilyNameTitle.AutoSize = True
        Me.lblFamilyNameTitle.Location = New System.Drawing.Point(134, 263)
        Me.lblFamilyNameTitle.Name = "lblFamilyNameTitle"
        Me.lblFamilyNameTitle.Size = New System.Drawing.Size(21, 13)
        Me.lblFamilyNameTitle.TabIndex = 0
        Me.lblFamilyNameTitle.Text = "姓"
        '
        'txtBirthdayTo
        '
        Me.txtBirthdayTo.AllSelected = True
        Me.txtBirthdayTo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBirthdayTo.InputLogKeepLimitxCounts = 5
        Me.txtBirthdayTo.InputLogOutputListBox = Me.lstInputLog
        Me.txtBirthdayTo.InputLogSave = True
        Me.txtBirthdayTo.Location = New System.Drawing.Point(348, 217)
        Me.txtBirthdayTo.Mask = "0000/00/00"
        Me.txtBirthdayTo.Name = "txtBirthdayTo"
        Me.txtBirthdayTo.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtBirthdayTo.Size = New System.Drawing.Size(81, 20)
        Me.txtBirthdayTo.TabIndex = 6
        Me.txtBirthdayTo.Text = "99999999"
        Me.txtBirthdayTo.ValidatingType = GetType(Date)
        '
        'btnEmploymentClassSearch
        '
        Me.btnEmploymentClassSearch.Location = New System.Drawing.Point(455, 279)
        Me.btnEmploymentClassSearch.Name = "btnEmploymentClassSearch"
        Me.btnEmploymentClassSearch.Size = New System.Drawing.Size(80, 23)
        Me.btnEmploymentClassSearch.TabIndex = 12
        Me.btnEmploymentClassSearch.TabStop = False
        Me.btnEmploymentClassSearch.Text = "検索(&A)"
        Me.btnEmploymentClassSearch.UseVisualStyleBackColor = True
        '
        'txtEntranceDateTo
        '
        Me.txtEntranceDateTo.AllSelected = True
        Me.txtEntranceDateTo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEntranceDateTo.InputLogKeepLimitxCounts = 5
        Me.txtEntranceDateTo.InputLogSave = True
        Me.txtEntranceDateTo.Location = New System.Drawing.Point(348, 238)
        Me.txtEntranceDateTo.Mask = "0000/00/00"
        Me.txtEntranceDateTo.Name = "txtEntranceDateTo"
        Me.txtEntranceDateTo.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtEntranceDateTo.Size = New System.Drawing.Size(81, 20)
        Me.txtEntranceDateTo.TabIndex = 8
        Me.txtEntranceDateTo.Text = "99999999"
        Me.txtEntranceDateTo.ValidatingType = GetType(Date)
        '
        'txtFirstNameKana
        '
        Me.txtFirstNameKana.AllSelected = True
        Me.txtFirstNameKana.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.txtFirstNameKana.InputLogKeepLimitxCounts = 5
        Me.txtFirstNameKana.InputLogOutputListBox = Me.lstInputLog
        Me.txtFirstNameKana.InputLogSave = True
        Me.txtFirstNameKana.Location = New System.Drawing.Point(348, 259)
        Me.txtFirstNameKana.Name = "txtFirstNameKana"
        Me.txtFirstNameKana.Size = New System.Drawing.Size(150, 20)
        Me.txtFirstNameKana.TabIndex = 10
        Me.txtFirstNameKana.Text = "xxxxxxxxxOxxxxxxxxxO"
        '
        'lblSearchResultTitle
        '
        Me.lblSearchResultTitle.AutoSize = True
        Me.lblSearchResultTitle.Location = New System.Drawing.Point(22, 383)
        Me.lblSearchResultTitle.Name = "lblSearchResultTitle"
        Me.lblSearchResultTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblSearchResultTitle.TabIndex = 0
        Me.lblSearchResultTitle.Text = "検索結果"
        Me.lblSearchResultTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSearchResult
        '
        Me.lblSearchResult.Location = New System.Drawing.Point(158, 383)
        Me.lblSearchResult.Name = "lblSearchResult"
        Me.lblSearchResult.Size = New System.Drawing.Size(81, 13)
        Me.lblSearchResult.TabIndex = 0
        Me.lblSearchResult.Text = "999,999 件"
        Me.lblSearchResult.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgvSectionApplicationInfo
        '
        Me.dgvSectionApplicationInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSectionApplicationInfo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column7, Me.Column6})
        Me.dgvSectionApplicationInfo.Location = New System.Drawing.Point(40, 399)
        Me.dgvSectionApplicationInfo.MultiSelect = False
        Me.dgvSectionApplicationInfo.Name = "dgvSectionApplicationInfo"
        Me.dgvSectionApplicationInfo.RowHeadersVisible = False
        Me.dgvSectionApplicationInfo.RowTemplate.Height = 21
        Me.dgvSectionApplicationInfo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvSectionApplicationInfo.Size = New System.Drawing.Size(956, 298)
        Me.dgvSectionApplicationInfo.TabIndex = 16
        '
        'Column1
        '
        Me.Column1.HeaderText = "社員番号"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.HeaderText = "氏名"
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 150
        '
        'Column3
        '
        Me.Column3.HeaderText = "生年月日"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 90
        '
        'Column4
        '
        Me.Column4.HeaderText = "性別"
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 60
        '
        'Column5
        '
        Me.Column5.HeaderText = "電話番号"
        Me.Column5.Name = "Column5"
        '
        'Column7
        '
        Me.Column7.HeaderText = "部署"
        Me.Column7.Name = "Column7"
        Me.Column7.Width = 436
        '
        'Column6
        '
        Me.Column6.HeaderText = "社員ID"
        Me.Column6.Name = "Column6"
        Me.Column6.Visible = False
        '
        'btnSectionSearch
        '
        Me.btnSectionSearch.Location = New System.Drawing.Point(830, 373)
        Me.btnSectionSearch.Name = "btnSectionSearch"
        Me.btnSectionSearch.Size = New System.Drawing.Size(80, 23)
        Me.btnSectionSearch.TabIndex = 17
        Me.btnSectionSearch.TabStop = False
        Me.btnSectionSearch.Text = "検索(&D)"
        Me.btnSectionSearch.UseVisualStyleBackColor = True
        '
        'lblApplicationDateTitle
        '
        Me.lblApplicationDateTitle.AutoSize = True
        Me.lblApplicationDateTitle.Location = New System.Drawing.Point(22, 97)
        Me.lblApplicationDateTitle.Name = "lblApplicationDateTitle"
        Me.lblApplicationDateTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblApplicationDateTitle.TabIndex = 0
        Me.lblApplicationDateTitle.Text = "申請日"
        Me.lblApplicationDateTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStartDateTitle
        '
        Me.lblStartDateTitle.AutoSize = True
        Me.lblStartDateTitle.Location = New System.Drawing.Point(22, 139)
        Me.lblStartDateTitle.Name = "lblStartDateTitle"
        Me.lblStartDateTitle.Size = New System.Drawing.Size(77, 13)
        Me.lblStartDateTitle.TabIndex = 0
        Me.lblStartDateTitle.Text = "適用開始日"
        Me.lblStartDateTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblApplicationNoTitle
        '
        Me.lblApplicationNoTitle.AutoSize = True
        Me.lblApplicationNoTitle.Location = New System.Drawing.Point(22, 118)
        Me.lblApplicationNoTitle.Name = "lblApplicationNoTitle"
        Me.lblApplicationNoTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblApplicationNoTitle.TabIndex = 0
        Me.lblApplicationNoTitle.Text = "申請社員"
        Me.lblApplicationNoTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtApplicationDate
        '
        Me.txtApplicationDate.AllSelected = True
        Me.txtApplicationDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtApplicationDate.InputLogKeepLimitxCounts = 5
        Me.txtApplicationDate.InputLogSave = True
        Me.txtApplicationDate.Location = New System.Drawing.Point(161, 93)
        Me.txtApplicationDate.Mask = "0000/00/00"
        Me.txtApplicationDate.Name = "txtApplicationDate"
        Me.txtApplicationDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtApplicationDate.Size = New System.Drawing.Size(81, 20)
        Me.txtApplicationDate.TabIndex = 0
        Me.txtApplicationDate.Text = "99999999"
        Me.txtApplicationDate.ValidatingType = GetType(Date)
        '
        'txtStartDate
        '
        Me.txtStartDate.AllSelected = True
        Me.txtStartDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtStartDate.InputLogKeepLimitxCounts = 5
        Me.txtStartDate.InputLogSave = True
        Me.txtStartDate.Location = New System.Drawing.Point(161, 135)
        Me.txtStartDate.Mask = "0000/00/00"
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtStartDate.Size = New System.Drawing.Size(81, 20)
        Me.txtStartDate.TabIndex = 2
        Me.txtStartDate.Text = "99999999"
        Me.txtStartDate.ValidatingType = GetType(Date)
        '
        'txtApplicationNo
        '
        Me.txtApplicationNo.AllSelected = True
        Me.txtApplicationNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtApplicationNo.InputLogKeepLimitxCounts = 5
        Me.txtApplicationNo.InputLogSave = True
        Me.txtApplicationNo.Location = New System.Drawing.Point(161, 114)
        Me.txtApplicationNo.Name = "txtApplicationNo"
        Me.txtApplicationNo.Size = New System.Drawing.Size(150, 20)
        Me.txtApplicationNo.TabIndex = 1
        Me.txtApplicationNo.Text = "xxxxxxxxxOxxxxxxxxxO"
        '
        'lblApplicationName
        '
        Me.lblApplicationName.AutoSize = True
        Me.lblApplicationName.Location = New System.Drawing.Point(345, 117)
        Me.lblApplicationName.Name = "lblApplicationName"
        Me.lblApplicationName.Size = New System.Drawing.Size(77, 13)
        Me.lblApplicationName.TabIndex = 0
        Me.lblApplicationName.Text = "申請社員名"
        Me.lblApplicationName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblApplicationID
        '
        Me.lblApplicationID.AutoSize = True
        Me.lblApplicationID.Location = New System.Drawing.Point(345, 97)
        Me.lblApplicationID.Name = "lblApplicationID"
        Me.lblApplicationID.Size = New System.Drawing.Size(77, 13)
        Me.lblApplicationID.TabIndex = 0
        Me.lblApplicationID.Text = "申請社員ID"
        Me.lblApplicationID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblApplicationID.Visible = False
        '
        'btnSectionClear
        '
        Me.btnSectionClear.Location = New System.Drawing.Point(916, 373)
        Me.btnSectionClear.Name = "btnSectionClear"
        Me.btnSectionClear.Size = New System.Drawing.Size(80, 23)
        Me.btnSectionClear.TabIndex = 17
        Me.btnSectionClear.TabStop = False
        Me.btnSectionClear.Text = "クリア(&E)"
        Me.btnSectionClear.UseVisualStyleBackColor = True
        '
        'SectionApplication
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.lblApplicationID)
        Me.Controls.Add(Me.lblApplicationName)
        Me.Controls.Add(Me.lblApplicationNoTitle)
        Me.Controls.Add(Me.lblStartDateTitle)
        Me.Controls.Add(Me.lblApplicationDateTitle)
        Me.Controls.Add(Me.lblSearchConditionTitle)
        Me.Controls.Add(Me.txtApplicationNo)
        Me.Controls.Add(Me.txtEmployeeNoFrom)
        Me.Controls.Add(Me.lblEntranceDateTitle)
        Me.Controls.Add(Me.lblNameKanaTitle)
        Me.Controls.Add(Me.lblEmploymentClassNameTitle)
        Me.Controls.Add(Me.lblAddressTitle)
        Me.Controls.Add(Me.lblSchoolNameTitle)
        Me.Controls.Add(Me.lblQualificationNameTitle)
        Me.Controls.Add(Me.txtFamilyNameKana)
        Me.Controls.Add(Me.txtEntranceDateFrom)
        Me.Controls.Add(Me.txtEmploymentClassName)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.txtSchoolName)
        Me.Controls.Add(Me.txtQualificationName)
        Me.Controls.Add(Me.lblBirthdayTitle)
        Me.Controls.Add(Me.lblEmployeeNoTitle)
        Me.Controls.Add(Me.txtStartDate)
        Me.Controls.Add(Me.txtApplicationDate)
        Me.Controls.Add(Me.txtBirthdayFrom)
        Me.Controls.Add(Me.lblFirstNameTitle)
        Me.Controls.Add(Me.lblEmployeeNoFromTo)
        Me.Controls.Add(Me.lblBirthdayFromTo)
        Me.Controls.Add(Me.lblEntranceDateFromTo)
        Me.Controls.Add(Me.txtEmployeeNoTo)
        Me.Controls.Add(Me.lblFamilyNameTitle)
        Me.Controls.Add(Me.txtBirthdayTo)
        Me.Controls.Add(Me.btnEmploymentClassSearch)
        Me.Controls.Add(Me.txtEntranceDateTo)
        Me.Controls.Add(Me.txtFirstNameKana)
        Me.Controls.Add(Me.lblSearchResultTitle)
        Me.Controls.Add(Me.lblSearchResult)
        Me.Controls.Add(Me.btnSectionClear)
        Me.Controls.Add(Me.btnSectionSearch)
        Me.Controls.Add(Me.dgvSectionApplicationInfo)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "SectionApplication"
        Me.Text = ""
        Me.ttipDescription.SetToolTip(Me, "  ")
        Me.Controls.SetChildIndex(Me.lblFormTitle, 0)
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
        Me.Controls.SetChildIndex(Me.lstInputLog, 0)
        Me.Controls.SetChildIndex(Me.lblInputLogTitle, 0)
        Me.Controls.SetChildIndex(Me.dgvSectionApplicationInfo, 0)
        Me.Controls.SetChildIndex(Me.btnSectionSearch, 0)
        Me.Controls.SetChildIndex(Me.btnSectionClear, 0)
        Me.Controls.SetChildIndex(Me.lblSearchResult, 0)
        Me.Controls.SetChildIndex(Me.lblSearchResultTitle, 0)
        Me.Controls.SetChildIndex(Me.txtFirstNameKana, 0)
        Me.Controls.SetChildIndex(Me.txtEntranceDateTo, 0)
        Me.Controls.SetChildIndex(Me.btnEmploymentClassSearch, 0)
        Me.Controls.SetChildIndex(Me.txtBirthdayTo, 0)
        Me.Controls.SetChildIndex(Me.lblFamilyNameTitle, 0)
        Me.Controls.SetChildIndex(Me.txtEmployeeNoTo, 0)
        Me.Controls.SetChildIndex(Me.lblEntranceDateFromTo, 0)
        Me.Controls.SetChildIndex(Me.lblBirthdayFromTo, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeNoFromTo, 0)
        Me.Controls.SetChildIndex(Me.lblFirstNameTitle, 0)
        Me.Controls.SetChildIndex(Me.txtBirthdayFrom, 0)
        Me.Controls.SetChildIndex(Me.txtApplicationDate, 0)
        Me.Controls.SetChildIndex(Me.txtStartDate, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeNoTitle, 0)
        Me.Controls.SetChildIndex(Me.lblBirthdayTitle, 0)
        Me.Controls.SetChildIndex(Me.txtQualificationName, 0)
        Me.Controls.SetChildIndex(Me.txtSchoolName, 0)
        Me.Controls.SetChildIndex(Me.txtAddress, 0)
        Me.Controls.SetChildIndex(Me.txtEmploymentClassName, 0)
        Me.Controls.SetChildIndex(Me.txtEntranceDateFrom, 0)
        Me.Controls.SetChildIndex(Me.txtFamilyNameKana, 0)
        Me.Controls.SetChildIndex(Me.lblQualificationNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblSchoolNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblAddressTitle, 0)
        Me.Controls.SetChildIndex(Me.lblEmploymentClassNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblNameKanaTitle, 0)
        Me.Controls.SetChildIndex(Me.lblEntranceDateTitle, 0)
        Me.Controls.SetChildIndex(Me.txtEmployeeNoFrom, 0)
        Me.Controls.SetChildIndex(Me.txtApplicationNo, 0)
        Me.Controls.SetChildIndex(Me.lblSearchConditionTitle, 0)
        Me.Controls.SetChildIndex(Me.lblApplicationDateTitle, 0)
        Me.Controls.SetChildIndex(Me.lblStartDateTitle, 0)
        Me.Controls.SetChildIndex(Me.lblApplicationNoTitle, 0)
        Me.Controls.SetChildIndex(Me.lblApplicationName, 0)
        Me.Controls.SetChildIndex(Me.lblApplicationID, 0)
        CType(Me.dgvSectionApplicationInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSearchConditionTitle As System.Windows.Forms.Label
    Friend WithEvents txtEmployeeNoFrom As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblEntranceDateTitle As System.Windows.Forms.Label
    Friend WithEvents lblNameKanaTitle As System.Windows.Forms.Label
    Friend WithEvents lblEmploymentClassNameTitle As System.Windows.Forms.Label
    Friend WithEvents lblAddressTitle As System.Windows.Forms.Label
    Friend WithEvents lblSchoolNameTitle As System.Windows.Forms.Label
    Friend WithEvents lblQualificationNameTitle As System.Windows.Forms.Label
    Friend WithEvents txtFamilyNameKana As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtEntranceDateFrom As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents txtEmploymentClassName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtAddress As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtSchoolName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtQualificationName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblEmployeeNoTitle As System.Windows.Forms.Label
    Friend WithEvents txtBirthdayFrom As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents lblFirstNameTitle As System.Windows.Forms.Label
    Friend WithEvents lblEmployeeNoFromTo As System.Windows.Forms.Label
    Friend WithEvents lblBirthdayFromTo As System.Windows.Forms.Label
    Friend WithEvents lblEntranceDateFromTo As System.Windows.Forms.Label
    Friend WithEvents txtEmployeeNoTo As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblFamilyNameTitle As System.Windows.Forms.Label
    Friend WithEvents txtBirthdayTo As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents btnEmploymentClassSearch As System.Windows.Forms.Button
    Friend WithEvents txtEntranceDateTo As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents txtFirstNameKana As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblSearchResultTitle As System.Windows.Forms.Label
    Friend WithEvents lblSearchResult As System.Windows.Forms.Label
    Friend WithEvents dgvSectionApplicationInfo As System.Windows.Forms.DataGridView
    Friend WithEvents btnSectionSearch As System.Windows.Forms.Button
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblApplicationDateTitle As System.Windows.Forms.Label
    Friend WithEvents lblStartDateTitle As System.Windows.Forms.Label
    Friend WithEvents lblApplicationNoTitle As System.Windows.Forms.Label
    Friend WithEvents txtApplicationDate As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents txtStartDate As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents txtApplicationNo As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblApplicationName As System.Windows.Forms.Label
    Friend WithEvents lblApplicationID As System.Windows.Forms.Label
    Friend WithEvents btnSectionClear As System.Windows.Forms.Button
    Friend WithEvents lblBirthdayTitle As System.Windows.Forms.Label

End Class
