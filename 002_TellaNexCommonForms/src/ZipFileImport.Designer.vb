Imports Smart.Common.ControlLibrary

Imports System.Windows.Forms
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ZipFileImport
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

  ''' <summary>
  ''' デザイナーのサポートに必要なメソッドです。
  ''' このメソッドの内容をコード エディターで変更しないでください。
  ''' </summary>
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.txtFilePath = New Smart.Common.ControlLibrary.TextBox
    Me.btnReference = New System.Windows.Forms.Button
    Me.Label1 = New System.Windows.Forms.Label
    Me.lblLastUpdateDate = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.SuspendLayout()
    '
    'btnEsc
    '
    Me.btnEsc.Text = "戻る" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Esc"
    '
    'btnF12
    '
    Me.btnF12.Text = "取り込み" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F12"
    '
    'lblFormTitle
    '
    Me.lblFormTitle.Text = "住所の郵便番号データ 取り込み"
    '
    'txtFilePath
    '
    Me.txtFilePath.AllowDrop = True
    Me.txtFilePath.AllSelected = True
    Me.txtFilePath.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.txtFilePath.Location = New System.Drawing.Point(342, 356)
    Me.txtFilePath.Name = "txtFilePath"
    Me.txtFilePath.Size = New System.Drawing.Size(369, 20)
    Me.txtFilePath.TabIndex = 1
    '
    'btnReference
    '
    Me.btnReference.Location = New System.Drawing.Point(717, 354)
    Me.btnReference.Name = "btnReference"
    Me.btnReference.Size = New System.Drawing.Size(75, 23)
    Me.btnReference.TabIndex = 2
    Me.btnReference.TabStop = False
    Me.btnReference.Text = "参照(&B)"
    Me.btnReference.UseVisualStyleBackColor = True
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(103, 360)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(231, 13)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "住所の郵便番号データファイルパス"
    '
    'lblLastUpdateDate
    '
    Me.lblLastUpdateDate.Location = New System.Drawing.Point(339, 331)
    Me.lblLastUpdateDate.Name = "lblLastUpdateDate"
    Me.lblLastUpdateDate.Size = New System.Drawing.Size(372, 13)
    Me.lblLastUpdateDate.TabIndex = 0
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(257, 331)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(77, 13)
    Me.Label2.TabIndex = 0
    Me.Label2.Text = "最終更新日"
    '
    'ZipFileImport
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
    Me.ClientSize = New System.Drawing.Size(1018, 741)
    Me.Controls.Add(Me.txtFilePath)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.btnReference)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.lblLastUpdateDate)
    Me.Location = New System.Drawing.Point(0, 0)
    Me.Name = "ZipFileImport"
    Me.Text = ""
    Me.ttipDescription.SetToolTip(Me, "  ")
    Me.Controls.SetChildIndex(Me.btnF10, 0)
    Me.Controls.SetChildIndex(Me.lblLastUpdateDate, 0)
    Me.Controls.SetChildIndex(Me.Label2, 0)
    Me.Controls.SetChildIndex(Me.btnReference, 0)
    Me.Controls.SetChildIndex(Me.Label1, 0)
    Me.Controls.SetChildIndex(Me.txtFilePath, 0)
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
    Me.Controls.SetChildIndex(Me.btnF11, 0)
    Me.Controls.SetChildIndex(Me.btnF12, 0)
    Me.Controls.SetChildIndex(Me.lblFormTitle, 0)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents txtFilePath As Smart.Common.ControlLibrary.TextBox
  Friend WithEvents btnReference As System.Windows.Forms.Button
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents lblLastUpdateDate As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
