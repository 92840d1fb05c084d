''' <summary>
''' 社員の仕事が載る B クラス (011) を、画面と同じ形のデータで代役の SQL Server に対して呼ぶ。
''' 行は ID 8000-8999 だけを作る。
''' </summary>
<Collection("Database")>
Public Class BusinessTests

    ''' <summary>
    ''' Asking for DatabaseFixture makes xUnit set up the shared "Database" collection before any
    ''' test here runs; the fixture itself is not kept.
    ''' </summary>
    Public Sub New(ByVal db As DatabaseFixture)
    End Sub

    ''' <summary>社員登録画面 (EmployeeInput.5/6) と同じく GetEmptyData に 1 行を置いた DataSet。</summary>
    Private Shared Function NewEmployee(ByVal id As Decimal, ByVal kana As String) As DataSet
        ' Starting from GetEmptyData gives every table the screen uses, so ExcuteData finds each
        ' child table by name even when only the employee and begin-work tables have rows.
        Dim ds As DataSet = New TellaNex.Business.dtEmployeeB().GetEmptyData()
        ' The employee number is "E" plus the ID, so 8001 becomes "E8001", which the search tests
        ' use for their number range; the photo array runs from index 0 to 9999, giving the 10000
        ' bytes the read-back checks.
        AddRow(ds.Tables("dtEmployee"), id, "EmployeeNO", "E" & id.ToString(), "FamilyNameKana", kana, "FirstNameKana", "タロウ", "Birthday", "19900401",
               "Prefecture", "東京都", "City", "千代田区", "Photo", New Byte(9999) {})
        ' Every employee built here also gets one begin-work history row, which the first test
        ' reads back by its Timing.
        AddRow(ds.Tables("dtBeginWorkHistory"), id, "BeginWorkHistoryID", 1, "Timing", "20200401", "BeginWorkHistoryClass", "1")
        Return ds
    End Function

    ''' <summary>
    ''' Pairs alternate column name and value, so an odd count makes pairs(i + 1) run past the array
    ''' on the last step.
    ''' </summary>
    Private Shared Sub AddRow(ByVal dt As DataTable, ByVal employeeID As Decimal, ParamArray ByVal pairs As Object())
        Dim row As DataRow = dt.NewRow
        row("EmployeeID") = employeeID
        ' RowState is set before the pairs are applied, so a pair that names RowState overrides
        ' "Added"; the failure case below relies on this.
        If dt.Columns.Contains("RowState") Then row("RowState") = "Added"
        For i As Integer = 0 To pairs.Length - 1 Step 2
            row(CStr(pairs(i))) = pairs(i + 1)
        Next
        dt.Rows.Add(row)
    End Sub

    <Fact>
    Public Sub Employee_ExcuteDataSavesRowAndHistoriesInOneTransaction()
        Dim b As New TellaNex.Business.dtEmployeeB()
        Dim ds As DataSet = NewEmployee(8001D, "ヤマダ")
        ' Children in the school, company and qualification tables ride in the same DataSet, so a
        ' single ExcuteData call must write them all.
        AddRow(ds.Tables("dtEmployeeSchoolHistory"), 8001D, "SchoolHistoryID", 1, "Timing", "201203", "SchoolName", "東京大学", "SchoolHistoryClass", "1")
        AddRow(ds.Tables("dtEmployeeCompanyHistory"), 8001D, "CompanyHistoryID", 1, "Timing", "201204", "CompanyName", "前職株式会社", "CompanyHistoryClass", "1")
        AddRow(ds.Tables("dtEmployeeQualification"), 8001D, "QualificationID", 8001, "Timing", "201501")
        b.ExcuteData(ds)

        Dim read As DataSet = b.GetNowData(8001D)
        Assert.Equal("ヤマダ", read.Tables("dtEmployee").Rows(0)("FamilyNameKana"))
        ' A length of 10000 on read-back shows the whole byte array was stored, not truncated.
        Assert.Equal(10000, DirectCast(read.Tables("dtEmployee").Rows(0)("Photo"), Byte()).Length)
        Assert.Equal("東京大学", read.Tables("dtEmployeeSchoolHistory").Rows(0)("SchoolName"))
        Assert.Equal("前職株式会社", read.Tables("dtEmployeeCompanyHistory").Rows(0)("CompanyName"))
        Assert.Equal("201501", read.Tables("dtEmployeeQualification").Rows(0)("Timing"))
        Assert.Equal("20200401", read.Tables("dtBeginWorkHistory").Rows(0)("Timing"))

        ' 子の 1 行が失敗すると社員の行も残らない
        ds = NewEmployee(8002D, "ヤマダ")
        ' Overriding RowState with a value that is not a valid state makes this company-history
        ' row the one that fails inside ExcuteData.
        AddRow(ds.Tables("dtEmployeeCompanyHistory"), 8002D, "CompanyHistoryID", 1, "CompanyName", "x", "RowState", "壊れた状態")
        Assert.ThrowsAny(Of Exception)(Sub() b.ExcuteData(ds))
        ' An empty dtEmployee for 8002 shows the employee row written in the same call did not
        ' survive the child's failure.
        Assert.Equal(0, b.GetNowData(8002D).Tables("dtEmployee").Rows.Count)
    End Sub

    <Fact>
    Public Sub Employee_PreviousAndNextSkipGaps_LastIsMax_NoneAfterLast()
        Dim b As New TellaNex.Business.dtEmployeeB()
        ' 8102 is never created, so moving from 8101 must skip the gap to reach 8103.
        For Each id As Decimal In {8101D, 8103D}
            Dim ds As DataSet = NewEmployee(id, "ナビ")
            AddRow(ds.Tables("dtEmployeeSchoolHistory"), id, "SchoolHistoryID", 1, "Timing", "201203", "SchoolName", "学校" & id.ToString(), "SchoolHistoryClass", "1")
            b.ExcuteData(ds)
        Next
        Dim nextData As DataSet = b.GetNextData(8101D)
        Assert.Equal(8103D, CDec(nextData.Tables("dtEmployee").Rows(0)("EmployeeID")))
        ' The school name 学校8103 proves the child tables are loaded for the moved-to ID, not for
        ' the starting one.
        Assert.Equal("学校8103", nextData.Tables("dtEmployeeSchoolHistory").Rows(0)("SchoolName"))
        Assert.Equal(8101D, CDec(b.GetPreviousData(8103D).Tables("dtEmployee").Rows(0)("EmployeeID")))
        ' The last record is compared with GetMaxID rather than 8103, because other tests in this
        ' collection save higher IDs such as 8301.
        Assert.Equal(b.GetMaxID(), CDec(b.GetLastData().Tables("dtEmployee").Rows(0)("EmployeeID")))
        ' Asking for the record after the maximum gives an empty dtEmployee table instead of
        ' wrapping around or throwing.
        Assert.Equal(0, b.GetNextData(b.GetMaxID()).Tables("dtEmployee").Rows.Count)
    End Sub

    <Fact>
    Public Sub Employee_SearchFiltersByKanaNumberRangeAndCurrentSection()
        Dim b As New TellaNex.Business.dtEmployeeB()
        For Each id As Decimal In {8201D, 8202D}
            ' Both kana share the prefix ケンサク, so a search on it finds both, and the longer ケンサクイ
            ' separates them.
            b.ExcuteData(NewEmployee(id, If(id = 8201D, "ケンサクイチ", "ケンサクニ")))
        Next
        Dim sections As New TellaNex.Business.dtSectionHistoryB()
        Dim history As DataTable = sections.GetTableSchema()
        history.Columns.Add("RowState")
        ' Only 8201 gets a section history (section 0, named 本部 in the seed data), so only it can
        ' match a section filter.
        AddRow(history, 8201D, "SectionID", 0, "StartDate", "20200401", "EndDate", "99991231")
        sections.UpdateSectionHistoryInfo(8201D, history)

        ' Dates are left wide open and every other filter is "%", so only the number range, kana
        ' and section vary; an empty section text still returns 8202, which has no section
        ' history.
        Dim search = Function(noFrom As String, noTo As String, kana As String, section As String) _
            b.SearchEmployeeInfo(noFrom, noTo, "00010101", "99991231", "00010101", "99991231", TellaNex.Common.Classes.FormatLIKEString(kana), "%", "%", "%", "%", "%",
                                 TellaNex.Common.Classes.FormatLIKEString(section), "%").Rows.Cast(Of DataRow)().Select(Function(r) CDec(r("EmployeeID"))).ToArray()
        Assert.Equal({8201D, 8202D}, search("", "", "ケンサク", ""))
        ' E8202 to E8299 is a range on the employee-number string, so E8201 falls just below it.
        Assert.Equal({8202D}, search("E8202", "E8299", "ケンサク", ""))
        Assert.Equal({8201D}, search("", "", "ケンサクイ", ""))
        Assert.Equal({8201D}, search("", "", "ケンサク", "本部"))
        ' With every filter wide open, SectionName1 for E8201 is filled from its current section
        ' history.
        Assert.Equal("本部", b.SearchEmployeeInfo("E8201", "E8201", "00010101", "99991231", "00010101", "99991231", "%", "%", "%", "%", "%", "%", "%", "%").Rows(0)("SectionName1"))
    End Sub

    <Fact>
    Public Sub TransferApplication_ExcuteSaves_SearchFilters_DecisionWritesHistoryInSameTransaction()
        ' The applicant must exist first, because the search below filters applications by
        ' employee number E8301.
        Call New TellaNex.Business.dtEmployeeB().ExcuteData(NewEmployee(8301D, "イドウ"))
        Dim b As New TellaNex.Business.dtTransferApplicationB()
        Dim dt As DataTable = b.GetEmptyTransferData()
        Dim row As DataRow = dt.NewRow
        ' Every value is a string and is converted to the column's type when assigned; an empty
        ' TransferDecisionClass matches the "" decision filter but not "1".
        For Each pair As String() In {New String() {"TransferApplicationID", "8301"}, New String() {"TransferApplicationDate", "20240401"}, New String() {"ApplicationID", "1"},
                                      New String() {"TransferID", "8301"}, New String() {"SectionID", "0"}, New String() {"PostID", "0"}, New String() {"StartDate", "20240501"},
                                      New String() {"TransferDecisionClass", ""}, New String() {"RowState", "Added"}}
            row(pair(0)) = pair(1)
        Next
        dt.Rows.Add(row)
        ' Excute returns the count of rows written, here the single added application.
        Assert.Equal(1, b.Excute(dt))

        Dim search = Function(dateFrom As String, decision As String) b.SearchApplicationInfo("E8301", "E8301", dateFrom, "99991231", "00010101", "99991231", decision)
        Dim found As DataTable = search("20240401", "")
        Assert.Equal("20240501", found.Rows(0)("StartDate"))
        Assert.Equal("本部", found.Rows(0)("SectionName1"))
        Assert.Equal("社員", found.Rows(0)("PostName"))
        ' Moving the lower date bound one day past the application date drops the row, so that
        ' bound is inclusive and applies to the application date, not the start date.
        Assert.Equal(0, search("20240402", "").Rows.Count)
        Assert.Equal(0, search("00010101", "1").Rows.Count)

        ' 異動決定: 申請の更新と所属履歴の追加を一つのトランザクションで
        row("TransferDecisionClass") = "1"
        ' The same row, switched to Modified, carries the decision for the application ID already
        ' saved.
        row("RowState") = "Modified"
        Dim history As DataTable = New TellaNex.Business.dtSectionHistoryB().GetTableSchema()
        history.Columns.Add("RowState")
        AddRow(history, 8301D, "SectionID", 0, "StartDate", "20240501", "EndDate", "99991231")
        Dim ds As New DataSet
        ' Merge copies each table into the DataSet under its own name, which is how the
        ' application and the new history travel together in one call.
        ds.Merge(dt)
        ds.Merge(history)
        ' The 2 counts the application update plus the one section-history row.
        Assert.Equal(2, b.ExcuteTransferData(ds))
        Assert.Equal(1, search("00010101", "1").Rows.Count)
        Assert.Equal(1, New TellaNex.Business.dtSectionHistoryB().GetList(8301D).Rows.Count)
    End Sub

    <Fact>
    Public Sub SectionAndPostHistory_UpdateReplacesTheEmployeesRows()
        Dim sections As New TellaNex.Business.dtSectionHistoryB()
        Dim posts As New TellaNex.Business.dtPostHistoryB()
        ' Sending 2, then 1, then 0 rows for the same employee shows that each update replaces the
        ' stored rows: the count read back equals the count just sent, down to zero.
        For Each count As Integer In {2, 1, 0}
            Dim s As DataTable = sections.GetTableSchema()
            Dim p As DataTable = posts.GetTableSchema()
            s.Columns.Add("RowState")
            p.Columns.Add("RowState")
            For i As Integer = 1 To count
                ' i & "0000101" builds yyyyMMdd strings such as 10000101 and 20000101, so each row
                ' covers a different period.
                AddRow(s, 8401D, "SectionID", 0, "StartDate", i & "0000101", "EndDate", i & "0001231")
                AddRow(p, 8401D, "PostID", i, "StartDate", i & "0000101", "EndDate", i & "0001231")
            Next
            sections.UpdateSectionHistoryInfo(8401D, s)
            posts.UpdatePostHistoryInfo(8401D, p)
            Assert.Equal(count, sections.GetList(8401D).Rows.Count)
            Assert.Equal(count, posts.GetList(8401D).Rows.Count)
        Next
    End Sub

    <Fact>
    Public Sub Section_IsSameValueFindsOnlyAllFiveNamesTogether()
        Dim b As New TellaNex.Business.mtSectionB()
        ' True only when all five name parts together match an existing section; changing just the
        ' second part to a name that is not seeded gives False.
        Assert.True(b.IsSameValue("本部", "", "", "", ""))
        Assert.False(b.IsSameValue("本部", "営業部8000", "", "", ""))
    End Sub

    <Fact>
    Public Sub EnvironmentAndOperatorReads_FindSeededRows_NothingOtherwise()
        Dim environment As New TellaNex.Business.mtEnvironmentB()
        ' ID 20 comes from the seed data; an unknown ID returns Nothing rather than an empty row.
        Assert.Equal("お知らせ", environment.GetAccountInfo(20D)("EnvironmentItem"))
        Assert.Null(environment.GetAccountInfo(8999D))
        Dim operators As New TellaNex.Business.mtOperatorB()
        ' The operator row is returned only when both the account and the password match; a wrong
        ' password gives Nothing.
        Dim admin As DataRow = operators.GetAccountInfo("administrator", "smart")
        Assert.Equal(1D, CDec(admin("OperatorID")))
        Assert.Equal("9", admin("Authority"))
        Assert.Null(operators.GetAccountInfo("administrator", "wrong"))
    End Sub

End Class
