<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalenderDialog
    Inherits System.Windows.Forms.Form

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
        Me.calender = New System.Windows.Forms.MonthCalendar
        Me.frame = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'calender
        '
        Me.calender.Location = New System.Drawing.Point(0, 1)
        Me.calender.MaxSelectionCount = 1
        Me.calender.Name = "calender"
        Me.calender.TabIndex = 0
        '
        'frame
        '
        Me.frame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frame.Location = New System.Drawing.Point(0, 0)
        Me.frame.Name = "frame"
        Me.frame.Size = New System.Drawing.Size(222, 190)
        Me.frame.TabIndex = 1
        '
        'CalenderDialog
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(177, 148)
        Me.Controls.Add(Me.calender)
        Me.Controls.Add(Me.frame)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CalenderDialog"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents calender As System.Windows.Forms.MonthCalendar
    Friend WithEvents frame As System.Windows.Forms.Label
End Class
