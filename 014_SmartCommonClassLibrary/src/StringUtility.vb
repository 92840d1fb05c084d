''' <summary>
''' 文字列ユーティリティ
''' </summary>
''' <remarks></remarks>
Public Class StringUtility

    ''' <summary>
    ''' リスト表示の区切り文字コード(BackSpace)。Chr(SpaceCode) で使用します。
    ''' </summary>
    Public Const SpaceCode As Integer = 8

    ''' <summary>
    ''' 文字列の Shift-JIS でのバイト数を取得します。(全角 2、半角 1)
    ''' </summary>
    Public Shared Function GetByteLength(ByVal value As String) As Integer
        Return System.Text.Encoding.GetEncoding("shift_jis").GetByteCount(value)
    End Function

    ''' <summary>
    ''' 文字列の右側を、Shift-JIS のバイト数で totalWidth になるまで padChar で埋めます。
    ''' </summary>
    ''' <remarks>totalWidth 以上の文字列はそのまま返します。</remarks>
    Public Shared Function PadRight(ByVal value As String, ByVal totalWidth As Integer, ByVal padChar As Char) As String
        Return value.PadRight(totalWidth - GetByteLength(value) + value.Length, padChar)
    End Function

End Class
