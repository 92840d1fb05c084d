' Builds the in-memory DataTables behind printed notices and lists for guidance sessions, written
' employment tests and new hires, with one row per applicant or examinee. Each public builder
' takes its column layout from a report-table class's GetTableSchema, looks up applicant,
' examinee, address, briefing and test records through the data-access classes, and formats the
' values with the private helpers at the end of the class. Every row gets the operator ID passed
' to the constructor. Builders that print company details read the company name and representative
' once through GetCompanyInfo. Examinee mailing addresses go through GetAddressRow, which chooses
' between the first two address rows. Any exception from a lookup or conversion is rethrown to the
' caller unchanged.
Option Explicit On
Option Strict On

Imports System.Text
Imports Smart.Common.ClassLibrary
Imports TellaNex.Common
Imports TellaNex.Common.ReportTableSchema
Imports TellaNex.Define

''' <summary>
''' The only instance state is the operator ID, so one instance can serve several report builds.
''' Each builder creates its own data-access objects on every call.
''' </summary>
Public Class rtEmployReportB

#Region " 変数定義 "

    ''' <summary>
    ''' Operator ID written into the OperatorID column of every row from every builder. It is set
    ''' only in the constructor.
    ''' </summary>
    Private m_operatorID As Decimal

#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New(ByVal operatorID As Decimal)
        ' データを初期化する
        m_operatorID = operatorID
    End Sub

#End Region

#Region " 就職ガイダンスチェックリストデータ取得 "

    ''' <summary>
    ''' 就職ガイダンスチェックリストデータテーブルを取得する
    ''' </summary>
    ''' <param name="applicantNoList">申込み者ID配列</param>
    ''' <returns>就職ガイダンスチェックリストデータ</returns>
    ''' <remarks></remarks>
    Public Function GetBriefingCheckListData(ByVal applicantNoList() As Decimal) As DataTable

        ' Builds the guidance check list. For each applicant number it adds one row with the
        ' applicant's plain and kana names. The guidance session's name, date, weekday, time, site
        ' and address are added only when the applicant has a session assigned. Rows follow the
        ' order of applicantNoList, and a repeated number yields a repeated row.
        Dim dtApplicantB As dtApplicantB = Nothing
        Dim dtBriefingB As dtBriefingB = Nothing

        Dim drNewRow As DataRow = Nothing
        Dim drApplicantInfo As DataRow = Nothing
        Dim drBriefingInfo As DataRow = Nothing

        Dim dtBriefingCheckList As DataTable = Nothing

        Dim applicantNo As Decimal
        Dim briefingID As Decimal

        With New StringBuilder

            Try

                ' ビジネスロジックのインスタンス生成
                dtApplicantB = New dtApplicantB()
                dtBriefingB = New dtBriefingB()

                'テーブルスキーマの取得
                dtBriefingCheckList = rtBriefingCheckList.GetTableSchema()

                ' 取得データの設定
                For Each applicantNo In applicantNoList

                    ' Takes the first row of the applicant lookup. If the number matches no
                    ' applicant, Rows(0) throws, the exception reaches the Catch and is rethrown,
                    ' and no table is returned.
                    drApplicantInfo = dtApplicantB.GetApplicantInfo(applicantNo).Rows(0)
                    ' BriefingID drives the branch below: zero means there is no session to print
                    ' for this applicant.
                    briefingID = CDec(drApplicantInfo("BriefingID"))

                    drNewRow = dtBriefingCheckList.NewRow()
                    drNewRow("OperatorID") = m_operatorID
                    ' ApplicantNO is written from the loop variable, not read back from the
                    ' applicant record.
                    drNewRow("ApplicantNO") = applicantNo
                    drNewRow("BriefingID") = briefingID
                    drNewRow("Name") = JoinName(drApplicantInfo("FamilyName").ToString().Trim(), drApplicantInfo("FirstName").ToString().Trim(), False)
                    drNewRow("NameKana") = JoinNameKana(drApplicantInfo("FamilyNameKana").ToString().Trim(), drApplicantInfo("FirstNameKana").ToString.Trim())

                    'ガイダンス予定時間存在チェック
                    If briefingID <> 0 Then

                        ' Reached only for a non-zero BriefingID. When it is zero, the Briefing*
                        ' columns are never assigned for this row. An ID with no session record
                        ' makes Rows(0) throw.
                        drBriefingInfo = dtBriefingB.GetBriefingInfo(briefingID).Rows(0)

                        drNewRow("BriefingName") = drBriefingInfo("BriefingName")
                        ' One BriefingDate string feeds both the formatted date and the weekday,
                        ' so it must be in yyyyMMdd form. BriefingTime must be in HHmm form.
                        drNewRow("BriefingDate") = ConvertDate(drBriefingInfo("BriefingDate").ToString())
                        drNewRow("BriefingWeekday") = ConvertWeekday(drBriefingInfo("BriefingDate").ToString())
                        drNewRow("BriefingTime") = ConvertTime(drBriefingInfo("BriefingTime").ToString())
                        drNewRow("BriefingSite") = drBriefingInfo("BriefingSite")
                        drNewRow("BriefingZipCode") = drBriefingInfo("ZipCode")
                        ' Trimmed prefecture, city and street number are joined with no separator
                        ' into the first address line. AddressOther goes to the second line
                        ' unchanged.
                        drNewRow("BriefingAddress1") = JoinAddress(drBriefingInfo("Prefecture").ToString().Trim(), drBriefingInfo("City").ToString().Trim(), drBriefingInfo("AddressNO").ToString().Trim())
                        drNewRow("BriefingAddress2") = drBriefingInfo("AddressOther")

                    End If

                    ' The row is added only after all its columns are set, whether or not the
                    ' session branch ran.
                    dtBriefingCheckList.Rows.Add(drNewRow)

                Next

                Return dtBriefingCheckList

            Catch ex As Exception

                ' A bare Throw rethrows the original exception with its stack trace intact, so
                ' callers still see which lookup or conversion failed.
                Throw

            Finally

                ' オブジェクトの解放
                If Not dtBriefingCheckList Is Nothing Then
                    dtBriefingCheckList.Dispose()
                    dtBriefingCheckList = Nothing
                End If
                drNewRow = Nothing
                dtApplicantB = Nothing
                dtBriefingB = Nothing
                drApplicantInfo = Nothing
                drBriefingInfo = Nothing

            End Try

        End With

    End Function

#End Region

