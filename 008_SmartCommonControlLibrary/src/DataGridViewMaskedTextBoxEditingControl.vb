''' <summary>
''' A masked text box that a DataGridView hosts as a cell editor, implementing the grid's
''' editing-control contract. The grid hands it its own reference and the row index, and reads its
''' Text back as the formatted cell value. Every text change sets the changed flag and reports the
''' current cell as dirty to the stored grid, so that grid must be assigned before any text is set.
''' Only horizontal caret keys are kept by the editor; all other keys go to the grid for navigation.
''' </summary>
Public Class DataGridViewMaskedTextBoxEditingControl
    Inherits MaskedTextBox
    Implements IDataGridViewEditingControl

    Public Sub New()
        MyBase.New()

        ' Left out of tab order so that Tab moves between cells under the grid's control instead
        ' of stopping on the editor.
        Me.TabStop = False

    End Sub
#Region "IDataGridViewEditingControl のメンバ"

    ''' <summary>
    ''' DataGridView に表示する値
    ''' </summary>
    ''' <param name="context"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetEditingControlFormattedValue(ByVal context As System.Windows.Forms.DataGridViewDataErrorContexts) As Object Implements System.Windows.Forms.IDataGridViewEditingControl.GetEditingControlFormattedValue
        ' The context is ignored, so formatting, parsing and commit all receive the same Text,
        ' shaped by the control's TextMaskFormat.
        Return Me.Text

    End Function

    Public Property EditingControlFormattedValue As Object Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            Return GetEditingControlFormattedValue(DataGridViewDataErrorContexts.Formatting)
        End Get
        Set(ByVal value As Object)
            ' The Object is converted to String implicitly. Assigning it fires OnTextChanged,
            ' which marks the cell dirty.
            Me.Text = value
        End Set
    End Property

    ''' <summary>
    ''' このコントロールを含む DataGridView
    ''' </summary>
    ''' <remarks></remarks>
    Private dataGridView As DataGridView
    ''' <summary>
    ''' Assigned by the grid; OnTextChanged uses it to report the dirty cell.
    ''' </summary>
    Public Property EditingControlDataGridView As DataGridView Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return dataGridView
        End Get
        Set(ByVal value As DataGridView)
            dataGridView = value
        End Set
    End Property

    ''' <summary>
    ''' このコントロールがホストされている行を識別する
    ''' </summary>
    ''' <remarks></remarks>
    Private rowIndex As Integer
    ''' <summary>
    ''' Set by the grid to the row being edited; the control only stores it.
    ''' </summary>
    Public Property EditingControlRowIndex As Integer Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return rowIndex
        End Get
        Set(ByVal value As Integer)
            rowIndex = value
        End Set
    End Property

    ''' <summary>
    ''' 値が変化したかどうか
    ''' </summary>
    ''' <remarks></remarks>
    Private valueChanged As Boolean
    ''' <summary>
    ''' OnTextChanged sets this to True. The grid reads it to decide whether to commit and can set
    ''' it back to False.
    ''' </summary>
    Public Property EditingControlValueChanged As Boolean Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return valueChanged
        End Get
        Set(ByVal value As Boolean)
            valueChanged = value
        End Set
    End Property

    ''' <summary>
    ''' マウスがコントロールの上にあるときのカーソル
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property EditingPanelCursor As System.Windows.Forms.Cursor Implements System.Windows.Forms.IDataGridViewEditingControl.EditingPanelCursor
        Get
            ' Returns the control's own cursor for the panel around the editor.
            Return MyBase.Cursor
        End Get
    End Property

    ''' <summary>
    ''' 値が変化した時に再配置を行う必要があるかどうか
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements System.Windows.Forms.IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            ' False because a text change never alters the editor's size, so the grid need not
            ' re-lay it out.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' セルのスタイルを反映する
    ''' </summary>
    ''' <param name="dataGridViewCellStyle">
    ''' セルのスタイル
    ''' </param>
    ''' <remarks></remarks>
    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle) Implements System.Windows.Forms.IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        Me.Font = dataGridViewCellStyle.Font
        Me.ForeColor = dataGridViewCellStyle.ForeColor
        Me.BackColor = dataGridViewCellStyle.BackColor

        ' Only the horizontal part of the cell alignment can be applied. For example, MiddleRight
        ' maps to Right, while any left alignment, NotSet or another value maps to Left.
        Select Case dataGridViewCellStyle.Alignment
            Case DataGridViewContentAlignment.BottomCenter _
                , DataGridViewContentAlignment.MiddleCenter _
                , DataGridViewContentAlignment.TopCenter
                Me.TextAlign = HorizontalAlignment.Center

            Case DataGridViewContentAlignment.BottomRight _
                , DataGridViewContentAlignment.MiddleRight _
                , DataGridViewContentAlignment.TopRight
                Me.TextAlign = HorizontalAlignment.Right

            Case Else
                Me.TextAlign = HorizontalAlignment.Left

        End Select

    End Sub

    ''' <summary>
    ''' この行のコントロールが特定のキーを優先的に処理するか
    ''' </summary>
    ''' <param name="keyData"></param>
    ''' <param name="dataGridViewWantsInputKey">
    ''' DataGridView が特定のキーを必要とする場合は True、不要な場合は False
    ''' </param>
    ''' <returns>
    ''' コントロールがキーを優先的に処理する場合は True、DataGridView に処理させる場合は False
    ''' </returns>
    ''' <remarks></remarks>
    Public Function EditingControlWantsInputKey(ByVal keyData As System.Windows.Forms.Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlWantsInputKey
        ' The modifier bits are stripped first, so Shift+Left still moves or extends the caret in
        ' the text. Up, Down, Tab and Enter return False and go to the grid, and
        ' dataGridViewWantsInputKey does not change the result.
        Select Case (keyData And Keys.KeyCode)
            Case Keys.Left, Keys.Right, Keys.Home, Keys.End
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' 編集開始前の準備（テキストの選択）を行う
    ''' </summary>
    ''' <param name="selectAll"></param>
    ''' <remarks></remarks>
    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements System.Windows.Forms.IDataGridViewEditingControl.PrepareEditingControlForEdit
        ' The grid passes True when editing should start with all text selected. Otherwise the
        ' caret is placed after the last character.
        If selectAll Then
            Me.SelectAll()
        Else
            Me.SelectionStart = TextLength
        End If

    End Sub

#End Region

#Region "TextBox イベントオーバーライド"

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)

        ' Every change, whether typed or assigned, sets the flag and tells the grid the cell is
        ' dirty, which lets the grid commit the value later.
        valueChanged = True
        Me.dataGridView.NotifyCurrentCellDirty(True)

    End Sub

#End Region

End Class
