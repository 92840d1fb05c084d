<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransferDecision
    Inherits TellaNex.Common.Forms.InputLogBaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSearchConditionTitle = New System.Windows.Forms.Label
        Me.txtEmployeeNoFrom = New Smart.Common.ControlLibrary.TextBox
        Me.lblStartDateTitle = New System.Windows.Forms.Label
        Me.txtStartDateFrom = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.lblTransferApplicationDateTitle = New System.Windows.Forms.Label
        Me.lblEmployeeNoTitle = New System.Windows.Forms.Label
        Me.txtTransferApplicationDateFrom = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.lblEmployeeNoFromTo = New System.Windows.Forms.Label
        Me.lblTransferApplicationDateFromTo = New System.Windows.Forms.Label
        Me.lblStartDateFromTo = New System.Windows.Forms.Label
        Me.txtEmployeeNoTo = New Smart.Common.ControlLibrary.TextBox
        Me.txtTransferApplicationDateTo = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.txtStartDateTo = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.lblSearchResultTitle = New System.Windows.Forms.Label
        Me.lblSearchResult = New System.Windows.Forms.Label
        Me.dgvTransferApplicationInfo = New System.Windows.Forms.DataGridView
        Me.Column6 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblDecisionClassTitle = New System.Windows.Forms.Label
        Me.cboDecisionClass = New Smart.Common.ControlLibrary.ComboBox
        CType(Me.dgvTransferApplicationInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblInputLogTitle
        '
        Me.lblInputLogTitle.Location = New System.Drawing.Point(855, 97)
        '
        'lstInputLog
        '
        Me.lstInputLog.Location = New System.Drawing.Point(858, 111)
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
        Me.lblFormTitle.Text = "異動決定"
        '
        'lblSearchConditionTitle
        '
        Me.lblSearchConditionTitle.AutoSize = True
        Me.lblSearchConditionTitle.Location = New System.Drawing.Point(22, 111)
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
        Me.txtEmployeeNoFrom.Location = New System.Drawing.Point(161, 129)
        Me.txtEmployeeNoFrom.Name = "txtEmployeeNoFrom"
        Me.txtEmployeeNoFrom.Size = New System.Drawing.Size(150, 20)
        Me.txtEmployeeNoFrom.TabIndex = 1
        Me.txtEmployeeNoFrom.Text = "xxxxxxxxxOxxxxxxxxxO"
        '
        'lblStartDateTitle
        '
        Me.lblStartDateTitle.AutoSize = True
        Me.lblStartDateTitle.Location = New System.Drawing.Point(37, 175)
        Me.lblStartDateTitle.Name = "lblStartDateTitle"
        Me.lblStartDateTitle.Size = New System.Drawing.Size(77, 13)
        Me.lblStartDateTitle.TabIndex = 0
        Me.lblStartDateTitle.Text = "適用開始日"
        Me.lblStartDateTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStartDateFrom
        '
        Me.txtStartDateFrom.AllSelected = True
        Me.txtStartDateFrom.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtStartDateFrom.InputLogKeepLimitxCounts = 5
        Me.txtStartDateFrom.InputLogSave = True
        Me.txtStartDateFrom.Location = New System.Drawing.Point(161, 171)
        Me.txtStartDateFrom.Mask = "0000/00/00"
        Me.txtStartDateFrom.Name = "txtStartDateFrom"
        Me.txtStartDateFrom.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtStartDateFrom.Size = New System.Drawing.Size(81, 20)
        Me.txtStartDateFrom.TabIndex = 5
        Me.txtStartDateFrom.Text = "99999999"
        Me.txtStartDateFrom.ValidatingType = GetType(Date)
        '
        'lblTransferApplicationDateTitle
        '
        Me.lblTransferApplicationDateTitle.AutoSize = True
        Me.lblTransferApplicationDateTitle.Location = New System.Drawing.Point(37, 154)
        Me.lblTransferApplicationDateTitle.Name = "lblTransferApplicationDateTitle"
        Me.lblTransferApplicationDateTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblTransferApplicationDateTitle.TabIndex = 0
        Me.lblTransferApplicationDateTitle.Text = "申請日"
        Me.lblTransferApplicationDateTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEmployeeNoTitle
        '
        Me.lblEmployeeNoTitle.AutoSize = True
        Me.lblEmployeeNoTitle.Location = New System.Drawing.Point(37, 133)
        Me.lblEmployeeNoTitle.Name = "lblEmployeeNoTitle"
        Me.lblEmployeeNoTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblEmployeeNoTitle.TabIndex = 0
        Me.lblEmployeeNoTitle.Text = "社員番号"
        Me.lblEmployeeNoTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTransferApplicationDateFrom
        '
        Me.txtTransferApplicationDateFrom.AllSelected = True
        Me.txtTransferApplicationDateFrom.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTransferApplicationDateFrom.InputLogKeepLimitxCounts = 5
        Me.txtTransferApplicationDateFrom.InputLogOutputListBox = Me.lstInputLog
        Me.txtTransferApplicationDateFrom.InputLogSave = True
        Me.txtTransferApplicationDateFrom.Location = New System.Drawing.Point(161, 150)
        Me.txtTransferApplicationDateFrom.Mask = "0000/00/00"
        Me.txtTransferApplicationDateFrom.Name = "txtTransferApplicationDateFrom"
        Me.txtTransferApplicationDateFrom.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtTransferApplicationDateFrom.Size = New System.Drawing.Size(81, 20)
        Me.txtTransferApplicationDateFrom.TabIndex = 3
        Me.txtTransferApplicationDateFrom.Text = "99999999"
        Me.txtTransferApplicationDateFrom.ValidatingType = GetType(Date)
        '
        'lblEmployeeNoFromTo
        '
        Me.lblEmployeeNoFromTo.AutoSize = True
        Me.lblEmployeeNoFromTo.Location = New System.Drawing.Point(319, 133)
        Me.lblEmployeeNoFromTo.Name = "lblEmployeeNoFromTo"
        Me.lblEmployeeNoFromTo.Size = New System.Drawing.Size(21, 13)
        Me.lblEmployeeNoFromTo.TabIndex = 0
        Me.lblEmployeeNoFromTo.Text = "～"
        Me.lblEmployeeNoFromTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTransferApplicationDateFromTo
        '
        Me.lblTransferApplicationDateFromTo.AutoSize = True
        Me.lblTransferApplicationDateFromTo.Location = New System.Drawing.Point(319, 154)
        Me.lblTransferApplicationDateFromTo.Name = "lblTransferApplicationDateFromTo"
        Me.lblTransferApplicationDateFromTo.Size = New System.Drawing.Size(21, 13)
        Me.lblTransferApplicationDateFromTo.TabIndex = 0
        Me.lblTransferApplicationDateFromTo.Text = "～"
        Me.lblTransferApplicationDateFromTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStartDateFromTo
        '
        Me.lblStartDateFromTo.AutoSize = True
        Me.lblStartDateFromTo.Location = New System.Drawing.Point(319, 175)
        Me.lblStartDateFromTo.Name = "lblStartDateFromTo"
        Me.lblStartDateFromTo.Size = New System.Drawing.Size(21, 13)
        Me.lblStartDateFromTo.TabIndex = 0
        Me.lblStartDateFromTo.Text = "～"
        Me.lblStartDateFromTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmployeeNoTo
        '
        Me.txtEmployeeNoTo.AllSelected = True
        Me.txtEmployeeNoTo.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.txtEmployeeNoTo.InputLogKeepLimitxCounts = 5
        Me.txtEmployeeNoTo.InputLogSave = True
        Me.txtEmployeeNoTo.Location = New System.Drawing.Point(348, 129)
        Me.txtEmployeeNoTo.Name = "txtEmployeeNoTo"
        Me.txtEmployeeNoTo.Size = New System.Drawing.Size(150, 20)
        Me.txtEmployeeNoTo.TabIndex = 2
        Me.txtEmployeeNoTo.Text = "xxxxxxxxxOxxxxxxxxxO"
        '
        'txtTransferApplicationDateTo
        '
        Me.txtTransferApplicationDateTo.AllSelected = True
        Me.txtTransferApplicationDateTo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTransferApplicationDateTo.InputLogKeepLimitxCounts = 5
        Me.txtTransferApplicationDateTo.InputLogOutputListBox = Me.lstInputLog
        Me.txtTransferApplicationDateTo.InputLogSave = True
        Me.txtTransferApplicationDateTo.Location = New System.Drawing.Point(348, 150)
        Me.txtTransferApplicationDateTo.Mask = "0000/00/00"
        Me.txtTransferApplicationDateTo.Name = "txtTransferApplicationDateTo"
        Me.txtTransferApplicationDateTo.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtTransferApplicationDateTo.Size = New System.Drawing.Size(81, 20)
        Me.txtTransferApplicationDateTo.TabIndex = 4
        Me.txtTransferApplicationDateTo.Text = "99999999"
        Me.txtTransferApplicationDateTo.ValidatingType = GetType(Date)
        '
        'txtStartDateTo
        '
        Me.txtStartDateTo.AllSelected = True
        Me.txtStartDateTo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtStartDateTo.InputLogKeepLimitxCounts = 5
        Me.txtStartDateTo.InputLogSave = True
        Me.txtStartDateTo.Location = New System.Drawing.Point(348, 171)
        Me.txtStartDateTo.Mask = "0000/00/00"
        Me.txtStartDateTo.Name = "txtStartDateTo"
        Me.txtStartDateTo.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtStartDateTo.Size = New System.Drawing.Size(81, 20)
        Me.txtStartDateTo.TabIndex = 6
        Me.txtStartDateTo.Text = "99999999"
        Me.txtStartDateTo.ValidatingType = GetType(Date)
        '
        'lblSearchResultTitle
        '
        Me.lblSearchResultTitle.AutoSize = True
        Me.lblSearchResultTitle.Location = New System.Drawing.Point(22, 235)
        Me.lblSearchResultTitle.Name = "lblSearchResultTitle"
        Me.lblSearchResultTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblSearchResultTitle.TabIndex = 0
        Me.lblSearchResultTitle.Text = "検索結果"
        Me.lblSearchResultTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSearchResult
        '
        Me.lblSearchResult.Location = New System.Drawing.Point(158, 235)
        Me.lblSearchResult.Name = "lblSearchResult"
        Me.lblSearchResult.Size = New System.Drawing.Size(81, 13)
        Me.lblSearchResult.TabIndex = 0
        Me.lblSearchResult.Text = "999,999 件"
        Me.lblSearchResult.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgvTransferApplicationInfo
        '
        Me.dgvTransferApplicationInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvTransferApplicationInfo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column6, Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5})
        Me.dgvTransferApplicationInfo.Location = New System.Drawing.Point(40, 251)
        Me.dgvTransferApplicationInfo.MultiSelect = False
        Me.dgvTransferApplicationInfo.Name = "dgvTransferApplicationInfo"
        Me.dgvTransferApplicationInfo.RowHeadersVisible = False
        Me.dgvTransferApplicationInfo.RowTemplate.Height = 21
        Me.dgvTransferApplicationInfo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvTransferApplicationInfo.Size = New System.Drawing.Size(956, 443)
        Me.dgvTransferApplicationInfo.TabIndex = 7
        '
        'Column6
        '
        Me.Column6.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.Column6.DisplayStyleForCurrentCellOnly = True
        Me.Column6.HeaderText = "承認"
        Me.Column6.Name = "Column6"
        Me.Column6.Width = 70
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
        Me.Column2.Width = 136
        '
        'Column3
        '
        Me.Column3.HeaderText = "部署"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 400
        '
        'Column4
        '
        Me.Column4.HeaderText = "役職"
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 130
        '
        'Column5
        '
        Me.Column5.HeaderText = "適用開始日"
        Me.Column5.Name = "Column5"
        Me.Column5.Width = 90
        '
        'lblDecisionClassTitle
        '
        Me.lblDecisionClassTitle.AutoSize = True
        Me.lblDecisionClassTitle.Location = New System.Drawing.Point(37, 197)
        Me.lblDecisionClassTitle.Name = "lblDecisionClassTitle"
        Me.lblDecisionClassTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblDecisionClassTitle.TabIndex = 0
        Me.lblDecisionClassTitle.Text = "承認"
        Me.lblDecisionClassTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDecisionClass
        '
        Me.cboDecisionClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDecisionClass.FormattingEnabled = True
        Me.cboDecisionClass.Location = New System.Drawing.Point(160, 193)
        Me.cboDecisionClass.Name = "cboDecisionClass"
        Me.cboDecisionClass.Size = New System.Drawing.Size(82, 21)
        Me.cboDecisionClass.TabIndex = 100
        '
        'TransferDecision
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.cboDecisionClass)
        Me.Controls.Add(Me.lblSearchConditionTitle)
        Me.Controls.Add(Me.txtEmployeeNoFrom)
        Me.Controls.Add(Me.lblDecisionClassTitle)
        Me.Controls.Add(Me.lblStartDateTitle)
        Me.Controls.Add(Me.txtStartDateFrom)
        Me.Controls.Add(Me.lblTransferApplicationDateTitle)
        Me.Controls.Add(Me.lblEmployeeNoTitle)
        Me.Controls.Add(Me.txtTransferApplicationDateFrom)
        Me.Controls.Add(Me.lblEmployeeNoFromTo)
        Me.Controls.Add(Me.lblTransferApplicationDateFromTo)
        Me.Controls.Add(Me.lblStartDateFromTo)
        Me.Controls.Add(Me.txtEmployeeNoTo)
        Me.Controls.Add(Me.txtTransferApplicationDateTo)
        Me.Controls.Add(Me.txtStartDateTo)
        Me.Controls.Add(Me.lblSearchResultTitle)
        Me.Controls.Add(Me.lblSearchResult)
        Me.Controls.Add(Me.dgvTransferApplicationInfo)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "TransferDecision"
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
        Me.Controls.SetChildIndex(Me.dgvTransferApplicationInfo, 0)
        Me.Controls.SetChildIndex(Me.lblSearchResult, 0)
        Me.Controls.SetChildIndex(Me.lblSearchResultTitle, 0)
        Me.Controls.SetChildIndex(Me.txtStartDateTo, 0)
        Me.Controls.SetChildIndex(Me.txtTransferApplicationDateTo, 0)
        Me.Controls.SetChildIndex(Me.txtEmployeeNoTo, 0)
        Me.Controls.SetChildIndex(Me.lblStartDateFromTo, 0)
        Me.Controls.SetChildIndex(Me.lblTransferApplicationDateFromTo, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeNoFromTo, 0)
        Me.Controls.SetChildIndex(Me.txtTransferApplicationDateFrom, 0)
        Me.Controls.SetChildIndex(Me.lblEmployeeNoTitle, 0)
        Me.Controls.SetChildIndex(Me.lblTransferApplicationDateTitle, 0)
        Me.Controls.SetChildIndex(Me.txtStartDateFrom, 0)
        Me.Controls.SetChildIndex(Me.lblStartDateTitle, 0)
        Me.Controls.SetChildIndex(Me.lblDecisionClassTitle, 0)
        Me.Controls.SetChildIndex(Me.txtEmployeeNoFrom, 0)
        Me.Controls.SetChildIndex(Me.lblSearchConditionTitle, 0)
        Me.Controls.SetChildIndex(Me.cboDecisionClass, 0)
        CType(Me.dgvTransferApplicationInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSearchConditionTitle As System.Windows.Forms.Label
    Friend WithEvents txtEmployeeNoFrom As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblStartDateTitle As System.Windows.Forms.Label
    Friend WithEvents txtStartDateFrom As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents lblTransferApplicationDateTitle As System.Windows.Forms.Label
    Friend WithEvents txtTransferApplicationDateFrom As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents lblEmployeeNoFromTo As System.Windows.Forms.Label
    Friend WithEvents lblTransferApplicationDateFromTo As System.Windows.Forms.Label
    Friend WithEvents lblStartDateFromTo As System.Windows.Forms.Label
    Friend WithEvents txtEmployeeNoTo As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtTransferApplicationDateTo As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents txtStartDateTo As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents lblSearchResultTitle As System.Windows.Forms.Label
    Friend WithEvents lblSearchResult As System.Windows.Forms.Label
    Friend WithEvents dgvTransferApplicationInfo As System.Windows.Forms.DataGridView
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblDecisionClassTitle As System.Windows.Forms.Label
    Friend WithEvents cboDecisionClass As Smart.Common.ControlLibrary.ComboBox
    Friend WithEvents lblEmployeeNoTitle As System.Windows.Forms.Label

End Class
