<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SenctinPostHistoryEdit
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
        Me.components = New System.ComponentModel.Container
        Me.lblEmployeeIDTitle = New System.Windows.Forms.Label
        Me.lblEmployeeNoTitle = New System.Windows.Forms.Label
        Me.lblEmployeeNo = New System.Windows.Forms.Label
        Me.lblEmployeeNameTitle = New System.Windows.Forms.Label
        Me.lblEmployeeName = New System.Windows.Forms.Label
        Me.lblSexTitle = New System.Windows.Forms.Label
        Me.lblSex = New System.Windows.Forms.Label
        Me.lblBirthdayTitle = New System.Windows.Forms.Label
        Me.lblBirthday = New System.Windows.Forms.Label
        Me.lblBirthdayJpnTitle = New System.Windows.Forms.Label
        Me.lblBirthdayJpn = New System.Windows.Forms.Label
        Me.lblAge = New System.Windows.Forms.Label
        Me.lblSectionHistoryTitle = New System.Windows.Forms.Label
        Me.lblPostHistoryTitle = New System.Windows.Forms.Label
        Me.lstSectionHistory = New System.Windows.Forms.ListBox
        Me.cmsSectionHistory = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSectionHistoryEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiSectionHistoryDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiSectionHistoryAllDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.lblSectionStartDateTitle = New System.Windows.Forms.Label
        Me.lblSectionNameTitle = New System.Windows.Forms.Label
        Me.txtSectionStartDate = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.txtSectionName = New Smart.Common.ControlLibrary.TextBox
        Me.btnSectionDelete = New System.Windows.Forms.Button
        Me.btnSectionEntry = New System.Windows.Forms.Button
        Me.btnSectionSearch = New System.Windows.Forms.Button
        Me.txtSectionEndDate = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.lblSectionEndDateTitle = New System.Windows.Forms.Label
        Me.btnPostSearch = New System.Windows.Forms.Button
        Me.btnPostEntry = New System.Windows.Forms.Button
        Me.btnPostDelete = New System.Windows.Forms.Button
        Me.lblPostEndDateTitle = New System.Windows.Forms.Label
        Me.txtPostEndDate = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.lblPostStartDateTitle = New System.Windows.Forms.Label
        Me.txtPostStartDate = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.txtPostName = New Smart.Common.ControlLibrary.TextBox
        Me.lblPostNameTitle = New System.Windows.Forms.Label
        Me.lstPostHistory = New System.Windows.Forms.ListBox
        Me.cmsPostHistory = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiPostHistoryEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPostHistoryDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiPostHistoryAllDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.lblAgeTitle = New System.Windows.Forms.Label
        Me.lblEmployeeID = New System.Windows.Forms.Label
        Me.cmsSectionHistory.SuspendLayout()
        Me.cmsPostHistory.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInputLogTitle
        '
        Me.lblInputLogTitle.Location = New System.Drawing.Point(865, 101)
        '
        'lstInputLog
        '
        Me.lstInputLog.Location = New System.Drawing.Point(868, 115)
        Me.lstInputLog.Size = New System.Drawing.Size(138, 95)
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
        Me.lblFormTitle.Text = "所属役職履歴編集"
        '
        'lblEmployeeIDTitle
        '
        Me.lblEmployeeIDTitle.AutoSize = True
        Me.lblEmployeeIDTitle.Location = New System.Drawing.Point(25, 115)
        Me.lblEmployeeIDTitle.Name = "lblEmployeeIDTitle"
        Me.lblEmployeeIDTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblEmployeeIDTitle.TabIndex = 0
        Me.lblEmployeeIDTitle.Text = "社員ID"
        '
        'lblEmployeeNoTitle
        '
        Me.lblEmployeeNoTitle.AutoSize = True
        Me.lblEmployeeNoTitle.Location = New System.Drawing.Point(25, 136)
        Me.lblEmployeeNoTitle.Name = "lblEmployeeNoTitle"
        Me.lblEmployeeNoTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblEmployeeNoTitle.TabIndex = 100
        Me.lblEmployeeNoTitle.Text = "社員番号"
        '
        'lblEmployeeNo
        '
        Me.lblEmployeeNo.AutoSize = True
        Me.lblEmployeeNo.Location = New System.Drawing.Point(108, 136)
        Me.lblEmployeeNo.Name = "lblEmployeeNo"
        Me.lblEmployeeNo.Size = New System.Drawing.Size(147, 13)
        Me.lblEmployeeNo.TabIndex = 101
        Me.lblEmployeeNo.Text = "xxxxxxxxxOxxxxxxxxxO"
        Me.lblEmployeeNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEmployeeNameTitle
        '
        Me.lblEmployeeNameTitle.AutoSize = True
        Me.lblEmployeeNameTitle.Location = New System.Drawing.Point(25, 157)
        Me.lblEmployeeNameTitle.Name = "lblEmployeeNameTitle"
        Me.lblEmployeeNameTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblEmployeeNameTitle.TabIndex = 100
        Me.lblEmployeeNameTitle.Text = "氏名"
        '
        'lblEmployeeName
        '
        Me.lblEmployeeName.AutoSize = True
        Me.lblEmployeeName.Location = New System.Drawing.Point(108, 157)
        Me.lblEmployeeName.Name = "lblEmployeeName"
        Me.lblEmployeeName.Size = New System.Drawing.Size(287, 13)
        Me.lblEmployeeName.TabIndex = 101
        Me.lblEmployeeName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        Me.lblEmployeeName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSexTitle
        '
        Me.lblSexTitle.AutoSize = True
        Me.lblSexTitle.Location = New System.Drawing.Point(455, 157)
        Me.lblSexTitle.Name = "lblSexTitle"
        Me.lblSexTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblSexTitle.TabIndex = 100
        Me.lblSexTitle.Text = "性別"
        '
        'lblSex
        '
        Me.lblSex.AutoSize = True
        Me.lblSex.Location = New System.Drawing.Point(510, 157)
        Me.lblSex.Name = "lblSex"
        Me.lblSex.Size = New System.Drawing.Size(21, 13)
        Me.lblSex.TabIndex = 101
        Me.lblSex.Text = "xx"
        Me.lblSex.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBirthdayTitle
        '
        Me.lblBirthdayTitle.AutoSize = True
        Me.lblBirthdayTitle.Location = New System.Drawing.Point(25, 178)
        Me.lblBirthdayTitle.Name = "lblBirthdayTitle"
        Me.lblBirthdayTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblBirthdayTitle.TabIndex = 100
        Me.lblBirthdayTitle.Text = "生年月日"
        '
        'lblBirthday
        '
        Me.lblBirthday.AutoSize = True
        Me.lblBirthday.Location = New System.Drawing.Point(108, 178)
        Me.lblBirthday.Name = "lblBirthday"
        Me.lblBirthday.Size = New System.Drawing.Size(77, 13)
        Me.lblBirthday.TabIndex = 101
        Me.lblBirthday.Text = "9999/99/99"
        Me.lblBirthday.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBirthdayJpnTitle
        '
        Me.lblBirthdayJpnTitle.AutoSize = True
        Me.lblBirthdayJpnTitle.Location = New System.Drawing.Point(217, 178)
        Me.lblBirthdayJpnTitle.Name = "lblBirthdayJpnTitle"
        Me.lblBirthdayJpnTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblBirthdayJpnTitle.TabIndex = 100
        Me.lblBirthdayJpnTitle.Text = "和暦"
        '
        'lblBirthdayJpn
        '
        Me.lblBirthdayJpn.AutoSize = True
        Me.lblBirthdayJpn.Location = New System.Drawing.Point(263, 178)
        Me.lblBirthdayJpn.Name = "lblBirthdayJpn"
        Me.lblBirthdayJpn.Size = New System.Drawing.Size(161, 13)
        Me.lblBirthdayJpn.TabIndex = 101
        Me.lblBirthdayJpn.Text = "年号 99 年 99 月 99 日"
        Me.lblBirthdayJpn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAge
        '
        Me.lblAge.AutoSize = True
        Me.lblAge.Location = New System.Drawing.Point(510, 178)
        Me.lblAge.Name = "lblAge"
        Me.lblAge.Size = New System.Drawing.Size(49, 13)
        Me.lblAge.TabIndex = 102
        Me.lblAge.Text = "999 歳"
        Me.lblAge.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSectionHistoryTitle
        '
        Me.lblSectionHistoryTitle.AutoSize = True
        Me.lblSectionHistoryTitle.Location = New System.Drawing.Point(27, 228)
        Me.lblSectionHistoryTitle.Name = "lblSectionHistoryTitle"
        Me.lblSectionHistoryTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblSectionHistoryTitle.TabIndex = 100
        Me.lblSectionHistoryTitle.Text = "所属履歴"
        '
        'lblPostHistoryTitle
        '
        Me.lblPostHistoryTitle.AutoSize = True
        Me.lblPostHistoryTitle.Location = New System.Drawing.Point(25, 458)
        Me.lblPostHistoryTitle.Name = "lblPostHistoryTitle"
        Me.lblPostHistoryTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblPostHistoryTitle.TabIndex = 100
        Me.lblPostHistoryTitle.Text = "役職履歴"
        '
        'lstSectionHistory
        '
        Me.lstSectionHistory.ContextMenuStrip = Me.cmsSectionHistory
        Me.lstSectionHistory.FormattingEnabled = True
        Me.lstSectionHistory.Location = New System.Drawing.Point(41, 289)
        Me.lstSectionHistory.Name = "lstSectionHistory"
        Me.lstSectionHistory.Size = New System.Drawing.Size(892, 134)
        Me.lstSectionHistory.TabIndex = 6
        Me.lstSectionHistory.TabStop = False
        '
        'cmsSectionHistory
        '
        Me.cmsSectionHistory.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSectionHistoryEdit, Me.tsmiSectionHistoryDelete, Me.tsmiSectionHistoryAllDelete})
        Me.cmsSectionHistory.Name = "cmsQualification"
        Me.cmsSectionHistory.Size = New System.Drawing.Size(143, 70)
        '
        'tsmiSectionHistoryEdit
        '
        Me.tsmiSectionHistoryEdit.Name = "tsmiSectionHistoryEdit"
        Me.tsmiSectionHistoryEdit.Size = New System.Drawing.Size(142, 22)
        Me.tsmiSectionHistoryEdit.Text = "編集(&E)"
        '
        'tsmiSectionHistoryDelete
        '
        Me.tsmiSectionHistoryDelete.Name = "tsmiSectionHistoryDelete"
        Me.tsmiSectionHistoryDelete.Size = New System.Drawing.Size(142, 22)
        Me.tsmiSectionHistoryDelete.Text = "削除(&D)"
        '
        'tsmiSectionHistoryAllDelete
        '
        Me.tsmiSectionHistoryAllDelete.Name = "tsmiSectionHistoryAllDelete"
        Me.tsmiSectionHistoryAllDelete.Size = New System.Drawing.Size(142, 22)
        Me.tsmiSectionHistoryAllDelete.Text = "全て削除(&C)"
        '
        'lblSectionStartDateTitle
        '
        Me.lblSectionStartDateTitle.Location = New System.Drawing.Point(755, 249)
        Me.lblSectionStartDateTitle.Name = "lblSectionStartDateTitle"
        Me.lblSectionStartDateTitle.Size = New System.Drawing.Size(78, 13)
        Me.lblSectionStartDateTitle.TabIndex = 107
        Me.lblSectionStartDateTitle.Text = "開始日"
        Me.lblSectionStartDateTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSectionNameTitle
        '
        Me.lblSectionNameTitle.Location = New System.Drawing.Point(41, 249)
        Me.lblSectionNameTitle.Name = "lblSectionNameTitle"
        Me.lblSectionNameTitle.Size = New System.Drawing.Size(708, 13)
        Me.lblSectionNameTitle.TabIndex = 108
        Me.lblSectionNameTitle.Text = "部署名"
        Me.lblSectionNameTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSectionStartDate
        '
        Me.txtSectionStartDate.AllSelected = True
        Me.txtSectionStartDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSectionStartDate.InputLogOutputListBox = Me.lstInputLog
        Me.txtSectionStartDate.Location = New System.Drawing.Point(755, 265)
        Me.txtSectionStartDate.Mask = "0000/00/00"
        Me.txtSectionStartDate.Name = "txtSectionStartDate"
        Me.txtSectionStartDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtSectionStartDate.Size = New System.Drawing.Size(78, 20)
        Me.txtSectionStartDate.TabIndex = 1
        Me.txtSectionStartDate.Text = "99999999"
        '
        'txtSectionName
        '
        Me.txtSectionName.AllSelected = True
        Me.txtSectionName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSectionName.InputLogKeepLimitxCounts = 5
        Me.txtSectionName.InputLogOutputListBox = Me.lstInputLog
        Me.txtSectionName.InputLogSave = True
        Me.txtSectionName.Location = New System.Drawing.Point(41, 265)
        Me.txtSectionName.Name = "txtSectionName"
        Me.txtSectionName.ReadOnly = True
        Me.txtSectionName.Size = New System.Drawing.Size(708, 20)
        Me.txtSectionName.TabIndex = 0
        Me.txtSectionName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO" & _
            "xxxxxxxxxOxxxxxxxxxO"
        '
        'btnSectionDelete
        '
        Me.btnSectionDelete.Location = New System.Drawing.Point(939, 288)
        Me.btnSectionDelete.Name = "btnSectionDelete"
        Me.btnSectionDelete.Size = New System.Drawing.Size(66, 23)
        Me.btnSectionDelete.TabIndex = 5
        Me.btnSectionDelete.TabStop = False
        Me.btnSectionDelete.Text = "削除(&C)"
        Me.btnSectionDelete.UseVisualStyleBackColor = True
        '
        'btnSectionEntry
        '
        Me.btnSectionEntry.Location = New System.Drawing.Point(939, 265)
        Me.btnSectionEntry.Name = "btnSectionEntry"
        Me.btnSectionEntry.Size = New System.Drawing.Size(66, 23)
        Me.btnSectionEntry.TabIndex = 4
        Me.btnSectionEntry.TabStop = False
        Me.btnSectionEntry.Text = "登録(&B)"
        Me.btnSectionEntry.UseVisualStyleBackColor = True
        '
        'btnSectionSearch
        '
        Me.btnSectionSearch.Location = New System.Drawing.Point(939, 242)
        Me.btnSectionSearch.Name = "btnSectionSearch"
        Me.btnSectionSearch.Size = New System.Drawing.Size(66, 23)
        Me.btnSectionSearch.TabIndex = 3
        Me.btnSectionSearch.TabStop = False
        Me.btnSectionSearch.Text = "検索(&A)"
        Me.btnSectionSearch.UseVisualStyleBackColor = True
        '
        'txtSectionEndDate
        '
        Me.txtSectionEndDate.AllSelected = True
        Me.txtSectionEndDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSectionEndDate.Location = New System.Drawing.Point(839, 265)
        Me.txtSectionEndDate.Mask = "0000/00/00"
        Me.txtSectionEndDate.Name = "txtSectionEndDate"
        Me.txtSectionEndDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtSectionEndDate.Size = New System.Drawing.Size(76, 20)
        Me.txtSectionEndDate.TabIndex = 2
        Me.txtSectionEndDate.Text = "99999999"
        '
        'lblSectionEndDateTitle
        '
        Me.lblSectionEndDateTitle.Location = New System.Drawing.Point(839, 249)
        Me.lblSectionEndDateTitle.Name = "lblSectionEndDateTitle"
        Me.lblSectionEndDateTitle.Size = New System.Drawing.Size(76, 13)
        Me.lblSectionEndDateTitle.TabIndex = 107
        Me.lblSectionEndDateTitle.Text = "終了日"
        Me.lblSectionEndDateTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPostSearch
        '
        Me.btnPostSearch.Location = New System.Drawing.Point(522, 472)
        Me.btnPostSearch.Name = "btnPostSearch"
        Me.btnPostSearch.Size = New System.Drawing.Size(66, 23)
        Me.btnPostSearch.TabIndex = 10
        Me.btnPostSearch.TabStop = False
        Me.btnPostSearch.Text = "検索(&D)"
        Me.btnPostSearch.UseVisualStyleBackColor = True
        '
        'btnPostEntry
        '
        Me.btnPostEntry.Location = New System.Drawing.Point(522, 495)
        Me.btnPostEntry.Name = "btnPostEntry"
        Me.btnPostEntry.Size = New System.Drawing.Size(66, 23)
        Me.btnPostEntry.TabIndex = 11
        Me.btnPostEntry.TabStop = False
        Me.btnPostEntry.Text = "登録(&E)"
        Me.btnPostEntry.UseVisualStyleBackColor = True
        '
        'btnPostDelete
        '
        Me.btnPostDelete.Location = New System.Drawing.Point(522, 517)
        Me.btnPostDelete.Name = "btnPostDelete"
        Me.btnPostDelete.Size = New System.Drawing.Size(66, 23)
        Me.btnPostDelete.TabIndex = 12
        Me.btnPostDelete.TabStop = False
        Me.btnPostDelete.Text = "削除(&F)"
        Me.btnPostDelete.UseVisualStyleBackColor = True
        '
        'lblPostEndDateTitle
        '
        Me.lblPostEndDateTitle.Location = New System.Drawing.Point(420, 479)
        Me.lblPostEndDateTitle.Name = "lblPostEndDateTitle"
        Me.lblPostEndDateTitle.Size = New System.Drawing.Size(78, 13)
        Me.lblPostEndDateTitle.TabIndex = 107
        Me.lblPostEndDateTitle.Text = "終了日"
        Me.lblPostEndDateTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPostEndDate
        '
        Me.txtPostEndDate.AllSelected = True
        Me.txtPostEndDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPostEndDate.Location = New System.Drawing.Point(420, 495)
        Me.txtPostEndDate.Mask = "0000/00/00"
        Me.txtPostEndDate.Name = "txtPostEndDate"
        Me.txtPostEndDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtPostEndDate.Size = New System.Drawing.Size(78, 20)
        Me.txtPostEndDate.TabIndex = 9
        Me.txtPostEndDate.Text = "99999999"
        '
        'lblPostStartDateTitle
        '
        Me.lblPostStartDateTitle.Location = New System.Drawing.Point(336, 479)
        Me.lblPostStartDateTitle.Name = "lblPostStartDateTitle"
        Me.lblPostStartDateTitle.Size = New System.Drawing.Size(78, 13)
        Me.lblPostStartDateTitle.TabIndex = 107
        Me.lblPostStartDateTitle.Text = "開始日"
        Me.lblPostStartDateTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPostStartDate
        '
        Me.txtPostStartDate.AllSelected = True
        Me.txtPostStartDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPostStartDate.Location = New System.Drawing.Point(336, 495)
        Me.txtPostStartDate.Mask = "0000/00/00"
        Me.txtPostStartDate.Name = "txtPostStartDate"
        Me.txtPostStartDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtPostStartDate.Size = New System.Drawing.Size(78, 20)
        Me.txtPostStartDate.TabIndex = 8
        Me.txtPostStartDate.Text = "99999999"
        '
        'txtPostName
        '
        Me.txtPostName.AllSelected = True
        Me.txtPostName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtPostName.InputLogKeepLimitxCounts = 5
        Me.txtPostName.InputLogOutputListBox = Me.lstInputLog
        Me.txtPostName.InputLogSave = True
        Me.txtPostName.Location = New System.Drawing.Point(41, 495)
        Me.txtPostName.Name = "txtPostName"
        Me.txtPostName.ReadOnly = True
        Me.txtPostName.Size = New System.Drawing.Size(289, 20)
        Me.txtPostName.TabIndex = 7
        Me.txtPostName.Text = "xxxxxxxxxOxxxxxxxxxOxxxxxxxxxOxxxxxxxxxO"
        '
        'lblPostNameTitle
        '
        Me.lblPostNameTitle.Location = New System.Drawing.Point(41, 479)
        Me.lblPostNameTitle.Name = "lblPostNameTitle"
        Me.lblPostNameTitle.Size = New System.Drawing.Size(289, 13)
        Me.lblPostNameTitle.TabIndex = 108
        Me.lblPostNameTitle.Text = "役職名"
        Me.lblPostNameTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstPostHistory
        '
        Me.lstPostHistory.ContextMenuStrip = Me.cmsPostHistory
        Me.lstPostHistory.FormattingEnabled = True
        Me.lstPostHistory.Location = New System.Drawing.Point(41, 519)
        Me.lstPostHistory.Name = "lstPostHistory"
        Me.lstPostHistory.Size = New System.Drawing.Size(475, 134)
        Me.lstPostHistory.TabIndex = 13
        Me.lstPostHistory.TabStop = False
        '
        'cmsPostHistory
        '
        Me.cmsPostHistory.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPostHistoryEdit, Me.tsmiPostHistoryDelete, Me.tsmiPostHistoryAllDelete})
        Me.cmsPostHistory.Name = "cmsQualification"
        Me.cmsPostHistory.Size = New System.Drawing.Size(143, 70)
        '
        'tsmiPostHistoryEdit
        '
        Me.tsmiPostHistoryEdit.Name = "tsmiPostHistoryEdit"
        Me.tsmiPostHistoryEdit.Size = New System.Drawing.Size(142, 22)
        Me.tsmiPostHistoryEdit.Text = "編集(&E)"
        '
        'tsmiPostHistoryDelete
        '
        Me.tsmiPostHistoryDelete.Name = "tsmiPostHistoryDelete"
        Me.tsmiPostHistoryDelete.Size = New System.Drawing.Size(142, 22)
        Me.tsmiPostHistoryDelete.Text = "削除(&D)"
        '
        'tsmiPostHistoryAllDelete
        '
        Me.tsmiPostHistoryAllDelete.Name = "tsmiPostHistoryAllDelete"
        Me.tsmiPostHistoryAllDelete.Size = New System.Drawing.Size(142, 22)
        Me.tsmiPostHistoryAllDelete.Text = "全て削除(&C)"
        '
        'lblAgeTitle
        '
        Me.lblAgeTitle.AutoSize = True
        Me.lblAgeTitle.Location = New System.Drawing.Point(454, 178)
        Me.lblAgeTitle.Name = "lblAgeTitle"
        Me.lblAgeTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblAgeTitle.TabIndex = 100
        Me.lblAgeTitle.Text = "年齢"
        '
        'lblEmployeeID
        '
        Me.lblEmployeeID.AutoSize = True
        Me.lblEmployeeID.Location = New System.Drawing.Point(108, 115)
        Me.lblEmployeeID.Name = "lblEmployeeID"
        Me.lblEmployeeID.Size = New System.Drawing.Size(77, 13)
        Me.lblEmployeeID.TabIndex = 0
        Me.lblEmployeeID.Text = "9999999999"
        Me.lblEmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SenctinPostHistoryEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.lblAge)
        Me.Controls.Add(Me.lblSex)
        Me.Controls.Add(Me.lblBirthdayJpn)
        Me.Controls.Add(Me.lblBirthday)
        Me.Controls.Add(Me.lblEmployeeName)
        Me.Controls.Add(Me.lblEmployeeNo)
        Me.Controls.Add(Me.lblBirthdayJpnTitle)
        Me.Controls.Add(Me.lblSectionHistoryTitle)
        Me.Controls.Add(Me.lblBirthdayTitle)
        Me.Controls.Add(Me.lblAgeTitle)
        Me.Controls.Add(Me.lblSexTitle)
        Me.Controls.Add(Me.lblEmployeeNameTitle)
        Me.Controls.Add(Me.lblEmployeeNoTitle)
        Me.Controls.Add(Me.lblEmployeeID)
        Me.Controls.Add(Me.lblEmployeeIDTitle)
        Me.Controls.Add(Me.lblSectionNameTitle)
        Me.Controls.Add(Me.txtSectionStartDate)
        Me.Controls.Add(Me.txtSectionEndDate)
        Me.Controls.Add(Me.lblSectionEndDateTitle)
        Me.Controls.Add(Me.lblPostNameTitle)
        Me.Controls.Add(Me.lblPostHistoryTitle)
        Me.Controls.Add(Me.txtPostStartDate)
        Me.Controls.Add(Me.lblPostStartDateTitle)
        Me.Controls.Add(Me.lblPostEndDateTitle)
        Me.Controls.Add(Me.txtPostEndDate)
        Me.Controls.Add(Me.txtSectionName)
        Me.Controls.Add(Me.lstSectionHistory)
        Me.Controls.Add(Me.lstPostHistory)
        Me.Controls.Add(Me.txtPostName)
        Me.Controls.Add(Me.btnPostEntry)
        Me.Controls.Add(Me.btnPostDelete)
        Me.Controls.Add(Me.lblSectionStartDateTitle)
        Me.Controls.Add(Me.btnPostSearch)
        Me.Controls.Add(Me.btnSectionEntry)
        Me.Controls.Add(Me.btnSectionDelete)
        Me.Controls.Add(Me.btnSectionSearch)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "SenctinPostHistoryEdit"
        Me.Text = ""
        Me.ttipDescription.SetToolTip(Me, "  ")
        Me.Controls.SetChildIndex(Me.btnSectionSearch, 0)
        Me.Controls.SetChildIndex(Me.btnSectionDelete, 0)
        Me.Controls.SetChildIndex(Me.btnSectionEntry, 0)
        Me.Controls.SetChildIndex(Me.btnPostSearch, 0)
        Me.Controls.SetChildIndex(Me.lblSectionStartDateTitle, 0)
        Me.Controls.SetChildIndex(Me.btnPostDelete, 0)
        Me.Controls.SetChildIndex(Me.btnPostEntry, 0)
        Me.Controls.SetChildIndex(Me.txtPostName, 0)
        Me.Controls.SetChildIndex(Me.lstPostHistory, 0)
        Me.Controls.SetChildIndex(Me.lstSectionHistory, 0)
        Me.Controls.SetChildIndex(Me.txtSectionName, 0)
        Me.Controls.SetChildIndex(Me.txtPostEndDate, 0)
        Me.Controls.SetChildIndex(Me.lblPostEndDateTitle, 0)
        Me.Controls.SetChildIndex(Me.lblPostStartDateTitle, 0)
        Me.Controls.SetChildIndex(Me.txtPostStartDate, 0)
        Me.Controls.SetChildIndex(Me.lblPostHistoryTitle, 0)
        Me.Controls.SetChildIndex(Me.lblPostNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblSectionEndDateTitle, 0)
        Me.Controls.SetChildIndex(Me.txtSectionEndDate, 0)
        Me.Controls.SetChildIndex(Me.txtSectionStartDate, 0)
        Me.Controls.SetChildIndex(Me.lblSectionNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeIDTitle, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeID, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeNoTitle, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblSexTitle, 0)
        Me.Controls.SetChildIndex(Me.lblAgeTitle, 0)
        Me.Controls.SetChildIndex(Me.lblBirthdayTitle, 0)
        Me.Controls.SetChildIndex(Me.lblSectionHistoryTitle, 0)
        Me.Controls.SetChildIndex(Me.lblBirthdayJpnTitle, 0)
        Me.Controls.SetChildIndex(Me.lstInputLog, 0)
        Me.Controls.SetChildIndex(Me.lblInputLogTitle, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeNo, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeName, 0)
        Me.Controls.SetChildIndex(Me.lblBirthday, 0)
        Me.Controls.SetChildIndex(Me.lblBirthdayJpn, 0)
        Me.Controls.SetChildIndex(Me.lblSex, 0)
        Me.Controls.SetChildIndex(Me.lblAge, 0)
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
        Me.cmsSectionHistory.ResumeLayout(False)
        Me.cmsPostHistory.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEmployeeIDTitle As System.Windows.Forms.Label
    Friend WithEvents lblEmployeeNoTitle As System.Windows.Forms.Label
    Friend WithEvents lblEmployeeNo As System.Windows.Forms.Label
    Friend WithEvents lblEmployeeNameTitle As System.Windows.Forms.Label
    Friend WithEvents lblEmployeeName As System.Windows.Forms.Label
    Friend WithEvents lblSexTitle As System.Windows.Forms.Label
    Friend WithEvents lblSex As System.Windows.Forms.Label
    Friend WithEvents lblBirthdayTitle As System.Windows.Forms.Label
    Friend WithEvents lblBirthday As System.Windows.Forms.Label
    Friend WithEvents lblBirthdayJpnTitle As System.Windows.Forms.Label
    Friend WithEvents lblBirthdayJpn As System.Windows.Forms.Label
    Friend WithEvents lblAge As System.Windows.Forms.Label
    Friend WithEvents lblSectionHistoryTitle As System.Windows.Forms.Label
    Friend WithEvents lblPostHistoryTitle As System.Windows.Forms.Label
    Friend WithEvents lstSectionHistory As System.Windows.Forms.ListBox
    Friend WithEvents lblSectionStartDateTitle As System.Windows.Forms.Label
    Friend WithEvents lblSectionNameTitle As System.Windows.Forms.Label
    Friend WithEvents txtSectionStartDate As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents txtSectionName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents btnSectionDelete As System.Windows.Forms.Button
    Friend WithEvents btnSectionEntry As System.Windows.Forms.Button
    Friend WithEvents btnSectionSearch As System.Windows.Forms.Button
    Friend WithEvents txtSectionEndDate As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents lblSectionEndDateTitle As System.Windows.Forms.Label
    Friend WithEvents btnPostSearch As System.Windows.Forms.Button
    Friend WithEvents btnPostEntry As System.Windows.Forms.Button
    Friend WithEvents btnPostDelete As System.Windows.Forms.Button
    Friend WithEvents lblPostEndDateTitle As System.Windows.Forms.Label
    Friend WithEvents txtPostEndDate As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents lblPostStartDateTitle As System.Windows.Forms.Label
    Friend WithEvents txtPostStartDate As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents txtPostName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblPostNameTitle As System.Windows.Forms.Label
    Friend WithEvents lstPostHistory As System.Windows.Forms.ListBox
    Friend WithEvents lblAgeTitle As System.Windows.Forms.Label
    Friend WithEvents lblEmployeeID As System.Windows.Forms.Label
    Friend WithEvents cmsSectionHistory As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiSectionHistoryEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSectionHistoryDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSectionHistoryAllDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsPostHistory As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiPostHistoryEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPostHistoryDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPostHistoryAllDelete As System.Windows.Forms.ToolStripMenuItem
End Class