#Region " 筆記試験合格者一覧票データ取得 "

    ''' <summary>
    ''' 筆記試験合格者一覧票データテーブルを取得する
    ''' </summary>
    ''' <param name="employTestID">採用試験ID</param>
    ''' <param name="examineeNoList">受験者NO配列</param>
    ''' <returns>筆記試験合格者一覧票データ</returns>
    ''' <remarks></remarks>
    Public Function GetEmployTestPassData(ByVal employTestID As Decimal, ByVal examineeNoList() As Decimal) As DataTable

        ' Builds the written-test pass notices. Each examinee number gets one row with name and
        ' honorific, mailing address, company name, representative and the passed test's name.
        ' When the examinee has a following test, the row also gets that test's name, subjects,
        ' date, weekday, time, site, address and transportation. The passed test and the company
        ' settings are read once, before the loop, and shared by every row.
        Dim dtEmployTestB As dtEmployTestB
        Dim dtExamineeB As dtExamineeB = Nothing
        Dim dtExamineeAddressB As dtExamineeAddressB = Nothing
        Dim dtExamineeTestB As dtExamineeTestB = Nothing

        Dim dtExamineeAddress As DataTable = Nothing
        Dim dtExamineeTest As DataTable = Nothing
        Dim dtEmployTestPass As DataTable = Nothing

        Dim drEmployTestInfo As DataRow = Nothing
        Dim drExamineeInfo As DataRow = Nothing
        Dim drExamineeAddress As DataRow = Nothing

        Dim drEmployTestPass As DataRow = Nothing
        Dim drExamineeTest As DataRow

        Dim examineeNo As Decimal
        Dim nextEmployTestID As Decimal
        Dim companyName As String = String.Empty ' 企業名
        Dim representative As String = String.Empty ' 代表者
        Dim employTestName As String ' 採用試験合格時の試験名称
        Dim employTestDate As String ' 採用試験合格時の試験日付
        ' Position counter for the next test's subject names. It is reset to 1 for each examinee
        ' so that each notice starts filling from ExamineeTest1.
        Dim testCode As Integer = 1 ' 採用試験次回受験試験コード

        Try

            ' ビジネスロジックのインスタンス生成
            dtEmployTestB = New dtEmployTestB()
            ' Looks up the passed test. A test ID with no record makes Rows(0) throw before any
            ' row is built.
            drEmployTestInfo = dtEmployTestB.GetEmployTestInfo(employTestID).Rows(0)

            ' 採用試験名称、採用試験日付取得
            employTestName = drEmployTestInfo("EmployTestName").ToString()
            ' Captured once, as strings, before the loop. Later, drEmployTestInfo is overwritten
            ' with each examinee's next test, so these locals are what keep the passed test's name
            ' and date available for every row.
            employTestDate = drEmployTestInfo("EmployTestDate").ToString()

            ' 企業名、代表者取得
            GetCompanyInfo(companyName, representative)

            'テーブルスキーマの取得
            dtEmployTestPass = rtEmployTestPass.GetTableSchema()

            ' The examinee, address and examinee-test data-access objects are created once and
            ' reused for every examinee in the loop.
            dtExamineeB = New dtExamineeB()

            ' 受験者住所ビジネスロジックのインスタンス生成
            dtExamineeAddressB = New dtExamineeAddressB()

            ' 受験者科目ビジネスロジックのインスタンス生成
            dtExamineeTestB = New dtExamineeTestB()

            ' 取得データの設定
            For Each examineeNo In examineeNoList

                ' コントロールコードリセット
                testCode = 1

                ' 受験者情報問合せ
                drExamineeInfo = dtExamineeB.GetExamineeInfo(examineeNo).Rows(0)

                ' 受験者住所問合せ
                dtExamineeAddress = dtExamineeAddressB.GetAddressList(examineeNo)

                ' 郵便番号、住所取得
                drExamineeAddress = GetAddressRow(dtExamineeAddress)

                ' データセットに値入れ
                drEmployTestPass = dtEmployTestPass.NewRow()
                ' Every column up to PassTestNamePass is filled for each examinee. The next-test
                ' columns are filled only in the branch further down.
                drEmployTestPass("OperatorID") = m_operatorID
                drEmployTestPass("ExamineeNO") = drExamineeInfo("ExamineeNO")
                ' PassTestID is taken from the employTestID argument itself, not from the
                ' looked-up record.
                drEmployTestPass("PassTestID") = employTestID
                drEmployTestPass("Name") = JoinName(drExamineeInfo("FamilyName").ToString.Trim(), drExamineeInfo("FirstName").ToString().Trim(), True)
                ' Zip code and address come from the row chosen by GetAddressRow. An examinee with
                ' fewer than two address rows therefore makes that call throw.
                drEmployTestPass("ZipCode") = drExamineeAddress("ZipCode")
                drEmployTestPass("Address1") = JoinAddress(drExamineeAddress("Prefecture").ToString().Trim(), drExamineeAddress("City").ToString().Trim(), drExamineeAddress("AddressNO").ToString().Trim())
                drEmployTestPass("Address2") = drExamineeAddress("AddressOther")
                drEmployTestPass("CompanyName") = companyName
                drEmployTestPass("Representative") = representative
                ' Uses the name captured before the loop, not drEmployTestInfo. From the second
                ' examinee on, drEmployTestInfo may still hold the previous examinee's next test
                ' at this point.
                drEmployTestPass("PassTestNamePass") = employTestName

                ' 受験者次回試験問合せ
                nextEmployTestID = dtExamineeTestB.GetNextExamineeTestInfo(employTestID, examineeNo, employTestDate)

                ' 次回試験存在チェック
                If 0 < nextEmployTestID Then

                    ' 次回試験情報問合せ
                    drEmployTestInfo = dtEmployTestB.GetEmployTestInfo(nextEmployTestID).Rows(0)

                    ' 受験者科目問合せ
                    dtExamineeTest = dtExamineeTestB.GetExamineeTestInfo(nextEmployTestID, examineeNo)

                    ' 次回採用試験名称取得
                    drEmployTestPass("EmployTestName") = drEmployTestInfo("EmployTestName")

                    ' 次回受験試験名称取得
                    For Each drExamineeTest In dtExamineeTest.Rows

                        ' 試験名称テーブル設定
                        Select Case testCode
                            ' Subjects are laid out two per column across five columns. Odd
                            ' positions start a column and even positions append to it with "、".
                            ' For three subjects A, B and C, ExamineeTest1 becomes "A、B" and
                            ' ExamineeTest2 becomes "C", and the other three columns are left
                            ' unassigned.
                            Case 1
                                drEmployTestPass("ExamineeTest1") = drExamineeTest("TestName").ToString()
                            Case 2
                                ' Reads back the name written at the previous position and joins
                                ' the new subject after it.
                                drEmployTestPass("ExamineeTest1") = JoinExamineeTest(drEmployTestPass("ExamineeTest1").ToString(), drExamineeTest("TestName").ToString())
                            Case 3
                                drEmployTestPass("ExamineeTest2") = drExamineeTest("TestName").ToString()
                            Case 4
                                drEmployTestPass("ExamineeTest2") = JoinExamineeTest(drEmployTestPass("ExamineeTest2").ToString(), drExamineeTest("TestName").ToString())
                            Case 5
                                drEmployTestPass("ExamineeTest3") = drExamineeTest("TestName").ToString()
                            Case 6
                                drEmployTestPass("ExamineeTest3") = JoinExamineeTest(drEmployTestPass("ExamineeTest3").ToString(), drExamineeTest("TestName").ToString())
                            Case 7
                                drEmployTestPass("ExamineeTest4") = drExamineeTest("TestName").ToString()
                            Case 8
                                drEmployTestPass("ExamineeTest4") = JoinExamineeTest(drEmployTestPass("ExamineeTest4").ToString(), drExamineeTest("TestName").ToString())
                            Case 9
                                drEmployTestPass("ExamineeTest5") = drExamineeTest("TestName").ToString()
                            Case 10
                                drEmployTestPass("ExamineeTest5") = JoinExamineeTest(drEmployTestPass("ExamineeTest5").ToString(), drExamineeTest("TestName").ToString())
                            ' Case Else leaves the row unchanged, so an eleventh or later subject
                            ' is not printed while testCode keeps counting.
                            Case Else
                        End Select

                        ' コントロールコード設定
                        testCode += 1

                    Next

                    ' 次回採用試験日付取得
                    drEmployTestPass("EmployTestDate") = ConvertDate(drEmployTestInfo("EmployTestDate").ToString())

                    ' 次回採用試験曜日取得
                    drEmployTestPass("EmployTestWeekday") = ConvertWeekday(drEmployTestInfo("EmployTestDate").ToString())

                    ' 次回採用試験時間取得
                    drEmployTestPass("EmployTestTime") = ConvertTime(drEmployTestInfo("EmployTestTime").ToString())

                    ' 次回採用試験場所取得
                    drEmployTestPass("EmployTestSite") = drEmployTestInfo("EmployTestSite")

                    ' 次回採用試験郵便番号取得
                    drEmployTestPass("EmployTestZipCode") = drEmployTestInfo("ZipCode")

                    ' 次回採用試験住所取得
                    drEmployTestPass("EmployTestAddress1") = JoinAddress(drEmployTestInfo("Prefecture").ToString().Trim(), drEmployTestInfo("City").ToString().Trim(), drEmployTestInfo("AddressNO").ToString().Trim())
                    ' All Employ* columns on this notice describe the next test, because
                    ' drEmployTestInfo was replaced by that test's record above. When no next test
                    ' exists, these columns and Transportation stay unassigned.
                    drEmployTestPass("EmployTestAddress2") = drEmployTestInfo("AddressOther")

                    ' 次回採用試験交通機関取得
                    drEmployTestPass("Transportation") = drEmployTestInfo("Transportation")

                End If

                ' 筆記試験合格者一覧票データテーブル設定
                dtEmployTestPass.Rows.Add(drEmployTestPass)

            Next

            Return dtEmployTestPass

        Catch ex As Exception

            Throw

        Finally

            ' オブジェクトの解放
            If Not dtEmployTestPass Is Nothing Then
                dtEmployTestPass.Dispose()
                dtEmployTestPass = Nothing
            End If
            If Not dtExamineeAddress Is Nothing Then
                dtExamineeAddress.Dispose()
                dtExamineeAddress = Nothing
            End If
            If Not dtExamineeTest Is Nothing Then
                dtExamineeTest.Dispose()
                dtExamineeTest = Nothing
            End If
            drEmployTestPass = Nothing
            dtExamineeB = Nothing
            dtExamineeAddressB = Nothing
            dtEmployTestB = Nothing
            dtExamineeTestB = Nothing
            drExamineeInfo = Nothing
            drExamineeAddress = Nothing
            drEmployTestInfo = Nothing

        End Try

    End Function

#End Region

#Region " 筆記試験合格者一覧票データ取得 "

    ''' <summary>
    ''' 筆記試験合格者一覧票データテーブルを取得する
    ''' </summary>
    ''' <param name="employTestID">採用試験ID</param>
    ''' <param name="examineeNoList">受験者NO配列</param>
    ''' <returns>筆記試験合格者一覧票データ</returns>
    ''' <remarks></remarks>
    Public Function GetEmployTestTrustData(ByVal employTestID As Decimal, ByVal examineeNoList() As Decimal) As DataTable

        ' Builds notice rows in the rtEmployTestEmploy layout. Each examinee number gets one row
        ' with name and honorific, mailing address, company name, representative, and the given
        ' test's ID and name. Unlike GetEmployTestPassData, it adds no next-test or subject data.
        Dim dtEmployTestB As dtEmployTestB = Nothing
        Dim dtExamineeB As dtExamineeB = Nothing
        Dim dtExamineeAddressB As dtExamineeAddressB = Nothing
        Dim dtExamineeAddress As DataTable = Nothing
        Dim dtEmployTestEmploy As DataTable = Nothing
        Dim mtEnvironmentB As mtEnvironmentB = Nothing
        Dim drEmployTestInfo As DataRow = Nothing
        Dim drExamineeInfo As DataRow = Nothing
        Dim drExamineeAddress As DataRow = Nothing
        Dim drEmployTestEmploy As DataRow = Nothing
        Dim drNextEmployTestInfo As DataRow = Nothing
        Dim examineeNo As Decimal
        Dim companyName As String = String.Empty ' 企業名
        Dim representative As String = String.Empty ' 代表者
        Dim employTestName As String ' 採用試験合格時の試験名称
        Dim employTestDate As String ' 採用試験合格時の試験日付

        Try

            ' ビジネスロジックのインスタンス生成
            dtEmployTestB = New dtEmployTestB()
            ' A test ID with no record throws here, before the company settings or any examinee is
            ' read.
            drEmployTestInfo = dtEmployTestB.GetEmployTestInfo(employTestID).Rows(0)

            ' 採用試験名称、採用試験日付取得
            employTestName = drEmployTestInfo("EmployTestName").ToString()
            employTestDate = drEmployTestInfo("EmployTestDate").ToString()

            ' 企業名、代表者取得
            GetCompanyInfo(companyName, representative)

            ' ビジネスロジックのインスタンス生成
            dtExamineeB = New dtExamineeB()

            ' 受験者住所ビジネスロジックのインスタンス生成
            dtExamineeAddressB = New dtExamineeAddressB()
            ' Shares its schema with GetEmployTestEmployData, so both methods yield rows with the
            ' same columns.
            dtEmployTestEmploy = rtEmployTestEmploy.GetTableSchema()

            ' 取得データの設定
            For Each examineeNo In examineeNoList

                ' データ行取得
                drExamineeInfo = dtExamineeB.GetExamineeInfo(examineeNo).Rows(0)

                ' 受験者住所問合せ
                dtExamineeAddress = dtExamineeAddressB.GetAddressList(examineeNo)

                ' 郵便番号、住所取得
                drExamineeAddress = GetAddressRow(dtExamineeAddress)

                ' データテーブル作成
                drEmployTestEmploy = dtEmployTestEmploy.NewRow()
                drEmployTestEmploy("OperatorID") = m_operatorID
                drEmployTestEmploy("ExamineeNO") = drExamineeInfo("ExamineeNO")
                ' PassTestID is copied from the test record's own EmployTestID column, whereas
                ' GetEmployTestPassData writes the argument directly.
                drEmployTestEmploy("PassTestID") = drEmployTestInfo("EmployTestID")
                drEmployTestEmploy("Name") = JoinName(drExamineeInfo("FamilyName").ToString().Trim(), drExamineeInfo("FirstName").ToString().Trim(), True)
                drEmployTestEmploy("ZipCode") = drExamineeAddress("ZipCode")
                drEmployTestEmploy("Address1") = JoinAddress(drExamineeAddress("Prefecture").ToString().Trim(), drExamineeAddress("City").ToString().Trim(), drExamineeAddress("AddressNO").ToString().Trim())
                drEmployTestEmploy("Address2") = drExamineeAddress("AddressOther")
                drEmployTestEmploy("CompanyName") = companyName
                drEmployTestEmploy("Representative") = representative
                ' PassTestNamePass holds the name of the test given as employTestID, read once
                ' before the loop and repeated on every row.
                drEmployTestEmploy("PassTestNamePass") = employTestName

                ' データテーブル設定
                dtEmployTestEmploy.Rows.Add(drEmployTestEmploy)

            Next

            Return dtEmployTestEmploy

        Catch ex As Exception

            Throw

        Finally

            ' オブジェクトの解放
            If Not dtEmployTestEmploy Is Nothing Then
                dtEmployTestEmploy.Dispose()
                dtEmployTestEmploy = Nothing
            End If
            If Not dtExamineeAddress Is Nothing Then
                dtExamineeAddress.Dispose()
                dtExamineeAddress = Nothing
            End If
            drEmployTestEmploy = Nothing
            dtExamineeB = Nothing
            dtExamineeAddressB = Nothing
            dtEmployTestB = Nothing
            mtEnvironmentB = Nothing
            drExamineeInfo = Nothing
            drExamineeAddress = Nothing
            drEmployTestInfo = Nothing
            drNextEmployTestInfo = Nothing
            representative = Nothing

        End Try

    End Function

