<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmployeeList
    Inherits TellaNex.Common.Forms.InputLogBaseForm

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
        Me.lblSearchConditionTitle = New System.Windows.Forms.Label
        Me.lblEmployeeNoTitle = New System.Windows.Forms.Label
        Me.lblBirthdayTitle = New System.Windows.Forms.Label
        Me.lblAddressTitle = New System.Windows.Forms.Label
        Me.lblEmployeeNoFromTo = New System.Windows.Forms.Label
        Me.lblBirthdayFromTo = New System.Windows.Forms.Label
        Me.lblNameKanaTitle = New System.Windows.Forms.Label
        Me.lblFamilyNameTitle = New System.Windows.Forms.Label
        Me.lblFirstNameTitle = New System.Windows.Forms.Label
        Me.txtFamilyNameKana = New Smart.Common.ControlLibrary.TextBox
        Me.txtFirstNameKana = New Smart.Common.ControlLibrary.TextBox
        Me.txtAddress = New Smart.Common.ControlLibrary.TextBox
        Me.txtBirthdayFrom = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.txtBirthdayTo = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.lblSearchResultTitle = New System.Windows.Forms.Label
        Me.lblSearchResult = New System.Windows.Forms.Label
        Me.dgvEmployeeListInfo = New System.Windows.Forms.DataGridView
        Me.Column16 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblEntranceDateFromTo = New System.Windows.Forms.Label
        Me.lblEntranceDateTitle = New System.Windows.Forms.Label
        Me.txtEntranceDateFrom = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.txtEntranceDateTo = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.lblEmploymentClassNameTitle = New System.Windows.Forms.Label
        Me.txtEmploymentClassName = New Smart.Common.ControlLibrary.TextBox
        Me.lblSchoolNameTitle = New System.Windows.Forms.Label
        Me.txtSchoolName = New Smart.Common.ControlLibrary.TextBox
        Me.lblQualificationNameTitle = New System.Windows.Forms.Label
        Me.txtQualificationName = New Smart.Common.ControlLibrary.TextBox
        Me.lblSectionNameTitle = New System.Windows.Forms.Label
        Me.txtSectionName = New Smart.Common.ControlLibrary.TextBox
        Me.lblPostNameTitle = New System.Windows.Forms.Label
        Me.txtPostName = New Smart.Common.ControlLibrary.TextBox
        Me.txtEmployeeNoTo = New Smart.Common.ControlLibrary.TextBox
        Me.txtEmployeeNoFrom = New Smart.Common.ControlLibrary.TextBox
        Me.btnEmploymentClassSearch = New System.Windows.Forms.Button
        Me.btnSectionSearch = New System.Windows.Forms.Button
        Me.btnPostSearch = New System.Windows.Forms.Button
        CType(Me.dgvEmployeeListInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblInputLogTitle
        '
        Me.lblInputLogTitle.Location = New System.Drawing.Point(831, 93)
        '
        'lstInputLog
        '
        Me.lstInputLog.Location = New System.Drawing.Point(834, 107)
        '
        'btnF2
        '
        Me.btnF2.Text = "社員登録" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F2"
        '
        'btnF9
        '
        Me.btnF9.Text = "管理表" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "出力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F9"
        '
        'btnF10
        '
        Me.btnF10.Text = "社員一覧" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "出力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "F10"
        '
        'btnF11
        '
        Me.btnF11.Text = "ｷｬﾝｾﾙ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F11"
        '
        'btnF12
        '
        Me.btnF12.Text = "OK" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F12"
        '
        'btnF5
        '
        Me.btnF5.Text = "検索実行" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F5"
        '
        'lblFormTitle
        '
        Me.lblFormTitle.Text = "社員一覧"
        '
        'lblSearchConditionTitle
        '
        Me.lblSearchConditionTitle.AutoSize = True
        Me.lblSearchConditionTitle.Location = New System.Drawing.Point(22, 103)
        Me.lblSearchConditionTitle.Name = "lblSearchConditionTitle"
        Me.lblSearchConditionTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblSearchConditionTitle.TabIndex = 0
        Me.lblSearchConditionTitle.Text = "検索条件"
        Me.lblSearchConditionTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEmployeeNoTitle
        '
        Me.lblEmployeeNoTitle.AutoSize = True
        Me.lblEmployeeNoTitle.Location = New System.Drawing.Point(37, 125)
        Me.lblEmployeeNoTitle.Name = "lblEmployeeNoTitle"
        Me.lblEmployeeNoTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblEmployeeNoTitle.TabIndex = 0
        Me.lblEmployeeNoTitle.Text = "社員番号"
        Me.lblEmployeeNoTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBirthdayTitle
        '
        Me.lblBirthdayTitle.AutoSize = True
        Me.lblBirthdayTitle.Location = New System.Drawing.Point(37, 146)
        Me.lblBirthdayTitle.Name = "lblBirthdayTitle"
        Me.lblBirthdayTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblBirthdayTitle.TabIndex = 0
        Me.lblBirthdayTitle.Text = "生年月日"
        Me.lblBirthdayTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAddressTitle
        '
        Me.lblAddressTitle.AutoSize = True
        Me.lblAddressTitle.Location = New System.Drawing.Point(37, 230)
        Me.lblAddressTitle.Name = "lblAddressTitle"
        Me.lblAddressTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblAddressTitle.TabIndex = 0
        Me.lblAddressTitle.Text = "住所"
        Me.lblAddressTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEmployeeNoFromTo
        '
        Me.lblEmployeeNoFromTo.AutoSize = True
        Me.lblEmployeeNoFromTo.Location = New System.Drawing.Point(319, 125)
        Me.lblEmployeeNoFromTo.Name = "lblEmployeeNoFromTo"
        Me.lblEmployeeNoFromTo.Size = New System.Drawing.Size(21, 13)
        Me.lblEmployeeNoFromTo.TabIndex = 0
        Me.lblEmployeeNoFromTo.Text = "～"
        Me.lblEmployeeNoFromTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBirthdayFromTo
        '
        Me.lblBirthdayFromTo.AutoSize = True
        Me.lblBirthdayFromTo.Location = New System.Drawing.Point(319, 146)
        Me.lblBirthdayFromTo.Name = "lblBirthdayFromTo"
        Me.lblBirthdayFromTo.Size = New System.Drawing.Size(21, 13)
        Me.lblBirthdayFromTo.TabIndex = 0
        Me.lblBirthdayFromTo.Text = "～"
        Me.lblBirthdayFromTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNameKanaTitle
        '
        Me.lblNameKanaTitle.AutoSize = True
        Me.lblNameKanaTitle.Location = New System.Drawing.Point(37, 188)
        Me.lblNameKanaTitle.Name = "lblNameKanaTitle"
        Me.lblNameKanaTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblNameKanaTitle.TabIndex = 0
        Me.lblNameKanaTitle.Text = "フリガナ"
        '
        'lblFamilyNameTitle
        '
        Me.lblFamilyNameTitle.AutoSize = True
        Me.lblFamilyNameTitle.Location = New System.Drawing.Point(134, 188)
        Me.lblFamilyNameTitle.Name = "lblFamilyNameTitle"
        Me.lblFamilyNameTitle.Size = New System.Drawing.Size(21, 13)
        Me.lblFamilyNameTitle.TabIndex = 0
        Me.lblFamilyNameTitle.Text = "姓"
        '
        'lblFirstNameTitle
        '
        Me.lblFirstNameTitle.AutoSize = True
        Me.lblFirstNameTitle.Location = New System.Drawing.Point(319, 188)
        Me.lblFirstNameTitle.Name = "lblFirstNameTitle"
        Me.lblFirstNameTitle.Size = New System.Drawing.Size(21, 13)
        Me.lblFirstNameTitle.TabIndex = 0
        Me.lblFirstNameTitle.Text = "名"
        '
        'txtFamilyNameKana
        '
        Me.txtFamilyNameKana.AllSelected = True
        Me.txtFamilyNameKana.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.txtFamilyNameKana.InputLogKeepLimitxCounts = 5
        Me.txtFamilyNameKana.InputLogOutputListBox = Me.lstInputLog
        Me.txtFamilyNameKana.InputLogSave = True
        Me.txtFamilyNameKana.Location = New System.Drawing.Point(161, 184)
        Me.txtFamilyNameKana.Name = "txtFamilyNameKana"
        Me.txtFamilyNameKana.Size = New System.Drawing.Size(150, 20)
        Me.txtFamilyNameKana.TabIndex = 7
        Me.txtFamilyNameKana.Text = "xxxxxxxxxOxxxxxxxxxO"
        '
        'txtFirstNameKana
        '
        Me.txtFirstNameKana.AllSelected = True
        Me.txtFirstNameKana.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.txtFirstNameKana.InputLogKeepLimitxCounts = 5
        Me.txtFirstNameKana.InputLogOutputListBox = Me.lstInputLog
        Me.txtFirstNameKana.InputLogSave = True
        Me.txtFirstNameKana.Location = New System.Drawing.Point(348, 184)
        Me.txtFirstNameKana.Name = "txtFirstNameKana"
        Me.txtFirstNameKana.Size = New System.Drawing.Size(150, 20)
        Me.txtFirstNameKana.TabIndex = 8
        Me.txtFirstNameKana.Text = "xxxxxxxxxOxxxxxxxxxO"
        '
        'txtAddress
        '
        Me.txtAddress.AllSelected = True
        Me.txtAddress.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAddress.InputLogKeepLimitxCounts = 5
        Me.txtAddress.InputLogOutputListBox = Me.lstInputLog
        Me.txtAddress.InputLogSave = True
        Me.txtAddress.Location = New System.Drawing.Point(161, 226)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(430, 20)
        Me.txtAddress.TabIndex = 11
        Me.txtAddress.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'txtBirthdayFrom
        '
        Me.txtBirthdayFrom.AllSelected = True
        Me.txtBirthdayFrom.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBirthdayFrom.InputLogKeepLimitxCounts = 5
        Me.txtBirthdayFrom.InputLogOutputListBox = Me.lstInputLog
        Me.txtBirthdayFrom.InputLogSave = True
        Me.txtBirthdayFrom.Location = New System.Drawing.Point(161, 142)
        Me.txtBirthdayFrom.Mask = "0000/00/00"
        Me.txtBirthdayFrom.Name = "txtBirthdayFrom"
        Me.txtBirthdayFrom.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtBirthdayFrom.Size = New System.Drawing.Size(81, 20)
        Me.txtBirthdayFrom.TabIndex = 3
        Me.txtBirthdayFrom.Text = "99999999"
        Me.txtBirthdayFrom.ValidatingType = GetType(Date)
        '
        'txtBirthdayTo
        '
        Me.txtBirthdayTo.AllSelected = True
        Me.txtBirthdayTo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBirthdayTo.InputLogKeepLimitxCounts = 5
        Me.txtBirthdayTo.InputLogOutputListBox = Me.lstInputLog
        Me.txtBirthdayTo.InputLogSave = True
        Me.txtBirthdayTo.Location = New System.Drawing.Point(348, 142)
        Me.txtBirthdayTo.Mask = "0000/00/00"
        Me.txtBirthdayTo.Name = "txtBirthdayTo"
        Me.txtBirthdayTo.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtBirthdayTo.Size = New System.Drawing.Size(81, 20)
        Me.txtBirthdayTo.TabIndex = 4
        Me.txtBirthdayTo.Text = "99999999"
        Me.txtBirthdayTo.ValidatingType = GetType(Date)
        '
        'lblSearchResultTitle
        '
        Me.lblSearchResultTitle.AutoSize = True
        Me.lblSearchResultTitle.Location = New System.Drawing.Point(22, 353)
        Me.lblSearchResultTitle.Name = "lblSearchResultTitle"
        Me.lblSearchResultTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblSearchResultTitle.TabIndex = 0
        Me.lblSearchResultTitle.Text = "検索結果"
        Me.lblSearchResultTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSearchResult
        '
        Me.lblSearchResult.Location = New System.Drawing.Point(158, 353)
        Me.lblSearchResult.Name = "lblSearchResult"
        Me.lblSearchResult.Size = New System.Drawing.Size(81, 13)
        Me.lblSearchResult.TabIndex = 0
        Me.lblSearchResult.Text = "999,999 件"
        Me.lblSearchResult.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgvEmployeeListInfo
        '
        Me.dgvEmployeeListInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvEmployeeListInfo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column16, Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6})
        Me.dgvEmployeeListInfo.Location = New System.Drawing.Point(40, 369)
        Me.dgvEmployeeListInfo.MultiSelect = False
        Me.dgvEmployeeListInfo.Name = "dgvEmployeeListInfo"
        Me.dgvEmployeeListInfo.RowHeadersVisible = False
        Me.dgvEmployeeListInfo.RowTemplate.Height = 21
        Me.dgvEmployeeListInfo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvEmployeeListInfo.Size = New System.Drawing.Size(760, 318)
        Me.dgvEmployeeListInfo.TabIndex = 18
        '
        'Column16
        '
        Me.Column16.FillWeight = 45.0!
        Me.Column16.HeaderText = "指定"
        Me.Column16.Name = "Column16"
        Me.Column16.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column16.Width = 45
        '
        'Column1
        '
        Me.Column1.FillWeight = 150.0!
        Me.Column1.HeaderText = "社員番号"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 150
        '
        'Column2
        '
        Me.Column2.FillWeight = 300.0!
        Me.Column2.HeaderText = "氏名"
        Me.Column2.MaxInputLength = 40
        Me.Column2.Name = "Column2"
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column2.Width = 300
        '
        'Column3
        '
        Me.Column3.FillWeight = 90.0!
        Me.Column3.HeaderText = "生年月日"
        Me.Column3.MaxInputLength = 2
        Me.Column3.Name = "Column3"
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column3.Width = 90
        '
        'Column4
        '
        Me.Column4.FillWeight = 45.0!
        Me.Column4.HeaderText = "性別"
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 45
        '
        'Column5
        '
        Me.Column5.FillWeight = 110.0!
        Me.Column5.HeaderText = "電話番号"
        Me.Column5.Name = "Column5"
        Me.Column5.Width = 110
        '
        'Column6
        '
        Me.Column6.HeaderText = "社員ID"
        Me.Column6.Name = "Column6"
        Me.Column6.Visible = False
        '
        'lblEntranceDateFromTo
        '
        Me.lblEntranceDateFromTo.AutoSize = True
        Me.lblEntranceDateFromTo.Location = New System.Drawing.Point(319, 167)
        Me.lblEntranceDateFromTo.Name = "lblEntranceDateFromTo"
        Me.lblEntranceDateFromTo.Size = New System.Drawing.Size(21, 13)
        Me.lblEntranceDateFromTo.TabIndex = 0
        Me.lblEntranceDateFromTo.Text = "～"
        Me.lblEntranceDateFromTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEntranceDateTitle
        '
        Me.lblEntranceDateTitle.AutoSize = True
        Me.lblEntranceDateTitle.Location = New System.Drawing.Point(37, 167)
        Me.lblEntranceDateTitle.Name = "lblEntranceDateTitle"
        Me.lblEntranceDateTitle.Size = New System.Drawing.Size(91, 13)
        Me.lblEntranceDateTitle.TabIndex = 0
        Me.lblEntranceDateTitle.Text = "入社生年月日"
        Me.lblEntranceDateTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEntranceDateFrom
        '
        Me.txtEntranceDateFrom.AllSelected = True
        Me.txtEntranceDateFrom.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEntranceDateFrom.InputLogKeepLimitxCounts = 5
        Me.txtEntranceDateFrom.InputLogSave = True
        Me.txtEntranceDateFrom.Location = New System.Drawing.Point(161, 163)
        Me.txtEntranceDateFrom.Mask = "0000/00/00"
        Me.txtEntranceDateFrom.Name = "txtEntranceDateFrom"
        Me.txtEntranceDateFrom.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtEntranceDateFrom.Size = New System.Drawing.Size(81, 20)
        Me.txtEntranceDateFrom.TabIndex = 5
        Me.txtEntranceDateFrom.Text = "99999999"
        Me.txtEntranceDateFrom.ValidatingType = GetType(Date)
        '
        'txtEntranceDateTo
        '
        Me.txtEntranceDateTo.AllSelected = True
        Me.txtEntranceDateTo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEntranceDateTo.InputLogKeepLimitxCounts = 5
        Me.txtEntranceDateTo.InputLogSave = True
        Me.txtEntranceDateTo.Location = New System.Drawing.Point(348, 163)
        Me.txtEntranceDateTo.Mask = "0000/00/00"
        Me.txtEntranceDateTo.Name = "txtEntranceDateTo"
        Me.txtEntranceDateTo.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtEntranceDateTo.Size = New System.Drawing.Size(81, 20)
        Me.txtEntranceDateTo.TabIndex = 6
        Me.txtEntranceDateTo.Text = "99999999"
        Me.txtEntranceDateTo.ValidatingType = GetType(Date)
        '
        'lblEmploymentClassNameTitle
        '
        Me.lblEmploymentClassNameTitle.AutoSize = True
        Me.lblEmploymentClassNameTitle.Location = New System.Drawing.Point(37, 209)
        Me.lblEmploymentClassNameTitle.Name = "lblEmploymentClassNameTitle"
        Me.lblEmploymentClassNameTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblEmploymentClassNameTitle.TabIndex = 0
        Me.lblEmploymentClassNameTitle.Text = "雇用区分"
        Me.lblEmploymentClassNameTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmploymentClassName
        '
        Me.txtEmploymentClassName.AllSelected = True
        Me.txtEmploymentClassName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtEmploymentClassName.InputLogKeepLimitxCounts = 5
        Me.txtEmploymentClassName.InputLogSave = True
        Me.txtEmploymentClassName.Location = New System.Drawing.Point(161, 205)
        Me.txtEmploymentClassName.Name = "txtEmploymentClassName"
        Me.txtEmploymentClassName.Size = New System.Drawing.Size(288, 20)
        Me.txtEmploymentClassName.TabIndex = 9
        Me.txtEmploymentClassName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'lblSchoolNameTitle
        '
        Me.lblSchoolNameTitle.AutoSize = True
        Me.lblSchoolNameTitle.Location = New System.Drawing.Point(37, 251)
        Me.lblSchoolNameTitle.Name = "lblSchoolNameTitle"
        Me.lblSchoolNameTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblSchoolNameTitle.TabIndex = 0
        Me.lblSchoolNameTitle.Text = "学校名"
        Me.lblSchoolNameTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSchoolName
        '
        Me.txtSchoolName.AllSelected = True
        Me.txtSchoolName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSchoolName.InputLogKeepLimitxCounts = 5
        Me.txtSchoolName.InputLogSave = True
        Me.txtSchoolName.Location = New System.Drawing.Point(161, 247)
        Me.txtSchoolName.Name = "txtSchoolName"
        Me.txtSchoolName.Size = New System.Drawing.Size(288, 20)
        Me.txtSchoolName.TabIndex = 12
        Me.txtSchoolName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'lblQualificationNameTitle
        '
        Me.lblQualificationNameTitle.AutoSize = True
        Me.lblQualificationNameTitle.Location = New System.Drawing.Point(37, 272)
        Me.lblQualificationNameTitle.Name = "lblQualificationNameTitle"
        Me.lblQualificationNameTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblQualificationNameTitle.TabIndex = 0
        Me.lblQualificationNameTitle.Text = "資格名"
        Me.lblQualificationNameTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtQualificationName
        '
        Me.txtQualificationName.AllSelected = True
        Me.txtQualificationName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtQualificationName.InputLogKeepLimitxCounts = 5
        Me.txtQualificationName.InputLogSave = True
        Me.txtQualificationName.Location = New System.Drawing.Point(161, 268)
        Me.txtQualificationName.Name = "txtQualificationName"
        Me.txtQualificationName.Size = New System.Drawing.Size(288, 20)
        Me.txtQualificationName.TabIndex = 13
        Me.txtQualificationName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'lblSectionNameTitle
        '
        Me.lblSectionNameTitle.AutoSize = True
        Me.lblSectionNameTitle.Location = New System.Drawing.Point(37, 293)
        Me.lblSectionNameTitle.Name = "lblSectionNameTitle"
        Me.lblSectionNameTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblSectionNameTitle.TabIndex = 0
        Me.lblSectionNameTitle.Text = "配属"
        Me.lblSectionNameTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSectionName
        '
        Me.txtSectionName.AllSelected = True
        Me.txtSectionName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSectionName.InputLogKeepLimitxCounts = 5
        Me.txtSectionName.InputLogSave = True
        Me.txtSectionName.Location = New System.Drawing.Point(161, 289)
        Me.txtSectionName.Name = "txtSectionName"
        Me.txtSectionName.Size = New System.Drawing.Size(707, 20)
        Me.txtSectionName.TabIndex = 14
        Me.txtSectionName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOx" & _
            "xxxxxxxxOxxxxxxxxxO"
        '
        'lblPostNameTitle
        '
        Me.lblPostNameTitle.AutoSize = True
        Me.lblPostNameTitle.Location = New System.Drawing.Point(37, 314)
        Me.lblPostNameTitle.Name = "lblPostNameTitle"
        Me.lblPostNameTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblPostNameTitle.TabIndex = 0
        Me.lblPostNameTitle.Text = "役職"
        Me.lblPostNameTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPostName
        '
        Me.txtPostName.AllSelected = True
        Me.txtPostName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtPostName.InputLogKeepLimitxCounts = 5
        Me.txtPostName.InputLogSave = True
        Me.txtPostName.Location = New System.Drawing.Point(161, 310)
        Me.txtPostName.Name = "txtPostName"
        Me.txtPostName.Size = New System.Drawing.Size(288, 20)
        Me.txtPostName.TabIndex = 16
        Me.txtPostName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'txtEmployeeNoTo
        '
        Me.txtEmployeeNoTo.AllSelected = True
        Me.txtEmployeeNoTo.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.txtEmployeeNoTo.InputLogKeepLimitxCounts = 5
        Me.txtEmployeeNoTo.InputLogSave = True
        Me.txtEmployeeNoTo.Location = New System.Drawing.Point(348, 121)
        Me.txtEmployeeNoTo.Name = "txtEmployeeNoTo"
        Me.txtEmployeeNoTo.Size = New System.Drawing.Size(150, 20)
        Me.txtEmployeeNoTo.TabIndex = 2
        Me.txtEmployeeNoTo.Text = "xxxxxxxxxOxxxxxxxxxO"
        '
        'txtEmployeeNoFrom
        '
        Me.txtEmployeeNoFrom.AllSelected = True
        Me.txtEmployeeNoFrom.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.txtEmployeeNoFrom.InputLogKeepLimitxCounts = 5
        Me.txtEmployeeNoFrom.InputLogSave = True
        Me.txtEmployeeNoFrom.Location = New System.Drawing.Point(161, 121)
        Me.txtEmployeeNoFrom.Name = "txtEmployeeNoFrom"
        Me.txtEmployeeNoFrom.Size = New System.Drawing.Size(150, 20)
        Me.txtEmployeeNoFrom.TabIndex = 1
        Me.txtEmployeeNoFrom.Text = "xxxxxxxxxOxxxxxxxxxO"
        '
        'btnEmploymentClassSearch
        '
        Me.btnEmploymentClassSearch.Location = New System.Drawing.Point(455, 203)
        Me.btnEmploymentClassSearch.Name = "btnEmploymentClassSearch"
        Me.btnEmploymentClassSearch.Size = New System.Drawing.Size(72, 23)
        Me.btnEmploymentClassSearch.TabIndex = 10
        Me.btnEmploymentClassSearch.TabStop = False
        Me.btnEmploymentClassSearch.Text = "検索(&A)"
        Me.btnEmploymentClassSearch.UseVisualStyleBackColor = True
        '
        'btnSectionSearch
        '
        Me.btnSectionSearch.Location = New System.Drawing.Point(874, 287)
        Me.btnSectionSearch.Name = "btnSectionSearch"
        Me.btnSectionSearch.Size = New System.Drawing.Size(72, 23)
        Me.btnSectionSearch.TabIndex = 15
        Me.btnSectionSearch.TabStop = False
        Me.btnSectionSearch.Text = "検索(&B)"
        Me.btnSectionSearch.UseVisualStyleBackColor = True
        '
        'btnPostSearch
        '
        Me.btnPostSearch.Location = New System.Drawing.Point(455, 308)
        Me.btnPostSearch.Name = "btnPostSearch"
        Me.btnPostSearch.Size = New System.Drawing.Size(72, 23)
        Me.btnPostSearch.TabIndex = 17
        Me.btnPostSearch.TabStop = False
        Me.btnPostSearch.Text = "検索(&C)"
        Me.btnPostSearch.UseVisualStyleBackColor = True
        '
        'EmployeeList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.lblSearchConditionTitle)
        Me.Controls.Add(Me.txtEmployeeNoFrom)
        Me.Controls.Add(Me.lblEntranceDateTitle)
        Me.Controls.Add(Me.lblNameKanaTitle)
        Me.Controls.Add(Me.lblEmploymentClassNameTitle)
        Me.Controls.Add(Me.lblAddressTitle)
        Me.Controls.Add(Me.lblSchoolNameTitle)
        Me.Controls.Add(Me.lblQualificationNameTitle)
        Me.Controls.Add(Me.lblSectionNameTitle)
        Me.Controls.Add(Me.lblPostNameTitle)
        Me.Controls.Add(Me.txtFamilyNameKana)
        Me.Controls.Add(Me.txtEntranceDateFrom)
        Me.Controls.Add(Me.txtEmploymentClassName)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.txtSchoolName)
        Me.Controls.Add(Me.txtQualificationName)
        Me.Controls.Add(Me.txtSectionName)
        Me.Controls.Add(Me.lblBirthdayTitle)
        Me.Controls.Add(Me.lblEmployeeNoTitle)
        Me.Controls.Add(Me.txtBirthdayFrom)
        Me.Controls.Add(Me.txtPostName)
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
        Me.Controls.Add(Me.btnPostSearch)
        Me.Controls.Add(Me.btnSectionSearch)
        Me.Controls.Add(Me.dgvEmployeeListInfo)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "EmployeeList"
        Me.Text = ""
        Me.ttipDescription.SetToolTip(Me, "  ")
        Me.Controls.SetChildIndex(Me.dgvEmployeeListInfo, 0)
        Me.Controls.SetChildIndex(Me.btnSectionSearch, 0)
        Me.Controls.SetChildIndex(Me.btnPostSearch, 0)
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
        Me.Controls.SetChildIndex(Me.txtPostName, 0)
        Me.Controls.SetChildIndex(Me.txtBirthdayFrom, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeNoTitle, 0)
        Me.Controls.SetChildIndex(Me.lblBirthdayTitle, 0)
        Me.Controls.SetChildIndex(Me.txtSectionName, 0)
        Me.Controls.SetChildIndex(Me.txtQualificationName, 0)
        Me.Controls.SetChildIndex(Me.txtSchoolName, 0)
        Me.Controls.SetChildIndex(Me.txtAddress, 0)
        Me.Controls.SetChildIndex(Me.txtEmploymentClassName, 0)
        Me.Controls.SetChildIndex(Me.txtEntranceDateFrom, 0)
        Me.Controls.SetChildIndex(Me.txtFamilyNameKana, 0)
        Me.Controls.SetChildIndex(Me.lblPostNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblSectionNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblQualificationNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblSchoolNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblAddressTitle, 0)
        Me.Controls.SetChildIndex(Me.lblEmploymentClassNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblNameKanaTitle, 0)
        Me.Controls.SetChildIndex(Me.lblEntranceDateTitle, 0)
        Me.Controls.SetChildIndex(Me.txtEmployeeNoFrom, 0)
        Me.Controls.SetChildIndex(Me.lblSearchConditionTitle, 0)
        Me.Controls.SetChildIndex(Me.lstInputLog, 0)
        Me.Controls.SetChildIndex(Me.lblInputLogTitle, 0)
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
        CType(Me.dgvEmployeeListInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSearchConditionTitle As System.Windows.Forms.Label
    Friend WithEvents lblEmployeeNoTitle As System.Windows.Forms.Label
    Friend WithEvents lblBirthdayTitle As System.Windows.Forms.Label
    Friend WithEvents lblAddressTitle As System.Windows.Forms.Label
    Friend WithEvents lblEmployeeNoFromTo As System.Windows.Forms.Label
    Friend WithEvents lblBirthdayFromTo As System.Windows.Forms.Label
    Friend WithEvents lblNameKanaTitle As System.Windows.Forms.Label
    Friend WithEvents lblFamilyNameTitle As System.Windows.Forms.Label
    Friend WithEvents lblFirstNameTitle As System.Windows.Forms.Label
    Friend WithEvents txtFamilyNameKana As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtFirstNameKana As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtAddress As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtBirthdayFrom As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents txtBirthdayTo As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents lblSearchResultTitle As System.Windows.Forms.Label
    Friend WithEvents lblSearchResult As System.Windows.Forms.Label
    Friend WithEvents dgvEmployeeListInfo As System.Windows.Forms.DataGridView
    Friend WithEvents lblEntranceDateFromTo As System.Windows.Forms.Label
    Friend WithEvents lblEntranceDateTitle As System.Windows.Forms.Label
    Friend WithEvents txtEntranceDateFrom As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents txtEntranceDateTo As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents lblEmploymentClassNameTitle As System.Windows.Forms.Label
    Friend WithEvents txtEmploymentClassName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblSchoolNameTitle As System.Windows.Forms.Label
    Friend WithEvents txtSchoolName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblQualificationNameTitle As System.Windows.Forms.Label
    Friend WithEvents txtQualificationName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblSectionNameTitle As System.Windows.Forms.Label
    Friend WithEvents txtSectionName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblPostNameTitle As System.Windows.Forms.Label
    Friend WithEvents txtPostName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtEmployeeNoTo As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtEmployeeNoFrom As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents btnEmploymentClassSearch As System.Windows.Forms.Button
    Friend WithEvents btnSectionSearch As System.Windows.Forms.Button
    Friend WithEvents btnPostSearch As System.Windows.Forms.Button
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
