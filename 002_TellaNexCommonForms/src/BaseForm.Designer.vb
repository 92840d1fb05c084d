<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseForm
    Inherits Smart.Common.InheritFormLibrary.BaseForm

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
        Me.btnEsc = New System.Windows.Forms.Button
        Me.btnF1 = New System.Windows.Forms.Button
        Me.btnF2 = New System.Windows.Forms.Button
        Me.btnF4 = New System.Windows.Forms.Button
        Me.btnF6 = New System.Windows.Forms.Button
        Me.btnF7 = New System.Windows.Forms.Button
        Me.btnF8 = New System.Windows.Forms.Button
        Me.btnF9 = New System.Windows.Forms.Button
        Me.btnF10 = New System.Windows.Forms.Button
        Me.btnF11 = New System.Windows.Forms.Button
        Me.btnF12 = New System.Windows.Forms.Button
        Me.btnF5 = New System.Windows.Forms.Button
        Me.ssState = New System.Windows.Forms.StatusStrip
        Me.tsslDescription = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslDate = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslWeekDay = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslTime = New System.Windows.Forms.ToolStripStatusLabel
        Me.timDateCounter = New System.Windows.Forms.Timer(Me.components)
        Me.ttipDescription = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblFormTitle = New System.Windows.Forms.Label
        Me.btnF3 = New System.Windows.Forms.Button
        Me.lblProducedName = New System.Windows.Forms.LinkLabel
        Me.ssState.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnEsc
        '
        Me.btnEsc.Location = New System.Drawing.Point(-1, 23)
        Me.btnEsc.Margin = New System.Windows.Forms.Padding(0)
        Me.btnEsc.Name = "btnEsc"
        Me.btnEsc.Size = New System.Drawing.Size(75, 57)
        Me.btnEsc.TabIndex = 99
        Me.btnEsc.TabStop = False
        Me.btnEsc.Text = (Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Esc")
        Me.btnEsc.UseVisualStyleBackColor = True
        '
        'btnF1
        '
        Me.btnF1.Location = New System.Drawing.Point(118, 23)
        Me.btnF1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnF1.Name = "btnF1"
        Me.btnF1.Size = New System.Drawing.Size(75, 57)
        Me.btnF1.TabIndex = 87
        Me.btnF1.TabStop = False
        Me.btnF1.Text = ("要望" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F1")
        Me.btnF1.UseVisualStyleBackColor = True
        '
        'btnF2
        '
        Me.btnF2.Location = New System.Drawing.Point(193, 23)
        Me.btnF2.Margin = New System.Windows.Forms.Padding(0)
        Me.btnF2.Name = "btnF2"
        Me.btnF2.Size = New System.Drawing.Size(75, 57)
        Me.btnF2.TabIndex = 88
        Me.btnF2.TabStop = False
        Me.btnF2.Text = (Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F2")
        Me.btnF2.UseVisualStyleBackColor = True
        '
        'btnF4
        '
        Me.btnF4.Location = New System.Drawing.Point(343, 23)
        Me.btnF4.Margin = New System.Windows.Forms.Padding(0)
        Me.btnF4.Name = "btnF4"
        Me.btnF4.Size = New System.Drawing.Size(75, 57)
        Me.btnF4.TabIndex = 90
        Me.btnF4.TabStop = False
        Me.btnF4.Text = (Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F4")
        Me.btnF4.UseVisualStyleBackColor = True
        '
        'btnF6
        '
        Me.btnF6.Location = New System.Drawing.Point(493, 23)
        Me.btnF6.Margin = New System.Windows.Forms.Padding(0)
        Me.btnF6.Name = "btnF6"
        Me.btnF6.Size = New System.Drawing.Size(75, 57)
        Me.btnF6.TabIndex = 92
        Me.btnF6.TabStop = False
        Me.btnF6.Text = (Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F6")
        Me.btnF6.UseVisualStyleBackColor = True
        '
        'btnF7
        '
        Me.btnF7.Location = New System.Drawing.Point(568, 23)
        Me.btnF7.Margin = New System.Windows.Forms.Padding(0)
        Me.btnF7.Name = "btnF7"
        Me.btnF7.Size = New System.Drawing.Size(75, 57)
        Me.btnF7.TabIndex = 93
        Me.btnF7.TabStop = False
        Me.btnF7.Text = (Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F7")
        Me.btnF7.UseVisualStyleBackColor = True
        '
        'btnF8
        '
        Me.btnF8.Location = New System.Drawing.Point(643, 23)
        Me.btnF8.Margin = New System.Windows.Forms.Padding(0)
        Me.btnF8.Name = "btnF8"
        Me.btnF8.Size = New System.Drawing.Size(75, 57)
        Me.btnF8.TabIndex = 94
        Me.btnF8.TabStop = False
        Me.btnF8.Text = (Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F8")
        Me.btnF8.UseVisualStyleBackColor = True
        '
        'btnF9
        '
        Me.btnF9.Location = New System.Drawing.Point(718, 23)
        Me.btnF9.Margin = New System.Windows.Forms.Padding(0)
        Me.btnF9.Name = "btnF9"
        Me.btnF9.Size = New System.Drawing.Size(75, 57)
        Me.btnF9.TabIndex = 95
        Me.btnF9.TabStop = False
        Me.btnF9.Text = (Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F9")
        Me.btnF9.UseVisualStyleBackColor = True
        '
        'btnF10
        '
        Me.btnF10.Location = New System.Drawing.Point(793, 23)
        Me.btnF10.Margin = New System.Windows.Forms.Padding(0)
        Me.btnF10.Name = "btnF10"
        Me.btnF10.Size = New System.Drawing.Size(75, 57)
        Me.btnF10.TabIndex = 96
        Me.btnF10.TabStop = False
        Me.btnF10.Text = (Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F10")
        Me.btnF10.UseVisualStyleBackColor = True
        '
        'btnF11
        '
        Me.btnF11.Location = New System.Drawing.Point(868, 23)
        Me.btnF11.Margin = New System.Windows.Forms.Padding(0)
        Me.btnF11.Name = "btnF11"
        Me.btnF11.Size = New System.Drawing.Size(75, 57)
        Me.btnF11.TabIndex = 97
        Me.btnF11.TabStop = False
        Me.btnF11.Text = (Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F11")
        Me.btnF11.UseVisualStyleBackColor = True
        '
        'btnF12
        '
        Me.btnF12.Location = New System.Drawing.Point(943, 23)
        Me.btnF12.Margin = New System.Windows.Forms.Padding(0)
        Me.btnF12.Name = "btnF12"
        Me.btnF12.Size = New System.Drawing.Size(75, 57)
        Me.btnF12.TabIndex = 98
        Me.btnF12.TabStop = False
        Me.btnF12.Text = (Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F12")
        Me.btnF12.UseVisualStyleBackColor = True
        '
        'btnF5
        '
        Me.btnF5.Location = New System.Drawing.Point(418, 23)
        Me.btnF5.Margin = New System.Windows.Forms.Padding(0)
        Me.btnF5.Name = "btnF5"
        Me.btnF5.Size = New System.Drawing.Size(75, 57)
        Me.btnF5.TabIndex = 91
        Me.btnF5.TabStop = False
        Me.btnF5.Text = (Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F5")
        Me.btnF5.UseVisualStyleBackColor = True
        '
        'ssState
        '
        Me.ssState.AutoSize = False
        Me.ssState.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssState.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslDescription, Me.tsslDate, Me.tsslWeekDay, Me.tsslTime})
        Me.ssState.Location = New System.Drawing.Point(0, 719)
        Me.ssState.Name = "ssState"
        Me.ssState.Size = New System.Drawing.Size(1018, 22)
        Me.ssState.SizingGrip = False
        Me.ssState.TabIndex = 0
        Me.ssState.Text = "StatusStrip1"
        '
        'tsslDescription
        '
        Me.tsslDescription.AutoSize = False
        Me.tsslDescription.Name = "tsslDescription"
        Me.tsslDescription.Size = New System.Drawing.Size(870, 17)
        Me.tsslDescription.Text = "(各項目の説明)"
        Me.tsslDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslDate
        '
        Me.tsslDate.AutoSize = False
        Me.tsslDate.Name = "tsslDate"
        Me.tsslDate.Size = New System.Drawing.Size(80, 17)
        Me.tsslDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tsslWeekDay
        '
        Me.tsslWeekDay.AutoSize = False
        Me.tsslWeekDay.Name = "tsslWeekDay"
        Me.tsslWeekDay.Size = New System.Drawing.Size(25, 17)
        '
        'tsslTime
        '
        Me.tsslTime.AutoSize = False
        Me.tsslTime.Name = "tsslTime"
        Me.tsslTime.Size = New System.Drawing.Size(45, 17)
        Me.tsslTime.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        '
        'timDateCounter
        '
        Me.timDateCounter.Enabled = True
        Me.timDateCounter.Interval = 60000
        '
        'lblFormTitle
        '
        Me.lblFormTitle.BackColor = System.Drawing.Color.LightBlue
        Me.lblFormTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFormTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFormTitle.ForeColor = System.Drawing.Color.White
        Me.lblFormTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblFormTitle.Name = "lblFormTitle"
        Me.lblFormTitle.Size = New System.Drawing.Size(1018, 23)
        Me.lblFormTitle.TabIndex = 0
        Me.lblFormTitle.Text = "フォーム　タイトル"
        Me.lblFormTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnF3
        '
        Me.btnF3.Location = New System.Drawing.Point(268, 23)
        Me.btnF3.Margin = New System.Windows.Forms.Padding(0)
        Me.btnF3.Name = "btnF3"
        Me.btnF3.Size = New System.Drawing.Size(75, 57)
        Me.btnF3.TabIndex = 89
        Me.btnF3.TabStop = False
        Me.btnF3.Text = (Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F3")
        Me.btnF3.UseVisualStyleBackColor = True
        '
        'lblProducedName
        '
        Me.lblProducedName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProducedName.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lblProducedName.Location = New System.Drawing.Point(754, 697)
        Me.lblProducedName.Name = "lblProducedName"
        Me.lblProducedName.Size = New System.Drawing.Size(264, 19)
        Me.lblProducedName.TabIndex = 0
        Me.lblProducedName.TabStop = True
        Me.lblProducedName.Text = "Produced By  Example Works."
        Me.lblProducedName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BaseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.lblProducedName)
        Me.Controls.Add(Me.lblFormTitle)
        Me.Controls.Add(Me.ssState)
        Me.Controls.Add(Me.btnF12)
        Me.Controls.Add(Me.btnF11)
        Me.Controls.Add(Me.btnF10)
        Me.Controls.Add(Me.btnF9)
        Me.Controls.Add(Me.btnF8)
        Me.Controls.Add(Me.btnF7)
        Me.Controls.Add(Me.btnF6)
        Me.Controls.Add(Me.btnF5)
        Me.Controls.Add(Me.btnF4)
        Me.Controls.Add(Me.btnF3)
        Me.Controls.Add(Me.btnF2)
        Me.Controls.Add(Me.btnF1)
        Me.Controls.Add(Me.btnEsc)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "BaseForm"
        Me.Text = "人事管理システム"
        Me.ttipDescription.SetToolTip(Me, "  ")
        Me.ssState.ResumeLayout(False)
        Me.ssState.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tsslDate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslWeekDay As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslTime As System.Windows.Forms.ToolStripStatusLabel
    Protected Friend WithEvents btnEsc As System.Windows.Forms.Button
    Protected Friend WithEvents btnF1 As System.Windows.Forms.Button
    Protected Friend WithEvents btnF2 As System.Windows.Forms.Button
    Protected Friend WithEvents btnF4 As System.Windows.Forms.Button
    Protected Friend WithEvents btnF6 As System.Windows.Forms.Button
    Protected Friend WithEvents btnF7 As System.Windows.Forms.Button
    Protected Friend WithEvents btnF8 As System.Windows.Forms.Button
    Protected Friend WithEvents btnF9 As System.Windows.Forms.Button
    Protected Friend WithEvents btnF10 As System.Windows.Forms.Button
    Protected Friend WithEvents btnF11 As System.Windows.Forms.Button
    Protected Friend WithEvents btnF12 As System.Windows.Forms.Button
    Protected Friend WithEvents btnF5 As System.Windows.Forms.Button
    Protected Friend WithEvents tsslDescription As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents timDateCounter As System.Windows.Forms.Timer
    Protected Friend WithEvents ttipDescription As System.Windows.Forms.ToolTip
    Friend WithEvents ssState As System.Windows.Forms.StatusStrip
    Protected Friend WithEvents btnF3 As System.Windows.Forms.Button
    Protected Friend WithEvents lblFormTitle As System.Windows.Forms.Label
    Friend WithEvents lblProducedName As System.Windows.Forms.LinkLabel

End Class