#End Region

#Region " 筆記試験合格者一覧票データ取得 "

    ''' <summary>
    ''' 筆記試験合格者一覧票データテーブルを取得する
    ''' </summary>
    ''' <param name="employTestID">採用試験ID</param>
    ''' <returns>筆記試験合格者一覧票データ</returns>
    ''' <remarks></remarks>
    Public Function GetEmployTestScheduleData(ByVal employTestID As Decimal) As DataTable

        ' Builds the test schedule notices for every examinee registered for one test. Unlike the
        ' pass and hire builders, it takes no examinee list: the examinee numbers come from the
        ' examinee-test rows returned for employTestID. Each row carries the examinee's name with
        ' honorific and mailing address, the company name and representative, and the test's name,
        ' date, weekday, time, site, address and transportation. It also carries the examinee's
        ' subject names, packed two per column.
        Dim dtExamineeB As dtExamineeB = Nothing
        Dim dtEmployTest As DataTable = Nothing
        Dim dtEmployTestB As dtEmployTestB = Nothing
        Dim dtExamineeAddress As DataTable = Nothing
        Dim dtExamineeTest As DataTable = Nothing
        Dim dtEmployTestSchedule As DataTable = Nothing
        Dim dtExamineeTestB As dtExamineeTestB = Nothing
        Dim mtEnvironmentB As mtEnvironmentB = Nothing
        Dim dtExamineeAddressB As dtExamineeAddressB = Nothing
        Dim drEmployTestInfo As DataRow = Nothing
        Dim drExamineeInfo As DataRow = Nothing
        Dim drExamineeAddress As DataRow = Nothing
        Dim drEmployTestSchedule As DataRow = Nothing
        Dim drExamineeTest As DataRow
        Dim examineeNO As Decimal
        Dim companyName As String = String.Empty ' 企業名
        Dim representative As String = String.Empty ' 代表者
        ' Subject position counter, reset to 1 at the top of each examinee's iteration.
        Dim testCode As Integer = 1 ' 採用試験次回受験試験コード

        Try

            ' ビジネスロジックのインスタンス生成
            dtExamineeB = New dtExamineeB()
            ' The test record is looked up once, and every row repeats its name, date, time, site
            ' and address.
            dtEmployTestB = New dtEmployTestB()

            ' 受験者採用試験問合せ
            drEmployTestInfo = dtEmployTestB.GetEmployTestInfo(employTestID).Rows(0)

            ' 受験者科目ビジネスロジックのインスタンス生成
            dtExamineeTestB = New dtExamineeTestB()

            ' 採用試験受験者問合せ
            dtEmployTest = dtExamineeTestB.GetExamineeTestInfo(employTestID)

            ' 企業名、代表者取得
            GetCompanyInfo(companyName, representative)

            ' 受験者住所ビジネスロジックのインスタンス生成
            dtExamineeAddressB = New dtExamineeAddressB()

            'テーブルスキーマの取得
            dtEmployTestSchedule = rtEmployTestSchedule.GetTableSchema()

            ' 受験者の行数分のレイアウト作成
            For Each drEmployTest As DataRow In dtEmployTest.Rows

                ' コントロールコードリセット
                testCode = 1

                ' ExamineeNO is converted through its string form. A null value gives an empty
                ' string, which CDec cannot convert, so the build throws.
                examineeNO = CDec(drEmployTest("ExamineeNO").ToString())

                ' 受験者名、ふりがな問合せ
                drExamineeInfo = dtExamineeB.GetExamineeInfo(examineeNO).Rows(0)

                ' 受験者住所問合せ
                dtExamineeAddress = dtExamineeAddressB.GetAddressList(examineeNO)

                ' 郵便番号、住所取得
                drExamineeAddress = GetAddressRow(dtExamineeAddress)

                ' データテーブル作成
                drEmployTestSchedule = dtEmployTestSchedule.NewRow()
                ' Company name, representative and test details are the same on every row. Only
                ' the examinee columns and subject names differ between rows.
                drEmployTestSchedule("OperatorID") = m_operatorID
                drEmployTestSchedule("ExamineeNO") = drExamineeInfo("ExamineeNO")
                ' EmployTestID comes from the test record, not from the loop row.
                drEmployTestSchedule("EmployTestID") = drEmployTestInfo("EmployTestID")
                drEmployTestSchedule("Name") = JoinName(drExamineeInfo("FamilyName").ToString().Trim, drExamineeInfo("FirstName").ToString().Trim(), True)
                drEmployTestSchedule("ZipCode") = drExamineeAddress("ZipCode")
                drEmployTestSchedule("Address1") = JoinAddress(drExamineeAddress("Prefecture").ToString().Trim(), drExamineeAddress("City").ToString().Trim(), drExamineeAddress("AddressNO").ToString().Trim())
                drEmployTestSchedule("Address2") = drExamineeAddress("AddressOther")
                drEmployTestSchedule("CompanyName") = companyName
                drEmployTestSchedule("Representative") = representative
                drEmployTestSchedule("EmployTestName") = drEmployTestInfo("EmployTestName")
                ' Date and weekday both come from the EmployTestDate string, which must be in
                ' yyyyMMdd form. EmployTestTime must be in HHmm form.
                drEmployTestSchedule("EmployTestDate") = ConvertDate(drEmployTestInfo("EmployTestDate").ToString())
                drEmployTestSchedule("EmployTestWeekday") = ConvertWeekday(drEmployTestInfo("EmployTestDate").ToString())
                drEmployTestSchedule("EmployTestTime") = ConvertTime(drEmployTestInfo("EmployTestTime").ToString())

                ' 受験者科目問合せ
                dtExamineeTest = dtExamineeTestB.GetExamineeTestInfo(employTestID, examineeNO)

                ' 受験試験名称取得
                For Each drExamineeTest In dtExamineeTest.Rows

                    ' Same two-per-column packing as in GetEmployTestPassData. Four subjects A to
                    ' D give ExamineeTest1 "A、B" and ExamineeTest2 "C、D", with ExamineeTest3 to
                    ' ExamineeTest5 left unassigned.
                    Select Case testCode
                        Case 1
                            drEmployTestSchedule("ExamineeTest1") = drExamineeTest("TestName").ToString()
                        Case 2
                            drEmployTestSchedule("ExamineeTest1") = JoinExamineeTest(drEmployTestSchedule("ExamineeTest1").ToString(), drExamineeTest("TestName").ToString())
                        Case 3
                            drEmployTestSchedule("ExamineeTest2") = drExamineeTest("TestName").ToString()
                        Case 4
                            drEmployTestSchedule("ExamineeTest2") = JoinExamineeTest(drEmployTestSchedule("ExamineeTest2").ToString(), drExamineeTest("TestName").ToString())
                        Case 5
                            drEmployTestSchedule("ExamineeTest3") = drExamineeTest("TestName").ToString()
                        Case 6
                            drEmployTestSchedule("ExamineeTest3") = JoinExamineeTest(drEmployTestSchedule("ExamineeTest3").ToString(), drExamineeTest("TestName").ToString())
                        Case 7
                            drEmployTestSchedule("ExamineeTest4") = drExamineeTest("TestName").ToString()
                        Case 8
                            drEmployTestSchedule("ExamineeTest4") = JoinExamineeTest(drEmployTestSchedule("ExamineeTest4").ToString(), drExamineeTest("TestName").ToString())
                        Case 9
                            drEmployTestSchedule("ExamineeTest5") = drExamineeTest("TestName").ToString()
                        Case 10
                            drEmployTestSchedule("ExamineeTest5") = JoinExamineeTest(drEmployTestSchedule("ExamineeTest5").ToString(), drExamineeTest("TestName").ToString())
                        ' Subjects after the tenth change nothing on the row.
                        Case Else
                    End Select

                    ' Incremented for every subject row, including ones that Case Else drops, so
                    ' the count alone decides the target column.
                    testCode += 1

                Next

                ' The site, address and transportation columns are set after the subject loop.
                ' Their order does not matter, because the row is added to the table only
                ' afterward.
                drEmployTestSchedule("EmployTestSite") = drEmployTestInfo("EmployTestSite")
                drEmployTestSchedule("EmployTestZipCode") = drEmployTestInfo("ZipCode")
                drEmployTestSchedule("EmployTestAddress1") = JoinAddress(drEmployTestInfo("Prefecture").ToString().Trim(), drEmployTestInfo("City").ToString().Trim(), drEmployTestInfo("AddressNO").ToString().Trim())
                drEmployTestSchedule("EmployTestAddress2") = drEmployTestInfo("AddressOther")
                drEmployTestSchedule("Transportation") = drEmployTestInfo("Transportation")

                ' データテーブル設定
                dtEmployTestSchedule.Rows.Add(drEmployTestSchedule)

            Next

            Return dtEmployTestSchedule

        Catch ex As Exception

            Throw

        Finally

            ' オブジェクトの解放
            If Not dtEmployTestSchedule Is Nothing Then
                dtEmployTestSchedule.Dispose()
                dtEmployTestSchedule = Nothing
            End If
            If Not dtEmployTest Is Nothing Then
                dtEmployTest.Dispose()
                dtEmployTest = Nothing
            End If
            If Not dtExamineeTest Is Nothing Then
                dtExamineeTest.Dispose()
                dtExamineeTest = Nothing
            End If
            If Not dtExamineeAddress Is Nothing Then
                dtExamineeAddress.Dispose()
                dtExamineeAddress = Nothing
            End If
            drEmployTestSchedule = Nothing
            dtExamineeB = Nothing
            dtEmployTestB = Nothing
            dtExamineeTestB = Nothing
            mtEnvironmentB = Nothing
            dtExamineeAddressB = Nothing
            drEmployTestInfo = Nothing
            drExamineeInfo = Nothing
            drExamineeAddress = Nothing

        End Try

    End Function

