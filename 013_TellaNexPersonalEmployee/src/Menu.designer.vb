<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Menu
    Inherits TellaNex.Common.Forms.BaseForm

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
        Me.lblSystemTitle = New System.Windows.Forms.Label
        Me.btnEmployeeInput = New System.Windows.Forms.Button
        Me.lblSystemDateTitle = New System.Windows.Forms.Label
        Me.txtSystemDate = New Smart.Common.ControlLibrary.TextBox
        Me.btnCalender = New Smart.Common.ControlLibrary.CalenderButton
        Me.pnlSystemDate = New System.Windows.Forms.Panel
        Me.lblNews = New System.Windows.Forms.Label
        Me.txtNews = New Smart.Common.ControlLibrary.TextBox
        Me.pnlButtons = New System.Windows.Forms.Panel
        Me.btnSectionEdit = New System.Windows.Forms.Button
        Me.btnDutyHistoryInput = New System.Windows.Forms.Button
        Me.btnTransferDecision = New System.Windows.Forms.Button
        Me.btnSituationConfirm = New System.Windows.Forms.Button
        Me.btnSectionApplication = New System.Windows.Forms.Button
        Me.btnTransferApplication = New System.Windows.Forms.Button
        Me.btnEmployeeList = New System.Windows.Forms.Button
        Me.pnlSystemDate.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnEsc
        '
        Me.btnEsc.Text = "終了" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Esc"
        '
        'btnF6
        '
        Me.btnF6.Text = "環境設定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F6"
        '
        'btnF7
        '
        Me.btnF7.Text = "操作者" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "追加削除" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F7"
        '
        'btnF8
        '
        Me.btnF8.Text = "ﾊﾟｽﾜｰﾄﾞ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "変更" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F8"
        '
        'btnF9
        '
        Me.btnF9.Text = "郵便番号" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "取り込み" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F9"
        '
        'btnF10
        '
        Me.btnF10.Text = "ﾗｲｾﾝｽ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "登録" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F10"
        '
        'btnF11
        '
        Me.btnF11.Text = "ﾊﾞｰｼﾞｮﾝ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "情報" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F11"
        '
        'btnF12
        '
        Me.btnF12.Text = "ﾛｸﾞｱｳﾄ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F12"
        '
        'btnF5
        '
        Me.btnF5.Text = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'btnF3
        '
        Me.btnF3.Text = "お知らせ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "編集" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F3"
        '
        'lblFormTitle
        '
        Me.lblFormTitle.Text = "社員管理メニュー"
        '
        'lblSystemTitle
        '
        Me.lblSystemTitle.AutoSize = True
        Me.lblSystemTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystemTitle.Location = New System.Drawing.Point(40, 153)
        Me.lblSystemTitle.Name = "lblSystemTitle"
        Me.lblSystemTitle.Size = New System.Drawing.Size(72, 16)
        Me.lblSystemTitle.TabIndex = 0
        Me.lblSystemTitle.Text = "社員管理"
        '
        'btnEmployeeInput
        '
        Me.btnEmployeeInput.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEmployeeInput.Location = New System.Drawing.Point(3, 3)
        Me.btnEmployeeInput.Name = "btnEmployeeInput"
        Me.btnEmployeeInput.Size = New System.Drawing.Size(186, 77)
        Me.btnEmployeeInput.TabIndex = 0
        Me.btnEmployeeInput.Text = "社員登録" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(&A)"
        Me.btnEmployeeInput.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEmployeeInput.UseVisualStyleBackColor = True
        '
        'lblSystemDateTitle
        '
        Me.lblSystemDateTitle.AutoSize = True
        Me.lblSystemDateTitle.Location = New System.Drawing.Point(3, 10)
        Me.lblSystemDateTitle.Name = "lblSystemDateTitle"
        Me.lblSystemDateTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblSystemDateTitle.TabIndex = 0
        Me.lblSystemDateTitle.Text = "管理日付"
        '
        'txtSystemDate
        '
        Me.txtSystemDate.AllSelected = True
        Me.txtSystemDate.Location = New System.Drawing.Point(81, 6)
        Me.txtSystemDate.Name = "txtSystemDate"
        Me.txtSystemDate.Size = New System.Drawing.Size(100, 20)
        Me.txtSystemDate.TabIndex = 116
        '
        'btnCalender
        '
        Me.btnCalender.CalendarViewCounts = 3
        Me.btnCalender.CalenderAlign = Smart.Common.ControlLibrary.CalenderAlignment.Right
        Me.btnCalender.Location = New System.Drawing.Point(181, 5)
        Me.btnCalender.Name = "btnCalender"
        Me.btnCalender.OutputControl = Me.txtSystemDate
        Me.btnCalender.Size = New System.Drawing.Size(28, 23)
        Me.btnCalender.TabIndex = 117
        Me.btnCalender.Text = "▼"
        Me.btnCalender.UseVisualStyleBackColor = True
        '
        'pnlSystemDate
        '
        Me.pnlSystemDate.Controls.Add(Me.lblSystemDateTitle)
        Me.pnlSystemDate.Controls.Add(Me.btnCalender)
        Me.pnlSystemDate.Controls.Add(Me.txtSystemDate)
        Me.pnlSystemDate.Location = New System.Drawing.Point(0, 83)
        Me.pnlSystemDate.Name = "pnlSystemDate"
        Me.pnlSystemDate.Size = New System.Drawing.Size(212, 29)
        Me.pnlSystemDate.TabIndex = 0
        Me.pnlSystemDate.Visible = False
        '
        'lblNews
        '
        Me.lblNews.AutoSize = True
        Me.lblNews.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNews.Location = New System.Drawing.Point(475, 571)
        Me.lblNews.Name = "lblNews"
        Me.lblNews.Size = New System.Drawing.Size(67, 13)
        Me.lblNews.TabIndex = 0
        Me.lblNews.Text = "お知らせ"
        '
        'txtNews
        '
        Me.txtNews.AllSelected = True
        Me.txtNews.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtNews.Location = New System.Drawing.Point(338, 592)
        Me.txtNews.Multiline = True
        Me.txtNews.Name = "txtNews"
        Me.txtNews.ReadOnly = True
        Me.txtNews.Size = New System.Drawing.Size(346, 98)
        Me.txtNews.TabIndex = 1
        Me.txtNews.TabStop = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnSectionEdit)
        Me.pnlButtons.Controls.Add(Me.btnDutyHistoryInput)
        Me.pnlButtons.Controls.Add(Me.btnTransferDecision)
        Me.pnlButtons.Controls.Add(Me.btnSituationConfirm)
        Me.pnlButtons.Controls.Add(Me.btnSectionApplication)
        Me.pnlButtons.Controls.Add(Me.btnTransferApplication)
        Me.pnlButtons.Controls.Add(Me.btnEmployeeList)
        Me.pnlButtons.Controls.Add(Me.btnEmployeeInput)
        Me.pnlButtons.Location = New System.Drawing.Point(53, 172)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(909, 371)
        Me.pnlButtons.TabIndex = 0
        '
        'btnSectionEdit
        '
        Me.btnSectionEdit.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSectionEdit.Location = New System.Drawing.Point(580, 277)
        Me.btnSectionEdit.Name = "btnSectionEdit"
        Me.btnSectionEdit.Size = New System.Drawing.Size(186, 77)
        Me.btnSectionEdit.TabIndex = 6
        Me.btnSectionEdit.Text = "部署編集" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(&H)"
        Me.btnSectionEdit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSectionEdit.UseVisualStyleBackColor = True
        '
        'btnDutyHistoryInput
        '
        Me.btnDutyHistoryInput.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnDutyHistoryInput.Location = New System.Drawing.Point(3, 169)
        Me.btnDutyHistoryInput.Name = "btnDutyHistoryInput"
        Me.btnDutyHistoryInput.Size = New System.Drawing.Size(186, 77)
        Me.btnDutyHistoryInput.TabIndex = 6
        Me.btnDutyHistoryInput.Text = "経歴入力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(&G)"
        Me.btnDutyHistoryInput.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDutyHistoryInput.UseVisualStyleBackColor = True
        '
        'btnTransferDecision
        '
        Me.btnTransferDecision.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTransferDecision.Location = New System.Drawing.Point(387, 86)
        Me.btnTransferDecision.Name = "btnTransferDecision"
        Me.btnTransferDecision.Size = New System.Drawing.Size(186, 77)
        Me.btnTransferDecision.TabIndex = 4
        Me.btnTransferDecision.Text = "異動決定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(&E)"
        Me.btnTransferDecision.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnTransferDecision.UseVisualStyleBackColor = True
        '
        'btnSituationConfirm
        '
        Me.btnSituationConfirm.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSituationConfirm.Location = New System.Drawing.Point(580, 86)
        Me.btnSituationConfirm.Name = "btnSituationConfirm"
        Me.btnSituationConfirm.Size = New System.Drawing.Size(186, 77)
        Me.btnSituationConfirm.TabIndex = 5
        Me.btnSituationConfirm.Text = "申請状況確認" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(&F)"
        Me.btnSituationConfirm.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSituationConfirm.UseVisualStyleBackColor = True
        '
        'btnSectionApplication
        '
        Me.btnSectionApplication.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSectionApplication.Location = New System.Drawing.Point(195, 86)
        Me.btnSectionApplication.Name = "btnSectionApplication"
        Me.btnSectionApplication.Size = New System.Drawing.Size(186, 77)
        Me.btnSectionApplication.TabIndex = 3
        Me.btnSectionApplication.Text = "配属申請(一覧)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(&D)"
        Me.btnSectionApplication.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSectionApplication.UseVisualStyleBackColor = True
        '
        'btnTransferApplication
        '
        Me.btnTransferApplication.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTransferApplication.Location = New System.Drawing.Point(3, 86)
        Me.btnTransferApplication.Name = "btnTransferApplication"
        Me.btnTransferApplication.Size = New System.Drawing.Size(186, 77)
        Me.btnTransferApplication.TabIndex = 2
        Me.btnTransferApplication.Text = "異動申請" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(&C)"
        Me.btnTransferApplication.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnTransferApplication.UseVisualStyleBackColor = True
        '
        'btnEmployeeList
        '
        Me.btnEmployeeList.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEmployeeList.Location = New System.Drawing.Point(195, 3)
        Me.btnEmployeeList.Name = "btnEmployeeList"
        Me.btnEmployeeList.Size = New System.Drawing.Size(186, 77)
        Me.btnEmployeeList.TabIndex = 1
        Me.btnEmployeeList.Text = "社員一覧" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(&B)"
        Me.btnEmployeeList.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEmployeeList.UseVisualStyleBackColor = True
        '
        'Menu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.txtNews)
        Me.Controls.Add(Me.lblNews)
        Me.Controls.Add(Me.lblSystemTitle)
        Me.Controls.Add(Me.pnlSystemDate)
        Me.Controls.Add(Me.pnlButtons)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "Menu"
        Me.Text = ""
        Me.ttipDescription.SetToolTip(Me, "  ")
        Me.Controls.SetChildIndex(Me.btnF9, 0)
        Me.Controls.SetChildIndex(Me.btnF8, 0)
        Me.Controls.SetChildIndex(Me.btnF10, 0)
        Me.Controls.SetChildIndex(Me.btnF11, 0)
        Me.Controls.SetChildIndex(Me.btnF7, 0)
        Me.Controls.SetChildIndex(Me.btnF6, 0)
        Me.Controls.SetChildIndex(Me.btnF3, 0)
        Me.Controls.SetChildIndex(Me.pnlButtons, 0)
        Me.Controls.SetChildIndex(Me.pnlSystemDate, 0)
        Me.Controls.SetChildIndex(Me.lblSystemTitle, 0)
        Me.Controls.SetChildIndex(Me.lblNews, 0)
        Me.Controls.SetChildIndex(Me.txtNews, 0)
        Me.Controls.SetChildIndex(Me.lblFormTitle, 0)
        Me.Controls.SetChildIndex(Me.btnEsc, 0)
        Me.Controls.SetChildIndex(Me.btnF1, 0)
        Me.Controls.SetChildIndex(Me.btnF2, 0)
        Me.Controls.SetChildIndex(Me.btnF4, 0)
        Me.Controls.SetChildIndex(Me.btnF5, 0)
        Me.Controls.SetChildIndex(Me.btnF12, 0)
        Me.pnlSystemDate.ResumeLayout(False)
        Me.pnlSystemDate.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSystemTitle As System.Windows.Forms.Label
    Friend WithEvents btnEmployeeInput As System.Windows.Forms.Button
    Friend WithEvents lblSystemDateTitle As System.Windows.Forms.Label
    Friend WithEvents txtSystemDate As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents btnCalender As Smart.Common.ControlLibrary.CalenderButton
    Friend WithEvents pnlSystemDate As System.Windows.Forms.Panel
    Friend WithEvents lblNews As System.Windows.Forms.Label
    Friend WithEvents txtNews As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnDutyHistoryInput As System.Windows.Forms.Button
    Friend WithEvents btnTransferDecision As System.Windows.Forms.Button
    Friend WithEvents btnSituationConfirm As System.Windows.Forms.Button
    Friend WithEvents btnSectionApplication As System.Windows.Forms.Button
    Friend WithEvents btnTransferApplication As System.Windows.Forms.Button
    Friend WithEvents btnEmployeeList As System.Windows.Forms.Button
    Friend WithEvents btnSectionEdit As System.Windows.Forms.Button
End Class
