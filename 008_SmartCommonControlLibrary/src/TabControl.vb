''' <summary>
''' タブコントロール
''' </summary>
''' <remarks></remarks>
Public Class TabControl
    Inherits System.Windows.Forms.TabControl

End Class