#End Region

#Region " 筆記試験合格者一覧表データ取得 "

    ''' <summary>
    ''' 筆記試験合格者一覧表データを取得する
    ''' </summary>
    ''' <param name="employTestID">採用試験ID</param>
    ''' <param name="testID">試験ID</param>
    ''' <returns>筆記試験合格者一覧表データ</returns>
    ''' <remarks></remarks>
    Public Function GetEmployTestResultListData(ByVal employTestID As Decimal, ByVal testID As Decimal) As DataTable

        ' Builds the result list for one subject of one test. It adds one row per examinee-test
        ' record returned for the pair of IDs. Each row carries the test's details, the subject
        ' name, the examinee's plain and kana names, the score, the evaluation and a pass or fail
        ' mark. Names are built without the honorific.
        Dim dtEmployTestB As dtEmployTestB
        Dim dtExamineeB As dtExamineeB = Nothing
        Dim dtExamineeTestB As dtExamineeTestB = Nothing

        Dim dtEmployTestResult As DataTable = Nothing
        Dim dtExamineeTest As DataTable = Nothing

        Dim drEmployTestResult As DataRow = Nothing
        Dim drEmployTestInfo As DataRow = Nothing
        Dim drExamineeInfo As DataRow = Nothing
        Dim drExamineeTest As DataRow = Nothing

        Dim examineeNo As Decimal
        Dim passCheck As Boolean

        Try

            ' ビジネスロジックのインスタンス生成
            dtEmployTestB = New dtEmployTestB()

            '  採用試験情報を取得
            drEmployTestInfo = dtEmployTestB.GetEmployTestInfo(employTestID).Rows(0)

            ' 受験者科目情報取得
            dtExamineeTestB = New dtExamineeTestB()

            ' 受験試験に該当する受験者を取得
            dtExamineeTest = dtExamineeTestB.GetExamineeInfo(employTestID, testID)

            ' 受験者情報ビジネスロジックのインスタンス生成
            dtExamineeB = New dtExamineeB()

            'テーブルスキーマの取得
            dtEmployTestResult = rtEmployTestResultList.GetTableSchema()

            ' 取得データの設定
            For Each drExamineeTest In dtExamineeTest.Rows

                ' ExamineeNO and PassCheck are converted directly from the column values, so a
                ' null in either makes CDec or CBool throw.
                examineeNo = CDec(drExamineeTest("ExamineeNO"))
                passCheck = CBool(drExamineeTest("PassCheck"))

                ' 受験者情報を取得
                drExamineeInfo = dtExamineeB.GetExamineeInfo(examineeNo).Rows(0)

                drEmployTestResult = dtEmployTestResult.NewRow()
                drEmployTestResult("OperatorID") = m_operatorID
                drEmployTestResult("EmployTestID") = drEmployTestInfo("EmployTestID")
                ' TestID, TestName, Score and Evaluation come from the examinee-test row, not from
                ' the test record.
                drEmployTestResult("TestID") = drExamineeTest("TestID")
                drEmployTestResult("ExamineeNO") = drExamineeInfo("ExamineeNO")
                drEmployTestResult("EmployTestName") = drEmployTestInfo("EmployTestName")
                drEmployTestResult("TestName") = drExamineeTest("TestName")
                drEmployTestResult("EmployTestDate") = ConvertDate(drEmployTestInfo("EmployTestDate").ToString())
                drEmployTestResult("EmployTestWeekday") = ConvertWeekday(drEmployTestInfo("EmployTestDate").ToString())
                drEmployTestResult("EmployTestTime") = ConvertTime(drEmployTestInfo("EmployTestTime").ToString())
                drEmployTestResult("EmployTestSite") = drEmployTestInfo("EmployTestSite")
                drEmployTestResult("EmployTestZipCode") = drEmployTestInfo("ZipCode")

                drEmployTestResult("EmployTestAddress1") = JoinAddress(drEmployTestInfo("Prefecture").ToString().Trim(), drEmployTestInfo("City").ToString().Trim(), drEmployTestInfo("AddressNO").ToString().Trim())
                drEmployTestResult("EmployTestAddress2") = drEmployTestInfo("AddressOther")
                drEmployTestResult("Name") = JoinName(drExamineeInfo("FamilyName").ToString().Trim, drExamineeInfo("FirstName").ToString().Trim, False)
                drEmployTestResult("NameKana") = JoinNameKana(drExamineeInfo("FamilyNameKana").ToString.Trim(), drExamineeInfo("FirstNameKana").ToString.Trim())
                ' Score and Evaluation are copied as stored, with no formatting.
                drEmployTestResult("Score") = drExamineeTest("Score")
                drEmployTestResult("Evaluation") = drExamineeTest("Evaluation")
                ' GetPassMark turns the boolean into the enum member's name, "Pass" or "NoPass".
                drEmployTestResult("PassCheck") = GetPassMark(passCheck)

                dtEmployTestResult.Rows.Add(drEmployTestResult)

            Next

            Return dtEmployTestResult

        Catch ex As Exception

            Throw

        Finally

            ' オブジェクトの解放
            If Not dtEmployTestResult Is Nothing Then
                dtEmployTestResult.Dispose()
                dtEmployTestResult = Nothing
            End If
            If Not dtExamineeTest Is Nothing Then
                dtExamineeTest.Dispose()
                dtExamineeTest = Nothing
            End If
            drEmployTestResult = Nothing
            dtExamineeB = Nothing
            dtEmployTestB = Nothing
            dtExamineeTestB = Nothing
            drExamineeInfo = Nothing
            drEmployTestInfo = Nothing
            drExamineeTest = Nothing

        End Try

    End Function

#End Region

#Region " 筆記試験合格者一覧表データ取得 "

    ''' <summary>
    ''' 筆記試験合格者一覧票データテーブルを取得する
    ''' </summary>
    ''' <param name="employTestID">採用試験ID</param>
    ''' <param name="testID">試験ID</param>
    ''' <returns>筆記試験合格者一覧票データ</returns>
    ''' <remarks></remarks>
    Public Function GetEmployTestResultData(ByVal employTestID As Decimal, ByVal testID As Decimal) As DataTable

        ' Builds the same per-examinee rows as GetEmployTestResultListData for one subject of one
        ' test, but into the rtEmployTestResult layout. It leaves out score, evaluation and pass
        ' mark. Here the examinee-test rows are fetched before the test record.
        Dim dtEmployTestB As dtEmployTestB
        Dim dtExamineeB As dtExamineeB = Nothing
        Dim dtExamineeTestB As dtExamineeTestB = Nothing

        Dim dtExamineeTest As DataTable = Nothing
        Dim dtEmployTestResult As DataTable = Nothing

        Dim drExamineeInfo As DataRow = Nothing
        Dim drEmployTestInfo As DataRow = Nothing
        Dim drExamineeTest As DataRow = Nothing
        Dim drEmployTestResult As DataRow = Nothing

        Dim examineeNo As Decimal

        Try

            ' 受験者情報ビジネスロジックのインスタンス生成
            dtExamineeB = New dtExamineeB()

            ' 受験者科目情報取得
            dtExamineeTestB = New dtExamineeTestB()

            ' 受験試験該当受験者取得
            dtExamineeTest = dtExamineeTestB.GetExamineeInfo(employTestID, testID)

            ' ビジネスロジックのインスタンス生成
            dtEmployTestB = New dtEmployTestB()

            ' 採用試験情報取得
            drEmployTestInfo = dtEmployTestB.GetEmployTestInfo(employTestID).Rows(0)

            ' 合格試験結果テーブル作成
            dtEmployTestResult = rtEmployTestResult.GetTableSchema()

            ' 取得データの設定
            For Each drExamineeTest In dtExamineeTest.Rows

                ' ExamineeNO passes through ToString before CDec here, while the list version
                ' converts the value directly. Both give the same decimal for a numeric value, and
                ' both throw on null.
                examineeNo = CDec(drExamineeTest("ExamineeNO").ToString())

                ' 受験者基本情報取得
                drExamineeInfo = dtExamineeB.GetExamineeInfo(examineeNo).Rows(0)

                drEmployTestResult = dtEmployTestResult.NewRow()
                drEmployTestResult("OperatorID") = m_operatorID
                drEmployTestResult("EmployTestID") = drEmployTestInfo("EmployTestID")
                drEmployTestResult("TestID") = drExamineeTest("TestID")
                drEmployTestResult("ExamineeNO") = drExamineeInfo("ExamineeNO")
                drEmployTestResult("EmployTestName") = drEmployTestInfo("EmployTestName")
                drEmployTestResult("TestName") = drExamineeTest("TestName")
                drEmployTestResult("EmployTestDate") = ConvertDate(drEmployTestInfo("EmployTestDate").ToString())
                drEmployTestResult("EmployTestWeekday") = ConvertWeekday(drEmployTestInfo("EmployTestDate").ToString())
                drEmployTestResult("EmployTestTime") = ConvertTime(drEmployTestInfo("EmployTestTime").ToString())
                drEmployTestResult("EmployTestSite") = drEmployTestInfo("EmployTestSite")
                drEmployTestResult("EmployTestZipCode") = drEmployTestInfo("ZipCode")
                drEmployTestResult("EmployTestAddress1") = JoinAddress(drEmployTestInfo("Prefecture").ToString().Trim(), drEmployTestInfo("City").ToString().Trim(), drEmployTestInfo("AddressNO").ToString().Trim())
                drEmployTestResult("EmployTestAddress2") = drEmployTestInfo("AddressOther")
                ' False gives the plain name without the honorific, matching the kana name below.
                drEmployTestResult("Name") = JoinName(drExamineeInfo("FamilyName").ToString().Trim(), drExamineeInfo("FirstName").ToString().Trim(), False)
                drEmployTestResult("NameKana") = JoinNameKana(drExamineeInfo("FamilyNameKana").ToString.Trim(), drExamineeInfo("FirstNameKana").ToString().Trim())

                ' データ行追加
                dtEmployTestResult.Rows.Add(drEmployTestResult)

            Next

            Return dtEmployTestResult

        Catch ex As Exception

            Throw

        Finally

            ' オブジェクトの解放
            If Not dtEmployTestResult Is Nothing Then
                dtEmployTestResult.Dispose()
                dtEmployTestResult = Nothing
            End If
            If Not dtExamineeTest Is Nothing Then
                dtExamineeTest.Dispose()
                dtExamineeTest = Nothing
            End If
            drEmployTestResult = Nothing
            dtExamineeB = Nothing
            dtEmployTestB = Nothing
            dtExamineeTestB = Nothing
            drExamineeInfo = Nothing
            drEmployTestInfo = Nothing
            drExamineeTest = Nothing

        End Try

    End Function

