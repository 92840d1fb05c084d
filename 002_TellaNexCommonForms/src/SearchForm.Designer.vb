Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchForm
    Inherits Smart.Common.InheritFormLibrary.BaseForm

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lstMasterData = New System.Windows.Forms.ListBox()
        Me.cmsList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ssmiSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblFormTitle = New System.Windows.Forms.Label()
        Me.ttipDescription = New System.Windows.Forms.ToolTip(Me.components)
        Me.ssState = New System.Windows.Forms.StatusStrip()
        Me.tsslDescription = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmsList.SuspendLayout()
        Me.ssState.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstMasterData
        '
        Me.lstMasterData.ContextMenuStrip = Me.cmsList
        Me.lstMasterData.HorizontalScrollbar = True
        Me.lstMasterData.Location = New System.Drawing.Point(12, 35)
        Me.lstMasterData.Name = "lstMasterData"
        Me.lstMasterData.Size = New System.Drawing.Size(469, 264)
        Me.lstMasterData.TabIndex = 1
        '
        'cmsList
        '
        Me.cmsList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ssmiSelect})
        Me.cmsList.Name = "cmsList"
        Me.cmsList.Size = New System.Drawing.Size(119, 26)
        '
        'ssmiSelect
        '
        Me.ssmiSelect.Name = "ssmiSelect"
        Me.ssmiSelect.Size = New System.Drawing.Size(118, 22)
        Me.ssmiSelect.Text = "選択(&S)"
        '
        'lblFormTitle
        '
        Me.lblFormTitle.BackColor = System.Drawing.Color.LightBlue
        Me.lblFormTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFormTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFormTitle.ForeColor = System.Drawing.Color.White
        Me.lblFormTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblFormTitle.Name = "lblFormTitle"
        Me.lblFormTitle.Size = New System.Drawing.Size(495, 23)
        Me.lblFormTitle.TabIndex = 0
        Me.lblFormTitle.Text = "テーブル検索"
        Me.lblFormTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ttipDescription.SetToolTip(Me.lblFormTitle, "　")
        '
        'ssState
        '
        Me.ssState.AutoSize = False
        Me.ssState.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssState.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslDescription})
        Me.ssState.Location = New System.Drawing.Point(0, 311)
        Me.ssState.Name = "ssState"
        Me.ssState.Size = New System.Drawing.Size(495, 22)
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
        'SearchForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(495, 333)
        Me.Controls.Add(Me.ssState)
        Me.Controls.Add(Me.lblFormTitle)
        Me.Controls.Add(Me.lstMasterData)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimizeBox = False
        Me.Name = "SearchForm"
        Me.Text = "人事管理システム"
        Me.ttipDescription.SetToolTip(Me, "　")
        Me.cmsList.ResumeLayout(False)
        Me.ssState.ResumeLayout(False)
        Me.ssState.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstMasterData As System.Windows.Forms.ListBox
    Protected Friend WithEvents lblFormTitle As System.Windows.Forms.Label
    Protected Friend WithEvents ttipDescription As System.Windows.Forms.ToolTip
    Friend WithEvents ssState As System.Windows.Forms.StatusStrip
    Protected Friend WithEvents tsslDescription As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmsList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ssmiSelect As System.Windows.Forms.ToolStripMenuItem

End Class
