''' <summary>
''' 異動申請 (J22-J24) と異動決定 (J31-J32) を、メニューが開くのと同じ形で画面を表示し、ボタンを押して確かめる。
''' 使う行はすべて 3000 番台: 社員 3001 (申請者) と 3002-3007 (対象。部署 3001 営業部第一課・主任 20200401～),
''' 部署 3001-3002, 異動申請 3001-3021 (申請日 20250101, 適用開始日 20250401)。
''' </summary>
<Collection("Database")>
Public Class TransferTests

    ''' <summary>
    ''' Shared across instances: xUnit builds a new class instance for each test, so seeding runs
    ''' only in the first constructor and its rows stay for the later tests.
    ''' </summary>
    Private Shared s_seeded As Boolean

    Public Sub New(ByVal db As DatabaseFixture)
        If s_seeded Then Return
        s_seeded = True
        ' Two sections: 3001 with two name parts, and 3002 with only the first.
        For Each s As Object() In {New Object() {3001D, "営業部", "第一課"}, New Object() {3002D, "開発部", ""}}
            Put(New TellaNex.Business.mtSectionB(), "SectionID", s(0), "SectionName1", s(1), "SectionName2", s(2), "SectionName3", "", "SectionName4", "", "SectionName5", "")
        Next
        ' Employees 3001 to 3007 get number "T" & id (T3001 to T3007) and a work-start history.
        ' Each also gets open section 3001 and post 11 periods running from 20200401 to 99991231.
        For id As Decimal = 3001D To 3007D
            Put(New TellaNex.Business.dtEmployeeB(), "EmployeeID", id, "EmployeeNO", "T" & id, "EmploymentClassID", 1D, "FamilyName", "異動", "FirstName", CStr(id),
                "FamilyNameKana", "イドウ", "FirstNameKana", "", "Sex", "1", "Birthday", "19900101", "Prefecture", "大阪府", "City", "北区")
            Put(New TellaNex.Business.dtBeginWorkHistoryB(), "EmployeeID", id, "BeginWorkHistoryID", 1D, "BeginWorkHistoryClass", "1", "Timing", "20200401")
            Put(New TellaNex.Business.dtSectionHistoryB(), "EmployeeID", id, "SectionID", 3001D, "StartDate", "20200401", "EndDate", "99991231")
            Put(New TellaNex.Business.dtPostHistoryB(), "EmployeeID", id, "PostID", 11D, "StartDate", "20200401", "EndDate", "99991231")
        Next
        ' 申請 ID, 対象社員, 異動先部署 (3999 は存在しない部署), 役職 (8 課長, 9 係長), 決定区分
        For Each a As Object() In {New Object() {3001D, 3002D, 3002D, 8D, ""}, New Object() {3002D, 3003D, 3999D, 8D, "1"},
                                   New Object() {3003D, 3005D, 3002D, 8D, ""}, New Object() {3010D, 3006D, 3002D, 8D, ""},
                                   New Object() {3020D, 3007D, 3002D, 8D, ""}, New Object() {3021D, 3007D, 3002D, 9D, "2"}}
            ' Decision class "" leaves an application undecided. In this file, "1" is what
            ' deciding stores and what the application form shows as 審査完了, and "2" is listed as
            ' 見送り.
            Put(New TellaNex.Business.dtTransferApplicationB(), "TransferApplicationID", a(0), "TransferApplicationDate", "20250101", "ApplicationID", 3001D,
                "TransferID", a(1), "SectionID", a(2), "PostID", a(3), "StartDate", "20250401", "TransferDecisionClass", a(4))
        Next
    End Sub

    ''' <summary>
    ''' Takes the row from the business object's own schema, so column types match the table. It
    ''' sets only the named columns, then inserts through the same late-bound object.
    ''' </summary>
    Private Shared Sub Put(ByVal business As Object, ByVal ParamArray pairs() As Object)
        Dim table As DataTable = business.GetTableSchema()
        Dim row As DataRow = table.NewRow()
        For i As Integer = 0 To pairs.Length - 1 Step 2
            row(CStr(pairs(i))) = pairs(i + 1)
        Next
        table.Rows.Add(row)
        business.Insert(row)
    End Sub

    ''' <summary>
    ''' Both screens get the fixture login and "メニュー" as their caller, in the same form the menu
    ''' opens them with.
    ''' </summary>
    Private Shared Function NewApplicationForm() As Form
        Return New TellaNex.Personal.Employee.TransferApplication(DatabaseFixture.LoginInfo, "メニュー")
    End Function

    Private Shared Function NewDecisionForm() As Form
        Return New TellaNex.Personal.Employee.TransferDecision(DatabaseFixture.LoginInfo, "メニュー")
    End Function

    ''' <summary>F6 前へ を押して、指定の申請まで戻る。</summary>
    Private Shared Sub Back(ByVal form As Form, ByVal id As Decimal)
        ' Presses F6 until the shown ID is at or below id, capped at 100 presses. The final assert
        ' fails if the browse skipped past id, for example landing on 3001 when 3002 was wanted.
        For i As Integer = 1 To 100
            If CDec(Ctl(form, "lblTransferApplicationID").Text) <= id Then Exit For
            Press(form, "btnF6")
        Next
        Assert.Equal(id.ToString(), Ctl(form, "lblTransferApplicationID").Text)
    End Sub

    Private Shared Function Texts(ByVal form As Form, ByVal ParamArray names() As String) As String()
        Return names.Select(Function(n) Ctl(form, n).Text).ToArray()
    End Function

    Private Shared Function StoredApplication(ByVal id As Decimal) As DataRow
        ' Reads every application and filters in memory. It returns Nothing once the ID is gone,
        ' which the deletion test relies on.
        Return New TellaNex.Business.dtTransferApplicationB().Select().Select("TransferApplicationID = " & id).FirstOrDefault()
    End Function

    ''' <summary>社員の履歴を「ID 開始-終了」で開始順に並べる。</summary>
    Private Shared Function History(ByVal business As Object, ByVal idColumn As String, ByVal employeeID As Decimal) As String()
        ' Filters by employee and sorts on StartDate, where yyyyMMdd strings sort in date order.
        ' Each entry is formatted like "3001 20200401-20250331".
        Return CType(business.Select(), DataTable).Select("EmployeeID = " & employeeID, "StartDate").
            Select(Function(r) String.Format("{0} {1}-{2}", r(idColumn), r("StartDate"), r("EndDate"))).ToArray()
    End Function

    <Fact>
    Public Sub J22_TransferApplication_BrowsesBackAndForth_CopiesAndClears()
        Using answer As New DialogAnswerer(), form As Form = NewApplicationForm()
            form.Show()
            ' Application 3001 is undecided: target T3002 currently in section 3001 as post 11,
            ' moving to 開発部 as 課長 from 20250401.
            Back(form, 3001D)
            Assert.Equal({"審査中", "T3002", "営業部第一課", "主任", "開発部", "課長", "2025/04/01"},
                         Texts(form, "lblTransferDecisionMode", "txtTransferNo", "lblTransferFromSection", "lblTransferFromPost", "txtTransferToSection", "txtTransferToPost", "txtApplicationBeginningDay"))
            ' 3002 は異動先の部署が見つからない: 前の申請の異動先は残らず、異動元は消えない
            Press(form, "btnF7")
            ' F7 moves to 3002, which is decided and points at section 3999, which does not exist.
            ' The destination fields must therefore be blank instead of keeping 3001's values.
            Assert.Equal({"3002", "審査完了", "T3003", "営業部第一課", "主任", "", ""},
                         Texts(form, "lblTransferApplicationID", "lblTransferDecisionMode", "txtTransferNo", "lblTransferFromSection", "lblTransferFromPost", "txtTransferToSection", "txtTransferToPost"))
            Press(form, "btnF2")
            ' F2 starts a new application numbered one past the stored maximum and dated today,
            ' keeping target T3003.
            Dim nextID As Decimal = New TellaNex.Business.dtTransferApplicationB().GetMaxTransferApplicationID() + 1D
            Assert.Equal({nextID.ToString(), "申請中", Date.Today.ToString("yyyy/MM/dd"), "T3003"},
                         Texts(form, "lblTransferApplicationID", "lblTransferDecisionMode", "txtTransferApplicationDate", "txtTransferNo"))
            ' F9 clears the entry. F6 then F3 must come back to a blank new application with the
            ' same number, without raising any dialog.
            Press(form, "btnF9")
            Assert.Equal({"", ""}, Texts(form, "txtTransferNo", "txtTransferToSection"))
            Press(form, "btnF6")
            Press(form, "btnF3")
            Assert.Equal({nextID.ToString(), "申請中", ""}, Texts(form, "lblTransferApplicationID", "lblTransferDecisionMode", "txtTransferNo"))
            Assert.Empty(answer.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub J23_TransferApplication_RefusesEmptyDate_ThenFilesWithSearchedEmployeeSectionAndPost()
        ' Answers for the three searches in the order they open: employee number, section name and
        ' post name. Each modal search screen dequeues one.
        Dim picks As New Queue(Of String)({"T3004", "開発部", "課長"})
        Dim pick As Action(Of Form) =
            Sub(f)
                Dim what As String = picks.Dequeue()
                ' On the employee list, the number range is set to one value, the first result is
                ' ticked and F12 confirms. Any other search screen is a master list, picked by its
                ' text through the first context-menu item.
                If TypeOf f Is TellaNex.Personal.Employee.EmployeeList Then
                    Ctl(f, "txtEmployeeNoFrom").Text = what
                    Ctl(f, "txtEmployeeNoTo").Text = what
                    Press(f, "btnF5")
                    Ctl(Of DataGridView)(f, "dgvEmployeeListInfo").Rows(0).Cells(0).Value = True
                    Press(f, "btnF12")
                Else
                    Dim list As ListBox = Ctl(Of ListBox)(f, "lstMasterData")
                    list.SelectedIndex = list.Items.IndexOf(what)
                    list.ContextMenuStrip.Items(0).PerformClick()
                End If
            End Sub
        Using answer As New DialogAnswerer(pick), form As Form = NewApplicationForm()
            form.Show()
            Press(form, "btnF3")
            ' F3 opens a new application; its ID is kept so the stored row can be found
            ' afterwards.
            Dim id As Decimal = CDec(Ctl(form, "lblTransferApplicationID").Text)
            Ctl(form, "txtApplicationNo").Text = "T3001"
            ' Setting ActiveControl makes F5 search for the target employee rather than for
            ' another field.
            form.ActiveControl = Ctl(form, "txtTransferNo")      ' 番号を入れて次の欄へ
            Press(form, "btnF5")                                 ' 対象社員の欄から社員検索
            Press(form, "btnSectionSearch")
            Press(form, "btnPostSearch")
            Ctl(form, "txtApplicationBeginningDay").Text = "2025/06/01"
            ' A blank application date must be refused with the format message; the valid date
            ' then saves with "完了しました".
            Ctl(form, "txtTransferApplicationDate").Text = ""
            Press(form, "btnF12")
            Ctl(form, "txtTransferApplicationDate").Text = "2025/05/01"
            Press(form, "btnF12")
            Assert.Equal({"必須項目です。申請日は""yyyy/MM/dd""形式で入力してください", "完了しました"}, answer.Messages)
            Assert.Equal({id.ToString(), "審査中", "T3004", "開発部", "課長"},
                         Texts(form, "lblTransferApplicationID", "lblTransferDecisionMode", "txtTransferNo", "txtTransferToSection", "txtTransferToPost"))
            Dim row As DataRow = StoredApplication(id)
            ' The row is stored with dates as yyyyMMdd, applicant 3001, target 3004, section 3002,
            ' post 8 and a blank decision.
            Assert.Equal({"20250501", "3001", "3004", "3002", "8", "20250601", ""},
                         {"TransferApplicationDate", "ApplicationID", "TransferID", "SectionID", "PostID", "StartDate", "TransferDecisionClass"}.Select(Function(c) row(c).ToString()).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub J24_TransferApplication_DeletesUndecidedApplication_AndShowsTheNext()
        Using answer As New DialogAnswerer(), form As Form = NewApplicationForm()
            form.Show()
            ' 3003 is undecided, so F8 deletes it after the confirmation, and the form moves on to
            ' 3010, the next stored ID.
            Back(form, 3003D)
            Press(form, "btnF8")
            Assert.Equal({"削除しますか？"}, answer.Messages)
            Assert.Null(StoredApplication(3003D))
            Assert.Equal("3010", Ctl(form, "lblTransferApplicationID").Text)
        End Using
    End Sub

    <Fact>
    Public Sub DecidedApplication_CannotBeChangedOrDeleted()
        Using answer As New DialogAnswerer(), form As Form = NewApplicationForm()
            form.Show()
            ' 3002 is decided, so F12 and F8 are both refused, and its stored decision stays "1".
            Back(form, 3002D)
            Press(form, "btnF12")
            Press(form, "btnF8")
            Assert.Equal({"審査は完了しているため登録できません", "審査は完了しているため削除できません"}, answer.Messages)
            Assert.Equal("1", StoredApplication(3002D)("TransferDecisionClass").ToString())
        End Using
    End Sub

    <Fact>
    Public Sub J31_TransferDecision_RefusesReversedRange_ThenFiltersByEmployeeAndDecision()
        Using answer As New DialogAnswerer(), form As Form = NewDecisionForm()
            form.Show()
            Dim decision As ComboBox = Ctl(Of ComboBox)(form, "cboDecisionClass")
            ' The combo lists a blank entry and then the three decision names.
            Assert.Equal({"", "決定", "見送り", "破棄"}, decision.Items.Cast(Of String)().ToArray())
            ' A From date after the To date must be refused when F5 is pressed.
            Ctl(form, "txtStartDateFrom").Text = "2021/01/01"
            Ctl(form, "txtStartDateTo").Text = "2020/01/01"
            Press(form, "btnF5")
            Assert.Equal({"適用開始日の入力範囲が正しくありません"}, answer.Messages)
            Ctl(form, "txtStartDateFrom").Text = "2020/01/01"
            Ctl(form, "txtEmployeeNoFrom").Text = "T3007"
            Ctl(form, "txtEmployeeNoTo").Text = "T3007"
            Ctl(form, "txtStartDateTo").Text = "2025/12/31"
            Press(form, "btnF5")
            ' T3007 has applications 3020 and 3021, so the search shows "2 件". Filtering on 見送り
            ' leaves 3021, whose post 9 is shown as 係長.
            Assert.Equal("2 件", Ctl(form, "lblSearchResult").Text)
            decision.SelectedItem = "見送り"
            Press(form, "btnF5")
            Dim grid As DataGridView = Ctl(Of DataGridView)(form, "dgvTransferApplicationInfo")
            Assert.Equal({"見送り", "T3007", "開発部", "係長", "2025/04/01"},
                         {"DecisionClass", "EmployeeNo", "SectionName", "PostName", "StartDate"}.Select(Function(c) grid.Rows(0).Cells(c).Value.ToString()).ToArray())
            ' 決定済みの行は灰色で、承認を変えられない
            Assert.Equal(Color.LightGray, grid.Rows(0).Cells(0).Style.BackColor)
            ' The decided row's cell must refuse editing: BeginEdit returns False, and no message
            ' is added beyond the range error above.
            grid.CurrentCell = grid.Rows(0).Cells(0)
            Assert.False(grid.BeginEdit(True))
            Assert.Single(answer.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub J32_TransferDecision_Decide_ClosesLastPeriodTheDayBefore_AndOpensTheNewOne()
        Using answer As New DialogAnswerer(), form As Form = NewDecisionForm()
            form.Show()
            ' The first F12 runs with nothing listed and must raise the no-data message.
            ' Application 3010, the only one for T3006, is then decided.
            Press(form, "btnF12")
            Ctl(form, "txtEmployeeNoFrom").Text = "T3006"
            Ctl(form, "txtEmployeeNoTo").Text = "T3006"
            Press(form, "btnF5")
            Dim grid As DataGridView = Ctl(Of DataGridView)(form, "dgvTransferApplicationInfo")
            grid.CurrentCell = grid.Rows(0).Cells(0)
            ' BeginEdit exposes the grid's combo editor, and choosing 決定 there marks the row for
            ' decision.
            grid.BeginEdit(True)
            Dim choice As ComboBox = CType(grid.EditingControl, ComboBox)
            choice.SelectedIndex = choice.FindStringExact("決定")
            Press(form, "btnF12")
            Assert.Equal({"異動申請のデータが存在しません", "完了しました"}, answer.Messages)
            Assert.Equal("1", StoredApplication(3010D)("TransferDecisionClass").ToString())
            ' Deciding closes both open periods on 20250331, the day before the start date
            ' 20250401. It opens section 3002 and post 8 from 20250401 to 99991231.
            Assert.Equal({"3001 20200401-20250331", "3002 20250401-99991231"}, History(New TellaNex.Business.dtSectionHistoryB(), "SectionID", 3006D))
            Assert.Equal({"11 20200401-20250331", "8 20250401-99991231"}, History(New TellaNex.Business.dtPostHistoryB(), "PostID", 3006D))
            Assert.Equal("決定", grid.Rows(0).Cells(0).Value)   ' F12 は検索し直し、決定済みとして表示する
        End Using
    End Sub

End Class