#End Region

#Region " 筆記試験不合格者一覧票データ取得 "

    ''' <summary>
    ''' 筆記試験不合格者一覧票データテーブルを取得する
    ''' </summary>
    ''' <param name="employTestID">採用試験ID</param>
    ''' <param name="examineeNoList">受験者NO配列</param>
    ''' <returns>筆記試験不合格者一覧票データ</returns>
    ''' <remarks></remarks>
    Public Function GetEmployTestNoPassData(ByVal employTestID As Decimal, ByVal examineeNoList() As Decimal) As DataTable

        ' Builds the failure notices in the rtEmployTestNoPass layout. Each examinee number gets
        ' one row with name and honorific, mailing address, company name, representative and the
        ' failed test's name. The test record and the company settings are each read once before
        ' the loop and repeated on every row.
        Dim dtExamineeB As dtExamineeB = Nothing
        Dim dtEmployTestB As dtEmployTestB = Nothing
        Dim dtExamineeAddressB As dtExamineeAddressB = Nothing
        Dim dtNoPassTest As DataTable = Nothing
        Dim dtExamineeAddress As DataTable = Nothing
        Dim mtEnvironmentB As mtEnvironmentB = Nothing
        Dim drExamineeInfo As DataRow = Nothing
        Dim drExamineeAddress As DataRow = Nothing
        Dim drEmployTestInfo As DataRow = Nothing
        Dim drNoPassTest As DataRow = Nothing
        Dim examineeNo As Decimal
        Dim companyName As String = String.Empty ' 企業名
        Dim representative As String = String.Empty ' 代表者
        Dim employTestName As String ' 採用試験合格時の試験名称
        Dim employTestDate As String ' 採用試験合格時の試験日付

        Try

            ' ビジネスロジックのインスタンス生成
            dtExamineeB = New dtExamineeB()
            dtEmployTestB = New dtEmployTestB()

            ' 採用試験問合せ
            drEmployTestInfo = dtEmployTestB.GetEmployTestInfo(employTestID).Rows(0)

            ' 採用試験名称、採用試験日付取得
            employTestName = drEmployTestInfo("EmployTestName").ToString()
            employTestDate = drEmployTestInfo("EmployTestDate").ToString()

            ' 受験者住所ビジネスロジックのインスタンス生成
            dtExamineeAddressB = New dtExamineeAddressB()

            ' 企業名、代表者取得
            GetCompanyInfo(companyName, representative)

            'テーブルスキーマの取得
            dtNoPassTest = rtEmployTestNoPass.GetTableSchema()

            ' 取得データの設定
            For Each examineeNo In examineeNoList

                ' The examinee number must exist. Otherwise Rows(0) throws and no table is
                ' returned.
                drExamineeInfo = dtExamineeB.GetExamineeInfo(examineeNo).Rows(0)

                ' 受験者住所問合せ
                dtExamineeAddress = dtExamineeAddressB.GetAddressList(examineeNo)

                ' 郵便番号、住所取得
                drExamineeAddress = GetAddressRow(dtExamineeAddress)

                ' データセットに値入れ
                drNoPassTest = dtNoPassTest.NewRow()
                drNoPassTest("OperatorID") = m_operatorID
                drNoPassTest("ExamineeNO") = drExamineeInfo("ExamineeNO")
                ' The failed test's ID goes in NoPassTestID, while the pass and hire notices use
                ' PassTestID for the same value.
                drNoPassTest("NoPassTestID") = drEmployTestInfo("EmployTestID")
                drNoPassTest("Name") = JoinName(drExamineeInfo("FamilyName").ToString().Trim, drExamineeInfo("FirstName").ToString().Trim(), True)
                drNoPassTest("ZipCode") = drExamineeAddress("ZipCode")
                drNoPassTest("Address1") = JoinAddress(drExamineeAddress("Prefecture").ToString().Trim(), drExamineeAddress("City").ToString().Trim(), drExamineeAddress("AddressNO").ToString().Trim())
                drNoPassTest("Address2") = drExamineeAddress("AddressOther")
                drNoPassTest("CompanyName") = companyName
                drNoPassTest("Representative") = representative
                ' NoPassTestNamePass holds the name of the test given as employTestID.
                drNoPassTest("NoPassTestNamePass") = employTestName

                ' データテーブル設定
                dtNoPassTest.Rows.Add(drNoPassTest)

            Next

            Return dtNoPassTest

        Catch ex As Exception

            Throw

        Finally

            ' オブジェクトの解放
            If Not dtNoPassTest Is Nothing Then
                dtNoPassTest.Dispose()
                dtNoPassTest = Nothing
            End If
            If Not dtExamineeAddress Is Nothing Then
                dtExamineeAddress.Dispose()
                dtExamineeAddress = Nothing
            End If
            drNoPassTest = Nothing
            dtExamineeB = Nothing
            dtExamineeAddressB = Nothing
            dtEmployTestB = Nothing
            mtEnvironmentB = Nothing
            drExamineeInfo = Nothing
            drExamineeAddress = Nothing
            drEmployTestInfo = Nothing

        End Try

    End Function

#End Region

#Region " 合格者一覧票データ取得 "

    ''' <summary>
    ''' 合格者一覧票データテーブルを取得する
    ''' </summary>
    ''' <param name="employTestID">採用試験ID</param>
    ''' <param name="examineeNoList">受験者NO配列</param>
    ''' <returns>合格者一覧票データ</returns>
    ''' <remarks></remarks>
    Public Function GetEmployTestEmployData(ByVal employTestID As Decimal, ByVal examineeNoList() As Decimal) As DataTable

        ' Builds the hire notices in the rtEmployTestEmploy layout. Each examinee number gets one
        ' row with name and honorific, mailing address, company name, representative, and the ID
        ' and name of the passed test. The output columns match GetEmployTestTrustData.
        Dim dtExamineeB As dtExamineeB = Nothing
        Dim dtEmployTestB As dtEmployTestB = Nothing
        Dim dtExamineeAddressB As dtExamineeAddressB = Nothing
        Dim dtEmployTestEmploy As DataTable = Nothing
        Dim dtExamineeAddress As DataTable = Nothing
        Dim mtEnvironmentB As mtEnvironmentB = Nothing
        Dim drExamineeInfo As DataRow = Nothing
        Dim drExamineeAddress As DataRow = Nothing
        Dim drEmployTestInfo As DataRow = Nothing
        Dim drEmployTestEmploy As DataRow = Nothing
        Dim examineeNo As Decimal
        Dim companyName As String = String.Empty ' 企業名
        Dim representative As String = String.Empty ' 代表者
        Dim employTestName As String ' 採用試験合格時の試験名称
        Dim employTestDate As String ' 採用試験合格時の試験日付

        Try

            ' ビジネスロジックのインスタンス生成
            dtExamineeB = New dtExamineeB()
            dtEmployTestB = New dtEmployTestB()

            ' 採用試験問合せ
            drEmployTestInfo = dtEmployTestB.GetEmployTestInfo(employTestID).Rows(0)

            ' 採用試験名称、採用試験日付取得
            employTestName = drEmployTestInfo("EmployTestName").ToString()
            employTestDate = drEmployTestInfo("EmployTestDate").ToString()

            ' 企業名、代表者取得
            GetCompanyInfo(companyName, representative)

            'テーブルスキーマの取得
            dtEmployTestEmploy = rtEmployTestEmploy.GetTableSchema()

            ' 取得データの設定
            For Each examineeNo In examineeNoList

                ' Looks up the examinee, and an unknown number makes Rows(0) throw. A fresh
                ' address data-access object is then created for each examinee, whereas the other
                ' builders create it once before the loop.
                drExamineeInfo = dtExamineeB.GetExamineeInfo(examineeNo).Rows(0)

                ' 受験者住所ビジネスロジックのインスタンス生成
                dtExamineeAddressB = New dtExamineeAddressB()

                ' 受験者住所問合せ
                dtExamineeAddress = dtExamineeAddressB.GetAddressList(examineeNo)

                ' 郵便番号、住所取得
                drExamineeAddress = GetAddressRow(dtExamineeAddress)

                ' データセットに値入れ
                drEmployTestEmploy = dtEmployTestEmploy.NewRow()
                drEmployTestEmploy("OperatorID") = m_operatorID
                drEmployTestEmploy("ExamineeNO") = drExamineeInfo("ExamineeNO")
                ' PassTestID is copied from the test record's EmployTestID column.
                drEmployTestEmploy("PassTestID") = drEmployTestInfo("EmployTestID")
                drEmployTestEmploy("Name") = JoinName(drExamineeInfo("FamilyName").ToString().Trim(), drExamineeInfo("FirstName").ToString().Trim(), True)
                drEmployTestEmploy("ZipCode") = drExamineeAddress("ZipCode")
                drEmployTestEmploy("Address1") = JoinAddress(drExamineeAddress("Prefecture").ToString().Trim(), drExamineeAddress("City").ToString().Trim(), drExamineeAddress("AddressNO").ToString().Trim())
                drEmployTestEmploy("Address2") = drExamineeAddress("AddressOther")
                drEmployTestEmploy("CompanyName") = companyName
                drEmployTestEmploy("Representative") = representative
                ' Repeats, on every row, the test name read once before the loop.
                drEmployTestEmploy("PassTestNamePass") = employTestName

                ' データテーブル設定
                dtEmployTestEmploy.Rows.Add(drEmployTestEmploy)

            Next

            Return dtEmployTestEmploy

        Catch ex As Exception

            Throw

        Finally

            ' オブジェクトの解放
            If Not dtEmployTestEmploy Is Nothing Then
                dtEmployTestEmploy.Dispose()
                dtEmployTestEmploy = Nothing
            End If
            If Not dtExamineeAddress Is Nothing Then
                dtExamineeAddress.Dispose()
                dtExamineeAddress = Nothing
            End If
            drEmployTestEmploy = Nothing
            dtExamineeB = Nothing
            dtExamineeAddressB = Nothing
            dtEmployTestB = Nothing
            mtEnvironmentB = Nothing
            drExamineeInfo = Nothing
            drExamineeAddress = Nothing
            drEmployTestInfo = Nothing

        End Try

    End Function

