'
' *****************************************************************************
'  システム      : 社員情報システム
'  機能　        : 異動申請クラス
'  機能説明      : 利用者が異動の申請を行うフォームです。
'  備考          : 
'
'*****************************************************************************
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransferApplication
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
        Me.lblApplicationID = New System.Windows.Forms.Label
        Me.lblTransferApplicationDateTitle = New System.Windows.Forms.Label
        Me.lblApplicationTitle = New System.Windows.Forms.Label
        Me.lblTransferTitle = New System.Windows.Forms.Label
        Me.lblTransferFromTitle = New System.Windows.Forms.Label
        Me.lblTransferToTitle = New System.Windows.Forms.Label
        Me.lblApplicationBeginningDayTitle = New System.Windows.Forms.Label
        Me.lblTransferFromSectionTitle = New System.Windows.Forms.Label
        Me.lblTransferFromPostTitle = New System.Windows.Forms.Label
        Me.lblTransferToSectionTitle = New System.Windows.Forms.Label
        Me.lblTransferToPostTitle = New System.Windows.Forms.Label
        Me.lblTransferApplicationIDTitle = New System.Windows.Forms.Label
        Me.lblTransferApplicationID = New System.Windows.Forms.Label
        Me.lblApplicationName = New System.Windows.Forms.Label
        Me.lblTransferName = New System.Windows.Forms.Label
        Me.lblTransferFromSection = New System.Windows.Forms.Label
        Me.lblTransferFromPost = New System.Windows.Forms.Label
        Me.lblPuttingTitle = New System.Windows.Forms.Label
        Me.txtTransferApplicationDate = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.txtApplicationNo = New Smart.Common.ControlLibrary.TextBox
        Me.txtApplicationBeginningDay = New Smart.Common.ControlLibrary.MaskedTextBox
        Me.txtTransferNo = New Smart.Common.ControlLibrary.TextBox
        Me.txtTransferToPost = New Smart.Common.ControlLibrary.TextBox
        Me.lblEditModeTitle = New System.Windows.Forms.Label
        Me.btnPostSearch = New System.Windows.Forms.Button
        Me.txtTransferToSection = New Smart.Common.ControlLibrary.TextBox
        Me.btnSectionSearch = New System.Windows.Forms.Button
        Me.lblEditMode = New System.Windows.Forms.Label
        Me.lblSectionId = New System.Windows.Forms.Label
        Me.lblPostId = New System.Windows.Forms.Label
        Me.lblTransferID = New System.Windows.Forms.Label
        Me.lblTransferDecisionMode = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblInputLogTitle
        '
        Me.lblInputLogTitle.Location = New System.Drawing.Point(825, 102)
        '
        'lstInputLog
        '
        Me.lstInputLog.Location = New System.Drawing.Point(828, 116)
        '
        'btnF2
        '
        Me.btnF2.Text = "コピー" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F2"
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
        Me.btnF5.Text = "社員検索" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F5"
        '
        'btnF3
        '
        Me.btnF3.Text = "新規" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F3"
        '
        'lblFormTitle
        '
        Me.lblFormTitle.Text = "異動申請"
        '
        'lblApplicationID
        '
        Me.lblApplicationID.AutoSize = True
        Me.lblApplicationID.Location = New System.Drawing.Point(48, 676)
        Me.lblApplicationID.Name = "lblApplicationID"
        Me.lblApplicationID.Size = New System.Drawing.Size(77, 13)
        Me.lblApplicationID.TabIndex = 0
        Me.lblApplicationID.Text = "申請社員ID"
        Me.lblApplicationID.Visible = False
        '
        'lblTransferApplicationDateTitle
        '
        Me.lblTransferApplicationDateTitle.AutoSize = True
        Me.lblTransferApplicationDateTitle.Location = New System.Drawing.Point(42, 153)
        Me.lblTransferApplicationDateTitle.Name = "lblTransferApplicationDateTitle"
        Me.lblTransferApplicationDateTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblTransferApplicationDateTitle.TabIndex = 0
        Me.lblTransferApplicationDateTitle.Text = "申請日"
        '
        'lblApplicationTitle
        '
        Me.lblApplicationTitle.AutoSize = True
        Me.lblApplicationTitle.Location = New System.Drawing.Point(42, 189)
        Me.lblApplicationTitle.Name = "lblApplicationTitle"
        Me.lblApplicationTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblApplicationTitle.TabIndex = 0
        Me.lblApplicationTitle.Text = "申請社員"
        '
        'lblTransferTitle
        '
        Me.lblTransferTitle.AutoSize = True
        Me.lblTransferTitle.Location = New System.Drawing.Point(42, 225)
        Me.lblTransferTitle.Name = "lblTransferTitle"
        Me.lblTransferTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblTransferTitle.TabIndex = 0
        Me.lblTransferTitle.Text = "対象社員"
        '
        'lblTransferFromTitle
        '
        Me.lblTransferFromTitle.AutoSize = True
        Me.lblTransferFromTitle.Location = New System.Drawing.Point(43, 271)
        Me.lblTransferFromTitle.Name = "lblTransferFromTitle"
        Me.lblTransferFromTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblTransferFromTitle.TabIndex = 0
        Me.lblTransferFromTitle.Text = "異動元"
        '
        'lblTransferToTitle
        '
        Me.lblTransferToTitle.AutoSize = True
        Me.lblTransferToTitle.Location = New System.Drawing.Point(43, 354)
        Me.lblTransferToTitle.Name = "lblTransferToTitle"
        Me.lblTransferToTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblTransferToTitle.TabIndex = 0
        Me.lblTransferToTitle.Text = "異動先"
        '
        'lblApplicationBeginningDayTitle
        '
        Me.lblApplicationBeginningDayTitle.AutoSize = True
        Me.lblApplicationBeginningDayTitle.Location = New System.Drawing.Point(43, 534)
        Me.lblApplicationBeginningDayTitle.Name = "lblApplicationBeginningDayTitle"
        Me.lblApplicationBeginningDayTitle.Size = New System.Drawing.Size(77, 13)
        Me.lblApplicationBeginningDayTitle.TabIndex = 0
        Me.lblApplicationBeginningDayTitle.Text = "適用開始日"
        '
        'lblTransferFromSectionTitle
        '
        Me.lblTransferFromSectionTitle.AutoSize = True
        Me.lblTransferFromSectionTitle.Location = New System.Drawing.Point(107, 293)
        Me.lblTransferFromSectionTitle.Name = "lblTransferFromSectionTitle"
        Me.lblTransferFromSectionTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblTransferFromSectionTitle.TabIndex = 0
        Me.lblTransferFromSectionTitle.Text = "部署"
        '
        'lblTransferFromPostTitle
        '
        Me.lblTransferFromPostTitle.AutoSize = True
        Me.lblTransferFromPostTitle.Location = New System.Drawing.Point(107, 314)
        Me.lblTransferFromPostTitle.Name = "lblTransferFromPostTitle"
        Me.lblTransferFromPostTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblTransferFromPostTitle.TabIndex = 0
        Me.lblTransferFromPostTitle.Text = "役職"
        '
        'lblTransferToSectionTitle
        '
        Me.lblTransferToSectionTitle.AutoSize = True
        Me.lblTransferToSectionTitle.Location = New System.Drawing.Point(107, 376)
        Me.lblTransferToSectionTitle.Name = "lblTransferToSectionTitle"
        Me.lblTransferToSectionTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblTransferToSectionTitle.TabIndex = 0
        Me.lblTransferToSectionTitle.Text = "配属"
        '
        'lblTransferToPostTitle
        '
        Me.lblTransferToPostTitle.AutoSize = True
        Me.lblTransferToPostTitle.Location = New System.Drawing.Point(107, 453)
        Me.lblTransferToPostTitle.Name = "lblTransferToPostTitle"
        Me.lblTransferToPostTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblTransferToPostTitle.TabIndex = 0
        Me.lblTransferToPostTitle.Text = "役職"
        '
        'lblTransferApplicationIDTitle
        '
        Me.lblTransferApplicationIDTitle.AutoSize = True
        Me.lblTransferApplicationIDTitle.Location = New System.Drawing.Point(323, 153)
        Me.lblTransferApplicationIDTitle.Name = "lblTransferApplicationIDTitle"
        Me.lblTransferApplicationIDTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblTransferApplicationIDTitle.TabIndex = 0
        Me.lblTransferApplicationIDTitle.Text = "申請ＩＤ"
        '
        'lblTransferApplicationID
        '
        Me.lblTransferApplicationID.AutoSize = True
        Me.lblTransferApplicationID.Location = New System.Drawing.Point(439, 153)
        Me.lblTransferApplicationID.Name = "lblTransferApplicationID"
        Me.lblTransferApplicationID.Size = New System.Drawing.Size(14, 13)
        Me.lblTransferApplicationID.TabIndex = 0
        Me.lblTransferApplicationID.Text = "1"
        Me.lblTransferApplicationID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblApplicationName
        '
        Me.lblApplicationName.AutoSize = True
        Me.lblApplicationName.Location = New System.Drawing.Point(323, 189)
        Me.lblApplicationName.Name = "lblApplicationName"
        Me.lblApplicationName.Size = New System.Drawing.Size(287, 13)
        Me.lblApplicationName.TabIndex = 0
        Me.lblApplicationName.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'lblTransferName
        '
        Me.lblTransferName.AutoSize = True
        Me.lblTransferName.Location = New System.Drawing.Point(323, 225)
        Me.lblTransferName.Name = "lblTransferName"
        Me.lblTransferName.Size = New System.Drawing.Size(287, 13)
        Me.lblTransferName.TabIndex = 0
        Me.lblTransferName.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'lblTransferFromSection
        '
        Me.lblTransferFromSection.AutoSize = True
        Me.lblTransferFromSection.Location = New System.Drawing.Point(156, 293)
        Me.lblTransferFromSection.Name = "lblTransferFromSection"
        Me.lblTransferFromSection.Size = New System.Drawing.Size(707, 13)
        Me.lblTransferFromSection.TabIndex = 0
        Me.lblTransferFromSection.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'lblTransferFromPost
        '
        Me.lblTransferFromPost.AutoSize = True
        Me.lblTransferFromPost.Location = New System.Drawing.Point(156, 314)
        Me.lblTransferFromPost.Name = "lblTransferFromPost"
        Me.lblTransferFromPost.Size = New System.Drawing.Size(287, 13)
        Me.lblTransferFromPost.TabIndex = 0
        Me.lblTransferFromPost.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'lblPuttingTitle
        '
        Me.lblPuttingTitle.AutoSize = True
        Me.lblPuttingTitle.Location = New System.Drawing.Point(253, 534)
        Me.lblPuttingTitle.Name = "lblPuttingTitle"
        Me.lblPuttingTitle.Size = New System.Drawing.Size(35, 13)
        Me.lblPuttingTitle.TabIndex = 0
        Me.lblPuttingTitle.Text = "付け"
        '
        'txtTransferApplicationDate
        '
        Me.txtTransferApplicationDate.AllSelected = True
        Me.txtTransferApplicationDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTransferApplicationDate.InputLogKeepLimitxCounts = 5
        Me.txtTransferApplicationDate.InputLogOutputListBox = Me.lstInputLog
        Me.txtTransferApplicationDate.InputLogSave = True
        Me.txtTransferApplicationDate.Location = New System.Drawing.Point(155, 149)
        Me.txtTransferApplicationDate.Mask = "0000/00/00"
        Me.txtTransferApplicationDate.Name = "txtTransferApplicationDate"
        Me.txtTransferApplicationDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtTransferApplicationDate.Size = New System.Drawing.Size(79, 20)
        Me.txtTransferApplicationDate.TabIndex = 1
        Me.txtTransferApplicationDate.Text = "99999999"
        '
        'txtApplicationNo
        '
        Me.txtApplicationNo.AllSelected = True
        Me.txtApplicationNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtApplicationNo.InputLogKeepLimitxCounts = 5
        Me.txtApplicationNo.InputLogOutputListBox = Me.lstInputLog
        Me.txtApplicationNo.InputLogSave = True
        Me.txtApplicationNo.Location = New System.Drawing.Point(155, 185)
        Me.txtApplicationNo.Name = "txtApplicationNo"
        Me.txtApplicationNo.Size = New System.Drawing.Size(149, 20)
        Me.txtApplicationNo.TabIndex = 2
        Me.txtApplicationNo.Text = "xxxxxxxxx0xxxxxxxxx0"
        '
        'txtApplicationBeginningDay
        '
        Me.txtApplicationBeginningDay.AllSelected = True
        Me.txtApplicationBeginningDay.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtApplicationBeginningDay.InputLogKeepLimitxCounts = 5
        Me.txtApplicationBeginningDay.InputLogOutputListBox = Me.lstInputLog
        Me.txtApplicationBeginningDay.InputLogSave = True
        Me.txtApplicationBeginningDay.Location = New System.Drawing.Point(156, 530)
        Me.txtApplicationBeginningDay.Mask = "0000/00/00"
        Me.txtApplicationBeginningDay.Name = "txtApplicationBeginningDay"
        Me.txtApplicationBeginningDay.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtApplicationBeginningDay.Size = New System.Drawing.Size(79, 20)
        Me.txtApplicationBeginningDay.TabIndex = 8
        Me.txtApplicationBeginningDay.Text = "99999999"
        '
        'txtTransferNo
        '
        Me.txtTransferNo.AllSelected = True
        Me.txtTransferNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTransferNo.InputLogKeepLimitxCounts = 5
        Me.txtTransferNo.InputLogOutputListBox = Me.lstInputLog
        Me.txtTransferNo.InputLogSave = True
        Me.txtTransferNo.Location = New System.Drawing.Point(155, 221)
        Me.txtTransferNo.Name = "txtTransferNo"
        Me.txtTransferNo.Size = New System.Drawing.Size(149, 20)
        Me.txtTransferNo.TabIndex = 3
        Me.txtTransferNo.Text = "xxxxxxxxx0xxxxxxxxx0"
        '
        'txtTransferToPost
        '
        Me.txtTransferToPost.AllSelected = True
        Me.txtTransferToPost.InputLogKeepLimitxCounts = 5
        Me.txtTransferToPost.InputLogOutputListBox = Me.lstInputLog
        Me.txtTransferToPost.InputLogSave = True
        Me.txtTransferToPost.Location = New System.Drawing.Point(156, 449)
        Me.txtTransferToPost.Name = "txtTransferToPost"
        Me.txtTransferToPost.ReadOnly = True
        Me.txtTransferToPost.Size = New System.Drawing.Size(286, 20)
        Me.txtTransferToPost.TabIndex = 6
        Me.txtTransferToPost.TabStop = False
        Me.txtTransferToPost.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'lblEditModeTitle
        '
        Me.lblEditModeTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEditModeTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblEditModeTitle.Location = New System.Drawing.Point(943, 0)
        Me.lblEditModeTitle.Name = "lblEditModeTitle"
        Me.lblEditModeTitle.Size = New System.Drawing.Size(75, 23)
        Me.lblEditModeTitle.TabIndex = 184
        Me.lblEditModeTitle.Text = "更新"
        Me.lblEditModeTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPostSearch
        '
        Me.btnPostSearch.Location = New System.Drawing.Point(456, 448)
        Me.btnPostSearch.Name = "btnPostSearch"
        Me.btnPostSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnPostSearch.TabIndex = 7
        Me.btnPostSearch.TabStop = False
        Me.btnPostSearch.Text = "検索(&B)"
        Me.btnPostSearch.UseVisualStyleBackColor = True
        '
        'txtTransferToSection
        '
        Me.txtTransferToSection.AllSelected = True
        Me.txtTransferToSection.InputLogKeepLimitxCounts = 5
        Me.txtTransferToSection.InputLogOutputListBox = Me.lstInputLog
        Me.txtTransferToSection.InputLogSave = True
        Me.txtTransferToSection.Location = New System.Drawing.Point(156, 373)
        Me.txtTransferToSection.Multiline = True
        Me.txtTransferToSection.Name = "txtTransferToSection"
        Me.txtTransferToSection.ReadOnly = True
        Me.txtTransferToSection.Size = New System.Drawing.Size(286, 72)
        Me.txtTransferToSection.TabIndex = 4
        Me.txtTransferToSection.TabStop = False
        Me.txtTransferToSection.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'btnSectionSearch
        '
        Me.btnSectionSearch.Location = New System.Drawing.Point(456, 373)
        Me.btnSectionSearch.Name = "btnSectionSearch"
        Me.btnSectionSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnSectionSearch.TabIndex = 5
        Me.btnSectionSearch.TabStop = False
        Me.btnSectionSearch.Text = "検索(&A)"
        Me.btnSectionSearch.UseVisualStyleBackColor = True
        '
        'lblEditMode
        '
        Me.lblEditMode.AutoSize = True
        Me.lblEditMode.Location = New System.Drawing.Point(42, 689)
        Me.lblEditMode.Name = "lblEditMode"
        Me.lblEditMode.Size = New System.Drawing.Size(63, 13)
        Me.lblEditMode.TabIndex = 0
        Me.lblEditMode.Text = "EditMode"
        Me.lblEditMode.Visible = False
        '
        'lblSectionId
        '
        Me.lblSectionId.AutoSize = True
        Me.lblSectionId.Location = New System.Drawing.Point(42, 663)
        Me.lblSectionId.Name = "lblSectionId"
        Me.lblSectionId.Size = New System.Drawing.Size(70, 13)
        Me.lblSectionId.TabIndex = 0
        Me.lblSectionId.Text = "SectionId"
        Me.lblSectionId.Visible = False
        '
        'lblPostId
        '
        Me.lblPostId.AutoSize = True
        Me.lblPostId.Location = New System.Drawing.Point(120, 663)
        Me.lblPostId.Name = "lblPostId"
        Me.lblPostId.Size = New System.Drawing.Size(49, 13)
        Me.lblPostId.TabIndex = 0
        Me.lblPostId.Text = "PostId"
        Me.lblPostId.Visible = False
        '
        'lblTransferID
        '
        Me.lblTransferID.AutoSize = True
        Me.lblTransferID.Location = New System.Drawing.Point(134, 676)
        Me.lblTransferID.Name = "lblTransferID"
        Me.lblTransferID.Size = New System.Drawing.Size(77, 13)
        Me.lblTransferID.TabIndex = 0
        Me.lblTransferID.Text = "対象社員ID"
        Me.lblTransferID.Visible = False
        '
        'lblTransferDecisionMode
        '
        Me.lblTransferDecisionMode.BackColor = System.Drawing.Color.Red
        Me.lblTransferDecisionMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTransferDecisionMode.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTransferDecisionMode.ForeColor = System.Drawing.Color.White
        Me.lblTransferDecisionMode.Location = New System.Drawing.Point(46, 101)
        Me.lblTransferDecisionMode.Name = "lblTransferDecisionMode"
        Me.lblTransferDecisionMode.Size = New System.Drawing.Size(78, 24)
        Me.lblTransferDecisionMode.TabIndex = 0
        Me.lblTransferDecisionMode.Text = "審査完了"
        Me.lblTransferDecisionMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TransferApplication
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.txtTransferApplicationDate)
        Me.Controls.Add(Me.lblEditModeTitle)
        Me.Controls.Add(Me.lblTransferApplicationDateTitle)
        Me.Controls.Add(Me.lblApplicationTitle)
        Me.Controls.Add(Me.lblTransferTitle)
        Me.Controls.Add(Me.lblTransferApplicationIDTitle)
        Me.Controls.Add(Me.lblTransferApplicationID)
        Me.Controls.Add(Me.lblApplicationName)
        Me.Controls.Add(Me.txtTransferNo)
        Me.Controls.Add(Me.lblTransferName)
        Me.Controls.Add(Me.txtApplicationNo)
        Me.Controls.Add(Me.lblPostId)
        Me.Controls.Add(Me.lblEditMode)
        Me.Controls.Add(Me.lblSectionId)
        Me.Controls.Add(Me.btnSectionSearch)
        Me.Controls.Add(Me.txtTransferToSection)
        Me.Controls.Add(Me.btnPostSearch)
        Me.Controls.Add(Me.lblApplicationID)
        Me.Controls.Add(Me.txtTransferToPost)
        Me.Controls.Add(Me.lblTransferID)
        Me.Controls.Add(Me.txtApplicationBeginningDay)
        Me.Controls.Add(Me.lblPuttingTitle)
        Me.Controls.Add(Me.lblTransferFromPost)
        Me.Controls.Add(Me.lblTransferFromSection)
        Me.Controls.Add(Me.lblTransferToPostTitle)
        Me.Controls.Add(Me.lblTransferToSectionTitle)
        Me.Controls.Add(Me.lblTransferFromPostTitle)
        Me.Controls.Add(Me.lblTransferFromSectionTitle)
        Me.Controls.Add(Me.lblTransferDecisionMode)
        Me.Controls.Add(Me.lblApplicationBeginningDayTitle)
        Me.Controls.Add(Me.lblTransferToTitle)
        Me.Controls.Add(Me.lblTransferFromTitle)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "TransferApplication"
        Me.Text = ""
        Me.ttipDescription.SetToolTip(Me, "  ")
        Me.Controls.SetChildIndex(Me.lblTransferFromTitle, 0)
        Me.Controls.SetChildIndex(Me.lblTransferToTitle, 0)
        Me.Controls.SetChildIndex(Me.lblApplicationBeginningDayTitle, 0)
        Me.Controls.SetChildIndex(Me.lblTransferDecisionMode, 0)
        Me.Controls.SetChildIndex(Me.lblTransferFromSectionTitle, 0)
        Me.Controls.SetChildIndex(Me.lblTransferFromPostTitle, 0)
        Me.Controls.SetChildIndex(Me.lblTransferToSectionTitle, 0)
        Me.Controls.SetChildIndex(Me.lblTransferToPostTitle, 0)
        Me.Controls.SetChildIndex(Me.lblTransferFromSection, 0)
        Me.Controls.SetChildIndex(Me.lblTransferFromPost, 0)
        Me.Controls.SetChildIndex(Me.lblPuttingTitle, 0)
        Me.Controls.SetChildIndex(Me.txtApplicationBeginningDay, 0)
        Me.Controls.SetChildIndex(Me.lblTransferID, 0)
        Me.Controls.SetChildIndex(Me.txtTransferToPost, 0)
        Me.Controls.SetChildIndex(Me.lblApplicationID, 0)
        Me.Controls.SetChildIndex(Me.btnPostSearch, 0)
        Me.Controls.SetChildIndex(Me.txtTransferToSection, 0)
        Me.Controls.SetChildIndex(Me.btnSectionSearch, 0)
        Me.Controls.SetChildIndex(Me.lblSectionId, 0)
        Me.Controls.SetChildIndex(Me.lblEditMode, 0)
        Me.Controls.SetChildIndex(Me.lblPostId, 0)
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
        Me.Controls.SetChildIndex(Me.txtApplicationNo, 0)
        Me.Controls.SetChildIndex(Me.btnF9, 0)
        Me.Controls.SetChildIndex(Me.lblTransferName, 0)
        Me.Controls.SetChildIndex(Me.btnF10, 0)
        Me.Controls.SetChildIndex(Me.txtTransferNo, 0)
        Me.Controls.SetChildIndex(Me.btnF11, 0)
        Me.Controls.SetChildIndex(Me.lblApplicationName, 0)
        Me.Controls.SetChildIndex(Me.btnF12, 0)
        Me.Controls.SetChildIndex(Me.lblTransferApplicationID, 0)
        Me.Controls.SetChildIndex(Me.lblTransferApplicationIDTitle, 0)
        Me.Controls.SetChildIndex(Me.lstInputLog, 0)
        Me.Controls.SetChildIndex(Me.lblTransferTitle, 0)
        Me.Controls.SetChildIndex(Me.lblInputLogTitle, 0)
        Me.Controls.SetChildIndex(Me.lblApplicationTitle, 0)
        Me.Controls.SetChildIndex(Me.lblTransferApplicationDateTitle, 0)
        Me.Controls.SetChildIndex(Me.lblEditModeTitle, 0)
        Me.Controls.SetChildIndex(Me.txtTransferApplicationDate, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTransferApplicationDateTitle As System.Windows.Forms.Label
    Friend WithEvents lblApplicationTitle As System.Windows.Forms.Label
    Friend WithEvents lblTransferTitle As System.Windows.Forms.Label
    Friend WithEvents lblTransferFromTitle As System.Windows.Forms.Label
    Friend WithEvents lblTransferToTitle As System.Windows.Forms.Label
    Friend WithEvents lblApplicationBeginningDayTitle As System.Windows.Forms.Label
    Friend WithEvents lblTransferFromSectionTitle As System.Windows.Forms.Label
    Friend WithEvents lblTransferFromPostTitle As System.Windows.Forms.Label
    Friend WithEvents lblTransferToSectionTitle As System.Windows.Forms.Label
    Friend WithEvents lblTransferToPostTitle As System.Windows.Forms.Label
    Friend WithEvents lblTransferApplicationIDTitle As System.Windows.Forms.Label
    Friend WithEvents lblTransferApplicationID As System.Windows.Forms.Label
    Friend WithEvents lblApplicationName As System.Windows.Forms.Label
    Friend WithEvents lblTransferName As System.Windows.Forms.Label
    Friend WithEvents lblTransferFromSection As System.Windows.Forms.Label
    Friend WithEvents lblTransferFromPost As System.Windows.Forms.Label
    Friend WithEvents lblPuttingTitle As System.Windows.Forms.Label
    Friend WithEvents txtTransferApplicationDate As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents txtApplicationNo As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtApplicationBeginningDay As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents txtTransferNo As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtTransferToPost As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblEditModeTitle As System.Windows.Forms.Label
    Friend WithEvents btnPostSearch As System.Windows.Forms.Button
    Friend WithEvents txtTransferToSection As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents btnSectionSearch As System.Windows.Forms.Button
    Friend WithEvents lblEditMode As System.Windows.Forms.Label
    Friend WithEvents lblSectionId As System.Windows.Forms.Label
    Friend WithEvents lblPostId As System.Windows.Forms.Label
    Friend WithEvents lblTransferID As System.Windows.Forms.Label
    Friend WithEvents lblApplicationID As System.Windows.Forms.Label
    Friend WithEvents lblTransferDecisionMode As System.Windows.Forms.Label

End Class
