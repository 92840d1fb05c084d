<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddressSelect
    Inherits Smart.Common.InheritFormLibrary.BaseForm

#Region "Windows フォーム デザイナで生成されたコード "

    '解説: フォームのコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要なプロシージャです。
    Private components As System.ComponentModel.IContainer

    '解説: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmsCopy = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSelected = New System.Windows.Forms.ToolStripMenuItem
        Me.txtSelectAddress = New Smart.Common.ControlLibrary.TextBox
        Me.lblResultCount = New System.Windows.Forms.Label
        Me.lblResultTitle = New System.Windows.Forms.Label
        Me.tabSearch = New Smart.Common.ControlLibrary.TabControl
        Me.tpgAddressSelect = New System.Windows.Forms.TabPage
        Me.lstAddress1 = New System.Windows.Forms.ListBox
        Me.lstAddress3 = New System.Windows.Forms.ListBox
        Me.lblAddress1Title = New System.Windows.Forms.Label
        Me.lblAddress3Title = New System.Windows.Forms.Label
        Me.lstAddress2 = New System.Windows.Forms.ListBox
        Me.lblAddress2Title = New System.Windows.Forms.Label
        Me.tpgZipcodeSearch = New System.Windows.Forms.TabPage
        Me.txtZipcode = New Smart.Common.ControlLibrary.TextBox
        Me.lstZipcodeList = New System.Windows.Forms.ListBox
        Me.btnZipcodeSearch = New System.Windows.Forms.Button
        Me.tpgAddressSearch = New System.Windows.Forms.TabPage
        Me.txtAddress = New Smart.Common.ControlLibrary.TextBox
        Me.lstAddressList = New System.Windows.Forms.ListBox
        Me.btnAddressSearch = New System.Windows.Forms.Button
        Me.tpgAddressKanaSearch = New System.Windows.Forms.TabPage
        Me.txtAddressKana = New Smart.Common.ControlLibrary.TextBox
        Me.btnAddressKanaSearch = New System.Windows.Forms.Button
        Me.lstAddressKanaList = New System.Windows.Forms.ListBox
        Me.lblFormTitle = New System.Windows.Forms.Label
        Me.ttipDescription = New System.Windows.Forms.ToolTip(Me.components)
        Me.ssState = New System.Windows.Forms.StatusStrip
        Me.tsslDescription = New System.Windows.Forms.ToolStripStatusLabel
        Me.cmsCopy.SuspendLayout()
        Me.tabSearch.SuspendLayout()
        Me.tpgAddressSelect.SuspendLayout()
        Me.tpgZipcodeSearch.SuspendLayout()
        Me.tpgAddressSearch.SuspendLayout()
        Me.tpgAddressKanaSearch.SuspendLayout()
        Me.ssState.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsCopy
        '
        Me.cmsCopy.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmsCopy.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSelected})
        Me.cmsCopy.Name = "cmsList"
        Me.cmsCopy.Size = New System.Drawing.Size(124, 26)
        '
        'tsmiSelected
        '
        Me.tsmiSelected.Name = "tsmiSelected"
        Me.tsmiSelected.Size = New System.Drawing.Size(123, 22)
        Me.tsmiSelected.Text = "確定(&S)"
        '
        'txtSelectAddress
        '
        Me.txtSelectAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSelectAddress.ContextMenuStrip = Me.cmsCopy
        Me.txtSelectAddress.Location = New System.Drawing.Point(12, 335)
        Me.txtSelectAddress.Multiline = True
        Me.txtSelectAddress.Name = "txtSelectAddress"
        Me.txtSelectAddress.ReadOnly = True
        Me.txtSelectAddress.Size = New System.Drawing.Size(507, 32)
        Me.txtSelectAddress.TabIndex = 0
        Me.txtSelectAddress.TabStop = False
        Me.txtSelectAddress.WordWrap = False
        '
        'lblResultCount
        '
        Me.lblResultCount.BackColor = System.Drawing.SystemColors.Window
        Me.lblResultCount.Location = New System.Drawing.Point(392, 103)
        Me.lblResultCount.Name = "lblResultCount"
        Me.lblResultCount.Size = New System.Drawing.Size(113, 13)
        Me.lblResultCount.TabIndex = 0
        Me.lblResultCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblResultCount.Visible = False
        '
        'lblResultTitle
        '
        Me.lblResultTitle.AutoSize = True
        Me.lblResultTitle.BackColor = System.Drawing.SystemColors.Window
        Me.lblResultTitle.Location = New System.Drawing.Point(24, 103)
        Me.lblResultTitle.Name = "lblResultTitle"
        Me.lblResultTitle.Size = New System.Drawing.Size(63, 13)
        Me.lblResultTitle.TabIndex = 0
        Me.lblResultTitle.Text = "検索結果"
        Me.lblResultTitle.Visible = False
        '
        'tabSearch
        '
        Me.tabSearch.Controls.Add(Me.tpgAddressSelect)
        Me.tabSearch.Controls.Add(Me.tpgZipcodeSearch)
        Me.tabSearch.Controls.Add(Me.tpgAddressSearch)
        Me.tabSearch.Controls.Add(Me.tpgAddressKanaSearch)
        Me.tabSearch.ItemSize = New System.Drawing.Size(70, 25)
        Me.tabSearch.Location = New System.Drawing.Point(11, 35)
        Me.tabSearch.Name = "tabSearch"
        Me.tabSearch.SelectedIndex = 0
        Me.tabSearch.Size = New System.Drawing.Size(508, 294)
        Me.tabSearch.TabIndex = 0
        '
        'tpgAddressSelect
        '
        Me.tpgAddressSelect.BackColor = System.Drawing.SystemColors.Window
        Me.tpgAddressSelect.Controls.Add(Me.lstAddress1)
        Me.tpgAddressSelect.Controls.Add(Me.lstAddress3)
        Me.tpgAddressSelect.Controls.Add(Me.lblAddress1Title)
        Me.tpgAddressSelect.Controls.Add(Me.lblAddress3Title)
        Me.tpgAddressSelect.Controls.Add(Me.lstAddress2)
        Me.tpgAddressSelect.Controls.Add(Me.lblAddress2Title)
        Me.tpgAddressSelect.Location = New System.Drawing.Point(4, 29)
        Me.tpgAddressSelect.Name = "tpgAddressSelect"
        Me.tpgAddressSelect.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAddressSelect.Size = New System.Drawing.Size(500, 261)
        Me.tpgAddressSelect.TabIndex = 1
        Me.tpgAddressSelect.Text = " 住所選択 "
        '
        'lstAddress1
        '
        Me.lstAddress1.ContextMenuStrip = Me.cmsCopy
        Me.lstAddress1.FormattingEnabled = True
        Me.lstAddress1.HorizontalScrollbar = True
        Me.lstAddress1.Location = New System.Drawing.Point(6, 30)
        Me.lstAddress1.Name = "lstAddress1"
        Me.lstAddress1.Size = New System.Drawing.Size(107, 225)
        Me.lstAddress1.TabIndex = 0
        '
        'lstAddress3
        '
        Me.lstAddress3.ContextMenuStrip = Me.cmsCopy
        Me.lstAddress3.FormattingEnabled = True
        Me.lstAddress3.HorizontalScrollbar = True
        Me.lstAddress3.Location = New System.Drawing.Point(300, 30)
        Me.lstAddress3.Name = "lstAddress3"
        Me.lstAddress3.Size = New System.Drawing.Size(193, 225)
        Me.lstAddress3.TabIndex = 2
        '
        'lblAddress1Title
        '
        Me.lblAddress1Title.AutoSize = True
        Me.lblAddress1Title.Location = New System.Drawing.Point(6, 14)
        Me.lblAddress1Title.Name = "lblAddress1Title"
        Me.lblAddress1Title.Size = New System.Drawing.Size(77, 13)
        Me.lblAddress1Title.TabIndex = 0
        Me.lblAddress1Title.Text = "都道府県名"
        '
        'lblAddress3Title
        '
        Me.lblAddress3Title.AutoSize = True
        Me.lblAddress3Title.Location = New System.Drawing.Point(300, 14)
        Me.lblAddress3Title.Name = "lblAddress3Title"
        Me.lblAddress3Title.Size = New System.Drawing.Size(49, 13)
        Me.lblAddress3Title.TabIndex = 0
        Me.lblAddress3Title.Text = "町域名"
        '
        'lstAddress2
        '
        Me.lstAddress2.ContextMenuStrip = Me.cmsCopy
        Me.lstAddress2.FormattingEnabled = True
        Me.lstAddress2.HorizontalScrollbar = True
        Me.lstAddress2.Location = New System.Drawing.Point(119, 30)
        Me.lstAddress2.Name = "lstAddress2"
        Me.lstAddress2.Size = New System.Drawing.Size(175, 225)
        Me.lstAddress2.TabIndex = 1
        '
        'lblAddress2Title
        '
        Me.lblAddress2Title.AutoSize = True
        Me.lblAddress2Title.Location = New System.Drawing.Point(119, 14)
        Me.lblAddress2Title.Name = "lblAddress2Title"
        Me.lblAddress2Title.Size = New System.Drawing.Size(77, 13)
        Me.lblAddress2Title.TabIndex = 0
        Me.lblAddress2Title.Text = "市区町村名"
        '
        'tpgZipcodeSearch
        '
        Me.tpgZipcodeSearch.BackColor = System.Drawing.SystemColors.Window
        Me.tpgZipcodeSearch.Controls.Add(Me.txtZipcode)
        Me.tpgZipcodeSearch.Controls.Add(Me.lstZipcodeList)
        Me.tpgZipcodeSearch.Controls.Add(Me.btnZipcodeSearch)
        Me.tpgZipcodeSearch.Location = New System.Drawing.Point(4, 29)
        Me.tpgZipcodeSearch.Name = "tpgZipcodeSearch"
        Me.tpgZipcodeSearch.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgZipcodeSearch.Size = New System.Drawing.Size(500, 261)
        Me.tpgZipcodeSearch.TabIndex = 0
        Me.tpgZipcodeSearch.Text = " 郵便番号検索 "
        '
        'txtZipcode
        '
        Me.txtZipcode.AllSelected = True
        Me.txtZipcode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtZipcode.Location = New System.Drawing.Point(7, 14)
        Me.txtZipcode.Name = "txtZipcode"
        Me.txtZipcode.Size = New System.Drawing.Size(100, 20)
        Me.txtZipcode.TabIndex = 0
        '
        'lstZipcodeList
        '
        Me.lstZipcodeList.ContextMenuStrip = Me.cmsCopy
        Me.lstZipcodeList.FormattingEnabled = True
        Me.lstZipcodeList.HorizontalScrollbar = True
        Me.lstZipcodeList.Location = New System.Drawing.Point(7, 53)
        Me.lstZipcodeList.Name = "lstZipcodeList"
        Me.lstZipcodeList.Size = New System.Drawing.Size(485, 199)
        Me.lstZipcodeList.TabIndex = 2
        '
        'btnZipcodeSearch
        '
        Me.btnZipcodeSearch.Location = New System.Drawing.Point(113, 11)
        Me.btnZipcodeSearch.Name = "btnZipcodeSearch"
        Me.btnZipcodeSearch.Size = New System.Drawing.Size(85, 25)
        Me.btnZipcodeSearch.TabIndex = 1
        Me.btnZipcodeSearch.TabStop = False
        Me.btnZipcodeSearch.Text = "検索(&S)"
        Me.btnZipcodeSearch.UseVisualStyleBackColor = True
        '
        'tpgAddressSearch
        '
        Me.tpgAddressSearch.BackColor = System.Drawing.SystemColors.Window
        Me.tpgAddressSearch.Controls.Add(Me.txtAddress)
        Me.tpgAddressSearch.Controls.Add(Me.lstAddressList)
        Me.tpgAddressSearch.Controls.Add(Me.btnAddressSearch)
        Me.tpgAddressSearch.Location = New System.Drawing.Point(4, 29)
        Me.tpgAddressSearch.Name = "tpgAddressSearch"
        Me.tpgAddressSearch.Size = New System.Drawing.Size(500, 261)
        Me.tpgAddressSearch.TabIndex = 2
        Me.tpgAddressSearch.Text = " 住所(漢字)検索 "
        '
        'txtAddress
        '
        Me.txtAddress.AllSelected = True
        Me.txtAddress.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAddress.Location = New System.Drawing.Point(7, 14)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(241, 20)
        Me.txtAddress.TabIndex = 0
        '
        'lstAddressList
        '
        Me.lstAddressList.ContextMenuStrip = Me.cmsCopy
        Me.lstAddressList.FormattingEnabled = True
        Me.lstAddressList.HorizontalScrollbar = True
        Me.lstAddressList.Location = New System.Drawing.Point(7, 53)
        Me.lstAddressList.Name = "lstAddressList"
        Me.lstAddressList.Size = New System.Drawing.Size(485, 199)
        Me.lstAddressList.TabIndex = 2
        '
        'btnAddressSearch
        '
        Me.btnAddressSearch.Location = New System.Drawing.Point(254, 11)
        Me.btnAddressSearch.Name = "btnAddressSearch"
        Me.btnAddressSearch.Size = New System.Drawing.Size(85, 25)
        Me.btnAddressSearch.TabIndex = 1
        Me.btnAddressSearch.TabStop = False
        Me.btnAddressSearch.Text = "検索(&S)"
        Me.btnAddressSearch.UseVisualStyleBackColor = True
        '
        'tpgAddressKanaSearch
        '
        Me.tpgAddressKanaSearch.BackColor = System.Drawing.SystemColors.Window
        Me.tpgAddressKanaSearch.Controls.Add(Me.txtAddressKana)
        Me.tpgAddressKanaSearch.Controls.Add(Me.btnAddressKanaSearch)
        Me.tpgAddressKanaSearch.Controls.Add(Me.lstAddressKanaList)
        Me.tpgAddressKanaSearch.Location = New System.Drawing.Point(4, 29)
        Me.tpgAddressKanaSearch.Name = "tpgAddressKanaSearch"
        Me.tpgAddressKanaSearch.Size = New System.Drawing.Size(500, 261)
        Me.tpgAddressKanaSearch.TabIndex = 3
        Me.tpgAddressKanaSearch.Text = " 住所(仮名)検索 "
        '
        'txtAddressKana
        '
        Me.txtAddressKana.AllSelected = True
        Me.txtAddressKana.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtAddressKana.Location = New System.Drawing.Point(7, 14)
        Me.txtAddressKana.Name = "txtAddressKana"
        Me.txtAddressKana.Size = New System.Drawing.Size(241, 20)
        Me.txtAddressKana.TabIndex = 0
        '
        'btnAddressKanaSearch
        '
        Me.btnAddressKanaSearch.Location = New System.Drawing.Point(254, 11)
        Me.btnAddressKanaSearch.Name = "btnAddressKanaSearch"
        Me.btnAddressKanaSearch.Size = New System.Drawing.Size(85, 25)
        Me.btnAddressKanaSearch.TabIndex = 1
        Me.btnAddressKanaSearch.TabStop = False
        Me.btnAddressKanaSearch.Text = "検索(&S)"
        Me.btnAddressKanaSearch.UseVisualStyleBackColor = True
        '
        'lstAddressKanaList
        '
        Me.lstAddressKanaList.ContextMenuStrip = Me.cmsCopy
        Me.lstAddressKanaList.FormattingEnabled = True
        Me.lstAddressKanaList.HorizontalScrollbar = True
        Me.lstAddressKanaList.Location = New System.Drawing.Point(7, 53)
        Me.lstAddressKanaList.Name = "lstAddressKanaList"
        Me.lstAddressKanaList.Size = New System.Drawing.Size(485, 199)
        Me.lstAddressKanaList.TabIndex = 2
        '
        'lblFormTitle
        '
        Me.lblFormTitle.BackColor = System.Drawing.Color.LightBlue
        Me.lblFormTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFormTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFormTitle.ForeColor = System.Drawing.Color.White
        Me.lblFormTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblFormTitle.Name = "lblFormTitle"
        Me.lblFormTitle.Size = New System.Drawing.Size(530, 23)
        Me.lblFormTitle.TabIndex = 1
        Me.lblFormTitle.Text = "住所検索"
        Me.lblFormTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ssState
        '
        Me.ssState.AutoSize = False
        Me.ssState.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssState.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslDescription})
        Me.ssState.Location = New System.Drawing.Point(0, 375)
        Me.ssState.Name = "ssState"
        Me.ssState.Size = New System.Drawing.Size(530, 22)
        Me.ssState.SizingGrip = False
        Me.ssState.TabIndex = 2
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
        'AddressSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(530, 397)
        Me.Controls.Add(Me.ssState)
        Me.Controls.Add(Me.lblFormTitle)
        Me.Controls.Add(Me.lblResultCount)
        Me.Controls.Add(Me.lblResultTitle)
        Me.Controls.Add(Me.tabSearch)
        Me.Controls.Add(Me.txtSelectAddress)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "AddressSelect"
        Me.cmsCopy.ResumeLayout(False)
        Me.tabSearch.ResumeLayout(False)
        Me.tpgAddressSelect.ResumeLayout(False)
        Me.tpgAddressSelect.PerformLayout()
        Me.tpgZipcodeSearch.ResumeLayout(False)
        Me.tpgZipcodeSearch.PerformLayout()
        Me.tpgAddressSearch.ResumeLayout(False)
        Me.tpgAddressSearch.PerformLayout()
        Me.tpgAddressKanaSearch.ResumeLayout(False)
        Me.tpgAddressKanaSearch.PerformLayout()
        Me.ssState.ResumeLayout(False)
        Me.ssState.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmsCopy As System.Windows.Forms.ContextMenuStrip
    Private WithEvents lblAddress1Title As System.Windows.Forms.Label
    Private WithEvents lblAddress2Title As System.Windows.Forms.Label
    Private WithEvents lblAddress3Title As System.Windows.Forms.Label
    Friend WithEvents lstAddress1 As System.Windows.Forms.ListBox
    Friend WithEvents lstAddress2 As System.Windows.Forms.ListBox
    Friend WithEvents lstAddress3 As System.Windows.Forms.ListBox
    Friend WithEvents txtSelectAddress As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lstZipcodeList As System.Windows.Forms.ListBox
    Friend WithEvents tpgZipcodeSearch As System.Windows.Forms.TabPage
    Friend WithEvents tpgAddressSelect As System.Windows.Forms.TabPage
    Friend WithEvents lblResultCount As System.Windows.Forms.Label
    Friend WithEvents tpgAddressSearch As System.Windows.Forms.TabPage
    Friend WithEvents tpgAddressKanaSearch As System.Windows.Forms.TabPage
    Friend WithEvents lstAddressList As System.Windows.Forms.ListBox
    Friend WithEvents lstAddressKanaList As System.Windows.Forms.ListBox
    Friend WithEvents btnAddressKanaSearch As System.Windows.Forms.Button
    Friend WithEvents btnZipcodeSearch As System.Windows.Forms.Button
    Friend WithEvents btnAddressSearch As System.Windows.Forms.Button
    Friend WithEvents txtAddressKana As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblResultTitle As System.Windows.Forms.Label
    Friend WithEvents txtAddress As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtZipcode As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents tabSearch As Smart.Common.ControlLibrary.TabControl
    Friend WithEvents tsmiSelected As System.Windows.Forms.ToolStripMenuItem
    Protected Friend Shadows WithEvents lblFormTitle As System.Windows.Forms.Label
    Protected Friend Shadows WithEvents ttipDescription As System.Windows.Forms.ToolTip
    Friend WithEvents ssState As System.Windows.Forms.StatusStrip
    Protected Friend Shadows WithEvents tsslDescription As System.Windows.Forms.ToolStripStatusLabel
#End Region
End Class