#End Region

#Region " 入社者履歴書データ取得 "

    ''' <summary>
    ''' 入社者履歴書データテーブルを取得する
    ''' </summary>
    ''' <param name="applicantNoList">申込者NO配列</param>
    ''' <returns>入社者履歴書データ</returns>
    ''' <remarks></remarks>
    Public Function GetEmployEntryData(ByVal applicantNoList() As Decimal) As DataTable

        ' Builds the new-hire résumé table. Each applicant number gets one row with kana and plain
        ' names, birth date, age, address and telephone, all taken from the applicant record. No
        ' company settings, briefing or test data are read.
        Dim dtApplicantB As dtApplicantB = Nothing
        Dim drApplicantInfo As DataRow = Nothing
        Dim drEmployEntry As DataRow = Nothing
        Dim dtEmployEntry As DataTable = Nothing
        Dim applicantNO As Decimal

        Try

            ' ビジネスロジックのインスタンス生成
            dtApplicantB = New dtApplicantB()

            'テーブルスキーマの取得
            dtEmployEntry = rtEmployEntry.GetTableSchema()

            ' 取得データの設定
            For Each applicantNO In applicantNoList

                ' データ行取得
                drApplicantInfo = dtApplicantB.GetApplicantInfo(applicantNO).Rows(0)

                ' データセットに値入れ
                drEmployEntry = dtEmployEntry.NewRow()
                drEmployEntry("OperatorID") = m_operatorID
                ' ApplicantNO is written from the argument list, not read back from the record.
                drEmployEntry("ApplicantNO") = applicantNO
                drEmployEntry("NameKana") = JoinNameKana(drApplicantInfo("FamilyNameKana").ToString().Trim(), drApplicantInfo("FirstNameKana").ToString().Trim())
                ' False means the résumé name carries no honorific.
                drEmployEntry("Name") = JoinName(drApplicantInfo("FamilyName").ToString().Trim(), drApplicantInfo("FirstName").ToString().Trim(), False)
                ' Birthday must be an eight-digit yyyyMMdd string. It is both formatted as a date
                ' and turned into an age on the next line.
                drEmployEntry("Birthday") = ConvertDate(drApplicantInfo("Birthday").ToString())
                ' Age is computed against the clock at the moment this row is built, so the same
                ' record can give a different age on a later run.
                drEmployEntry("Age") = ConvertAge(drApplicantInfo("Birthday").ToString())
                drEmployEntry("ZipCode") = drApplicantInfo("ZipCode")
                drEmployEntry("Address1") = JoinAddress(drApplicantInfo("Prefecture").ToString().Trim(), drApplicantInfo("City").ToString().Trim(), drApplicantInfo("AddressNO").ToString().Trim())
                drEmployEntry("Address2") = drApplicantInfo("AddressOther")
                ' Telephone is copied as stored, without formatting.
                drEmployEntry("Telephone") = drApplicantInfo("Telephone")

                ' データテーブル設定
                dtEmployEntry.Rows.Add(drEmployEntry)

            Next

            Return dtEmployEntry

        Catch ex As Exception

            Throw

        Finally

            ' オブジェクトの解放
            If Not dtEmployEntry Is Nothing Then
                dtEmployEntry.Dispose()
                dtEmployEntry = Nothing
            End If
            drEmployEntry = Nothing
            dtApplicantB = Nothing

        End Try

    End Function

