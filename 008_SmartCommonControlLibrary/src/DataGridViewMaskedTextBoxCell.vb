''' <summary>
''' A DataGridView text cell whose editor is a masked text box. When editing starts, it copies the
''' owning column's Mask and PromptChar into the editing control and loads the cell's current value
''' as text. EditType tells the grid which editor type to create for this cell.
''' </summary>
Public Class DataGridViewMaskedTextBoxCell
    Inherits DataGridViewTextBoxCell


    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Cellの編集コントロールを初期化
    ''' </summary>
    ''' <param name="rowIndex">行インデックス</param>
    ''' <param name="initialFormattedValue">初期値</param>
    ''' <param name="dataGridViewCellStyle">Cellスタイル</param>
    ''' <remarks></remarks>
    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)

        ' 基底クラスの処理を呼び出す
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)

        ' 編集コントロールの取得
        Dim control As DataGridViewMaskedTextBoxEditingControl = DirectCast(Me.DataGridView.EditingControl, DataGridViewMaskedTextBoxEditingControl)

        ' DirectCast raises InvalidCastException when the editor is of another type. This check
        ' only skips the case where no editing control exists.
        If control IsNot Nothing Then
            '列情報からマスク情報を取得する
            Dim col As DataGridViewMaskedTextBoxColumn = DirectCast(Me.OwningColumn, DataGridViewMaskedTextBoxColumn)
            If col IsNot Nothing Then
                ' These values are copied every time editing starts, so a change to the column's
                ' mask takes effect at the next edit.
                control.Mask = col.Mask
                control.PromptChar = col.PromptChar
            End If

            'テキストを設定する。
            control.Text = If(Me.Value Is Nothing, "", Me.Value.ToString()).ToString()
        End If

    End Sub


    ''' <summary>
    ''' Cellの編集コントロールのタイプ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property EditType() As System.Type
        Get
            ' The grid creates or reuses an editor of this type, which is the control that
            ' InitializeEditingControl casts and configures.
            Return GetType(DataGridViewMaskedTextBoxEditingControl)
        End Get
    End Property

    ''' <summary>
    ''' Cellのデータタイプ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property ValueType() As System.Type
        Get
            ' 値の型をチェックするため、ここは本来 object を返してはならない。
            '（object を返してしまうと、どのような値でも受け入れてしまう）
            Return GetType(Object)

        End Get
    End Property

    ''' <summary>
    ''' デフォルト値
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            ' 初期値を設定しない
            Return MyBase.DefaultNewRowValue
        End Get
    End Property

End Class
