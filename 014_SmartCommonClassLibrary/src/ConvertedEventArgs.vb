''' <summary>
''' FuriganaConvert.Converted イベントのデータ
''' </summary>
''' <remarks></remarks>
Public Class ConvertedEventArgs
    Inherits EventArgs

    Public Sub New(ByVal furiganaString As String)
        Me.FuriganaString = furiganaString
    End Sub

    ''' <summary>
    ''' 読み(半角カタカナ)
    ''' </summary>
    Public ReadOnly Property FuriganaString() As String

End Class
