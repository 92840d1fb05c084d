''' <summary>
''' DataGridViewMaskedTextBoxCell の列。Mask と PromptChar をセルの編集コントロールに渡す。
''' </summary>
''' <remarks></remarks>
Public Class DataGridViewMaskedTextBoxColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New DataGridViewMaskedTextBoxCell())
    End Sub

    ''' <summary>
    ''' 入力マスク
    ''' </summary>
    Public Property Mask() As String = String.Empty

    ''' <summary>
    ''' プロンプト文字
    ''' </summary>
    Public Property PromptChar() As Char = "_"c

End Class
