''' <summary>
''' 採用側のライブラリ呼び出し (L1, L2)。開く画面はないので、採用画面が渡すもの (RowState 列つきの表) を
''' B クラスへ渡す。番号は 6000 番台 (応募者・受験者・採用試験・説明会)。
''' </summary>
<Collection("Database")>
Public Class RecruitmentTests

    ''' <summary>
    ''' There is no seeding here; each test writes its own 6000-range rows through the helpers.
    ''' </summary>
    Public Sub New(ByVal db As DatabaseFixture)
    End Sub

    ''' <summary>画面が新規行にするように、RowState "Added" の行を足す。</summary>
    Private Shared Sub AddRow(ByVal table As DataTable, ParamArray values() As Object)
        ' Any table passed in must already have a RowState column, because it is always set to
        ' "Added" after the pairs.
        Dim row As DataRow = table.NewRow()
        For i As Integer = 0 To values.Length - 1 Step 2
            row(CStr(values(i))) = values(i + 1)
        Next
        row("RowState") = "Added"
        table.Rows.Add(row)
    End Sub

    Private Shared Function Column(ByVal table As DataTable, ByVal name As String) As String()
        ' ToString turns DBNull into "" and a Decimal such as 6001D into "6001".
        Return table.Rows.Cast(Of DataRow).Select(Function(r) r(name).ToString()).ToArray()
    End Function

    Private Shared Function NewQualification(ByVal name As String) As Decimal
        Dim id As Decimal
        ' id receives the new master ID through Insert's second argument. Each call adds a new
        ' qualification master row.
        Call New TellaNex.Business.mtQualificationB().Insert(name, id)
        Return id
    End Function

    ''' <summary>
    ''' briefingID 0 leaves the applicant unattached in L1. L2 passes 6002 to link the applicant to
    ''' a briefing saved just before.
    ''' </summary>
    Private Shared Sub SaveApplicant(ByVal no As Decimal, ByVal briefingID As Decimal, ByVal qualificationID As Decimal)
        Dim ds As DataSet = New TellaNex.Business.dtApplicantB().GetEmptyApplicantData()
        ' The kana "おうぼ" and the city "港区" are what L1's "%おう%" and "%港区%" patterns match.
        AddRow(ds.Tables("dtApplicant"), "ApplicantNO", no, "EntryClass", "1", "EntryDate", "20240401", "EntryOperatorID", 1D, "FamilyName", "応募", "FirstName", "太郎",
               "FamilyNameKana", "おうぼ", "FirstNameKana", "たろう", "Birthday", "20010203", "Prefecture", "東京都", "City", "港区", "BriefingID", briefingID)
        AddRow(ds.Tables("dtApplicantQualification"), "ApplicantNO", no, "QualificationID", qualificationID, "Timing", "202303")
        Call New TellaNex.Business.dtApplicantB().ExcuteApplicantData(ds)
    End Sub

    Private Shared Sub SaveBriefing(ByVal id As Decimal)
        Dim dt As DataTable = New TellaNex.Business.dtBriefingB().GetEmptyBriefingData()
        ' The date 20990101 keeps this briefing in the list from 20240101 but not in the list from
        ' 20990102. Time "1300" is shown in L2 as "13:00".
        AddRow(dt, "BriefingID", id, "BriefingName", "会社説明会" & id, "BriefingDate", "20990101", "BriefingTime", "1300", "BriefingSite", "本社",
               "ZipCode", "1000001", "Prefecture", "東京都", "City", "千代田区", "AddressNO", "3-3", "AddressOther", "")
        Call New TellaNex.Business.dtBriefingB().ExcuteBriefingData(dt)
    End Sub

    ''' <summary>受験者を現住所・連絡先、学歴、職歴、資格つきで登録する。</summary>
    Private Shared Sub SaveExaminee(ByVal no As Decimal)
        Dim b As New TellaNex.Business.dtExamineeB()
        Dim ds As DataSet = b.GetEmptyExamineeData()
        AddRow(ds.Tables("dtExaminee"), "ExamineeNO", no, "EntryDate", "20240401", "FamilyName", "受験", "FirstName", "花子",
               "FamilyNameKana", "じゅけん", "FirstNameKana", "はなこ", "Sex", "2", "Birthday", "20000101", "EmployCheck", "0")
        AddRow(ds.Tables("dtExamineeAddress"), "ExamineeNO", no, "AddressClass", 1D, "ZipCode", "1000001", "Prefecture", "東京都", "City", "千代田区", "AddressNO", "1-1")
        ' The second address (class 2) has only empty strings, yet it still comes back, giving
        ' {"1", "2"} in the read-back.
        AddRow(ds.Tables("dtExamineeAddress"), "ExamineeNO", no, "AddressClass", 2D, "ZipCode", "", "Prefecture", "", "City", "", "AddressNO", "")
        AddRow(ds.Tables("dtExamineeSchoolHistory"), "ExamineeNO", no, "SchoolHistoryID", 1D, "SchoolName", "第一高校", "Timing", "201803", "SchoolHistoryClass", "2")
        AddRow(ds.Tables("dtExamineeCompanyHistory"), "ExamineeNO", no, "CompanyHistoryID", 1D, "CompanyName", "前職株式会社", "Timing", "202204", "CompanyHistoryClass", "1")
        ' Each examinee gets a new qualification named after its number, so a read-back can expect
        ' exactly "受験者資格" & no.
        AddRow(ds.Tables("dtExamineeQualification"), "ExamineeNO", no, "QualificationID", NewQualification("受験者資格" & no), "Timing", "202001")
        b.ExcuteExamineeData(ds)
    End Sub

    ''' <summary>採用試験を実施試験つきで登録し、{受験者, 試験, 点数, 合否} ごとに採点を記録する。</summary>
    Private Shared Sub SaveEmployTest(ByVal id As Decimal, ByVal testDate As String, ByVal testIDs() As Decimal, ByVal scores(,) As Object)
        ' The test header and one enforcement row per test ID are saved in one call. Scores are
        ' saved in a second step through a different business class.
        Dim ds As DataSet = New TellaNex.Business.dtEmployTestB().GetEmptyEmployTestData()
        AddRow(ds.Tables("dtEmployTest"), "EmployTestID", id, "EmployTestName", "採用試験" & id, "EmployTestDate", testDate, "EmployTestTime", "0930",
               "EmployTestSite", "本社", "ZipCode", "1000001", "Prefecture", "東京都", "City", "千代田区", "AddressNO", "2-2", "AddressOther", "", "Transportation", "徒歩")
        For Each testID As Decimal In testIDs
            AddRow(ds.Tables("dtEnforcementTest"), "EmployTestID", id, "TestID", testID)
        Next
        Call New TellaNex.Business.dtEmployTestB().ExcuteEmployTestData(ds)

        Dim dt As DataTable = New TellaNex.Business.dtExamineeTestB().GetTableSchema()
        ' The column is added because AddRow writes RowState into every row it adds.
        dt.Columns.Add("RowState")
        ' Each scores row is {examinee, test ID, score, pass flag}. A score may be DBNull, as in
        ' L2.
        For i As Integer = 0 To scores.GetLength(0) - 1
            AddRow(dt, "ExamineeNO", scores(i, 0), "EmployTestID", id, "TestID", scores(i, 1), "Score", scores(i, 2),
                   "Evaluation", "Ａ", "AttendCheck", "1", "LateCheck", "0", "OutCheck", "0", "PassCheck", scores(i, 3))
        Next
        Call New TellaNex.Business.dtExamineeTestB().Excute(dt)
    End Sub

    <Fact>
    Public Sub L1_Applicant_SavedWithQualification_FoundBySearchAndReadBack()
        SaveApplicant(6001D, 0D, NewQualification("応募者資格6001"))
        Dim b As New TellaNex.Business.dtApplicantB()

        ' The patterns use SQL LIKE "%" wildcards. The city comes back with the prefecture in
        ' front, as "東京都港区".
        Dim found As DataTable = b.SearchApplicantInfo(6000D, 6999D, "20240101", "20241231", "%おう%", "%", "%港区%", "")
        Assert.Contains("6001", Column(found, "ApplicantNO"))
        Assert.Equal("東京都港区", found.Rows(0)("City"))
        ' The same search with an Osaka pattern must find nothing.
        Assert.Empty(b.SearchApplicantInfo(6000D, 6999D, "20240101", "20241231", "%", "%", "%大阪%", "").Rows)

        Dim back As DataSet = b.GetApplicantData(6001D)
        ' The operator name shown for EntryOperatorID 1 is "管理者".
        Assert.Equal("管理者", back.Tables("dtApplicant").Rows(0)("OperatorName"))
        Assert.Equal({"応募者資格6001"}, Column(back.Tables("dtApplicantQualification"), "QualificationName"))
    End Sub

    <Fact>
    Public Sub L1_Examinee_SavedWithAddressAndHistories_SearchedAndReadBack()
        SaveExaminee(6001D)
        Dim b As New TellaNex.Business.dtExamineeB()

        ' The filters are EmployCheck not hired, which matches "0", and the current address class.
        Dim found As DataTable = b.SearchExamineeInfo(6001D, 6001D, "20240101", "20241231", "%", "%", "%千代田%", EnumDefine.EmployCheck.不採用, EnumDefine.AddressClass.現住所)
        Assert.Equal({"東京都千代田区"}, Column(found, "City"))
        ' This overload, without the enum filters, returns a data set, and its "LastTime" table is
        ' checked for no rows.
        Assert.Empty(b.SearchExamineeInfo(6001D, 6001D, "20240101", "20241231", "%", "%", "%大阪%").Tables("LastTime").Rows)

        Dim ds As DataSet = b.GetExamineeData(6001D)
        Assert.Equal("花子", ds.Tables("dtExaminee").Rows(0)("FirstName"))
        Assert.Equal({"1", "2"}, Column(ds.Tables("dtExamineeAddress"), "AddressClass"))
        Assert.Equal({"第一高校"}, Column(ds.Tables("dtExamineeSchoolHistory"), "SchoolName"))
        Assert.Equal({"前職株式会社"}, Column(ds.Tables("dtExamineeCompanyHistory"), "CompanyName"))
        Assert.Equal({"受験者資格6001"}, Column(ds.Tables("dtExamineeQualification"), "QualificationName"))

        Dim duty As New TellaNex.Business.dtDutyHistoryB()
        ' The list for 0 serves as a table with the right columns. The row added for 6001 is then
        ' saved and read back.
        Dim dutyTable As DataTable = duty.GetDutyHistoryList(0D)
        AddRow(dutyTable, "ExamineeNO", 6001D, "DutyHistoryID", 1D, "DutyName", "営業", "StartDate", "20220401", "EndDate", "20240331")
        duty.Excute(dutyTable)
        Assert.Equal({"営業"}, Column(duty.GetDutyHistoryList(6001D), "DutyName"))

        ' Deleting the examinee also removes its address rows.
        b.DeleteExamineeData(6001D)
        Assert.Empty(b.GetExamineeData(6001D).Tables("dtExamineeAddress").Rows)
    End Sub

    <Fact>
    Public Sub L1_EmployTest_EnforcementTestsAndScoring()
        SaveExaminee(6002D)
        ' Examinee 6002 passes test 2 with 80 and fails test 3 with 40.
        SaveEmployTest(6001D, "20240510", {2D, 3D}, {{6002D, 2D, 80D, "1"}, {6002D, 3D, 40D, "0"}})
        Dim b As New TellaNex.Business.dtEmployTestB()

        Assert.Equal({"一般常識", "作文"}, Column(b.GetEmployTestData(6001D).Tables("dtEnforcementTest"), "TestName"))
        ' Test 2 is already enforced for 6001, so it must not be offered as a candidate again.
        Assert.DoesNotContain("2", Column(New TellaNex.Business.dtEnforcementTestB().GetEnforcementTestCandidate(6001D), "TestID"))
        Assert.Equal(3D, New TellaNex.Business.mtTestB().GetTestID("作文"))

        Dim scoring As New TellaNex.Business.dtExamineeTestB()
        Assert.Equal({"80"}, Column(scoring.GetExamineeInfo(6001D, 2D), "Score"))
        Assert.Equal({"一般常識", "作文"}, Column(scoring.GetExamineeTestInfo(6001D, 6002D), "TestName"))
        ' Only test 2 has PassCheck "1", and that is the single row returned.
        Assert.Equal({"1"}, Column(New TellaNex.Business.dtExamineeB().SearchExamineeInfo(6001D, 2D), "PassCheck"))

        b.DeleteEmployTestData(6001D)
        ' Deleting the employment test also removes its enforcement rows.
        Assert.Empty(b.GetEmployTestData(6001D).Tables("dtEnforcementTest").Rows)
    End Sub

    <Fact>
    Public Sub L1_Briefing_ListedFromItsDate()
        SaveBriefing(6001D)
        Dim b As New TellaNex.Business.dtBriefingB()

        Dim list As String() = Column(b.GetBriefingList("20240101"), "BriefingID")
        Assert.Contains("6001", list)
        ' Briefing 0 must not appear in the list.
        Assert.DoesNotContain("0", list)
        Assert.DoesNotContain("6001", Column(b.GetBriefingList("20990102"), "BriefingID"))
    End Sub

    <Fact>
    Public Sub L2_EmployReport_OneTablePerFamily()
        ' Both examinees pass test 2 of exam 6002. Exam 6003 is the next one: it has tests 7 and
        ' 8, no scores, and not passed.
        SaveExaminee(6003D) : SaveExaminee(6004D)
        SaveEmployTest(6002D, "20240601", {2D}, {{6003D, 2D, 90D, "1"}, {6004D, 2D, 70D, "1"}})
        SaveEmployTest(6003D, "20240701", {7D, 8D}, {{6003D, 7D, DBNull.Value, "0"}, {6003D, 8D, DBNull.Value, "0"}, {6004D, 7D, DBNull.Value, "0"}})
        ' The 1D given here comes back as OperatorID "1" in the briefing schedule.
        Dim report As New TellaNex.Business.rtEmployReportB(1D)

        ' 受験者あての合格通知: 合格した試験と、次回の試験とその科目。次回の試験がある受験者の後の行も、合格した試験の ID
        Dim passes As DataTable = report.GetEmployTestPassData(6002D, {6003D, 6004D})
        ' Both rows carry 6002, including 6004's, which has no part in exam 6003.
        Assert.Equal({"6002", "6002"}, Column(passes, "PassTestID"))
        Dim pass As DataRow = passes.Rows(0)
        ' The name is built with full-width spaces and "様". Address1 joins prefecture, city and
        ' number. ExamineeTest1 lists the next exam's tests, 7 and 8.
        Assert.Equal({"受験　花子　様", "東京都千代田区1-1", "6002", "採用試験6002", "採用試験6003", "個人面接、集団面接"},
                     {pass("Name"), pass("Address1"), pass("PassTestID").ToString(), pass("PassTestNamePass"), pass("EmployTestName"), pass("ExamineeTest1")})

        ' 試験結果の一覧
        Dim result As DataRow = report.GetEmployTestResultListData(6002D, 2D).Rows(0)
        ' A PassCheck of "1" is shown as "Pass".
        Assert.Equal({"90", "Pass"}, {result("Score").ToString(), result("PassCheck")})

        ' 応募者あての説明会案内
        SaveBriefing(6002D)
        SaveApplicant(6003D, 6002D, NewQualification("応募者資格6003"))
        Dim schedule As DataRow = report.GetBriefingScheduleData({6003D}).Rows(0)
        ' The schedule reads the briefing through the applicant's BriefingID, and "1300" appears
        ' as "13:00".
        Assert.Equal({"1", "応募　太郎　様", "会社説明会6002", "13:00"}, {schedule("OperatorID").ToString(), schedule("Name"), schedule("BriefingName"), schedule("BriefingTime")})
    End Sub

End Class
