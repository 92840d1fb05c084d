''' <summary>
''' フリガナ変換
''' </summary>
''' <remarks>
''' テキストボックスに入力されたかな(ひらがな・カタカナ)を半角カタカナの読みにして
''' Converted イベントで通知します。
''' </remarks>
Public Class FuriganaConvert

    Private WithEvents m_textBox As TextBox
    ''' <summary>
    ''' Text as of the previous TextChanged, or as of construction; each change is diffed against
    ''' it, so it is updated even when no kana results.
    ''' </summary>
    Private m_text As String

    ''' <summary>
    ''' 読みを取得したときに発生します。
    ''' </summary>
    Public Event Converted(ByVal sender As Object, ByVal e As ConvertedEventArgs)

    Public Sub New(ByVal textBox As TextBox)
        m_textBox = textBox
        m_text = textBox.Text
    End Sub

    Private Sub m_textBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_textBox.TextChanged
        Dim newText As String = m_textBox.Text
        Dim head As Integer = 0
        Dim tail As Integer = 0
        Dim kana As New System.Text.StringBuilder

        ' 前回の文字列と共通の先頭・末尾を除いた部分が今回入力された文字列
        Do While head < m_text.Length AndAlso head < newText.Length AndAlso m_text(head) = newText(head)
            head += 1
        Loop
        ' Tail is bounded by what head left, so the two never overlap: "ああ" becoming "あああ" gives
        ' head 2, tail 0 and the new part "あ".
        Do While tail < m_text.Length - head AndAlso tail < newText.Length - head _
            AndAlso m_text(m_text.Length - 1 - tail) = newText(newText.Length - 1 - tail)
            tail += 1
        Loop
        m_text = newText

        ' 入力された文字列のうち、かなだけを読みとする
        For Each c As Char In newText.Substring(head, newText.Length - head - tail)
            ' Keeps hiragana, full-width katakana, the long-vowel mark and half-width katakana; a
            ' change that brings only kanji or Latin letters raises nothing.
            If (c >= "ぁ"c AndAlso c <= "ヶ"c) OrElse c = "ー"c OrElse (c >= "ｦ"c AndAlso c <= "ﾟ"c) Then kana.Append(c)
        Next

        If kana.Length > 0 Then
            RaiseEvent Converted(Me, New ConvertedEventArgs(StrConv(kana.ToString, VbStrConv.Katakana Or VbStrConv.Narrow, &H411)))
        End If
    End Sub

End Class
