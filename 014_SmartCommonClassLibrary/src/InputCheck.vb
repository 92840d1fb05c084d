''' <summary>
''' 入力チェック
''' </summary>
''' <remarks></remarks>
Public Class InputCheck

    ''' <summary>
    ''' 日付(スラッシュ区切り)の表示書式
    ''' </summary>
    Public Const DispFormat_DateonlySlash As String = "yyyy/MM/dd"

End Class