#End Region

#Region " 就職ガイダンス履歴書データ取得 "

    ''' <summary>
    ''' 就職ガイダンス履歴書データテーブルを取得する
    ''' </summary>
    ''' <param name="applicantNoList">申込者NO配列</param>
    ''' <returns>就職ガイダンス履歴書データ</returns>
    ''' <remarks></remarks>
    Public Function GetBriefingScheduleData(ByVal applicantNoList() As Decimal) As DataTable

        ' Builds the guidance schedule notices. Each applicant number gets one row with name and
        ' honorific, the address from the applicant record, and the company name and
        ' representative. The guidance session's details are added when BriefingID is non-zero.
        ' Compared with GetBriefingCheckListData, it adds the mailing and company columns and
        ' omits the kana name.
        Dim dtApplicantB As dtApplicantB = Nothing
        Dim dtBriefingB As dtBriefingB = Nothing
        Dim mtEnvironmentB As mtEnvironmentB = Nothing
        Dim drApplicantInfo As DataRow = Nothing
        Dim drBriefingInfo As DataRow = Nothing
        Dim drBriefingSchedule As DataRow = Nothing
        Dim dtBriefingSchedule As DataTable = Nothing
        Dim applicantNO As Decimal
        Dim briefingID As Decimal
        Dim companyName As String = String.Empty ' 企業名
        Dim representative As String = String.Empty ' 代表者

        Try

            ' ビジネスロジックのインスタンス生成
            dtBriefingB = New dtBriefingB()
            dtApplicantB = New dtApplicantB()

            ' 企業名、代表者取得
            GetCompanyInfo(companyName, representative)

            'テーブルスキーマの取得
            dtBriefingSchedule = rtBriefingSchedule.GetTableSchema()

            ' 取得データの設定
            For Each applicantNO In applicantNoList

                ' Takes the first applicant row, and an unknown number throws here. The address
                ' comes straight from the applicant record rather than through GetAddressRow, so
                ' no second address row is needed.
                drApplicantInfo = dtApplicantB.GetApplicantInfo(applicantNO).Rows(0)
                ' Read before the row is built. The non-zero test below decides whether the
                ' session columns are filled.
                briefingID = CDec(drApplicantInfo("BriefingID"))
                drBriefingSchedule = dtBriefingSchedule.NewRow()

                ' データセットに値入れ
                drBriefingSchedule("OperatorID") = m_operatorID
                ' ApplicantNO comes from the argument list, not from the record.
                drBriefingSchedule("ApplicantNO") = applicantNO
                drBriefingSchedule("BriefingID") = briefingID
                drBriefingSchedule("Name") = JoinName(drApplicantInfo("FamilyName").ToString().Trim(), drApplicantInfo("FirstName").ToString().Trim(), True)
                drBriefingSchedule("ZipCode") = drApplicantInfo("ZipCode")
                drBriefingSchedule("Address1") = JoinAddress(drApplicantInfo("Prefecture").ToString().Trim(), drApplicantInfo("City").ToString().Trim(), drApplicantInfo("AddressNO").ToString().Trim())
                drBriefingSchedule("Address2") = drApplicantInfo("AddressOther")
                drBriefingSchedule("CompanyName") = companyName
                ' ToString on a String returns the same text. The representative is the two
                ' environment settings joined by a full-width space.
                drBriefingSchedule("Representative") = representative.ToString()

                'ガイダンス予定時間存在チェック
                If briefingID <> 0 Then

                    ' Runs only for a non-zero BriefingID. For zero, the Briefing* columns stay
                    ' unassigned on the notice. An ID with no session record throws.
                    drBriefingInfo = dtBriefingB.GetBriefingInfo(briefingID).Rows(0)

                    ' データセットに値入れ
                    drBriefingSchedule("BriefingName") = drBriefingInfo("BriefingName")
                    ' BriefingDate feeds both the date and the weekday and must be in yyyyMMdd
                    ' form. BriefingTime must be in HHmm form.
                    drBriefingSchedule("BriefingDate") = ConvertDate(drBriefingInfo("BriefingDate").ToString())
                    drBriefingSchedule("BriefingWeekday") = ConvertWeekday(drBriefingInfo("BriefingDate").ToString())
                    drBriefingSchedule("BriefingTime") = ConvertTime(drBriefingInfo("BriefingTime").ToString())
                    drBriefingSchedule("BriefingSite") = drBriefingInfo("BriefingSite")
                    drBriefingSchedule("BriefingZipCode") = drBriefingInfo("ZipCode")
                    drBriefingSchedule("BriefingAddress1") = JoinAddress(drBriefingInfo("Prefecture").ToString().Trim(), drBriefingInfo("City").ToString().Trim(), drBriefingInfo("AddressNO").ToString().Trim())
                    drBriefingSchedule("BriefingAddress2") = drBriefingInfo("AddressOther")

                End If

                ' データテーブル設定
                dtBriefingSchedule.Rows.Add(drBriefingSchedule)

            Next

            Return dtBriefingSchedule

        Catch ex As Exception

            Throw

        Finally

            ' オブジェクトの解放
            If Not dtBriefingSchedule Is Nothing Then
                dtBriefingSchedule.Dispose()
                dtBriefingSchedule = Nothing
            End If
            drBriefingSchedule = Nothing
            dtApplicantB = Nothing
            dtBriefingB = Nothing
            mtEnvironmentB = Nothing
            drApplicantInfo = Nothing
            drBriefingInfo = Nothing
            representative = Nothing

        End Try

    End Function

