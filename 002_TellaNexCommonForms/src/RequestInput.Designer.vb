<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RequestInput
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
        Me.Label1 = New Smart.Common.ControlLibrary.Label
        Me.Label2 = New Smart.Common.ControlLibrary.Label
        Me.Label3 = New Smart.Common.ControlLibrary.Label
        Me.Label4 = New Smart.Common.ControlLibrary.Label
        Me.Label5 = New Smart.Common.ControlLibrary.Label
        Me.Label6 = New Smart.Common.ControlLibrary.Label
        Me.Label7 = New Smart.Common.ControlLibrary.Label
        Me.txtItem = New Smart.Common.ControlLibrary.TextBox
        Me.txtRequest = New Smart.Common.ControlLibrary.TextBox
        Me.lblInputDate = New Smart.Common.ControlLibrary.Label
        Me.lblInputOperator = New Smart.Common.ControlLibrary.Label
        Me.lblForm = New Smart.Common.ControlLibrary.Label
        Me.lblTel = New Smart.Common.ControlLibrary.Label
        Me.lblFax = New Smart.Common.ControlLibrary.Label
        Me.SuspendLayout()
        '
        'btnF1
        '
        Me.btnF1.Text = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F1"
        '
        'btnF12
        '
        Me.btnF12.Text = "印刷" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F12"
        '
        'lblFormTitle
        '
        Me.lblFormTitle.Text = "要望入力"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "入力日"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(26, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "入力者"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(26, 138)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "対象画面"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(26, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "機能名"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(26, 182)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "要望内容"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(542, 94)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(105, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "発信元電話番号"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(542, 116)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(119, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "発信元ＦＡＸ番号"
        '
        'txtItem
        '
        Me.txtItem.AllSelected = True
        Me.txtItem.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtItem.InputLogKeepLimitxCounts = 5
        Me.txtItem.InputLogOutputListBox = Me.lstInputLog
        Me.txtItem.InputLogSave = True
        Me.txtItem.Location = New System.Drawing.Point(168, 160)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(607, 20)
        Me.txtItem.TabIndex = 1
        '
        'txtRequest
        '
        Me.txtRequest.AllSelected = True
        Me.txtRequest.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtRequest.InputLogKeepLimitxCounts = 5
        Me.txtRequest.InputLogOutputListBox = Me.lstInputLog
        Me.txtRequest.InputLogSave = True
        Me.txtRequest.Location = New System.Drawing.Point(168, 182)
        Me.txtRequest.Multiline = True
        Me.txtRequest.Name = "txtRequest"
        Me.txtRequest.Size = New System.Drawing.Size(607, 514)
        Me.txtRequest.TabIndex = 2
        '
        'lblInputDate
        '
        Me.lblInputDate.AutoSize = True
        Me.lblInputDate.Location = New System.Drawing.Point(165, 94)
        Me.lblInputDate.Name = "lblInputDate"
        Me.lblInputDate.Size = New System.Drawing.Size(77, 13)
        Me.lblInputDate.TabIndex = 0
        Me.lblInputDate.Text = "2007/08/13"
        '
        'lblInputOperator
        '
        Me.lblInputOperator.AutoSize = True
        Me.lblInputOperator.Location = New System.Drawing.Point(165, 116)
        Me.lblInputOperator.Name = "lblInputOperator"
        Me.lblInputOperator.Size = New System.Drawing.Size(77, 13)
        Me.lblInputOperator.TabIndex = 0
        Me.lblInputOperator.Text = "山田　太郎"
        '
        'lblForm
        '
        Me.lblForm.AutoSize = True
        Me.lblForm.Location = New System.Drawing.Point(165, 138)
        Me.lblForm.Name = "lblForm"
        Me.lblForm.Size = New System.Drawing.Size(63, 13)
        Me.lblForm.TabIndex = 0
        Me.lblForm.Text = "ログイン"
        '
        'lblTel
        '
        Me.lblTel.AutoSize = True
        Me.lblTel.Location = New System.Drawing.Point(684, 94)
        Me.lblTel.Name = "lblTel"
        Me.lblTel.Size = New System.Drawing.Size(91, 13)
        Me.lblTel.TabIndex = 0
        Me.lblTel.Text = "000-000-0000"
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Location = New System.Drawing.Point(684, 116)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(91, 13)
        Me.lblFax.TabIndex = 0
        Me.lblFax.Text = "000-000-0000"
        '
        'RequestInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1018, 741)
        Me.Controls.Add(Me.lblFax)
        Me.Controls.Add(Me.lblTel)
        Me.Controls.Add(Me.lblForm)
        Me.Controls.Add(Me.lblInputOperator)
        Me.Controls.Add(Me.lblInputDate)
        Me.Controls.Add(Me.txtRequest)
        Me.Controls.Add(Me.txtItem)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.F1IsRequest = False
        Me.Name = "RequestInput"
        Me.ttipDescription.SetToolTip(Me, "  ")
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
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
        Me.Controls.SetChildIndex(Me.lblFormTitle, 0)
        Me.Controls.SetChildIndex(Me.lstInputLog, 0)
        Me.Controls.SetChildIndex(Me.lblInputLogTitle, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.txtItem, 0)
        Me.Controls.SetChildIndex(Me.txtRequest, 0)
        Me.Controls.SetChildIndex(Me.lblInputDate, 0)
        Me.Controls.SetChildIndex(Me.lblInputOperator, 0)
        Me.Controls.SetChildIndex(Me.lblForm, 0)
        Me.Controls.SetChildIndex(Me.lblTel, 0)
        Me.Controls.SetChildIndex(Me.lblFax, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Smart.Common.ControlLibrary.Label
    Friend WithEvents Label2 As Smart.Common.ControlLibrary.Label
    Friend WithEvents Label3 As Smart.Common.ControlLibrary.Label
    Friend WithEvents Label4 As Smart.Common.ControlLibrary.Label
    Friend WithEvents Label5 As Smart.Common.ControlLibrary.Label
    Friend WithEvents Label6 As Smart.Common.ControlLibrary.Label
    Friend WithEvents Label7 As Smart.Common.ControlLibrary.Label
    Friend WithEvents txtItem As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtRequest As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblInputDate As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblInputOperator As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblForm As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblTel As Smart.Common.ControlLibrary.Label
    Friend WithEvents lblFax As Smart.Common.ControlLibrary.Label
End Class
