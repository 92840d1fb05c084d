''' <summary>
''' チェックユーティリティ
''' </summary>
''' <remarks></remarks>
Public Class CheckUtility

    ''' <summary>
    ''' 半角文字だけかどうかを判定します。(Shift-JIS で全文字 1 バイト)
    ''' </summary>
    Public Shared Function IsNarrow(ByVal value As String) As Boolean
        Return StringUtility.GetByteLength(value) = value.Length
    End Function

End Class
