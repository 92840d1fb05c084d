''' <summary>
''' 012 CheckLibrary の入力チェックを、画面が渡すのと同じコントロールで確かめる。
''' 失敗は InputItemCheckException (メッセージはツールチップか項目名から) になる。
''' </summary>
Public Class CheckLibraryTests

    ''' <summary>
    ''' One ToolTip is shared with the checker, which takes its refusal message from the tooltip
    ''' text set on each control.
    ''' </summary>
    Private ReadOnly m_tip As New ToolTip()
    Private ReadOnly m_check As New TellaNex.Common.CheckLibrary(m_tip)

    ''' <summary>チェックが通れば Nothing、通らなければそのメッセージ。</summary>
    Private Shared Function Refused(ByVal check As Action) As String
        ' Turns the exception into a return value so several checks fit in one test; exceptions of
        ' any other type still propagate.
        Try
            check()
            Return Nothing
        Catch ex As TellaNex.Common.Exceptions.InputItemCheckException
            Return ex.Message
        End Try
    End Function

    Private Function Box(ByVal text As String, Optional ByVal tip As String = "") As Smart.Common.ControlLibrary.TextBox
        Dim ctrl As New Smart.Common.ControlLibrary.TextBox With {.Text = text}
        ' Every box gets a tooltip, blank by default, because that text becomes the refusal
        ' message.
        m_tip.SetToolTip(ctrl, tip)
        Return ctrl
    End Function

    <Fact>
    Public Sub NotInput_BlankTextOrIncompleteMaskRefusedWithTheTooltip_AnyChildOfAGroupPasses()
        Dim blank As Smart.Common.ControlLibrary.TextBox = Box("  ", "必須項目です。氏名を入力してください")
        Dim ex = Assert.Throws(Of TellaNex.Common.Exceptions.InputItemCheckException)(Sub() m_check.CheckNotInput(blank))
        Assert.Equal("必須項目です。氏名を入力してください", ex.Message)
        ' ErrorControl is the very control that failed, which lets a screen move focus to it.
        Assert.Same(blank, ex.ErrorControl)
        Assert.Null(Refused(Sub() m_check.CheckNotInput(Box("山田"))))

        Dim zip As New Smart.Common.ControlLibrary.MaskedTextBox With {.Mask = "000-0000", .Text = "100"}
        ' A mask filled only partly, 100 in 000-0000, is refused; all seven digits pass.
        Assert.NotNull(Refused(Sub() m_check.CheckNotInput(zip)))
        zip.Text = "1000001"
        Assert.Null(Refused(Sub() m_check.CheckNotInput(zip)))

        Dim group As New Panel()
        group.Controls.AddRange({Box(""), Box("x")})
        ' For a container, one filled child is enough to pass.
        Assert.Null(Refused(Sub() m_check.CheckNotInput(group)))
    End Sub

    <Fact>
    Public Sub Lengths_AreShiftJisBytes()
        ' Lengths are counted in Shift-JIS bytes: four kanji make 8, which passes the limit of 8,
        ' and one more "a" makes 9, which is refused.
        Assert.Null(Refused(Sub() m_check.CheckLengthExceeds(Box("山田太郎"), 8)))
        Assert.Equal("氏名は4文字以下", Refused(Sub() m_check.CheckLengthExceeds(Box("山田太郎a", "氏名は4文字以下"), 8)))
        Assert.Null(Refused(Sub() m_check.CheckLengthNotEqual(Box("1000001"), 7)))
        ' CheckLengthNotEqual needs exactly the given length, so 6 digits against 7 are refused.
        Assert.NotNull(Refused(Sub() m_check.CheckLengthNotEqual(Box("100001"), 7)))
    End Sub

    <Fact>
    Public Sub Range_ToBeforeFromRefused_EqualPasses()
        ' A From value later than To is refused with a message built from the item name; equal
        ' values pass.
        Assert.Equal("生年月日の入力範囲が正しくありません", Refused(Sub() m_check.CheckGreater(Box("2020/01/02"), Box("2020/01/01"), "生年月日")))
        Assert.Null(Refused(Sub() m_check.CheckGreater(Box("2020/01/01"), Box("2020/01/01"), "生年月日")))
    End Sub

    <Fact>
    Public Sub DateAndNumber_FormatsRefused()
        ' Month 13 is refused, while the leap day passes.
        Assert.Equal("申請日の入力形式が正しくありません", Refused(Sub() m_check.CheckNotDate(Box("2020/13/01"), "申請日")))
        Assert.Null(Refused(Sub() m_check.CheckNotDate(Box("2020/02/29"), "申請日")))
        Assert.Equal("受付番号の入力形式が正しくありません", Refused(Sub() m_check.CheckNotNumeric(Box("12a"), "受付番号")))
        Assert.Null(Refused(Sub() m_check.CheckNotNumeric(Box("123"), "受付番号")))
    End Sub

    <Fact>
    Public Sub NoSelect_ComboWithoutSelectionOrGroupWithoutCheckedRadioRefused()
        Dim combo As New Smart.Common.ControlLibrary.ComboBox()
        combo.Items.AddRange({"男", "女"})
        m_tip.SetToolTip(combo, "性別を選択してください")
        Assert.Equal("性別を選択してください", Refused(Sub() m_check.CheckNoSelect(combo)))
        combo.SelectedIndex = 1
        Assert.Null(Refused(Sub() m_check.CheckNoSelect(combo)))

        Dim radio As New RadioButton()
        Dim flp As New FlowLayoutPanel()
        flp.Controls.AddRange({New RadioButton(), radio})
        ' A group passes only when one of its radio buttons is checked.
        Assert.NotNull(Refused(Sub() m_check.CheckNoSelect(flp)))
        radio.Checked = True
        Assert.Null(Refused(Sub() m_check.CheckNoSelect(flp)))
    End Sub

    <Fact>
    Public Sub GetCheckedTrueText_SkipsOtherChildren_EmptyWithNoneChecked()
        Dim flp As New FlowLayoutPanel()
        Dim radio As New RadioButton() With {.Text = "Female"}
        flp.Controls.AddRange({New Label(), New Smart.Common.ControlLibrary.RadioButton() With {.Text = "Male"}, radio})
        ' With no radio button checked the result is an empty string, not Nothing; the Label is
        ' skipped.
        Assert.Equal("", TellaNex.Common.Classes.GetCheckedTrueText(flp))
        radio.Checked = True
        Assert.Equal("Female", TellaNex.Common.Classes.GetCheckedTrueText(flp))
    End Sub

    <Fact>
    Public Sub NotExistsRow_EmptyListRefused()
        Dim list As New ListBox()
        ' The message is built from the item name when the list has no rows.
        Assert.Equal("学歴のデータが存在しません", Refused(Sub() m_check.CheckNotExistsRow(list, "学歴")))
        list.Items.Add("東京大学")
        Assert.Null(Refused(Sub() m_check.CheckNotExistsRow(list, "学歴")))
    End Sub

End Class