#End Region

#Region " 合否を返却する関数 "

    ''' <param name="passCheck">合否チェック</param>
    ''' <returns>合否マーク</returns>
    ''' <remarks></remarks>
    Private Function GetPassMark(ByVal passCheck As Boolean) As String

        ' Maps the boolean to the name of the matching PassCheck enum member through ToString, so
        ' True gives "Pass" and False gives "NoPass". Renaming those members changes the mark
        ' printed in the result list.
        Try

            If passCheck = True Then

                Return EnumDefine.PassCheck.Pass.ToString()

            Else

                Return EnumDefine.PassCheck.NoPass.ToString()

            End If

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region

#Region " 住所を取得する関数 "

    ''' <summary>
    ''' 住所をリターンする
    ''' </summary>
    ''' <returns>住所</returns>
    ''' <remarks></remarks>
    Private Function GetAddressRow(ByVal dt As DataTable) As DataRow

        ' Chooses an examinee's mailing address from the address list: row index 1 when its
        ' ZipCode is non-empty, otherwise row index 0. The table must have at least two rows,
        ' since Rows(1) is read first. With one row or none, the index throws and the caller's
        ' build fails. A null ZipCode in row 1 turns into an empty string through ToString, so it
        ' also falls back to row 0.
        Try

            ' 郵便番号、住所取得
            If dt.Rows(1)("ZipCode").ToString() = String.Empty Then

                Return dt.Rows(0)

            Else

                Return dt.Rows(1)

            End If

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region

    Private Sub GetCompanyInfo(ByRef companyName As String, ByRef representative As String)

        Dim drAccountInfo As DataRow = Nothing
        Dim mtEnvironmentB As mtEnvironmentB = Nothing

        Try

            mtEnvironmentB = New mtEnvironmentB()
            ' GetAccountInfo returns a single DataRow, so EnvironmentSet is read straight from it.
            drAccountInfo = mtEnvironmentB.GetAccountInfo(1)

            ' 企業名取得
            companyName = drAccountInfo("EnvironmentSet").ToString()

            ' 代表者取得
            drAccountInfo = mtEnvironmentB.GetAccountInfo(10)

            With New StringBuilder

                ' 文字列連結
                .Append(drAccountInfo("EnvironmentSet").ToString())
                ' The second key is read after the first value has already been appended, which
                ' lets drAccountInfo be reused for it.
                drAccountInfo = mtEnvironmentB.GetAccountInfo(11)
                .Append("　")
                .Append(drAccountInfo("EnvironmentSet").ToString())

                ' representative is assigned only after all three reads succeed. If a read throws,
                ' companyName may already hold its new value while representative keeps the
                ' caller's.
                representative = .ToString

            End With

            Return

        Catch ex As Exception

            Throw

        Finally

            ' オブジェクトの解放
            mtEnvironmentB = Nothing
            drAccountInfo = Nothing

        End Try

    End Sub

#Region " 文字列編集関数 "

    ''' <summary>
    ''' 姓名を連結する
    ''' </summary>
    ''' <param name="familyName">姓</param>
    ''' <param name="firstName">名</param>
    ''' <param name="addHonorific">敬称付加フラグ</param>
    ''' <returns>氏名</returns>
    ''' <remarks></remarks>
    Private Function JoinName(ByVal familyName As String, ByVal firstName As String, ByVal addHonorific As Boolean) As String

        Try

            Dim nameBuilder As New StringBuilder()

            nameBuilder.Append(String.Format("{0}　{1}", familyName, firstName))

            ' 敬称付加
            If addHonorific Then
                nameBuilder.Append("　様")
            End If

            ' Assigning to the function name sets the value that is returned at End Function.
            JoinName = nameBuilder.ToString()

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' 姓名（ふりがな）を連結する
    ''' </summary>
    ''' <param name="familyNameKana">姓（ふりがな）</param>
    ''' <param name="firstNameKana">名（ふりがな）</param>
    ''' <returns>氏名（ふりがな）</returns>
    ''' <remarks></remarks>
    Private Function JoinNameKana(ByVal familyNameKana As String, ByVal firstNameKana As String) As String

        Try

            ' Same full-width-space join as JoinName, with no honorific option. Empty parts still
            ' leave the separating space in the result.
            Return String.Format("{0}　{1}", familyNameKana, firstNameKana)

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' 住所を連結する
    ''' </summary>
    ''' <param name="prefecture">都道府県</param>
    ''' <param name="city">市区町村</param>
    ''' <param name="adderssNo">番地</param>
    ''' <returns>住所</returns>
    ''' <remarks></remarks>
    Private Function JoinAddress(ByVal prefecture As String, ByVal city As String, ByVal adderssNo As String) As String

        Try

            ' Concatenates prefecture, city and street number with no separator, so "P", "C" and
            ' "N" give "PCN". Callers trim each part first, so stray padding does not break up the
            ' line.
            Return String.Format("{0}{1}{2}", prefecture, city, adderssNo)

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' 受験試験名称を連結する
    ''' </summary>
    ''' <param name="examineeTest">受験試験名称</param>
    ''' <param name="testName">試験名称</param>
    ''' <returns>受験試験名称</returns>
    ''' <remarks></remarks>
    Private Function JoinExamineeTest(ByVal examineeTest As String, ByVal testName As String) As String

        Try

            ' Appends a subject name after an ideographic comma, so "A" and "B" give "A、B". It is
            ' used only at the even positions of the two-per-column subject packing.
            Return String.Format("{0}、{1}", examineeTest, testName)

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region

#Region " 変換関数 "

    ''' <summary>
    ''' 日付を和暦表記に変換する
    ''' </summary>
    ''' <param name="dateString">日付文字列</param>
    ''' <returns>和暦日付</returns>
    ''' <remarks></remarks>
    Private Function ConvertDate(ByVal dateString As String) As String

        Try

            ' Delegates to ConvertUtility with the stored layout yyyyMMdd. The output pattern
            ' starts with gg, which in .NET custom date formats is the era specifier, followed by
            ' two-digit year, month and day with 年, 月 and 日 between them.
            Return ConvertUtility.ConvertDate(dateString, "yyyyMMdd", "gg yy 年 MM 月 dd 日")

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' 日付から曜日を取得する
    ''' </summary>
    ''' <param name="dateString">日付文字列</param>
    ''' <returns>曜日</returns>
    ''' <remarks></remarks>
    Private Function ConvertWeekday(ByVal dateString As String) As String

        Try

            ' Uses the ddd pattern, the abbreviated day name in .NET custom date formats. It reads
            ' the same yyyyMMdd string as the date column.
            Return ConvertUtility.ConvertDate(dateString, "yyyyMMdd", "ddd")

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' 時刻を表示形式に変換する
    ''' </summary>
    ''' <param name="timeString">時刻文字列</param>
    ''' <returns>時刻</returns>
    ''' <remarks></remarks>
    Private Function ConvertTime(ByVal timeString As String) As String

        Try

            ' Stored times are four digits in HHmm form, and the output pattern inserts a colon,
            ' so "0930" is meant to become "09:30".
            Return ConvertUtility.ConvertDate(timeString, "HHmm", "HH:mm")

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' 生年月日から年齢を取得する
    ''' </summary>
    ''' <param name="dateString">生年月日文字列</param>
    ''' <returns>年齢</returns>
    ''' <remarks></remarks>
    Private Function ConvertAge(ByVal dateString As String) As Integer

        Try

            ' Passes Now as the reference moment, so the age depends on when the report is built,
            ' not on any stored date.
            Return ConvertUtility.ConvertAge(dateString, "yyyyMMdd", Now)

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region

End Class
