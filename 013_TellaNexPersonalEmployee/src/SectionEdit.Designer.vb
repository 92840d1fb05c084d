<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SectionEdit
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

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSectionIDTitle = New System.Windows.Forms.Label
        Me.lblSectionName1Title = New System.Windows.Forms.Label
        Me.lblSectionName2Title = New System.Windows.Forms.Label
        Me.txtSectionName1 = New Smart.Common.ControlLibrary.TextBox
        Me.txtSectionName2 = New Smart.Common.ControlLibrary.TextBox
        Me.lblEditModeTitle = New System.Windows.Forms.Label
        Me.btnSubSearch = New System.Windows.Forms.Button
        Me.btnMainSearch = New System.Windows.Forms.Button
        Me.lblEditMode = New System.Windows.Forms.Label
        Me.lblSectionID = New System.Windows.Forms.Label
        Me.txtSectionName3 = New Smart.Common.ControlLibrary.TextBox
        Me.lblsectionName3Title = New System.Windows.Forms.Label
        Me.txtSectionName4 = New Smart.Common.ControlLibrary.TextBox
        Me.lblSectionName4Title = New System.Windows.Forms.Label
        Me.txtSectionName5 = New Smart.Common.ControlLibrary.TextBox
        Me.lblSectionName5Title = New System.Windows.Forms.Label
        Me.txtMainName = New Smart.Common.ControlLibrary.TextBox
        Me.lblMainNameTitle = New System.Windows.Forms.Label
        Me.txtSubName = New Smart.Common.ControlLibrary.TextBox
        Me.lblSubNameTitle = New System.Windows.Forms.Label
        Me.lblSubID = New System.Windows.Forms.Label
        Me.lblMainID = New System.Windows.Forms.Label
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
        'btnF3
        '
        Me.btnF3.Text = "新規" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F3"
        '
        'lblFormTitle
        '
        Me.lblFormTitle.Text = "部署 メンテナンス"
        '
        'lblSectionIDTitle
        '
        Me.lblSectionIDTitle.AutoSize = True
        Me.lblSectionIDTitle.Location = New System.Drawing.Point(42, 153)
        Me.lblSectionIDTitle.Name = "lblSectionIDTitle"
        Me.lblSectionIDTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblSectionIDTitle.TabIndex = 0
        Me.lblSectionIDTitle.Text = "部署ID"
        '
        'lblSectionName1Title
        '
        Me.lblSectionName1Title.AutoSize = True
        Me.lblSectionName1Title.Location = New System.Drawing.Point(42, 186)
        Me.lblSectionName1Title.Name = "lblSectionName1Title"
        Me.lblSectionName1Title.Size = New System.Drawing.Size(63, 13)
        Me.lblSectionName1Title.TabIndex = 0
        Me.lblSectionName1Title.Text = "部署名１"
        '
        'lblSectionName2Title
        '
        Me.lblSectionName2Title.AutoSize = True
        Me.lblSectionName2Title.Location = New System.Drawing.Point(42, 222)
        Me.lblSectionName2Title.Name = "lblSectionName2Title"
        Me.lblSectionName2Title.Size = New System.Drawing.Size(63, 13)
        Me.lblSectionName2Title.TabIndex = 0
        Me.lblSectionName2Title.Text = "部署名２"
        '
        'txtSectionName1
        '
        Me.txtSectionName1.AllSelected = True
        Me.txtSectionName1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSectionName1.InputLogKeepLimitxCounts = 5
        Me.txtSectionName1.InputLogOutputListBox = Me.lstInputLog
        Me.txtSectionName1.InputLogSave = True
        Me.txtSectionName1.Location = New System.Drawing.Point(153, 182)
        Me.txtSectionName1.Name = "txtSectionName1"
        Me.txtSectionName1.Size = New System.Drawing.Size(289, 20)
        Me.txtSectionName1.TabIndex = 1
        Me.txtSectionName1.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'txtSectionName2
        '
        Me.txtSectionName2.AllSelected = True
        Me.txtSectionName2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSectionName2.InputLogKeepLimitxCounts = 5
        Me.txtSectionName2.InputLogOutputListBox = Me.lstInputLog
        Me.txtSectionName2.InputLogSave = True
        Me.txtSectionName2.Location = New System.Drawing.Point(153, 218)
        Me.txtSectionName2.Name = "txtSectionName2"
        Me.txtSectionName2.Size = New System.Drawing.Size(289, 20)
        Me.txtSectionName2.TabIndex = 2
        Me.txtSectionName2.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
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
        'btnSubSearch
        '
        Me.btnSubSearch.Location = New System.Drawing.Point(448, 386)
        Me.btnSubSearch.Name = "btnSubSearch"
        Me.btnSubSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnSubSearch.TabIndex = 9
        Me.btnSubSearch.TabStop = False
        Me.btnSubSearch.Text = "検索(&B)"
        Me.btnSubSearch.UseVisualStyleBackColor = True
        '
        'btnMainSearch
        '
        Me.btnMainSearch.Location = New System.Drawing.Point(448, 357)
        Me.btnMainSearch.Name = "btnMainSearch"
        Me.btnMainSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnMainSearch.TabIndex = 7
        Me.btnMainSearch.TabStop = False
        Me.btnMainSearch.Text = "検索(&A)"
        Me.btnMainSearch.UseVisualStyleBackColor = True
        '
        'lblEditMode
        '
        Me.lblEditMode.AutoSize = True
        Me.lblEditMode.Location = New System.Drawing.Point(171, 102)
        Me.lblEditMode.Name = "lblEditMode"
        Me.lblEditMode.Size = New System.Drawing.Size(63, 13)
        Me.lblEditMode.TabIndex = 0
        Me.lblEditMode.Text = "EditMode"
        Me.lblEditMode.Visible = False
        '
        'lblSectionID
        '
        Me.lblSectionID.AutoSize = True
        Me.lblSectionID.Location = New System.Drawing.Point(153, 153)
        Me.lblSectionID.Name = "lblSectionID"
        Me.lblSectionID.Size = New System.Drawing.Size(70, 13)
        Me.lblSectionID.TabIndex = 0
        Me.lblSectionID.Text = "SectionID"
        '
        'txtSectionName3
        '
        Me.txtSectionName3.AllSelected = True
        Me.txtSectionName3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSectionName3.InputLogKeepLimitxCounts = 5
        Me.txtSectionName3.InputLogSave = True
        Me.txtSectionName3.Location = New System.Drawing.Point(153, 254)
        Me.txtSectionName3.Name = "txtSectionName3"
        Me.txtSectionName3.Size = New System.Drawing.Size(289, 20)
        Me.txtSectionName3.TabIndex = 3
        Me.txtSectionName3.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'lblsectionName3Title
        '
        Me.lblsectionName3Title.AutoSize = True
        Me.lblsectionName3Title.Location = New System.Drawing.Point(42, 258)
        Me.lblsectionName3Title.Name = "lblsectionName3Title"
        Me.lblsectionName3Title.Size = New System.Drawing.Size(63, 13)
        Me.lblsectionName3Title.TabIndex = 0
        Me.lblsectionName3Title.Text = "部署名３"
        '
        'txtSectionName4
        '
        Me.txtSectionName4.AllSelected = True
        Me.txtSectionName4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSectionName4.InputLogKeepLimitxCounts = 5
        Me.txtSectionName4.InputLogSave = True
        Me.txtSectionName4.Location = New System.Drawing.Point(153, 290)
        Me.txtSectionName4.Name = "txtSectionName4"
        Me.txtSectionName4.Size = New System.Drawing.Size(289, 20)
        Me.txtSectionName4.TabIndex = 4
        Me.txtSectionName4.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'lblSectionName4Title
        '
        Me.lblSectionName4Title.AutoSize = True
        Me.lblSectionName4Title.Location = New System.Drawing.Point(42, 294)
        Me.lblSectionName4Title.Name = "lblSectionName4Title"
        Me.lblSectionName4Title.Size = New System.Drawing.Size(63, 13)
        Me.lblSectionName4Title.TabIndex = 0
        Me.lblSectionName4Title.Text = "部署名４"
        '
        'txtSectionName5
        '
        Me.txtSectionName5.AllSelected = True
        Me.txtSectionName5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSectionName5.InputLogKeepLimitxCounts = 5
        Me.txtSectionName5.InputLogSave = True
        Me.txtSectionName5.Location = New System.Drawing.Point(153, 326)
        Me.txtSectionName5.Name = "txtSectionName5"
        Me.txtSectionName5.Size = New System.Drawing.Size(289, 20)
        Me.txtSectionName5.TabIndex = 5
        Me.txtSectionName5.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'lblSectionName5Title
        '
        Me.lblSectionName5Title.AutoSize = True
        Me.lblSectionName5Title.Location = New System.Drawing.Point(42, 330)
        Me.lblSectionName5Title.Name = "lblSectionName5Title"
        Me.lblSectionName5Title.Size = New System.Drawing.Size(63, 13)
        Me.lblSectionName5Title.TabIndex = 0
        Me.lblSectionName5Title.Text = "部署名５"
        '
        'txtMainName
        '
        Me.txtMainName.AllSelected = True
        Me.txtMainName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMainName.InputLogKeepLimitxCounts = 5
        Me.txtMainName.InputLogSave = True
        Me.txtMainName.Location = New System.Drawing.Point(153, 359)
        Me.txtMainName.Name = "txtMainName"
        Me.txtMainName.ReadOnly = True
        Me.txtMainName.Size = New System.Drawing.Size(289, 20)
        Me.txtMainName.TabIndex = 6
        Me.txtMainName.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'lblMainNameTitle
        '
        Me.lblMainNameTitle.AutoSize = True
        Me.lblMainNameTitle.Location = New System.Drawing.Point(42, 362)
        Me.lblMainNameTitle.Name = "lblMainNameTitle"
        Me.lblMainNameTitle.Size = New System.Drawing.Size(49, 13)
        Me.lblMainNameTitle.TabIndex = 0
        Me.lblMainNameTitle.Text = "責任者"
        '
        'txtSubName
        '
        Me.txtSubName.AllSelected = True
        Me.txtSubName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSubName.InputLogKeepLimitxCounts = 5
        Me.txtSubName.InputLogSave = True
        Me.txtSubName.Location = New System.Drawing.Point(153, 387)
        Me.txtSubName.Name = "txtSubName"
        Me.txtSubName.ReadOnly = True
        Me.txtSubName.Size = New System.Drawing.Size(289, 20)
        Me.txtSubName.TabIndex = 8
        Me.txtSubName.Text = "xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0xxxxxxxxx0"
        '
        'lblSubNameTitle
        '
        Me.lblSubNameTitle.AutoSize = True
        Me.lblSubNameTitle.Location = New System.Drawing.Point(42, 391)
        Me.lblSubNameTitle.Name = "lblSubNameTitle"
        Me.lblSubNameTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblSubNameTitle.TabIndex = 0
        Me.lblSubNameTitle.Text = "副責任者"
        '
        'lblSubID
        '
        Me.lblSubID.AutoSize = True
        Me.lblSubID.Location = New System.Drawing.Point(340, 102)
        Me.lblSubID.Name = "lblSubID"
        Me.lblSubID.Size = New System.Drawing.Size(42, 13)
        Me.lblSubID.TabIndex = 0
        Me.lblSubID.Text = "SubID"
        Me.lblSubID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSubID.Visible = False
        '
        'lblMainID
        '
        Me.lblMainID.AutoSize = True
        Me.lblMainID.Location = New System.Drawing.Point(265, 103)
        Me.lblMainID.Name = "lblMainID"
        Me.lblMainID.Size = New System.Drawing.Size(49, 13)
        Me.lblMainID.TabIndex = 0
        Me.lblMainID.Text = "MainID"
        Me.lblMainID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMainID.Visible = False
        '
        'SectionEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.lblEditModeTitle)
        Me.Controls.Add(Me.lblSectionIDTitle)
        Me.Controls.Add(Me.lblSectionName1Title)
        Me.Controls.Add(Me.lblSubNameTitle)
        Me.Controls.Add(Me.lblMainNameTitle)
        Me.Controls.Add(Me.lblSectionName5Title)
        Me.Controls.Add(Me.lblSectionName4Title)
        Me.Controls.Add(Me.lblsectionName3Title)
        Me.Controls.Add(Me.lblSectionName2Title)
        Me.Controls.Add(Me.lblMainID)
        Me.Controls.Add(Me.lblSubID)
        Me.Controls.Add(Me.txtSubName)
        Me.Controls.Add(Me.txtMainName)
        Me.Controls.Add(Me.txtSectionName5)
        Me.Controls.Add(Me.txtSectionName4)
        Me.Controls.Add(Me.txtSectionName3)
        Me.Controls.Add(Me.txtSectionName2)
        Me.Controls.Add(Me.txtSectionName1)
        Me.Controls.Add(Me.lblEditMode)
        Me.Controls.Add(Me.lblSectionID)
        Me.Controls.Add(Me.btnMainSearch)
        Me.Controls.Add(Me.btnSubSearch)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "SectionEdit"
        Me.Text = ""
        Me.ttipDescription.SetToolTip(Me, "  ")
        Me.Controls.SetChildIndex(Me.btnSubSearch, 0)
        Me.Controls.SetChildIndex(Me.btnMainSearch, 0)
        Me.Controls.SetChildIndex(Me.lblSectionID, 0)
        Me.Controls.SetChildIndex(Me.lblEditMode, 0)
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
        Me.Controls.SetChildIndex(Me.txtSectionName1, 0)
        Me.Controls.SetChildIndex(Me.btnF9, 0)
        Me.Controls.SetChildIndex(Me.btnF10, 0)
        Me.Controls.SetChildIndex(Me.txtSectionName2, 0)
        Me.Controls.SetChildIndex(Me.btnF11, 0)
        Me.Controls.SetChildIndex(Me.txtSectionName3, 0)
        Me.Controls.SetChildIndex(Me.btnF12, 0)
        Me.Controls.SetChildIndex(Me.txtSectionName4, 0)
        Me.Controls.SetChildIndex(Me.txtSectionName5, 0)
        Me.Controls.SetChildIndex(Me.txtMainName, 0)
        Me.Controls.SetChildIndex(Me.txtSubName, 0)
        Me.Controls.SetChildIndex(Me.lblSubID, 0)
        Me.Controls.SetChildIndex(Me.lblMainID, 0)
        Me.Controls.SetChildIndex(Me.lstInputLog, 0)
        Me.Controls.SetChildIndex(Me.lblSectionName2Title, 0)
        Me.Controls.SetChildIndex(Me.lblsectionName3Title, 0)
        Me.Controls.SetChildIndex(Me.lblSectionName4Title, 0)
        Me.Controls.SetChildIndex(Me.lblSectionName5Title, 0)
        Me.Controls.SetChildIndex(Me.lblMainNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblSubNameTitle, 0)
        Me.Controls.SetChildIndex(Me.lblInputLogTitle, 0)
        Me.Controls.SetChildIndex(Me.lblSectionName1Title, 0)
        Me.Controls.SetChildIndex(Me.lblSectionIDTitle, 0)
        Me.Controls.SetChildIndex(Me.lblEditModeTitle, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSectionIDTitle As System.Windows.Forms.Label
    Friend WithEvents lblSectionName1Title As System.Windows.Forms.Label
    Friend WithEvents lblSectionName2Title As System.Windows.Forms.Label
    Friend WithEvents txtSectionName1 As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtSectionName2 As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblEditModeTitle As System.Windows.Forms.Label
    Friend WithEvents btnSubSearch As System.Windows.Forms.Button
    Friend WithEvents btnMainSearch As System.Windows.Forms.Button
    Friend WithEvents lblEditMode As System.Windows.Forms.Label
    Friend WithEvents lblSectionID As System.Windows.Forms.Label
    Friend WithEvents txtSectionName3 As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblsectionName3Title As System.Windows.Forms.Label
    Friend WithEvents txtSectionName4 As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblSectionName4Title As System.Windows.Forms.Label
    Friend WithEvents txtSectionName5 As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblSectionName5Title As System.Windows.Forms.Label
    Friend WithEvents txtMainName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblMainNameTitle As System.Windows.Forms.Label
    Friend WithEvents txtSubName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblSubNameTitle As System.Windows.Forms.Label
    Friend WithEvents lblSubID As System.Windows.Forms.Label
    Friend WithEvents lblMainID As System.Windows.Forms.Label
End Class
