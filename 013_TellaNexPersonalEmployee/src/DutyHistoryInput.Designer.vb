<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DutyHistoryInput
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
        Me.btnDutyHistoryDelete = New System.Windows.Forms.Button()
        Me.btnDutyHistoryEntry = New System.Windows.Forms.Button()
        Me.lstCompanyHistory = New System.Windows.Forms.ListBox()
        Me.lblCompanyHistoryClassTitle = New System.Windows.Forms.Label()
        Me.lblTiming = New System.Windows.Forms.Label()
        Me.lblCompanyTitle = New System.Windows.Forms.Label()
        Me.txtSectionName = New Smart.Common.ControlLibrary.TextBox()
        Me.txtCompanyName = New Smart.Common.ControlLibrary.TextBox()
        Me.txtPeriod = New Smart.Common.ControlLibrary.TextBox()
        Me.lblPeriodTitle = New Smart.Common.ControlLibrary.Label()
        Me.txtEndDate = New Smart.Common.ControlLibrary.MaskedTextBox()
        Me.dgvDutyHistory = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblSectionNameTitle = New Smart.Common.ControlLibrary.Label()
        Me.lblStartEndTitle = New Smart.Common.ControlLibrary.Label()
        Me.lblCompanyNameTitle = New Smart.Common.ControlLibrary.Label()
        Me.lblSelfAdvertisementTitle = New Smart.Common.ControlLibrary.Label()
        Me.lblResultsTitle = New Smart.Common.ControlLibrary.Label()
        Me.lblDutyDetails = New Smart.Common.ControlLibrary.Label()
        Me.lblDutyNameTitle = New Smart.Common.ControlLibrary.Label()
        Me.lblDutyHistoryTitle = New Smart.Common.ControlLibrary.Label()
        Me.lblCompanyHistoryTitle = New Smart.Common.ControlLibrary.Label()
        Me.lblBirthdayTitle = New Smart.Common.ControlLibrary.Label()
        Me.lblAge = New Smart.Common.ControlLibrary.Label()
        Me.Label6 = New Smart.Common.ControlLibrary.Label()
        Me.lblJapaneaseCalenderTitle = New Smart.Common.ControlLibrary.Label()
        Me.lblSex = New Smart.Common.ControlLibrary.Label()
        Me.lblBirthdayJpn = New Smart.Common.ControlLibrary.Label()
        Me.txtSelfAdvertisement = New Smart.Common.ControlLibrary.TextBox()
        Me.txtStartDate = New Smart.Common.ControlLibrary.MaskedTextBox()
        Me.txtResults = New Smart.Common.ControlLibrary.TextBox()
        Me.txtDutyDetails = New Smart.Common.ControlLibrary.TextBox()
        Me.txtDutyName = New Smart.Common.ControlLibrary.TextBox()
        Me.lblBirthday = New Smart.Common.ControlLibrary.Label()
        Me.lblName = New Smart.Common.ControlLibrary.Label()
        Me.lblNameTitle = New Smart.Common.ControlLibrary.Label()
        Me.lblSexTitle = New Smart.Common.ControlLibrary.Label()
        Me.lblEmployeeID = New Smart.Common.ControlLibrary.Label()
        Me.lblEmployeeIDTitle = New Smart.Common.ControlLibrary.Label()
        Me.lblEmployeeNO = New Smart.Common.ControlLibrary.Label()
        Me.lblEmployeeNOTitle = New Smart.Common.ControlLibrary.Label()
        Me.lblDutyPeriodTitle = New Smart.Common.ControlLibrary.Label()
        Me.lblDutyHistoryID = New Smart.Common.ControlLibrary.Label()
        CType(Me.dgvDutyHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblInputLogTitle
        '
        Me.lblInputLogTitle.Location = New System.Drawing.Point(806, 104)
        '
        'lstInputLog
        '
        Me.lstInputLog.Location = New System.Drawing.Point(809, 118)
        Me.lstInputLog.Size = New System.Drawing.Size(184, 134)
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
        Me.btnF8.Text = "一括削除" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F8"
        '
        'btnF9
        '
        Me.btnF9.Text = "クリア" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F9"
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
        Me.lblFormTitle.Text = "経歴入力"
        '
        'btnDutyHistoryDelete
        '
        Me.btnDutyHistoryDelete.Location = New System.Drawing.Point(927, 574)
        Me.btnDutyHistoryDelete.Name = "btnDutyHistoryDelete"
        Me.btnDutyHistoryDelete.Size = New System.Drawing.Size(66, 23)
        Me.btnDutyHistoryDelete.TabIndex = 13
        Me.btnDutyHistoryDelete.TabStop = False
        Me.btnDutyHistoryDelete.Text = "削除(&B)"
        Me.btnDutyHistoryDelete.UseVisualStyleBackColor = True
        '
        'btnDutyHistoryEntry
        '
        Me.btnDutyHistoryEntry.Location = New System.Drawing.Point(927, 552)
        Me.btnDutyHistoryEntry.Name = "btnDutyHistoryEntry"
        Me.btnDutyHistoryEntry.Size = New System.Drawing.Size(66, 23)
        Me.btnDutyHistoryEntry.TabIndex = 12
        Me.btnDutyHistoryEntry.TabStop = False
        Me.btnDutyHistoryEntry.Text = "登録(&A)"
        Me.btnDutyHistoryEntry.UseVisualStyleBackColor = True
        '
        'lstCompanyHistory
        '
        Me.lstCompanyHistory.FormattingEnabled = True
        Me.lstCompanyHistory.Location = New System.Drawing.Point(36, 219)
        Me.lstCompanyHistory.Name = "lstCompanyHistory"
        Me.lstCompanyHistory.Size = New System.Drawing.Size(436, 82)
        Me.lstCompanyHistory.TabIndex = 1
        Me.lstCompanyHistory.TabStop = False
        '
        'lblCompanyHistoryClassTitle
        '
        Me.lblCompanyHistoryClassTitle.Location = New System.Drawing.Point(389, 203)
        Me.lblCompanyHistoryClassTitle.Name = "lblCompanyHistoryClassTitle"
        Me.lblCompanyHistoryClassTitle.Size = New System.Drawing.Size(65, 13)
        Me.lblCompanyHistoryClassTitle.TabIndex = 0
        Me.lblCompanyHistoryClassTitle.Text = "区分"
        Me.lblCompanyHistoryClassTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTiming
        '
        Me.lblTiming.Location = New System.Drawing.Point(327, 203)
        Me.lblTiming.Name = "lblTiming"
        Me.lblTiming.Size = New System.Drawing.Size(63, 13)
        Me.lblTiming.TabIndex = 0
        Me.lblTiming.Text = "年月"
        Me.lblTiming.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCompanyTitle
        '
        Me.lblCompanyTitle.Location = New System.Drawing.Point(36, 203)
        Me.lblCompanyTitle.Name = "lblCompanyTitle"
        Me.lblCompanyTitle.Size = New System.Drawing.Size(292, 13)
        Me.lblCompanyTitle.TabIndex = 0
        Me.lblCompanyTitle.Text = "会社名"
        Me.lblCompanyTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSectionName
        '
        Me.txtSectionName.AllSelected = True
        Me.txtSectionName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSectionName.InputLogKeepLimitxCounts = 5
        Me.txtSectionName.InputLogOutputListBox = Me.lstInputLog
        Me.txtSectionName.InputLogSave = True
        Me.txtSectionName.Location = New System.Drawing.Point(107, 683)
        Me.txtSectionName.Name = "txtSectionName"
        Me.txtSectionName.Size = New System.Drawing.Size(290, 20)
        Me.txtSectionName.TabIndex = 9
        Me.txtSectionName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.AllSelected = True
        Me.txtCompanyName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtCompanyName.InputLogKeepLimitxCounts = 5
        Me.txtCompanyName.InputLogOutputListBox = Me.lstInputLog
        Me.txtCompanyName.InputLogSave = True
        Me.txtCompanyName.Location = New System.Drawing.Point(107, 659)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(290, 20)
        Me.txtCompanyName.TabIndex = 8
        Me.txtCompanyName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'txtPeriod
        '
        Me.txtPeriod.AllSelected = True
        Me.txtPeriod.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtPeriod.InputLogKeepLimitxCounts = 5
        Me.txtPeriod.InputLogOutputListBox = Me.lstInputLog
        Me.txtPeriod.InputLogSave = True
        Me.txtPeriod.Location = New System.Drawing.Point(367, 635)
        Me.txtPeriod.Name = "txtPeriod"
        Me.txtPeriod.Size = New System.Drawing.Size(86, 20)
        Me.txtPeriod.TabIndex = 7
        Me.txtPeriod.Text = "xxxxxxxxxO"
        '
        'lblPeriodTitle
        '
        Me.lblPeriodTitle.AutoSize = True
        Me.lblPeriodTitle.Location = New System.Drawing.Point(326, 639)
        Me.lblPeriodTitle.Name = "lblPeriodTitle"
        Me.lblPeriodTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblPeriodTitle.TabIndex = 219
        Me.lblPeriodTitle.Text = "期間"
        '
        'txtEndDate
        '
        Me.txtEndDate.AllSelected = True
        Me.txtEndDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEndDate.InputLogOutputListBox = Me.lstInputLog
        Me.txtEndDate.Location = New System.Drawing.Point(215, 635)
        Me.txtEndDate.Mask = "0000/00/00"
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtEndDate.Size = New System.Drawing.Size(79, 20)
        Me.txtEndDate.TabIndex = 6
        Me.txtEndDate.Text = "99999999"
        Me.txtEndDate.ValidatingType = GetType(Date)
        '
        'dgvDutyHistory
        '
        Me.dgvDutyHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvDutyHistory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6})
        Me.dgvDutyHistory.Location = New System.Drawing.Point(33, 328)
        Me.dgvDutyHistory.MultiSelect = False
        Me.dgvDutyHistory.Name = "dgvDutyHistory"
        Me.dgvDutyHistory.RowHeadersVisible = False
        Me.dgvDutyHistory.RowTemplate.Height = 21
        Me.dgvDutyHistory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDutyHistory.Size = New System.Drawing.Size(960, 214)
        Me.dgvDutyHistory.TabIndex = 2
        Me.dgvDutyHistory.TabStop = False
        '
        'Column1
        '
        Me.Column1.HeaderText = "業務内容"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 230
        '
        'Column2
        '
        Me.Column2.HeaderText = "開始日"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 85
        '
        'Column3
        '
        Me.Column3.HeaderText = "終了日"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 85
        '
        'Column4
        '
        Me.Column4.HeaderText = "期間"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 90
        '
        'Column5
        '
        Me.Column5.HeaderText = "会社名"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 200
        '
        'Column6
        '
        Me.Column6.HeaderText = "部署名"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Width = 250
        '
        'lblSectionNameTitle
        '
        Me.lblSectionNameTitle.AutoSize = True
        Me.lblSectionNameTitle.Location = New System.Drawing.Point(22, 687)
        Me.lblSectionNameTitle.Name = "lblSectionNameTitle"
        Me.lblSectionNameTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblSectionNameTitle.TabIndex = 0
        Me.lblSectionNameTitle.Text = "部署名"
        '
        'lblStartEndTitle
        '
        Me.lblStartEndTitle.AutoSize = True
        Me.lblStartEndTitle.Location = New System.Drawing.Point(190, 639)
        Me.lblStartEndTitle.Name = "lblStartEndTitle"
        Me.lblStartEndTitle.Size = New System.Drawing.Size(21, 13)
        Me.lblStartEndTitle.TabIndex = 225
        Me.lblStartEndTitle.Text = "～"
        '
        'lblCompanyNameTitle
        '
        Me.lblCompanyNameTitle.AutoSize = True
        Me.lblCompanyNameTitle.Location = New System.Drawing.Point(22, 663)
        Me.lblCompanyNameTitle.Name = "lblCompanyNameTitle"
        Me.lblCompanyNameTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblCompanyNameTitle.TabIndex = 0
        Me.lblCompanyNameTitle.Text = "会社名"
        '
        'lblSelfAdvertisementTitle
        '
        Me.lblSelfAdvertisementTitle.AutoSize = True
        Me.lblSelfAdvertisementTitle.Location = New System.Drawing.Point(497, 639)
        Me.lblSelfAdvertisementTitle.Name = "lblSelfAdvertisementTitle"
        Me.lblSelfAdvertisementTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblSelfAdvertisementTitle.TabIndex = 0
        Me.lblSelfAdvertisementTitle.Text = "自己PR"
        '
        'lblResultsTitle
        '
        Me.lblResultsTitle.AutoSize = True
        Me.lblResultsTitle.Location = New System.Drawing.Point(497, 576)
        Me.lblResultsTitle.Name = "lblResultsTitle"
        Me.lblResultsTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblResultsTitle.TabIndex = 0
        Me.lblResultsTitle.Text = "実績"
        '
        'lblDutyDetails
        '
        Me.lblDutyDetails.AutoSize = True
        Me.lblDutyDetails.Location = New System.Drawing.Point(22, 576)
        Me.lblDutyDetails.Name = "lblDutyDetails"
        Me.lblDutyDetails.Size = New System.Drawing.Size(63, 13)
        Me.lblDutyDetails.TabIndex = 0
        Me.lblDutyDetails.Text = "業務詳細"
        '
        'lblDutyNameTitle
        '
        Me.lblDutyNameTitle.AutoSize = True
        Me.lblDutyNameTitle.Location = New System.Drawing.Point(22, 556)
        Me.lblDutyNameTitle.Name = "lblDutyNameTitle"
        Me.lblDutyNameTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblDutyNameTitle.TabIndex = 0
        Me.lblDutyNameTitle.Text = "業務内容"
        '
        'lblDutyHistoryTitle
        '
        Me.lblDutyHistoryTitle.AutoSize = True
        Me.lblDutyHistoryTitle.Location = New System.Drawing.Point(22, 312)
        Me.lblDutyHistoryTitle.Name = "lblDutyHistoryTitle"
        Me.lblDutyHistoryTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblDutyHistoryTitle.TabIndex = 0
        Me.lblDutyHistoryTitle.Text = "経歴"
        '
        'lblCompanyHistoryTitle
        '
        Me.lblCompanyHistoryTitle.AutoSize = True
        Me.lblCompanyHistoryTitle.Location = New System.Drawing.Point(22, 186)
        Me.lblCompanyHistoryTitle.Name = "lblCompanyHistoryTitle"
        Me.lblCompanyHistoryTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblCompanyHistoryTitle.TabIndex = 0
        Me.lblCompanyHistoryTitle.Text = "職歴情報"
        '
        'lblBirthdayTitle
        '
        Me.lblBirthdayTitle.AutoSize = True
        Me.lblBirthdayTitle.Location = New System.Drawing.Point(22, 160)
        Me.lblBirthdayTitle.Name = "lblBirthdayTitle"
        Me.lblBirthdayTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblBirthdayTitle.TabIndex = 0
        Me.lblBirthdayTitle.Text = "生年月日"
        '
        'lblAge
        '
        Me.lblAge.AutoSize = True
        Me.lblAge.Location = New System.Drawing.Point(564, 160)
        Me.lblAge.Name = "lblAge"
        Me.lblAge.Size = New System.Drawing.Size(49, 13)
        Me.lblAge.TabIndex = 0
        Me.lblAge.Text = "999 歳"
        Me.lblAge.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(497, 160)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "年齢"
        '
        'lblJapaneaseCalenderTitle
        '
        Me.lblJapaneaseCalenderTitle.AutoSize = True
        Me.lblJapaneaseCalenderTitle.Location = New System.Drawing.Point(233, 160)
        Me.lblJapaneaseCalenderTitle.Name = "lblJapaneaseCalenderTitle"
        Me.lblJapaneaseCalenderTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblJapaneaseCalenderTitle.TabIndex = 0
        Me.lblJapaneaseCalenderTitle.Text = "和暦"
        '
        'lblSex
        '
        Me.lblSex.AutoSize = True
        Me.lblSex.Location = New System.Drawing.Point(564, 139)
        Me.lblSex.Name = "lblSex"
        Me.lblSex.Size = New System.Drawing.Size(35, 13)
        Me.lblSex.TabIndex = 0
        Me.lblSex.Text = "xxxx"
        '
        'lblBirthdayJpn
        '
        Me.lblBirthdayJpn.AutoSize = True
        Me.lblBirthdayJpn.Location = New System.Drawing.Point(277, 160)
        Me.lblBirthdayJpn.Name = "lblBirthdayJpn"
        Me.lblBirthdayJpn.Size = New System.Drawing.Size(161, 13)
        Me.lblBirthdayJpn.TabIndex = 0
        Me.lblBirthdayJpn.Text = "年号 99 年 99 月 99 日"
        '
        'txtSelfAdvertisement
        '
        Me.txtSelfAdvertisement.AllSelected = True
        Me.txtSelfAdvertisement.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSelfAdvertisement.InputLogKeepLimitxCounts = 5
        Me.txtSelfAdvertisement.InputLogOutputListBox = Me.lstInputLog
        Me.txtSelfAdvertisement.InputLogSave = True
        Me.txtSelfAdvertisement.Location = New System.Drawing.Point(564, 639)
        Me.txtSelfAdvertisement.Multiline = True
        Me.txtSelfAdvertisement.Name = "txtSelfAdvertisement"
        Me.txtSelfAdvertisement.Size = New System.Drawing.Size(346, 55)
        Me.txtSelfAdvertisement.TabIndex = 11
        '
        'txtStartDate
        '
        Me.txtStartDate.AllSelected = True
        Me.txtStartDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtStartDate.InputLogOutputListBox = Me.lstInputLog
        Me.txtStartDate.Location = New System.Drawing.Point(107, 635)
        Me.txtStartDate.Mask = "0000/00/00"
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtStartDate.Size = New System.Drawing.Size(79, 20)
        Me.txtStartDate.TabIndex = 5
        Me.txtStartDate.Text = "99999999"
        Me.txtStartDate.ValidatingType = GetType(Date)
        '
        'txtResults
        '
        Me.txtResults.AllSelected = True
        Me.txtResults.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtResults.InputLogKeepLimitxCounts = 5
        Me.txtResults.InputLogOutputListBox = Me.lstInputLog
        Me.txtResults.InputLogSave = True
        Me.txtResults.Location = New System.Drawing.Point(564, 576)
        Me.txtResults.Multiline = True
        Me.txtResults.Name = "txtResults"
        Me.txtResults.Size = New System.Drawing.Size(346, 55)
        Me.txtResults.TabIndex = 10
        '
        'txtDutyDetails
        '
        Me.txtDutyDetails.AllSelected = True
        Me.txtDutyDetails.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtDutyDetails.InputLogKeepLimitxCounts = 5
        Me.txtDutyDetails.InputLogOutputListBox = Me.lstInputLog
        Me.txtDutyDetails.InputLogSave = True
        Me.txtDutyDetails.Location = New System.Drawing.Point(107, 576)
        Me.txtDutyDetails.Multiline = True
        Me.txtDutyDetails.Name = "txtDutyDetails"
        Me.txtDutyDetails.Size = New System.Drawing.Size(346, 55)
        Me.txtDutyDetails.TabIndex = 4
        '
        'txtDutyName
        '
        Me.txtDutyName.AllSelected = True
        Me.txtDutyName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtDutyName.InputLogKeepLimitxCounts = 5
        Me.txtDutyName.InputLogOutputListBox = Me.lstInputLog
        Me.txtDutyName.InputLogSave = True
        Me.txtDutyName.Location = New System.Drawing.Point(107, 552)
        Me.txtDutyName.Name = "txtDutyName"
        Me.txtDutyName.Size = New System.Drawing.Size(290, 20)
        Me.txtDutyName.TabIndex = 3
        Me.txtDutyName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'lblBirthday
        '
        Me.lblBirthday.AutoSize = True
        Me.lblBirthday.Location = New System.Drawing.Point(107, 160)
        Me.lblBirthday.Name = "lblBirthday"
        Me.lblBirthday.Size = New System.Drawing.Size(77, 13)
        Me.lblBirthday.TabIndex = 0
        Me.lblBirthday.Text = "9999/99/99"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(107, 139)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(287, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'lblNameTitle
        '
        Me.lblNameTitle.AutoSize = True
        Me.lblNameTitle.Location = New System.Drawing.Point(22, 139)
        Me.lblNameTitle.Name = "lblNameTitle"
        Me.lblNameTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblNameTitle.TabIndex = 0
        Me.lblNameTitle.Text = "氏名"
        '
        'lblSexTitle
        '
        Me.lblSexTitle.AutoSize = True
        Me.lblSexTitle.Location = New System.Drawing.Point(497, 139)
        Me.lblSexTitle.Name = "lblSexTitle"
        Me.lblSexTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblSexTitle.TabIndex = 0
        Me.lblSexTitle.Text = "性別"
        '
        'lblEmployeeID
        '
        Me.lblEmployeeID.Location = New System.Drawing.Point(107, 97)
        Me.lblEmployeeID.Name = "lblEmployeeID"
        Me.lblEmployeeID.Size = New System.Drawing.Size(77, 13)
        Me.lblEmployeeID.TabIndex = 0
        Me.lblEmployeeID.Text = "9999999999"
        Me.lblEmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEmployeeIDTitle
        '
        Me.lblEmployeeIDTitle.AutoSize = True
        Me.lblEmployeeIDTitle.Location = New System.Drawing.Point(22, 97)
        Me.lblEmployeeIDTitle.Name = "lblEmployeeIDTitle"
        Me.lblEmployeeIDTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblEmployeeIDTitle.TabIndex = 0
        Me.lblEmployeeIDTitle.Text = "社員ID"
        '
        'lblEmployeeNO
        '
        Me.lblEmployeeNO.Location = New System.Drawing.Point(107, 118)
        Me.lblEmployeeNO.Name = "lblEmployeeNO"
        Me.lblEmployeeNO.Size = New System.Drawing.Size(147, 13)
        Me.lblEmployeeNO.TabIndex = 0
        Me.lblEmployeeNO.Text = "xxxxxxxxx0xxxxxxxxx0"
        Me.lblEmployeeNO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEmployeeNOTitle
        '
        Me.lblEmployeeNOTitle.AutoSize = True
        Me.lblEmployeeNOTitle.Location = New System.Drawing.Point(22, 118)
        Me.lblEmployeeNOTitle.Name = "lblEmployeeNOTitle"
        Me.lblEmployeeNOTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblEmployeeNOTitle.TabIndex = 0
        Me.lblEmployeeNOTitle.Text = "社員番号"
        '
        'lblDutyPeriodTitle
        '
        Me.lblDutyPeriodTitle.AutoSize = True
        Me.lblDutyPeriodTitle.Location = New System.Drawing.Point(22, 639)
        Me.lblDutyPeriodTitle.Name = "lblDutyPeriodTitle"
        Me.lblDutyPeriodTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblDutyPeriodTitle.TabIndex = 0
        Me.lblDutyPeriodTitle.Text = "業務期間"
        '
        'lblDutyHistoryID
        '
        Me.lblDutyHistoryID.AutoSize = True
        Me.lblDutyHistoryID.Location = New System.Drawing.Point(404, 555)
        Me.lblDutyHistoryID.Name = "lblDutyHistoryID"
        Me.lblDutyHistoryID.Size = New System.Drawing.Size(49, 13)
        Me.lblDutyHistoryID.TabIndex = 0
        Me.lblDutyHistoryID.Text = "経歴ID"
        Me.lblDutyHistoryID.Visible = False
        '
        'DutyHistoryInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.lblEmployeeNO)
        Me.Controls.Add(Me.lblEmployeeNOTitle)
        Me.Controls.Add(Me.txtSectionName)
        Me.Controls.Add(Me.txtCompanyName)
        Me.Controls.Add(Me.txtEndDate)
        Me.Controls.Add(Me.lblSectionNameTitle)
        Me.Controls.Add(Me.lblStartEndTitle)
        Me.Controls.Add(Me.lblCompanyNameTitle)
        Me.Controls.Add(Me.lblDutyPeriodTitle)
        Me.Controls.Add(Me.lblDutyDetails)
        Me.Controls.Add(Me.lblDutyNameTitle)
        Me.Controls.Add(Me.lblBirthdayTitle)
        Me.Controls.Add(Me.lblCompanyHistoryClassTitle)
        Me.Controls.Add(Me.lblJapaneaseCalenderTitle)
        Me.Controls.Add(Me.txtPeriod)
        Me.Controls.Add(Me.lblPeriodTitle)
        Me.Controls.Add(Me.dgvDutyHistory)
        Me.Controls.Add(Me.lblBirthdayJpn)
        Me.Controls.Add(Me.txtStartDate)
        Me.Controls.Add(Me.txtDutyDetails)
        Me.Controls.Add(Me.lblSelfAdvertisementTitle)
        Me.Controls.Add(Me.lblResultsTitle)
        Me.Controls.Add(Me.txtDutyName)
        Me.Controls.Add(Me.lblBirthday)
        Me.Controls.Add(Me.lblAge)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblEmployeeID)
        Me.Controls.Add(Me.lblDutyHistoryTitle)
        Me.Controls.Add(Me.lblTiming)
        Me.Controls.Add(Me.lblCompanyHistoryTitle)
        Me.Controls.Add(Me.lblEmployeeIDTitle)
        Me.Controls.Add(Me.btnDutyHistoryDelete)
        Me.Controls.Add(Me.btnDutyHistoryEntry)
        Me.Controls.Add(Me.lblCompanyTitle)
        Me.Controls.Add(Me.lblNameTitle)
        Me.Controls.Add(Me.lblSex)
        Me.Controls.Add(Me.lblSexTitle)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtSelfAdvertisement)
        Me.Controls.Add(Me.txtResults)
        Me.Controls.Add(Me.lblDutyHistoryID)
        Me.Controls.Add(Me.lstCompanyHistory)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "DutyHistoryInput"
        Me.Text = ""
        Me.ttipDescription.SetToolTip(Me, "  ")
        Me.Controls.SetChildIndex(Me.lstCompanyHistory, 0)
        Me.Controls.SetChildIndex(Me.lblDutyHistoryID, 0)
        Me.Controls.SetChildIndex(Me.txtResults, 0)
        Me.Controls.SetChildIndex(Me.txtSelfAdvertisement, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.lblSexTitle, 0)
        Me.Controls.SetChildIndex(Me.lblSex, 0)
        Me.Controls.SetChildIndex(Me.lblNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblCompanyTitle, 0)
        Me.Controls.SetChildIndex(Me.btnDutyHistoryEntry, 0)
        Me.Controls.SetChildIndex(Me.btnDutyHistoryDelete, 0)
        Me.Controls.SetChildIndex(Me.lstInputLog, 0)
        Me.Controls.SetChildIndex(Me.lblInputLogTitle, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeIDTitle, 0)
        Me.Controls.SetChildIndex(Me.lblCompanyHistoryTitle, 0)
        Me.Controls.SetChildIndex(Me.lblTiming, 0)
        Me.Controls.SetChildIndex(Me.lblDutyHistoryTitle, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeID, 0)
        Me.Controls.SetChildIndex(Me.lblName, 0)
        Me.Controls.SetChildIndex(Me.lblAge, 0)
        Me.Controls.SetChildIndex(Me.lblBirthday, 0)
        Me.Controls.SetChildIndex(Me.txtDutyName, 0)
        Me.Controls.SetChildIndex(Me.lblResultsTitle, 0)
        Me.Controls.SetChildIndex(Me.lblSelfAdvertisementTitle, 0)
        Me.Controls.SetChildIndex(Me.txtDutyDetails, 0)
        Me.Controls.SetChildIndex(Me.txtStartDate, 0)
        Me.Controls.SetChildIndex(Me.lblBirthdayJpn, 0)
        Me.Controls.SetChildIndex(Me.dgvDutyHistory, 0)
        Me.Controls.SetChildIndex(Me.lblPeriodTitle, 0)
        Me.Controls.SetChildIndex(Me.txtPeriod, 0)
        Me.Controls.SetChildIndex(Me.lblJapaneaseCalenderTitle, 0)
        Me.Controls.SetChildIndex(Me.lblCompanyHistoryClassTitle, 0)
        Me.Controls.SetChildIndex(Me.lblBirthdayTitle, 0)
        Me.Controls.SetChildIndex(Me.lblDutyNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblDutyDetails, 0)
        Me.Controls.SetChildIndex(Me.lblDutyPeriodTitle, 0)
        Me.Controls.SetChildIndex(Me.lblCompanyNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblStartEndTitle, 0)
        Me.Controls.SetChildIndex(Me.lblSectionNameTitle, 0)
        Me.Controls.SetChildIndex(Me.txtEndDate, 0)
        Me.Controls.SetChildIndex(Me.txtCompanyName, 0)
        Me.Controls.SetChildIndex(Me.txtSectionName, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeNOTitle, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeNO, 0)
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
        CType(Me.dgvDutyHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnDutyHistoryDelete As System.Windows.Forms.Button
    Friend WithEvents btnDutyHistoryEntry As System.Windows.Forms.Button
    Friend WithEvents lstCompanyHistory As System.Windows.Forms.ListBox
    Friend WithEvents lblCompanyHistoryClassTitle As System.Windows.Forms.Label
    Friend WithEvents lblTiming As System.Windows.Forms.Label
    Friend WithEvents lblCompanyTitle As System.Windows.Forms.Label
    Friend WithEvents txtSectionName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtCompanyName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtPeriod As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblPeriodTitle As Smart.Common.ControlLibrary.Label
    Friend WithEvents txtEndDate As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents dgvDutyHistory As System.Windows.Forms.DataGridView
    Friend WithEvents lblSectionNameTitle As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblStartEndTitle As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblCompanyNameTitle As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblSelfAdvertisementTitle As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblResultsTitle As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblDutyDetails As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblDutyNameTitle As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblDutyHistoryTitle As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblCompanyHistoryTitle As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblBirthdayTitle As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblAge As Smart.Common.ControlLibrary.Label
    Friend WithEvents Label6 As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblJapaneaseCalenderTitle As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblSex As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblBirthdayJpn As Smart.Common.ControlLibrary.Label
    Friend WithEvents txtSelfAdvertisement As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtStartDate As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents txtResults As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtDutyDetails As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtDutyName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblBirthday As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblName As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblNameTitle As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblSexTitle As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblEmployeeID As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblEmployeeIDTitle As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblEmployeeNO As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblEmployeeNOTitle As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblDutyPeriodTitle As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblDutyHistoryID As Smart.Common.ControlLibrary.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
