<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InputLogBaseForm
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
        Me.components = New System.ComponentModel.Container()
        Me.lblInputLogTitle = New System.Windows.Forms.Label()
        Me.lstInputLog = New System.Windows.Forms.ListBox()
        Me.cmsInpuLog = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSepalator = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAllDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsInpuLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnEsc
        '
        Me.btnEsc.Text = "戻る" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Esc"
        '
        'lblInputLogTitle
        '
        Me.lblInputLogTitle.AutoSize = True
        Me.lblInputLogTitle.Location = New System.Drawing.Point(865, 177)
        Me.lblInputLogTitle.Name = "lblInputLogTitle"
        Me.lblInputLogTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblInputLogTitle.TabIndex = 0
        Me.lblInputLogTitle.Text = "入力履歴"
        '
        'lstInputLog
        '
        Me.lstInputLog.ContextMenuStrip = Me.cmsInpuLog
        Me.lstInputLog.FormattingEnabled = True
        Me.lstInputLog.HorizontalScrollbar = True
        Me.lstInputLog.Location = New System.Drawing.Point(868, 191)
        Me.lstInputLog.Name = "lstInputLog"
        Me.lstInputLog.Size = New System.Drawing.Size(138, 121)
        Me.lstInputLog.TabIndex = 0
        Me.lstInputLog.TabStop = False
        Me.lstInputLog.Visible = False
        '
        'cmsInpuLog
        '
        Me.cmsInpuLog.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmsInpuLog.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSelect, Me.tsmiSepalator, Me.tsmiDelete, Me.tsmiAllDelete})
        Me.cmsInpuLog.Name = "cmsInpuLog"
        Me.cmsInpuLog.Size = New System.Drawing.Size(143, 76)
        '
        'tsmiSelect
        '
        Me.tsmiSelect.Name = "tsmiSelect"
        Me.tsmiSelect.Size = New System.Drawing.Size(142, 22)
        Me.tsmiSelect.Text = "選択(&S)"
        '
        'tsmiSepalator
        '
        Me.tsmiSepalator.Name = "tsmiSepalator"
        Me.tsmiSepalator.Size = New System.Drawing.Size(139, 6)
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(142, 22)
        Me.tsmiDelete.Text = "削除(&D)"
        '
        'tsmiAllDelete
        '
        Me.tsmiAllDelete.Name = "tsmiAllDelete"
        Me.tsmiAllDelete.Size = New System.Drawing.Size(142, 22)
        Me.tsmiAllDelete.Text = "全て削除(&C)"
        '
        'InputLogBaseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.lblInputLogTitle)
        Me.Controls.Add(Me.lstInputLog)
        Me.Name = "InputLogBaseForm"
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
        Me.cmsInpuLog.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    '入力ログタイトル
    Protected Friend WithEvents lblInputLogTitle As System.Windows.Forms.Label
    '入力ログリスト
    Protected Friend WithEvents lstInputLog As System.Windows.Forms.ListBox
    '選択メニュー
    Friend WithEvents tsmiSelect As System.Windows.Forms.ToolStripMenuItem
    'メニュー区切り線
    Friend WithEvents tsmiSepalator As System.Windows.Forms.ToolStripSeparator
    '削除メニュー
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    '全件削除
    Friend WithEvents tsmiAllDelete As System.Windows.Forms.ToolStripMenuItem
    '入力ログ用コンテキストメニュー
    Friend WithEvents cmsInpuLog As System.Windows.Forms.ContextMenuStrip
End Class
