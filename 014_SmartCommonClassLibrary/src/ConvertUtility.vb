''' <summary>
''' 変換ユーティリティ
''' </summary>
''' <remarks></remarks>
Public Class ConvertUtility

    ''' <summary>
    ''' 日付文字列の書式を変換します。書式に "g"(年号) を含む場合は和暦で読み書きします。
    ''' </summary>
    ''' <param name="value">日付文字列(空文字はそのまま空文字を返す)</param>
    ''' <param name="fromFormat">変換前の書式 例) "yyyyMMdd"、"ggyy年MM月dd日"</param>
    ''' <param name="toFormat">変換後の書式 例) "yyyy/MM/dd"、"gg yy 年 MM 月 dd 日"</param>
    ''' <returns>変換後の日付文字列</returns>
    ''' <remarks>書式に合わない文字列は FormatException</remarks>
    Public Shared Function ConvertDate(ByVal value As String, ByVal fromFormat As String, ByVal toFormat As String) As String
        If value = String.Empty Then Return String.Empty

        Return Date.ParseExact(value, fromFormat, GetCulture(fromFormat)).ToString(toFormat, GetCulture(toFormat))
    End Function

    ''' <summary>
    ''' 基準日時点の年齢を取得します。
    ''' </summary>
    Public Shared Function ConvertAge(ByVal birthday As Date, ByVal baseDate As Date) As Integer
        Dim age As Integer = baseDate.Year - birthday.Year

        ' 今年の誕生日前なら 1 歳引く
        If baseDate.Month * 100 + baseDate.Day < birthday.Month * 100 + birthday.Day Then age -= 1
        Return age
    End Function

    ''' <summary>
    ''' 書式 format の生年月日文字列から、基準日時点の年齢を取得します。
    ''' </summary>
    Public Shared Function ConvertAge(ByVal birthday As String, ByVal format As String, ByVal baseDate As Date) As Integer
        Return ConvertAge(Date.ParseExact(birthday, format, GetCulture(format)), baseDate)
    End Function

    ''' <summary>
    ''' 日本のカルチャ(年号 "g" を含む書式なら和暦)
    ''' </summary>
    Private Shared Function GetCulture(ByVal format As String) As System.Globalization.CultureInfo
        Dim culture As New System.Globalization.CultureInfo("ja-JP")

        If format.Contains("g") Then culture.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar()
        Return culture
    End Function

End Class
