''' <summary>
''' ラジオボタンコントロール
''' </summary>
''' <remarks></remarks>
Public Class RadioButton
    Inherits System.Windows.Forms.RadioButton

End Class
