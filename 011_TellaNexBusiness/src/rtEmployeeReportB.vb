' Builds the printable data for the employee reports: an employee list, an employee list for
' selection, a situation-confirmation list and a letter of appointment, each returned as one
' DataTable, plus an employee ledger returned as a DataSet of six tables. Each public method
' creates its business-layer objects, gets an empty table from the matching report schema's
' GetTableSchema, then loops over the given IDs, reads each record and copies formatted values
' into one new row per ID. Names, addresses, dates and sex codes are formatted by the private
' Join… and Convert… helpers further down. Every row is stamped with the operator ID given to the
' constructor, the only state shared between calls.
Imports Smart.Common.ClassLibrary.ConvertUtility
Imports Smart.Common.ClassLibrary.FileUtility
Imports TellaNex.Common.ReportTableSchema
Imports TellaNex.Define.EnumDefine
Imports System.Text
Imports Smart.Common.ClassLibrary
Imports Smart.Common.DbManipulate.DbManipulateUtility

''' <summary>
''' Holds no database handle of its own; each public method creates the business objects it needs
''' and drops them in its Finally block, so calls do not depend on one another and may come in any
''' order.
''' </summary>
Public Class rtEmployeeReportB

#Region " Fields "

    ''' <summary>
    ''' Set once by the constructor and copied into the OperatorID column of every row that every
    ''' report method produces.
    ''' </summary>
    Private m_operatorID As Decimal

#End Region

#Region " Properties "

#End Region

#Region " Constructor "

    ''' <summary>
    ''' No check is made on the value; whatever is passed, including zero, is written as-is into
    ''' each report row.
    ''' </summary>
    Public Sub New(ByVal operatorID As Decimal)
        m_operatorID = operatorID
    End Sub

#End Region

#Region " Methods "
    ''' <summary>
    ''' 社員一覧の印刷用データを返します.
    ''' </summary>
    ''' <param name="employeeIDList">社員ID 配列</param>
    ''' <returns>DataTable</returns>
    Public Function GetEmployeeListData(ByVal employeeIDList As Decimal()) As System.Data.DataTable

        ' Each of these locals is set to Nothing in the Finally block, whether the method returns
        ' normally or throws.
        Dim dtBusiness As dtEmployeeB = Nothing
        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing
        Dim drEmployee As DataRow = Nothing

        Try
            '業務の初期化
            dtBusiness = New dtEmployeeB()

            ' The schema table fixes the column names used below; a column name missing from the
            ' schema makes the indexer throw when it is assigned.
            dt = rtEmployeeList.GetTableSchema()

            ' One output row per ID, in array order. An empty array returns a schema table with no
            ' rows; a Nothing array makes For Each throw. Duplicate IDs are not removed, so the
            ' same employee prints twice.
            For Each employeeID As Decimal In employeeIDList
                '対象の従業員情報を取得する.
                drEmployee = dtBusiness.GetInfo(employeeID).Rows(0)

                dr = dt.NewRow()
                ' The same operator ID goes on every row, so all rows of one call can be
                ' identified as belonging together.
                dr("OperatorID") = m_operatorID
                ' The loop variable is stored here, not the EmployeeID read from the record.
                dr("EmployeeID") = employeeID '社員ID
                dr("EmployeeNO") = drEmployee("EmployeeNO") '社員番号
                ' CStr throws on a DBNull field, so both kana name columns must hold values; the
                ' two parts are joined with a full-width space.
                dr("NameKana") = JoinNameKana(CStr(drEmployee("FamilyNameKana")), CStr(drEmployee("FirstNameKana"))) '社員名(カナ)
                dr("Name") = JoinName(CStr(drEmployee("FamilyName")), CStr(drEmployee("FirstName")), False) '社員名(漢字)
                ' The stored birthday must be an eight-digit yyyyMMdd string; it is rewritten with
                ' the 年, 月 and 日 suffixes, keeping two-digit month and day.
                dr("Birthday") = ConvertUtility.ConvertDate(CStr(drEmployee("Birthday")), "yyyyMMdd", "yyyy年MM月dd日") '誕生日
                ' The sex code text is cast to SexClass, and the name of the enum member is
                ' printed, not the code.
                dr("Sex") = GetSexString(CStr(drEmployee("Sex"))) '性別名
                dr("Telephone") = drEmployee("Telephone") '電話番号

                ' The row is added only after all columns are filled, so an exception partway
                ' leaves that employee out and the exception reaches the caller.
                dt.Rows.Add(dr)
            Next

            Return dt
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its stack intact; the Catch
            ' adds nothing beyond letting Finally run.
            Throw
        Finally
            If dt IsNot Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
            dtBusiness = Nothing
            drEmployee = Nothing
            dr = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 社員一覧(選抜用)の印刷用データを返します.
    ''' </summary>
    ''' <param name="employeeIDList">社員ID 配列</param>
    ''' <returns>DataTable</returns>
    Public Function GetSectionApplicationEmployeeListData(ByVal employeeIDList As Decimal()) As System.Data.DataTable

        Dim dtBusiness As dtEmployeeB = Nothing
        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing
        Dim drEmployee As DataRow = Nothing

        Try
            '業務の初期化
            dtBusiness = New dtEmployeeB()

            ' Same pattern as the employee list above, but against the selection-list schema,
            ' which has no Telephone column.
            dt = rtSectionApplicationEmployeeList.GetTableSchema()

            For Each employeeID As Decimal In employeeIDList
                '対象の従業員情報を取得する.
                drEmployee = dtBusiness.GetInfo(employeeID).Rows(0)

                dr = dt.NewRow()
                dr("OperatorID") = m_operatorID
                ' Unlike the employee list, the ID is read back from the fetched record rather
                ' than taken from the loop variable.
                dr("EmployeeID") = drEmployee("EmployeeID") '社員ID
                dr("EmployeeNO") = drEmployee("EmployeeNO") '社員番号
                dr("NameKana") = JoinNameKana(CStr(drEmployee("FamilyNameKana")), CStr(drEmployee("FirstNameKana"))) '社員名(カナ)
                dr("Name") = JoinName(CStr(drEmployee("FamilyName")), CStr(drEmployee("FirstName")), False) '社員名(漢字)
                dr("Birthday") = ConvertUtility.ConvertDate(CStr(drEmployee("Birthday")), "yyyyMMdd", "yyyy年MM月dd日") '誕生日
                dr("Sex") = GetSexString(CStr(drEmployee("Sex"))) '性別名

                dt.Rows.Add(dr)
            Next

            Return dt
        Catch ex As Exception
            Throw
        Finally
            If dt IsNot Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
            dtBusiness = Nothing
            drEmployee = Nothing
            dr = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 現状確認依頼書の印刷用データを返します.
    ''' </summary>
    ''' <param name="applicationIDList">異動ID 配列</param>
    ''' <returns>DataTable</returns>
    Public Function GetSituatuinConfirmListData(ByVal applicationIDList As Decimal()) As System.Data.DataTable

        ' Five business objects are needed here: one for the transfer application and one each for
        ' section master, post master, section history and post history.
        Dim dtBusiness As dtTransferApplicationB = Nothing
        Dim mtSection As mtSectionB = Nothing
        Dim mtPost As mtPostB = Nothing
        Dim dtSectionHistory As dtSectionHistoryB = Nothing
        Dim dtPostHistory As dtPostHistoryB = Nothing
        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing
        Dim drNow As DataRow = Nothing
        Dim drSection As DataRow = Nothing
        Dim drPost As DataRow = Nothing
        Dim dtSectionHistoryFrom As DataTable = Nothing
        Dim PostHistoryFromDt As DataTable = Nothing

        Try
            '業務の初期化
            dtBusiness = New dtTransferApplicationB()
            mtSection = New mtSectionB()
            mtPost = New mtPostB()
            dtSectionHistory = New dtSectionHistoryB()
            dtPostHistory = New dtPostHistoryB()

            ' One row per transfer application ID, combining the application's employee with the
            ' section and post before and after the transfer.
            dt = rtSituationConfirmList.GetTableSchema()

            For Each applicationID As Decimal In applicationIDList
                '対象の異動申請情報を取得する.
                drNow = dtBusiness.GetInfoData(applicationID)

                dr = dt.NewRow()
                dr("OperatorID") = m_operatorID
                ' The EmployeeID column of this report is filled with the transfer application's
                ' TransferID.
                dr("EmployeeID") = drNow("TransferID") '異動申請ID
                dr("EmployeeNO") = drNow("EmployeeNO") '社員番号
                dr("NameKana") = JoinNameKana(CStr(drNow("FamilyNameKana")), CStr(drNow("FirstNameKana"))) '申請者(カナ)
                dr("Name") = JoinName(CStr(drNow("FamilyName")), CStr(drNow("FirstName")), False) '申請者(漢字)

                '異動前の部課を取得する.
                dtSectionHistoryFrom = dtSectionHistory.GetList(drNow("TransferID"), ConvertUtility.ConvertDate(CStr(drNow("TransferApplicationDate")), "yyyyMMdd", "yyyyMMdd"))

                ' Only the first history row is used. When the history lookup finds nothing, the
                ' column prints blank instead of failing.
                If 0 < dtSectionHistoryFrom.Rows.Count Then
                    ' The five SectionName parts are concatenated with no separator; a DBNull part
                    ' formats as an empty string, so missing lower levels simply drop out.
                    dr("TransferFromSection") = String.Format("{0}{1}{2}{3}{4}", dtSectionHistoryFrom.Rows(0)("SectionName1"), _
                                                                                 dtSectionHistoryFrom.Rows(0)("SectionName2"), _
                                                                                 dtSectionHistoryFrom.Rows(0)("SectionName3"), _
                                                                                 dtSectionHistoryFrom.Rows(0)("SectionName4"), _
                                                                                 dtSectionHistoryFrom.Rows(0)("SectionName5"))
                Else
                    dr("TransferFromSection") = String.Empty '異動前部課
                End If

                '異動前の役職を取得する.
                PostHistoryFromDt = dtPostHistory.GetList(drNow("TransferID"), ConvertUtility.ConvertDate(CStr(drNow("TransferApplicationDate")), "yyyyMMdd", "yyyyMMdd"))

                ' Same rule as the section above: first row if any, blank otherwise. Here CStr
                ' throws if that row's PostName is DBNull.
                If 0 < PostHistoryFromDt.Rows.Count Then
                    dr("TransferFromPost") = CStr(PostHistoryFromDt.Rows(0)("PostName"))
                Else
                    dr("TransferFromPost") = String.Empty '異動前役職
                End If

                '異動後の部課を取得する.
                drSection = mtSection.GetInfo(drNow("SectionID"))

                ' The destination section comes from the section master by the application's
                ' SectionID. GetInfo must return a row; unlike the history lookups there is no
                ' empty check.
                dr("TransferToSection") = String.Format("{0}{1}{2}{3}{4}", drSection("SectionName1"), _
                                                                               drSection("SectionName2"), _
                                                                               drSection("SectionName3"), _
                                                                               drSection("SectionName4"), _
                                                                               drSection("SectionName5")) '異動後部課

                '異動後の役職を取得する.
                drPost = mtPost.GetInfo(drNow("PostID"))

                ' The destination post comes from the post master by PostID, copied as stored with
                ' no conversion.
                dr("TransferToPost") = drPost("PostName") '異動後役職

                ' Date.ParseExact with a Nothing provider uses the current culture and throws if
                ' StartDate is not exactly eight digits in yyyyMMdd; the result is reformatted
                ' with 年, 月 and 日.
                dr("StartDate") = Format(Date.ParseExact(CStr(drNow("StartDate")), "yyyyMMdd", Nothing), "yyyy年MM月dd日") '異動年月日

                ' Only 決定, 見送り and 破棄 print, as their enum identifier names.
                ' Any other code prints empty. CType to Decimal throws if the column holds
                ' non-numeric text.
                If drNow("TransferDecisionClass").ToString() <> String.Empty Then
                    Select Case CType(drNow("TransferDecisionClass"), Decimal)
                        Case TransferDecisionClass.決定
                            dr("TransferDecision") = TransferDecisionClass.決定.ToString '異動決定区分
                        Case TransferDecisionClass.見送り
                            dr("TransferDecision") = TransferDecisionClass.見送り.ToString '異動決定区分
                        Case TransferDecisionClass.破棄
                            dr("TransferDecision") = TransferDecisionClass.破棄.ToString '異動決定区分
                        Case Else
                            dr("TransferDecision") = String.Empty '異動決定区分
                    End Select
                Else
                    dr("TransferDecision") = String.Empty '異動決定区分
                End If

                ' The table is returned even if some applications had empty history, since those
                ' cases fill blank strings rather than skip the row.
                dt.Rows.Add(dr)
            Next

            Return dt
        Catch ex As Exception
            Throw
        Finally
            If dt IsNot Nothing Then
                dt.Dispose()
                dt = Nothing
            End If

            If dtSectionHistoryFrom IsNot Nothing Then
                dtSectionHistoryFrom.Dispose()
                dtSectionHistoryFrom = Nothing
            End If

            If PostHistoryFromDt IsNot Nothing Then
                PostHistoryFromDt.Dispose()
                PostHistoryFromDt = Nothing
            End If
            dtBusiness = Nothing
            mtPost = Nothing
            mtSection = Nothing
            dtPostHistory = Nothing
            dtSectionHistory = Nothing
            drNow = Nothing
            drSection = Nothing
            drPost = Nothing
            dr = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 発令書の印刷用データを返します.
    ''' </summary>
    ''' <param name="applicationIDList">異動ID 配列</param>
    ''' <returns>DataTable</returns>
    Public Function GetLetterOfAppointmentListData(ByVal applicationIDList As Decimal()) As System.Data.DataTable

        Dim dtBusiness As dtTransferApplicationB = Nothing
        Dim mtSection As mtSectionB = Nothing
        Dim mtPost As mtPostB = Nothing
        Dim dtSectionHistory As dtSectionHistoryB = Nothing
        Dim dtPostHistory As dtPostHistoryB = Nothing
        Dim mtEnvironment As mtEnvironmentB = Nothing
        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing
        Dim drNow As DataRow = Nothing
        Dim drSection As DataRow = Nothing
        Dim drPost As DataRow = Nothing


        Dim PostHistoryFromDt As DataTable = Nothing
        Dim SectionHistoryFromDt As DataTable = Nothing

        Dim companyName As String
        Dim postName As String
        Dim representativeDirectorName As String
        Dim accountRow As DataRow = Nothing

        Try

            '業務の初期化
            dtBusiness = New dtTransferApplicationB()
            mtSection = New mtSectionB()
            mtPost = New mtPostB()
            dtSectionHistory = New dtSectionHistoryB()
            dtPostHistory = New dtPostHistoryB()
            mtEnvironment = New mtEnvironmentB()

            ' The letter of appointment adds company and signatory columns to the transfer data
            ' used by the confirmation list above.
            dt = rtLetterOfAppointment.GetTableSchema()


            '会社名(社名)
            accountRow = mtEnvironment.GetAccountInfo(1)
            ' The three environment entries are read once before the loop, and the same three
            ' strings are copied into every row. Assigning a DBNull value to a String here would
            ' throw before any row is built.
            companyName = accountRow("EnvironmentSet")
            accountRow = mtEnvironment.GetAccountInfo(10)
            postName = accountRow("EnvironmentSet")
            accountRow = mtEnvironment.GetAccountInfo(11)
            representativeDirectorName = accountRow("EnvironmentSet")

            For Each applicationID As Decimal In applicationIDList
                '対象の異動申請情報を取得する.
                drNow = dtBusiness.GetInfoData(applicationID)

                ' Each row holds the employee, the section and post before and after, StartDate in
                ' the gg yy年MM月dd日 form (era designator plus two-digit year, so the output depends
                ' on the calendar the conversion uses), and DateOfIssue taken from Now when the
                ' row is built.
                dr = dt.NewRow()
                dr("OperatorID") = m_operatorID
                ' As in the confirmation list, the EmployeeID column carries the TransferID.
                dr("EmployeeID") = drNow("TransferID") '異動申請ID
                dr("EmployeeNO") = drNow("EmployeeNO") '社員番号
                dr("Name") = JoinName(CStr(drNow("FamilyName")), CStr(drNow("FirstName")), False) '申請者(漢字)

                '異動前の部課を取得する.
                SectionHistoryFromDt = dtSectionHistory.GetList(drNow("TransferID"), ConvertUtility.ConvertDate(CStr(drNow("TransferApplicationDate")), "yyyyMMdd", "yyyyMMdd"))

                ' Same history rule: the first row wins, and no history prints blank.
                If 0 < SectionHistoryFromDt.Rows.Count Then
                    dr("TransferFromSection") = String.Format("{0}{1}{2}{3}{4}", SectionHistoryFromDt.Rows(0)("SectionName1"), _
                                                                                 SectionHistoryFromDt.Rows(0)("SectionName2"), _
                                                                                 SectionHistoryFromDt.Rows(0)("SectionName3"), _
                                                                                 SectionHistoryFromDt.Rows(0)("SectionName4"), _
                                                                                 SectionHistoryFromDt.Rows(0)("SectionName5"))
                Else
                    dr("TransferFromSection") = String.Empty '異動前部課
                End If

                '異動前の役職を取得する.
                PostHistoryFromDt = dtPostHistory.GetList(drNow("TransferID"), ConvertUtility.ConvertDate(CStr(drNow("TransferApplicationDate")), "yyyyMMdd", "yyyyMMdd"))

                If 0 < PostHistoryFromDt.Rows.Count Then
                    dr("TransferFromPost") = CStr(PostHistoryFromDt.Rows(0)("PostName"))
                Else
                    dr("TransferFromPost") = String.Empty '異動前役職
                End If

                '異動後の部課を取得する.
                drSection = mtSection.GetInfo(drNow("SectionID"))

                dr("TransferToSection") = String.Format("{0}{1}{2}{3}{4}", drSection("SectionName1"), _
                                                                           drSection("SectionName2"), _
                                                                           drSection("SectionName3"), _
                                                                           drSection("SectionName4"), _
                                                                           drSection("SectionName5")) '異動後部課

                '異動後の役職を取得する.
                drPost = mtPost.GetInfo(drNow("PostID"))

                dr("TransferToPost") = drPost("PostName") '異動後役職

                '発令年月日
                dr("StartDate") = ConvertUtility.ConvertDate(CStr(drNow("StartDate")), "yyyyMMdd", "gg yy年MM月dd日")

                '配信年月日
                dr("DateOfIssue") = Now.ToString("yyyy年MM月dd日")

                ' companyName, postName and representativeDirectorName are the values read before
                ' the loop, so all rows of one call carry identical values.
                dr("CompanyName") = companyName

                dr("RepresentativeDirectorPost") = postName

                dr("RepresentativeDirectorName") = representativeDirectorName

                dt.Rows.Add(dr)
            Next

            Return dt
        Catch ex As Exception
            Throw
        Finally
            If dt IsNot Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
            If SectionHistoryFromDt IsNot Nothing Then
                SectionHistoryFromDt.Dispose()
                SectionHistoryFromDt = Nothing
            End If

            If PostHistoryFromDt IsNot Nothing Then
                PostHistoryFromDt.Dispose()
                PostHistoryFromDt = Nothing
            End If
            dtBusiness = Nothing
            mtPost = Nothing
            mtSection = Nothing
            dtPostHistory = Nothing
            dtSectionHistory = Nothing
            mtEnvironment = Nothing
            drNow = Nothing
            drSection = Nothing
            drPost = Nothing
            dr = Nothing
            accountRow = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 部/課を変換します.
    ''' </summary>
    ''' <param name="dr">DB から取得した行</param>
    ''' <returns>部/課文字列</returns>
    Private Function GetSectionName(ByVal dr As DataRow) As String

        ' Returns the five section levels joined with no separator, or an empty string when no row
        ' is given.
        Try
            ' ToString turns DBNull into an empty string, so a missing level adds nothing rather
            ' than throwing.
            If Not dr Is Nothing Then
                Return JoinSection(dr("SectionName1").ToString, _
                                dr("SectionName2").ToString, _
                                dr("SectionName3").ToString, _
                                dr("SectionName4").ToString, _
                                dr("SectionName5").ToString)
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 役職を変換します.
    ''' </summary>
    ''' <param name="dr">DB から取得した行</param>
    ''' <returns>役職文字列</returns>
    Private Function GetPostName(ByVal dr As DataRow) As String

        Try
            ' Same Nothing rule as GetSectionName: a missing row gives an empty post name, and
            ' DBNull gives an empty string through ToString.
            If Not dr Is Nothing Then
                Return dr("PostName").ToString
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 社員台帳の印刷用データを返します.
    ''' </summary>
    ''' <param name="employeeIDList">社員ID 配列</param>
    ''' <returns>DataSet</returns>
    Public Function GetEmployeeManagementTableData(ByVal employeeIDList As Decimal()) As DataSet

        ' Each of these six tables receives rows for every employee and they are merged into one
        ' DataSet at the end; rows are tied back to the employee by the EmployeeID column.
        Dim dt As DataTable = Nothing
        Dim dtEmployeeQualification As DataTable = Nothing
        Dim dtEmployeeSchoolHistory As DataTable = Nothing
        Dim dtEmployeeCompany As DataTable = Nothing
        Dim dtSectionHistoryData As DataTable = Nothing
        Dim dtPostHistoryData As DataTable = Nothing

        Dim dtBusiness As dtEmployeeB = Nothing
        Dim dtBeginWorkHistory As dtBeginWorkHistoryB = Nothing
        Dim dtSectionHistory As dtSectionHistoryB = Nothing
        Dim dtPostHistory As dtPostHistoryB = Nothing
        Dim dtEmployeeQualificationB As dtEmployeeQualificationB = Nothing
        Dim dtEmployeeSchoolHistoryB As dtEmployeeSchoolHistoryB = Nothing
        Dim dtEmployeeCompanyHistoryB As dtEmployeeCompanyHistoryB = Nothing

        Dim dtList As DataTable = Nothing
        Dim dv As DataView = Nothing
        Dim dr As DataRow = Nothing
        Dim drNew As DataRow = Nothing

        Dim dateString As String = String.Empty
        Dim retireDateString As String = String.Empty
        Dim sectionNameString As String = String.Empty
        Dim postNameString As String = String.Empty

        Try
            ' One schema per ledger section: main record, qualifications, school history, company
            ' history, section history and post history.
            dt = rtEmployeeManagementTable.GetTableSchema()
            dtEmployeeQualification = rtEmployeeQualificationList.GetTableSchema()
            dtEmployeeSchoolHistory = rtEmployeeSchoolHistoryList.GetTableSchema()
            dtEmployeeCompany = rtEmployeeCompanyList.GetTableSchema()
            dtSectionHistoryData = rtSectionHistoryList.GetTableSchema()
            dtPostHistoryData = rtPostHistoryList.GetTableSchema()

            dtBusiness = New dtEmployeeB()
            dtBeginWorkHistory = New dtBeginWorkHistoryB()
            dtSectionHistory = New dtSectionHistoryB()
            dtPostHistory = New dtPostHistoryB()
            dtEmployeeQualificationB = New dtEmployeeQualificationB()
            dtEmployeeSchoolHistoryB = New dtEmployeeSchoolHistoryB()
            dtEmployeeCompanyHistoryB = New dtEmployeeCompanyHistoryB()

            ' All per-employee rows are collected into the six tables first; the DataSet is filled
            ' only after the loop.
            Using ds As New DataSet()

                For Each employeeID As Decimal In employeeIDList
                    '現在の異動情報を取得
                    sectionNameString = GetSectionName(dtSectionHistory.GetNowInfo(employeeID))
                    ' The current section and post come from GetNowInfo; a Nothing result gives an
                    ' empty string through GetSectionName and GetPostName, so an employee with no
                    ' current assignment still prints.
                    postNameString = GetPostName(dtPostHistory.GetNowInfo(employeeID))

                    '発令日入社情報を取得
                    dr = dtBeginWorkHistory.GetInfo(employeeID, EmployeeBeginWorkClass.EntranceDecisionDate)
                    ' The entrance date is looked up by the EntranceDecisionDate class and printed
                    ' as yyyy年M月d日, without zero-padding month or day.
                    If dr IsNot Nothing Then
                        dateString = ConvertUtility.ConvertDate(dr("Timing").ToString, "yyyyMMdd", "yyyy年M月d日")
                    Else
                        dateString = String.Empty
                    End If

                    '退職情報を取得
                    dr = dtBeginWorkHistory.GetInfo(employeeID, EmployeeBeginWorkClass.Retirei)
                    ' The retirement date is tried first under Retirei and then, only if that
                    ' returns Nothing, under Retireri; the first one found is used, and with
                    ' neither the column is blank.
                    If dr IsNot Nothing Then
                        retireDateString = ConvertUtility.ConvertDate(dr("Timing").ToString, "yyyyMMdd", "yyyy年M月d日")
                    Else
                        ' dr is reused for each lookup, so the fallback result replaces the
                        ' earlier Nothing before it is tested.
                        dr = dtBeginWorkHistory.GetInfo(employeeID, EmployeeBeginWorkClass.Retireri)
                        If dr IsNot Nothing Then
                            retireDateString = ConvertUtility.ConvertDate(dr("Timing").ToString, "yyyyMMdd", "yyyy年M月d日")
                        Else
                            retireDateString = String.Empty
                        End If
                    End If

                    ' dtList is reused below for every sub-list, and the main employee record must
                    ' have at least one row or Rows(0) throws.
                    dtList = dtBusiness.GetInfo(employeeID)

                    ' Only the first row of the employee record is used for the main ledger row.
                    dr = dtList.Rows(0)

                    drNew = dt.NewRow()
                    With drNew
                        .Item("OperatorID") = m_operatorID
                        .Item("EmployeeID") = employeeID
                        .Item("EmployeeNO") = dr("EmployeeNO")
                        .Item("EmploymentClassName") = dr("EmploymentClassName")        '雇用区分名
                        ' ToString is used here instead of CStr, so a DBNull name part becomes
                        ' empty rather than throwing, unlike the list reports.
                        .Item("EmployeeNameKana") = JoinName(dr("FamilyNameKana").ToString(), dr("FirstNameKana").ToString(), False)
                        .Item("EmployeeName") = JoinName(dr("FamilyName").ToString(), dr("FirstName").ToString(), False)
                        .Item("Sex") = GetSexString(dr("Sex").ToString)            '性別
                        .Item("Birthday") = ConvertUtility.ConvertDate(dr("Birthday").ToString, "yyyyMMdd", "yyyy年MM月dd日")
                        .Item("Photo") = dr("Photo")
                        ' The 〒 mark is always prefixed, even when the zip code is empty, giving
                        ' just the mark.
                        .Item("ZipCode") = JoinZipMark(dr("ZipCode").ToString())
                        ' Prefecture, city, address number and other address parts are
                        ' concatenated with no separator.
                        .Item("Address") = JoinAddress(dr("Prefecture").ToString(), dr("City").ToString(), dr("AddressNO").ToString(), dr("AddressOther").ToString())
                        .Item("Telephone") = dr("Telephone")
                        .Item("Portablephone") = dr("Portablephone")
                        .Item("MailAddress") = dr("MailAddress")
                        .Item("PortableMailAddress") = dr("PortableMailAddress")
                        .Item("SectionName") = sectionNameString
                        .Item("PostName") = postNameString
                        .Item("EntranceDate") = dateString
                        .Item("RetireDate") = retireDateString
                    End With
                    dt.Rows.Add(drNew)

                    '資格一覧作成
                    dtList = dtEmployeeQualificationB.GetList(employeeID).Copy()
                    ' Copy makes a separate table, so the sort applied through its DefaultView
                    ' does not touch the table GetList returned. Rows are read in ascending Timing
                    ' order.
                    dtList.DefaultView.Sort = String.Format("{0} ASC", "Timing")

                    ' Exactly five qualification rows per employee: with three qualifications, i =
                    ' 0 to 2 take sorted rows and i = 3 and 4 write blank rows. A sixth
                    ' qualification and any after it are not printed.
                    For i As Integer = 0 To 4
                        drNew = dtEmployeeQualification.NewRow()
                        With drNew
                            .Item("OperatorID") = m_operatorID
                            .Item("EmployeeID") = employeeID

                            ' The test compares with the view's count, which is the sorted row
                            ' count, so blank padding starts exactly after the last real entry.
                            If i < dtList.DefaultView.Count Then

                                dr = dtList.DefaultView(i).Row
                                .Item("QualificationName") = dr("QualificationName")
                                .Item("Timing") = ConvertUtility.ConvertDate(dr("Timing").ToString, "yyyyMM", "yyyy年MM月")
                            Else
                                .Item("QualificationName") = String.Empty
                                .Item("Timing") = String.Empty
                            End If

                        End With
                        dtEmployeeQualification.Rows.Add(drNew)
                    Next

                    '学歴一覧作成
                    dtList = dtEmployeeSchoolHistoryB.GetList(employeeID).Copy()
                    dtList.DefaultView.Sort = String.Format("{0} ASC", "Timing")

                    ' Exactly ten school-history rows per employee, padded with blanks in the same
                    ' way; entries beyond the tenth in Timing order are dropped.
                    For i As Integer = 0 To 9
                        drNew = dtEmployeeSchoolHistory.NewRow()
                        With drNew
                            .Item("OperatorID") = m_operatorID
                            .Item("EmployeeID") = employeeID

                            If i < dtList.DefaultView.Count Then
                                dr = dtList.DefaultView(i).Row
                                .Item("SchoolName") = dr("SchoolName")
                                .Item("Timing") = ConvertUtility.ConvertDate(dr("Timing").ToString, "yyyyMM", "yyyy年MM月")
                                ' The stored class value is cast to GraduateClass and the member
                                ' name printed; a value with no matching member prints as its
                                ' number.
                                .Item("SchoolHistoryClassName") = CType(dr("SchoolHistoryClass"), GraduateClass).ToString()
                            Else
                                .Item("SchoolName") = String.Empty
                                .Item("Timing") = String.Empty
                                .Item("SchoolHistoryClassName") = String.Empty
                            End If
                        End With
                        dtEmployeeSchoolHistory.Rows.Add(drNew)
                    Next

                    '所属歴作成
                    dtList = dtEmployeeCompanyHistoryB.GetList(employeeID).Copy()
                    dtList.DefaultView.Sort = String.Format("{0} ASC", "Timing")

                    ' Ten company-history rows per employee, padded and truncated like the school
                    ' list.
                    For i As Integer = 0 To 9
                        drNew = dtEmployeeCompany.NewRow()
                        With drNew
                            .Item("OperatorID") = m_operatorID
                            .Item("EmployeeID") = employeeID

                            If i < dtList.DefaultView.Count Then
                                dr = dtList.DefaultView(i).Row
                                .Item("CompanyName") = dr("CompanyName").ToString()
                                .Item("Timing") = ConvertUtility.ConvertDate(dr("Timing").ToString, "yyyyMM", "yyyy年MM月")
                                ' The class value is cast to CampanyHistoryClass and printed by
                                ' member name.
                                .Item("CompanyHistoryClassName") = CType(dr("CompanyHistoryClass"), CampanyHistoryClass).ToString()
                            Else
                                .Item("CompanyName") = String.Empty
                                .Item("Timing") = String.Empty
                                .Item("CompanyHistoryClassName") = String.Empty
                            End If
                        End With
                        dtEmployeeCompany.Rows.Add(drNew)
                    Next

                    '部課異動履歴一覧作成
                    dtList = dtSectionHistory.GetList(employeeID).Copy()
                    ' Section history is ordered by StartDate and then EndDate, both ascending, so
                    ' the oldest assignments come first.
                    dtList.DefaultView.Sort = String.Format("{0} ASC, {1} ASC", "StartDate", "EndDate")

                    ' Seven rows per employee: with nine history entries, the seven oldest print
                    ' and the two most recent are left out; with two, five blank rows follow.
                    For i As Integer = 0 To 6
                        drNew = dtSectionHistoryData.NewRow()
                        With drNew
                            .Item("OperatorID") = m_operatorID
                            .Item("EmployeeID") = employeeID

                            If i < dtList.DefaultView.Count Then
                                dr = dtList.DefaultView(i).Row
                                ' GetSectionName joins the five level names for each history row,
                                ' as for the current section.
                                .Item("SectionName") = GetSectionName(dr)
                                .Item("StartDate") = ConvertUtility.ConvertDate(dr("StartDate").ToString, "yyyyMMdd", "yyyy年MM月dd日")
                                .Item("EndDate") = ConvertUtility.ConvertDate(dr("EndDate").ToString, "yyyyMMdd", "yyyy年MM月dd日")
                            Else
                                .Item("SectionName") = String.Empty
                                .Item("StartDate") = String.Empty
                                .Item("EndDate") = String.Empty
                            End If
                        End With

                        dtSectionHistoryData.Rows.Add(drNew)
                    Next

                    '役職異動履歴一覧作成
                    dtList = dtPostHistory.GetList(employeeID).Copy()
                    dtList.DefaultView.Sort = String.Format("{0} ASC, {1} ASC", "StartDate", "EndDate")

                    ' Post history follows the same seven-row ordering and padding rule as section
                    ' history.
                    For i As Integer = 0 To 6
                        drNew = dtPostHistoryData.NewRow()
                        With drNew
                            .Item("OperatorID") = m_operatorID
                            .Item("EmployeeID") = employeeID

                            If i < dtList.DefaultView.Count Then
                                dr = dtList.DefaultView(i).Row
                                ' GetPostName supplies the name; StartDate and EndDate are
                                ' converted as yyyyMMdd strings.
                                .Item("PostName") = GetPostName(dr)
                                .Item("StartDate") = ConvertUtility.ConvertDate(dr("StartDate").ToString, "yyyyMMdd", "yyyy年MM月dd日")
                                .Item("EndDate") = ConvertUtility.ConvertDate(dr("EndDate").ToString, "yyyyMMdd", "yyyy年MM月dd日")
                            Else
                                .Item("PostName") = String.Empty
                                .Item("StartDate") = String.Empty
                                .Item("EndDate") = String.Empty
                            End If
                        End With

                        dtPostHistoryData.Rows.Add(drNew)
                    Next
                Next

                ' Merge copies each table into the DataSet under its own table name. For two
                ' employees the tables hold 2, 10, 20, 20, 14 and 14 rows.
                ds.Merge(dt)
                ds.Merge(dtEmployeeQualification)
                ds.Merge(dtEmployeeSchoolHistory)
                ds.Merge(dtEmployeeCompany)
                ds.Merge(dtSectionHistoryData)
                ds.Merge(dtPostHistoryData)

                Return ds
            End Using
        Catch ex As Exception
            Throw
        Finally
            If dt IsNot Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
            If dtEmployeeQualification IsNot Nothing Then
                dtEmployeeQualification.Dispose()
                dtEmployeeQualification = Nothing
            End If
            If dtEmployeeSchoolHistory IsNot Nothing Then
                dtEmployeeSchoolHistory.Dispose()
                dtEmployeeSchoolHistory = Nothing
            End If
            If dtEmployeeCompany IsNot Nothing Then
                dtEmployeeCompany.Dispose()
                dtEmployeeCompany = Nothing
            End If
            If dtSectionHistoryData IsNot Nothing Then
                dtSectionHistoryData.Dispose()
                dtSectionHistoryData = Nothing
            End If
            If dtPostHistoryData IsNot Nothing Then
                dtPostHistoryData.Dispose()
                dtPostHistoryData = Nothing
            End If
            If dtList IsNot Nothing Then
                dtList.Dispose()
                dtList = Nothing
            End If
            If dv IsNot Nothing Then
                dv.Dispose()
                dv = Nothing
            End If
            drNew = Nothing
            dr = Nothing
            dtBusiness = Nothing
            dtBeginWorkHistory = Nothing
            dtSectionHistory = Nothing
            dtPostHistory = Nothing
            dtEmployeeQualificationB = Nothing
            dtEmployeeSchoolHistoryB = Nothing
            dtEmployeeCompanyHistoryB = Nothing
        End Try
    End Function


    ''' <summary>
    ''' 会社のアカウント情報を取得します.
    ''' </summary>
    ''' <param name="companyName">会社名[IN/OUT]</param>
    ''' <param name="representative">代表者[IN/OUT]</param>
    Private Sub GetCompanyInfo(ByRef companyName As String, _
                        ByRef representative As String)
        Dim account As DataRow = Nothing
        Dim mtEnvironment As mtEnvironmentB
        Dim builder As StringBuilder

        Try
            ' Reads three environment entries by key: the first becomes the company name, and the
            ' other two are joined into one representative string.
            mtEnvironment = New mtEnvironmentB()

            '会社名(社名)
            account = mtEnvironment.GetAccountInfo(1)
            companyName = account("EnvironmentSet").ToString

            '代表者(役職)
            account = mtEnvironment.GetAccountInfo(10)
            builder = New StringBuilder()
            builder.Append(account("EnvironmentSet").ToString)

            '代表者(名前)
            account = mtEnvironment.GetAccountInfo(11)
            ' A full-width space separates the post and the name in the representative string.
            builder.Append("　")
            builder.Append(account("EnvironmentSet").ToString)

            representative = builder.ToString()
        Catch ex As Exception
            Throw
        Finally
            mtEnvironment = Nothing
            account = Nothing
            builder = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 名前を連結します.
    ''' </summary>
    ''' <param name="familyName">苗字</param>
    ''' <param name="firstName">名前</param>
    ''' <param name="addHonorific">敬称付加</param>
    ''' <returns>苗字 名前 [様]</returns>
    Private Function JoinName(ByVal familyName As String, _
                              ByVal firstName As String, _
                              ByVal addHonorific As Boolean) As String
        Try
            ' The family and first name are always joined with a full-width space; every caller in
            ' this class passes False for addHonorific, so 様 is never appended in these reports.
            Dim join = New StringBuilder()
            join.Append(String.Format("{0}　{1}", familyName, firstName))
            If addHonorific Then
                join.Append("　様")
            End If
            Return join.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 名前(カナ)を連結します.
    ''' </summary>
    ''' <param name="familyNameKana">苗字(カナ)</param>
    ''' <param name="firstNameKana">名前(カナ)</param>
    ''' <returns>苗字 名前</returns>
    Private Function JoinNameKana(ByVal familyNameKana As String, ByVal firstNameKana As String) As String
        Try
            ' Same full-width space separator as JoinName, with no honorific option.
            Return String.Format("{0}　{1}", familyNameKana, firstNameKana)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 住所を連結します.
    ''' </summary>
    ''' <param name="prefecture">都道府県</param>
    ''' <param name="city">市</param>
    ''' <param name="adderssNo">番地</param>
    ''' <param name="adderssOther">住所その他</param>
    ''' <returns>都道府県 以降の住所</returns>
    Private Function JoinAddress(ByVal prefecture As String, ByVal city As String, ByVal adderssNo As String, ByVal adderssOther As String) As String
        Try
            ' The four address parts are joined with no separator; Nothing or an empty part just
            ' adds nothing.
            Return String.Format("{0}{1}{2}{3}", prefecture, city, adderssNo, adderssOther)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 郵便番号を連結します.
    ''' </summary>
    ''' <param name="zipcode">郵便番号</param>
    ''' <returns>先頭に記号が追加された郵便番号</returns>
    Private Function JoinZipMark(ByVal zipcode As String) As String
        Try
            ' The 〒 mark is added in front whatever the input is, including an empty string.
            Return String.Format("〒{0}", zipcode)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 部課・課外・交替・班を連結します.
    ''' </summary>
    ''' <param name="sectionName1">部課</param>
    ''' <param name="sectionName2">課外・交替・班</param>
    ''' <returns>部課・課外・交替・班を連結した文字列</returns>
    Private Function JoinSection(ByVal sectionName1 As String, ByVal sectionName2 As String, ByVal sectionName3 As String, ByVal sectionName4 As String, ByVal sectionName5 As String) As String
        Try
            ' The five section levels are joined in order with no separator, matching the inline
            ' String.Format used in the transfer reports.
            Return String.Format("{0}{1}{2}{3}{4}", sectionName1, sectionName2, sectionName3, sectionName4, sectionName5)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 日付文字列を「平成 xx 年 xx 月 xx 日」に変換します.
    ''' </summary>
    ''' <param name="dateString">日付文字列(yyyyMMdd)</param>
    ''' <returns>「平成 xx 年 xx 月 xx 日」形式の日付文字列</returns>
    Private Function ConvertDate(ByVal dateString As String) As String
        Try
            ' Uses the era designator gg with a two-digit year, with spaces around the numbers.
            Return ConvertUtility.ConvertDate(dateString, "yyyyMMdd", "gg yy 年 MM 月 dd 日")
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 日付文字列を曜日文字列に変換します.
    ''' </summary>
    ''' <param name="dateString">日付文字列(yyyyMMdd)</param>
    ''' <returns>曜日文字列</returns>
    Private Function ConvertWeekday(ByVal dateString As String) As String
        Try
            ' The ddd pattern returns the abbreviated day-of-week name for the given yyyyMMdd
            ' date.
            Return ConvertUtility.ConvertDate(dateString, "yyyyMMdd", "ddd")
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 時刻文字列を「HH:mm」形式に変換します.
    ''' </summary>
    ''' <param name="timeString">時刻文字列(HHmm)</param>
    ''' <returns>「HH:mm」形式の時刻文字列</returns>
    Private Function ConvertTime(ByVal timeString As String) As String
        Try
            ' Parses a four-digit HHmm string and inserts a colon between hours and minutes.
            Return ConvertUtility.ConvertDate(timeString, "HHmm", "HH:mm")
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 指定された日付文字列から、現在時点の年齢を返します.
    ''' </summary>
    ''' <param name="dateString">日付文字列(yyyyMMdd)</param>
    ''' <returns>年齢</returns>
    Private Function ConvertAge(ByVal dateString As String) As Integer
        Try
            ' The age is computed against Now at the time of the call, so the same birthday can
            ' give different results on different days.
            Return ConvertUtility.ConvertAge(dateString, "yyyyMMdd", Now)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 性別コードから性別表示文字列を返します.
    ''' </summary>
    ''' <param name="sexCode">性別コード</param>
    ''' <returns>性別区分の名前</returns>
    Private Function GetSexString(ByVal sexCode As String) As String
        Try
            ' CType turns the code text into the enum's number; non-numeric text throws, and a
            ' number with no defined member prints as that number.
            Return CType(sexCode, SexClass).ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
