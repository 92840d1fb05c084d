''' <summary>
''' Smart.Common.ClassLibrary (014): 日付・和暦変換、年齢、バイト長、半角判定、フリガナ
''' </summary>
Public Class ClassLibraryTests

    ''' <summary>
    ''' Each case converts between formats given by the caller; gg stands for the Japanese era name,
    ''' and an empty input returns an empty string instead of throwing.
    ''' </summary>
    <Xunit.Theory>
    <Xunit.InlineData("20200401", "yyyyMMdd", "yyyy/MM/dd", "2020/04/01")>
    <Xunit.InlineData("201503", "yyyyMM", "yyyy年MM月", "2015年03月")>
    <Xunit.InlineData("0930", "HHmm", "HH:mm", "09:30")>
    <Xunit.InlineData("19930401", "yyyyMMdd", "gg yy 年 MM 月 dd 日", "平成 05 年 04 月 01 日")>
    <Xunit.InlineData("2019/05/01", "yyyy/MM/dd", "gg,yy,MM,dd", "令和,01,05,01")>
    <Xunit.InlineData("平成05年04月01日", "ggyy年MM月dd日", "yyyy/MM/dd", "1993/04/01")>
    <Xunit.InlineData("", "yyyyMMdd", "yyyy/MM/dd", "")>
    Public Sub ConvertDate_ConvertsBetweenCallerFormats(value As String, fromFormat As String, toFormat As String, expected As String)
        Xunit.Assert.Equal(expected, Smart.Common.ClassLibrary.ConvertUtility.ConvertDate(value, fromFormat, toFormat))
    End Sub

    <Xunit.Fact>
    Public Sub ConvertDate_InvalidDateThrows()
        ' Month 13 cannot be parsed, so the conversion throws FormatException.
        Xunit.Assert.Throws(Of FormatException)(Function() Smart.Common.ClassLibrary.ConvertUtility.ConvertDate("2020/13/01", "yyyy/MM/dd", "yyyyMMdd"))
    End Sub

    <Xunit.Fact>
    Public Sub ConvertAge_CountsUpOnTheBirthday()
        ' Age goes up only on the birthday itself: the day before it gives 29, the birthday gives
        ' 30.
        Xunit.Assert.Equal(29, Smart.Common.ClassLibrary.ConvertUtility.ConvertAge(#4/2/1990#, #4/1/2020#))
        Xunit.Assert.Equal(30, Smart.Common.ClassLibrary.ConvertUtility.ConvertAge("19900401", "yyyyMMdd", #4/1/2020#))
    End Sub

    <Xunit.Fact>
    Public Sub GetByteLength_CountsFullWidthAsTwo_PadRightPadsToBytes()
        ' Full-width kanji count 2 bytes each, half-width katakana and ASCII 1 each: 2 × 2 + 3 + 2
        ' = 9.
        Xunit.Assert.Equal(9, Smart.Common.ClassLibrary.StringUtility.GetByteLength("山田ﾀﾛｳab"))
        ' Padding counts bytes, so the 4-byte "山田" gets two spaces to reach 6.
        Xunit.Assert.Equal("山田  ", Smart.Common.ClassLibrary.StringUtility.PadRight("山田", 6, " "c))
    End Sub

    <Xunit.Fact>
    Public Sub IsNarrow_TrueOnlyForHalfWidth()
        Xunit.Assert.True(Smart.Common.ClassLibrary.CheckUtility.IsNarrow("ﾔﾏﾀﾞ 1a"))
        Xunit.Assert.False(Smart.Common.ClassLibrary.CheckUtility.IsNarrow("ﾔﾏダ"))
    End Sub

    <Xunit.Fact>
    Public Sub FuriganaConvert_RaisesTypedKanaAsHalfWidthKatakana()
        Dim readings As New List(Of String)
        Using box As New System.Windows.Forms.TextBox()
            Dim converter As New Smart.Common.ClassLibrary.FuriganaConvert(box)
            ' Converted carries only the newly typed kana, as half-width katakana; the step that
            ' adds a kanji raises nothing, so two events arrive.
            AddHandler converter.Converted, Sub(sender, e) readings.Add(e.FuriganaString)
            box.Text = "やま"
            box.Text = "やま田"
            box.Text = "やま田だ"
        End Using
        Xunit.Assert.Equal({"ﾔﾏ", "ﾀﾞ"}, readings)
    End Sub

End Class
