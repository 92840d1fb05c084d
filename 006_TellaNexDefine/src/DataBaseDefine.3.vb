' Defines, for each database table, a nested class of constants that pair a Japanese logical name
' with the physical table or column name, together with column lengths and the names of the key
' columns. Each table class builds its physical column names into a new String array on every
' call, in a fixed order with the key columns first. GetColumnNameArray returns every column and
' GetKeyColumnNameArray returns only the key. Most table classes end with alias members:
' TableName, and in some classes Name or TABLE_NAME, equal to the physical table name. They also
' hold Shared ReadOnly ColumnDefine fields built from the physical column names, each assigned
' once when its class is first initialized. Because every name and length is a Const, callers read
' them directly, and no member here depends on another being called first.
Partial Public Class DataBaseDefine

    '-------------------------------------------------------------------------
    'クラス種別                                   : 体操試験テーブルクラス 
    'クラス名                                     : dtEnforcementTest
    '-------------------------------------------------------------------------
    Partial Public Class dtEnforcementTest

#Region "キー列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' The ArrayList is only a builder: its contents are copied into a new String array
            ' before the method returns, so each call hands back an independent array that a
            ' caller may change without affecting the next call.
            Dim objList As ArrayList

            ' The Try block adds no recovery of its own; it exists only to pair a rethrow with a
            ' Finally that clears the local list.
            Try
                objList = New ArrayList

                ' Key columns in key order, written as literals: the result has length 2, with
                ' index 0 = "EmployTestID" and index 1 = "TestID". A rename of either physical
                ' column must be made here by hand because nothing ties these strings to a
                ' constant.
                objList.Add("EmployTestID")
                objList.Add("TestID")

                ' ToArray(GetType(String)) allocates an array whose element type is String, which
                ' is why the CType to String() succeeds; the parameterless ToArray overload would
                ' produce an Object array and this cast would fail at run time.
                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As System.Exception
                ' A bare Throw rethrows the same exception with its original stack trace, so the
                ' caller sees where it really arose; Throw ex would restart the trace here.
                Throw
            Finally
                ' Runs after the return value has been produced; clearing the local reference does
                ' not affect the array already handed back to the caller.
                objList = Nothing
            End Try
        End Function
#End Region
    End Class

    '-------------------------------------------------------------------------
    'クラス種別                                   :採用試験テーブルクラス 
    'クラス名                                     : dtEmployTest
    '-------------------------------------------------------------------------
    Public Class dtEmployTest
        ''' <summary>
        ''' テーブル論理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TableLogicalName As String = "採用試験"
        ''' <summary>
        ''' テーブル物理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TablePhysicalName As String = "dtEmployTest"

#Region "列定義"


        ''' <summary>
        ''' 列論理名(EmployTestID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEmployTestID As String = "採用試験ＩＤ"
        ''' <summary>
        ''' 列物理名(EmployTestID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEmployTestID As String = "EmployTestID"

        ''' <summary>
        ''' 列論理名(EmployTestName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEmployTestName As String = "名称"
        ''' <summary>
        ''' 列物理名(EmployTestName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEmployTestName As String = "EmployTestName"

        ''' <summary>
        ''' 列論理名(EmployTestDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEmployTestDate As String = "実施日"
        ''' <summary>
        ''' 列物理名(EmployTestDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEmployTestDate As String = "EmployTestDate"

        ''' <summary>
        ''' 列論理名(EmployTestTime)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEmployTestTime As String = "実施時刻"
        ''' <summary>
        ''' 列物理名(EmployTestTime)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEmployTestTime As String = "EmployTestTime"

        ''' <summary>
        ''' 列論理名(EmployTestSite)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEmployTestSite As String = "実施場所"
        ''' <summary>
        ''' 列物理名(EmployTestSite)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEmployTestSite As String = "EmployTestSite"

        ''' <summary>
        ''' 列論理名(ZipCode)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogZipCode As String = "郵便番号"
        ''' <summary>
        ''' 列物理名(ZipCode)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyZipCode As String = "ZipCode"

        ''' <summary>
        ''' 列論理名(Prefecture)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogPrefecture As String = "都道府県"
        ''' <summary>
        ''' 列物理名(Prefecture)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyPrefecture As String = "Prefecture"

        ''' <summary>
        ''' 列論理名(City)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogCity As String = "市町村"
        ''' <summary>
        ''' 列物理名(City)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyCity As String = "City"

        ''' <summary>
        ''' 列論理名(AddressNO)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogAddressNO As String = "番地"
        ''' <summary>
        ''' 列物理名(AddressNO)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyAddressNO As String = "AddressNO"

        ''' <summary>
        ''' 列論理名(AddressOther)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogAddressOther As String = "その他"
        ''' <summary>
        ''' 列物理名(AddressOther)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyAddressOther As String = "AddressOther"

        ''' <summary>
        ''' 列論理名(Transportation)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogTransportation As String = "交通手段"
        ''' <summary>
        ''' 列物理名(Transportation)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyTransportation As String = "Transportation"

        ''' <summary>
        ''' 列論理名(Map)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogMap As String = "地図"
        ''' <summary>
        ''' 列物理名(Map)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyMap As String = "Map"

#End Region

#Region "列長"
        ''' <summary>
        ''' Maximum lengths, one constant per physical column. IDs are 10 wide here, the same width
        ''' as the ID columns of the other tables in this file.
        ''' </summary>
        Public Const LenEmployTestID As Integer = 10
        Public Const LenEmployTestName As Integer = 40
        ''' <summary>
        ''' The column whose logical name is 実施日 is 8 wide, the same width as every column in this
        ''' file whose logical name ends in 日.
        ''' </summary>
        Public Const LenEmployTestDate As Integer = 8
        ''' <summary>
        ''' 実施時刻 is held in 4 positions, half the width of the date column above it.
        ''' </summary>
        Public Const LenEmployTestTime As Integer = 4
        Public Const LenEmployTestSite As Integer = 40

        ''' <summary>
        ''' These five address lengths (8, 8, 60, 60, 60) are identical to the address lengths in
        ''' dtEmployee, so the two tables allow the same maximum for each address part.
        ''' </summary>
        Public Const LenZipCode As Integer = 8      '郵便番号
        Public Const LenPrefecture As Integer = 8   '都道府県
        Public Const LenCity As Integer = 60        '市町村
        Public Const LenAddressNO As Integer = 60   '番地
        Public Const LenAddressOther As Integer = 60 'その他

        ''' <summary>
        ''' Transportation and Map take 255, the largest length used in this file, the same as the
        ''' free-text detail, results and self-PR columns of the history tables.
        ''' </summary>
        Public Const LenTransportation As Integer = 255
        Public Const LenMap As Integer = 255
#End Region

#Region "キー名称"
        ''' <summary>
        ''' The only key of this table; it equals ColPhyEmployTestID and is the sole element
        ''' returned by GetKeyColumnNameArray.
        ''' </summary>
        Public Const KeyEmployTestID As String = "EmployTestID"    '採用試験ID
#End Region


#Region "列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetColumnNameArray() As String()
            ' Builds the full column list in the order the ColPhy constants are declared, key
            ' first, giving 12 entries: for example index 0 is "EmployTestID", index 2 is
            ' "EmployTestDate" and index 11 is "Map".
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                ' The key is added as a literal rather than as ColPhyEmployTestID. The two are
                ' equal, but only the constant is shared with the ColumnDefine alias at the end of
                ' the class, so a rename must update both.
                objList.Add("EmployTestID")
                ' The remaining entries come from the ColPhy constants in declaration order, so
                ' position 4 holds "EmployTestSite"; inserting a column anywhere but the end
                ' shifts every later index.
                objList.Add(ColPhyEmployTestName)
                objList.Add(ColPhyEmployTestDate)
                objList.Add(ColPhyEmployTestTime)
                objList.Add(ColPhyEmployTestSite)

                ' Address block, occupying indices 5 through 9 of the result.
                objList.Add(ColPhyZipCode)
                objList.Add(ColPhyPrefecture)
                objList.Add(ColPhyCity)
                objList.Add(ColPhyAddressNO)
                objList.Add(ColPhyAddressOther)

                ' Indices 10 and 11. A new column needs its logical and physical constants, a
                ' length constant and an entry here, because this list is not generated from the
                ' declarations.
                objList.Add(ColPhyTransportation)
                objList.Add(ColPhyMap)

                ' Produces a String array of length 12 for this table.
                Return CType(objList.ToArray(GetType(String)), String())


            Catch ex As Exception
                ' Rethrows unchanged; the catch block only exists so that Finally can run with the
                ' original exception preserved.
                Throw
            Finally
                ' Releases the builder reference; the returned array is a separate object and is
                ' unaffected.
                objList = Nothing
            End Try
        End Function
    
#End Region

#Region "キー列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' Returns a one-element array {"EmployTestID"}; the key of this table is the single ID
            ' column, whereas dtEnforcementTest's key pairs EmployTestID with TestID.
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                ' Literal equal to KeyEmployTestID and ColPhyEmployTestID; keep all three in step
                ' if the physical name changes.
                objList.Add("EmployTestID")

                ' Length 1, so a caller looping over key columns makes exactly one comparison for
                ' this table.
                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As System.Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const TABLE_NAME As String = TablePhysicalName
        ''' <summary>
        ''' Equal to TablePhysicalName, as is TABLE_NAME just above, so both spellings resolve to
        ''' "dtEmployTest". Const values are copied into the code that references them at compile
        ''' time, so changing this value requires rebuilding the code that uses it.
        ''' </summary>
        Public Const TableName As String = TablePhysicalName
        ''' <summary>
        ''' Each ColumnDefine is constructed once from the physical name when the class is
        ''' initialized and is never reassigned. Only five of the twelve columns have such an alias:
        ''' the address, transportation and map columns are reachable only through their ColPhy
        ''' constants.
        ''' </summary>
        Public Shared ReadOnly EmployTestDate As New ColumnDefine(ColPhyEmployTestDate)
        Public Shared ReadOnly EmployTestID As New ColumnDefine(ColPhyEmployTestID)
        Public Shared ReadOnly EmployTestName As New ColumnDefine(ColPhyEmployTestName)
        Public Shared ReadOnly EmployTestSite As New ColumnDefine(ColPhyEmployTestSite)
        Public Shared ReadOnly EmployTestTime As New ColumnDefine(ColPhyEmployTestTime)
    End Class

    '-------------------------------------------------------------------------
    'クラス種別                                   : 職務経歴テーブルクラス 
    'クラス名                                     : dtDutyHistory
    '-------------------------------------------------------------------------
    Public Class dtDutyHistory
        ''' <summary>
        ''' テーブル論理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TableLogicalName As String = "職務経歴"
        ''' <summary>
        ''' テーブル物理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TablePhysicalName As String = "dtDutyHistory"

#Region "列定義"

        ''' <summary>
        ''' 列論理名(ExamineeNO)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogExamineeNO As String = "受験者受付番号"
        ''' <summary>
        ''' 列物理名(ExamineeNO)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyExamineeNO As String = "ExamineeNO"

        ''' <summary>
        ''' 列論理名(DutyHistoryID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogDutyHistoryID As String = "職務経歴ＩＤ"
        ''' <summary>
        ''' 列物理名(DutyHistoryID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyDutyHistoryID As String = "DutyHistoryID"

        ''' <summary>
        ''' 列論理名(DutyName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogDutyName As String = "業務内容"
        ''' <summary>
        ''' 列物理名(DutyName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyDutyName As String = "DutyName"

        ''' <summary>
        ''' 列論理名(DutyDetails)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogDutyDetails As String = "業務詳細"
        ''' <summary>
        ''' 列物理名(DutyDetails)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyDutyDetails As String = "DutyDetails"

        ''' <summary>
        ''' 列論理名(StartDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogStartDate As String = "開始日"
        ''' <summary>
        ''' 列物理名(StartDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyStartDate As String = "StartDate"

        ''' <summary>
        ''' 列論理名(EndDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEndDate As String = "終了日"
        ''' <summary>
        ''' 列物理名(EndDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEndDate As String = "EndDate"

        ''' <summary>
        ''' 列論理名(Period)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogPeriod As String = "期間"
        ''' <summary>
        ''' 列物理名(Period)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyPeriod As String = "Period"

        ''' <summary>
        ''' 列論理名(CompanyName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogCompanyName As String = "会社名"
        ''' <summary>
        ''' 列物理名(CompanyName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyCompanyName As String = "CompanyName"

        ''' <summary>
        ''' 列論理名(SectionName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogSectionName As String = "部署名"
        ''' <summary>
        ''' 列物理名(SectionName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhySectionName As String = "SectionName"

        ''' <summary>
        ''' 列論理名(Results)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogResults As String = "実績"
        ''' <summary>
        ''' 列物理名(Results)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyResults As String = "Results"

        ''' <summary>
        ''' 列論理名(SelfAdvertisement)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogSelfAdvertisement As String = "自己ＰＲ"
        ''' <summary>
        ''' 列物理名(SelfAdvertisement)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhySelfAdvertisement As String = "SelfAdvertisement"


#End Region

#Region "列長"
        ''' <summary>
        ''' ExamineeNO is 10 wide, the same length dtEmployee gives its ExamineeNO column, so values
        ''' from either table fit the other.
        ''' </summary>
        Public Const LenExamineeNO As Integer = 10
        Public Const LenDutyHistoryID As Integer = 10
        Public Const LenDutyName As Integer = 40
        ''' <summary>
        ''' Free-text columns (DutyDetails, Results, SelfAdvertisement) take 255, while the short
        ''' name columns (DutyName, CompanyName, SectionName) take 40.
        ''' </summary>
        Public Const LenDutyDetails As Integer = 255
        Public Const LenStartDate As Integer = 8
        Public Const LenEndDate As Integer = 8
        ''' <summary>
        ''' Period has its own 10-wide column alongside StartDate and EndDate; nothing in this class
        ''' derives it from the two dates.
        ''' </summary>
        Public Const LenPeriod As Integer = 10
        Public Const LenCompanyName As Integer = 40
        Public Const LenSectionName As Integer = 40
        Public Const LenResults As Integer = 255
        Public Const LenSelfAdvertisement As Integer = 255
#End Region

#Region "キー名称"
        ''' <summary>
        ''' Two-part key: a row is identified by ExamineeNO together with DutyHistoryID, so the same
        ''' DutyHistoryID may appear under different ExamineeNO values.
        ''' </summary>
        Public Const KeyExamineeNO As String = "ExamineeNO"    '受験者受付番号 
        Public Const KeyDutyHistoryID As String = "DutyHistoryID" '職務経歴ＩＤ
#End Region


#Region "列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetColumnNameArray() As String()
            ' Returns 11 names: the two key columns first, in the same order as
            ' GetKeyColumnNameArray, then nine data columns in declaration order, ending with
            ' "SelfAdvertisement" at index 10.
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                ' These two literals equal ColPhyExamineeNO and ColPhyDutyHistoryID; the data
                ' columns that follow use the constants directly.
                objList.Add("ExamineeNO")
                objList.Add("DutyHistoryID")
                ' Index 2 onward are the data columns; DutyName is index 2 and Period is index 6.
                objList.Add(ColPhyDutyName)
                objList.Add(ColPhyDutyDetails)
                objList.Add(ColPhyStartDate)
                objList.Add(ColPhyEndDate)
                objList.Add(ColPhyPeriod)
                objList.Add(ColPhyCompanyName)
                objList.Add(ColPhySectionName)
                objList.Add(ColPhyResults)
                objList.Add(ColPhySelfAdvertisement)

                ' Array of length 11, matching the eleven Len constants declared above one for
                ' one.
                Return CType(objList.ToArray(GetType(String)), String())


            Catch ex As Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

#Region "キー列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' Returns {"ExamineeNO", "DutyHistoryID"}, the same first two entries as
            ' GetColumnNameArray, so the key columns can be compared positionally against the full
            ' list.
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                ' Order matters to any caller matching key values by position: ExamineeNO must
                ' come before DutyHistoryID, as in the Key constants.
                objList.Add("ExamineeNO")
                objList.Add("DutyHistoryID")

                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As System.Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

    End Class

    '-------------------------------------------------------------------------
    'クラス種別                                   : 就業履歴テーブルクラス 
    'クラス名                                     : dtBeginWorkHistory
    '-------------------------------------------------------------------------
    Public Class dtBeginWorkHistory
        ''' <summary>
        ''' テーブル論理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TableLogicalName As String = "就業履歴"
        ''' <summary>
        ''' テーブル物理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TablePhysicalName As String = "dtBeginWorkHistory"

#Region "列定義"
        ''' <summary>
        ''' 列論理名(EmployeeID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEmployeeID As String = "社員ＩＤ"
        ''' <summary>
        ''' 列物理名(EmployeeID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEmployeeID As String = "EmployeeID"

        ''' <summary>
        ''' 列論理名(BeginWorkHistoryID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogBeginWorkHistoryID As String = "就業履歴ＩＤ"
        ''' <summary>
        ''' 列物理名(BeginWorkHistoryID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyBeginWorkHistoryID As String = "BeginWorkHistoryID"

        ''' <summary>
        ''' 列論理名(BeginWorkHistoryClass)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogBeginWorkHistoryClass As String = "就業履歴区分"
        ''' <summary>
        ''' 列物理名(BeginWorkHistoryClass)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyBeginWorkHistoryClass As String = "BeginWorkHistoryClass"

        ''' <summary>
        ''' 列論理名(Timing)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogTiming As String = "年月日"
        ''' <summary>
        ''' 列物理名(Timing)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyTiming As String = "Timing"
#End Region

#Region "列長"
        ''' <summary>
        ''' Both key columns are 10 wide, like the other ID columns in this file.
        ''' </summary>
        Public Const LenEmployeeID As Integer = 10
        Public Const LenBeginWorkHistoryID As Integer = 10
        ''' <summary>
        ''' The class column is a single position, the same width used by the other 区分 columns in
        ''' this file.
        ''' </summary>
        Public Const LenBeginWorkHistoryClass As Integer = 1
        ''' <summary>
        ''' This Timing column, logical name 年月日, is 8 wide, whereas the Timing columns named 年月 in
        ''' the school, company and qualification tables are 6 wide.
        ''' </summary>
        Public Const LenTiming As Integer = 8
#End Region

#Region "キー名称"
        ''' <summary>
        ''' Two-part key: EmployeeID plus BeginWorkHistoryID, so history IDs need only be unique
        ''' within one employee.
        ''' </summary>
        Public Const KeyEmployeeID As String = "EmployeeID"    '社員ID
        Public Const KeyBeginWorkHistoryID As String = "BeginWorkHistoryID"    '就業履歴ID
#End Region


#Region "列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetColumnNameArray() As String()
            ' Returns four names, keys first: {"EmployeeID", "BeginWorkHistoryID",
            ' "BeginWorkHistoryClass", "Timing"}.
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                ' Key columns are literals equal to KeyEmployeeID and KeyBeginWorkHistoryID; the
                ' non-key columns use their ColPhy constants.
                objList.Add("EmployeeID")
                objList.Add("BeginWorkHistoryID")
                objList.Add(ColPhyBeginWorkHistoryClass)
                objList.Add(ColPhyTiming)

                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

#Region "キー列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' Returns the first two entries of GetColumnNameArray, in the same order.
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                objList.Add("EmployeeID")
                objList.Add("BeginWorkHistoryID")

                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As System.Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const TableName As String = TablePhysicalName
        ''' <summary>
        ''' Every column of this table has a ColumnDefine alias, four in all, each built from its
        ''' ColPhy constant.
        ''' </summary>
        Public Shared ReadOnly BeginWorkHistoryClass As New ColumnDefine(ColPhyBeginWorkHistoryClass)
        Public Shared ReadOnly BeginWorkHistoryID As New ColumnDefine(ColPhyBeginWorkHistoryID)
        Public Shared ReadOnly EmployeeID As New ColumnDefine(ColPhyEmployeeID)
        Public Shared ReadOnly Timing As New ColumnDefine(ColPhyTiming)
    End Class


    '-------------------------------------------------------------------------
    'クラス種別                                   : 役職履歴テーブルクラス 
    'クラス名                                     : dtPostHistory
    '-------------------------------------------------------------------------
    Public Class dtPostHistory
        ''' <summary>
        ''' テーブル論理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TableLogicalName As String = "役職履歴"
        ''' <summary>
        ''' テーブル物理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TablePhysicalName As String = "dtPostHistory"

#Region "列定義"
        ''' <summary>
        ''' 列論理名(EmployeeID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEmployeeID As String = "社員ＩＤ"
        ''' <summary>
        ''' 列物理名(EmployeeID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEmployeeID As String = "EmployeeID"

        ''' <summary>
        ''' 列論理名(PostID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogPostID As String = "役職ＩＤ"
        ''' <summary>
        ''' 列物理名(PostID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyPostID As String = "PostID"

        ''' <summary>
        ''' 列論理名(StartDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogStartDate As String = "適用開始日"
        ''' <summary>
        ''' 列物理名(StartDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyStartDate As String = "StartDate"

        ''' <summary>
        ''' 列論理名(EndDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEndDate As String = "適用終了日"
        ''' <summary>
        ''' 列物理名(EndDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEndDate As String = "EndDate"
#End Region

#Region "列長"
        ''' <summary>
        ''' Both dates are 8 wide, like the other columns in this file whose logical name ends in 日.
        ''' </summary>
        Public Const LenEmployeeID As Integer = 10
        Public Const LenPostID As Integer = 10
        Public Const LenStartDate As Integer = 8
        Public Const LenEndDate As Integer = 8
#End Region

#Region "キー名称"
        ''' <summary>
        ''' All four columns form the key, so two rows for the same employee and post are
        ''' distinguished only by their StartDate and EndDate pair.
        ''' </summary>
        Public Const KeyEmployeeID As String = "EmployeeID"    '社員ＩＤ
        Public Const KeyPostID As String = "PostID"            '役職ＩＤ
        ''' <summary>
        ''' Unlike most tables here, the date range is part of the key, so changing a row's dates
        ''' changes its identity.
        ''' </summary>
        Public Const KeyStartDate As String = "StartDate"      '適用開始日
        Public Const KeyEndDate As String = "EndDate"          '適用終了日
#End Region


#Region "列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetColumnNameArray() As String()
            ' Every column is also a key column, so this array and the key array hold the same
            ' four names in the same order.
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                objList.Add("EmployeeID")
                objList.Add("PostID")
                ' The date columns are literals here as well, equal to ColPhyStartDate and
                ' ColPhyEndDate; a rename must update the literals, the constants and the Key
                ' constants together.
                objList.Add("StartDate")
                objList.Add("EndDate")

                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

#Region "キー列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' Returns {"EmployeeID", "PostID", "StartDate", "EndDate"}, identical in content and
            ' order to GetColumnNameArray; change both together to keep them equal.
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                objList.Add("EmployeeID")
                objList.Add("PostID")
                objList.Add("StartDate")
                objList.Add("EndDate")

                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As System.Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const Name As String = TablePhysicalName
        ''' <summary>
        ''' Name and TableName both equal TablePhysicalName, so either resolves to "dtPostHistory".
        ''' </summary>
        Public Const TableName As String = TablePhysicalName
        ''' <summary>
        ''' Aliases cover all four columns, declared alphabetically rather than in column order; the
        ''' order of these fields has no bearing on GetColumnNameArray.
        ''' </summary>
        Public Shared ReadOnly EmployeeID As New ColumnDefine(ColPhyEmployeeID)
        Public Shared ReadOnly EndDate As New ColumnDefine(ColPhyEndDate)
        Public Shared ReadOnly PostID As New ColumnDefine(ColPhyPostID)
        Public Shared ReadOnly StartDate As New ColumnDefine(ColPhyStartDate)
    End Class


    '-------------------------------------------------------------------------
    'クラス種別                                   : 異動申請テーブルクラス 
    'クラス名                                     : dtTransferApplication
    '-------------------------------------------------------------------------
    Public Class dtTransferApplication
        ''' <summary>
        ''' テーブル論理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TableLogicalName As String = "異動申請"
        ''' <summary>
        ''' テーブル物理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TablePhysicalName As String = "dtTransferApplication"

#Region "列定義"
        ''' <summary>
        ''' 列論理名(TransferApplicationID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogTransferApplicationID As String = "異動申請ＩＤ"
        ''' <summary>
        ''' 列物理名(TransferApplicationID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyTransferApplicationID As String = "TransferApplicationID"

        ''' <summary>
        ''' 列論理名(TransferApplicationDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogTransferApplicationDate As String = "申請日"
        ''' <summary>
        ''' 列物理名(TransferApplicationDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyTransferApplicationDate As String = "TransferApplicationDate"

        ''' <summary>
        ''' 列論理名(ApplicationID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogApplicationID As String = "申請者ＩＤ"
        ''' <summary>
        ''' 列物理名(ApplicationID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyApplicationID As String = "ApplicationID"

        ''' <summary>
        ''' 列論理名(TransferID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogTransferID As String = "対象社員ＩＤ"
        ''' <summary>
        ''' 列物理名(TransferID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyTransferID As String = "TransferID"

        ''' <summary>
        ''' 列論理名(SectionID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogSectionID As String = "部署ＩＤ"
        ''' <summary>
        ''' 列物理名(SectionID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhySectionID As String = "SectionID"

        ''' <summary>
        ''' 列論理名(PostID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogPostID As String = "役職ＩＤ"
        ''' <summary>
        ''' 列物理名(PostID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyPostID As String = "PostID"

        ''' <summary>
        ''' 列論理名(StartDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogStartDate As String = "適用開始日"
        ''' <summary>
        ''' 列物理名(StartDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyStartDate As String = "StartDate"

        ''' <summary>
        ''' 列論理名(TransferDecisionClass)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogTransferDecisionClass As String = "異動決定区分"
        ''' <summary>
        ''' 列物理名(TransferDecisionClass)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyTransferDecisionClass As String = "TransferDecisionClass"

#End Region

#Region "列長"
        ''' <summary>
        ''' The three ID columns for applicant, target and section, and the post ID, are all 10
        ''' wide, the same width as the table's own TransferApplicationID.
        ''' </summary>
        Public Const LenTransferApplicationID As Integer = 10
        Public Const LenTransferApplicationDate As Integer = 8
        Public Const LenApplicationID As Integer = 10
        ''' <summary>
        ''' TransferID has logical name 対象社員ＩＤ and the same width, 10, as EmployeeID in dtEmployee.
        ''' </summary>
        Public Const LenTransferID As Integer = 10
        Public Const LenSectionID As Integer = 10
        Public Const LenPostID As Integer = 10
        Public Const LenStartDate As Integer = 8
        ''' <summary>
        ''' The decision class is a single position, like the other 区分 columns.
        ''' </summary>
        Public Const LenTransferDecisionClass As Integer = 1
#End Region

#Region "キー名称"
        ''' <summary>
        ''' Single-column key: each application is identified by TransferApplicationID alone.
        ''' </summary>
        Public Const KeyTransferApplicationID As String = "TransferApplicationID"    '異動申請ID
#End Region


#Region "列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetColumnNameArray() As String()
            ' Returns 8 names, key first; for example index 3 is "TransferID" and index 7 is
            ' "TransferDecisionClass".
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                ' Literal equal to KeyTransferApplicationID and ColPhyTransferApplicationID.
                objList.Add("TransferApplicationID")
                objList.Add(ColPhyTransferApplicationDate)
                objList.Add(ColPhyApplicationID)
                objList.Add(ColPhyTransferID)
                objList.Add(ColPhySectionID)
                objList.Add(ColPhyPostID)
                objList.Add(ColPhyStartDate)
                ' Last entry, index 7; the array length is 8, matching the eight Len constants.
                objList.Add(ColPhyTransferDecisionClass)

                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

#Region "キー列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' Returns the one-element array {"TransferApplicationID"}.
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                objList.Add("TransferApplicationID")

                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As System.Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const Name As String = TablePhysicalName
        ''' <summary>
        ''' Name and TableName both resolve to "dtTransferApplication".
        ''' </summary>
        Public Const TableName As String = TablePhysicalName
        ''' <summary>
        ''' Every column of the table has an alias here, plus RowState below, giving nine
        ''' ColumnDefine fields in total.
        ''' </summary>
        Public Shared ReadOnly ApplicationID As New ColumnDefine(ColPhyApplicationID)
        Public Shared ReadOnly PostID As New ColumnDefine(ColPhyPostID)
        ''' <summary>
        ''' RowState takes its physical name from ConstantDefine rather than from this class, and it
        ''' is not among the names GetColumnNameArray returns, so a column list built from that
        ''' array will not include it.
        ''' </summary>
        Public Shared ReadOnly RowState As New ColumnDefine(ConstantDefine.ColPhyRowState)
        Public Shared ReadOnly SectionID As New ColumnDefine(ColPhySectionID)
        Public Shared ReadOnly StartDate As New ColumnDefine(ColPhyStartDate)
        Public Shared ReadOnly TransferApplicationDate As New ColumnDefine(ColPhyTransferApplicationDate)
        Public Shared ReadOnly TransferApplicationID As New ColumnDefine(ColPhyTransferApplicationID)
        Public Shared ReadOnly TransferDecisionClass As New ColumnDefine(ColPhyTransferDecisionClass)
        Public Shared ReadOnly TransferID As New ColumnDefine(ColPhyTransferID)
    End Class

    '-------------------------------------------------------------------------
    'クラス種別                                   : 社員テーブルクラス 
    'クラス名                                     : dtEmployee
    '-------------------------------------------------------------------------
    Public Class dtEmployee
        ''' <summary>
        ''' テーブル論理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TableLogicalName As String = "社員"
        ''' <summary>
        ''' テーブル物理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TablePhysicalName As String = "dtEmployee"

#Region "列定義"
        ''' <summary>
        ''' 列論理名(EmployeeID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEmployeeID As String = "社員ＩＤ"
        ''' <summary>
        ''' 列物理名(EmployeeID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEmployeeID As String = "EmployeeID"

        ''' <summary>
        ''' 列論理名(EmployeeNO)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEmployeeNO As String = "社員番号"
        ''' <summary>
        ''' 列物理名(EmployeeNO)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEmployeeNO As String = "EmployeeNO"

        ''' <summary>
        ''' 列論理名(EmploymentClassID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEmploymentClassID As String = "雇用区分ＩＤ"
        ''' <summary>
        ''' 列物理名(EmploymentClassID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEmploymentClassID As String = "EmploymentClassID"

        ''' <summary>
        ''' 列論理名(FamilyName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogFamilyName As String = "姓"
        ''' <summary>
        ''' 列物理名(FamilyName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyFamilyName As String = "FamilyName"

        ''' <summary>
        ''' 列論理名(FirstName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogFirstName As String = "名"
        ''' <summary>
        ''' 列物理名(FirstName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyFirstName As String = "FirstName"


        ''' <summary>
        ''' 列論理名(FamilyNameKana)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogFamilyNameKana As String = "姓フリガナ"
        ''' <summary>
        ''' 列物理名(FamilyNameKana)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyFamilyNameKana As String = "FamilyNameKana"

        ''' <summary>
        ''' 列論理名(FirstNameKana)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogFirstNameKana As String = "名フリガナ"
        ''' <summary>
        ''' 列物理名(FirstNameKana)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyFirstNameKana As String = "FirstNameKana"


        ''' <summary>
        ''' 列論理名(Sex)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogSex As String = "性別"
        ''' <summary>
        ''' 列物理名(Sex)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhySex As String = "Sex"

        ''' <summary>
        ''' 列論理名(Birthday)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogBirthday As String = "生年月日"
        ''' <summary>
        ''' 列物理名(Birthday)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyBirthday As String = "Birthday"

        ''' <summary>
        ''' 列論理名(Photo)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogPhoto As String = "写真"
        ''' <summary>
        ''' 列物理名(Photo)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyPhoto As String = "Photo"


        ''' <summary>
        ''' 列論理名(ZipCode)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogZipCode As String = "郵便番号"
        ''' <summary>
        ''' 列物理名(ZipCode)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyZipCode As String = "ZipCode"

        ''' <summary>
        ''' 列論理名(Prefecture)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogPrefecture As String = "都道府県"
        ''' <summary>
        ''' 列物理名(Prefecture)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyPrefecture As String = "Prefecture"

        ''' <summary>
        ''' 列論理名(City)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogCity As String = "市町村"
        ''' <summary>
        ''' 列物理名(City)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyCity As String = "City"

        ''' <summary>
        ''' 列論理名(AddressNO)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogAddressNO As String = "番地"
        ''' <summary>
        ''' 列物理名(AddressNO)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyAddressNO As String = "AddressNO"

        ''' <summary>
        ''' 列論理名(AddressOther)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogAddressOther As String = "その他"
        ''' <summary>
        ''' 列物理名(AddressOther)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyAddressOther As String = "AddressOther"


        ''' <summary>
        ''' 列論理名(Telephone)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogTelephone As String = "電話番号"
        ''' <summary>
        ''' 列物理名(Telephone)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyTelephone As String = "Telephone"

        ''' <summary>
        ''' 列論理名(Portablephone)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogPortablephone As String = "携帯番号"
        ''' <summary>
        ''' 列物理名(Portablephone)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyPortablephone As String = "Portablephone"

        ''' <summary>
        ''' 列論理名(MailAddress)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogMailAddress As String = "自宅メールアドレス"
        ''' <summary>
        ''' 列物理名(MailAddress)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyMailAddress As String = "MailAddress"

        ''' <summary>
        ''' 列論理名(PortableMailAddress)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogPortableMailAddress As String = "携帯メールアドレス"
        ''' <summary>
        ''' 列物理名(PortableMailAddress)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyPortableMailAddress As String = "PortableMailAddress"

        ''' <summary>
        ''' 列論理名(ExamineeNO)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogExamineeNO As String = "受験者受付番号"
        ''' <summary>
        ''' 列物理名(ExamineeNO)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyExamineeNO As String = "ExamineeNO"

        ''' <summary>
        ''' 列論理名(EmploymentConditionID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEmploymentConditionID As String = "雇用条件ＩＤ"
        ''' <summary>
        ''' 列物理名(EmploymentConditionID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEmploymentConditionID As String = "EmploymentConditionID"

        ''' <summary>
        ''' 列論理名(DutyPlaceID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogDutyPlaceID As String = "勤務地ＩＤ"
        ''' <summary>
        ''' 列物理名(DutyPlaceID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyDutyPlaceID As String = "DutyPlaceID"

#End Region

#Region "列長"
        ''' <summary>
        ''' 22 length constants, one for each physical column and in the same order as
        ''' GetColumnNameArray, so the index of a name there matches the position of its length
        ''' here.
        ''' </summary>
        Public Const LenEmployeeID As Integer = 10
        ''' <summary>
        ''' EmployeeNO is 20 wide, twice the width of the EmployeeID column used as the key.
        ''' </summary>
        Public Const LenEmployeeNO As Integer = 20
        Public Const LenEmploymentClassID As Integer = 10
        Public Const LenFamilyName As Integer = 40
        Public Const LenFirstName As Integer = 40
        Public Const LenFamilyNameKana As Integer = 40
        Public Const LenFirstNameKana As Integer = 40
        ''' <summary>
        ''' Sex is a single position.
        ''' </summary>
        Public Const LenSex As Integer = 1
        Public Const LenBirthday As Integer = 8
        Public Const LenPhoto As Integer = 1
        ''' <summary>
        ''' The address widths are the same as in dtEmployTest: 8, 8, 60, 60, 60.
        ''' </summary>
        Public Const LenZipCode As Integer = 8
        Public Const LenPrefecture As Integer = 8
        Public Const LenCity As Integer = 60
        Public Const LenAddressNO As Integer = 60
        Public Const LenAddressOther As Integer = 60
        ''' <summary>
        ''' Both phone columns are 15 wide, while both mail address columns are 60.
        ''' </summary>
        Public Const LenTelephone As Integer = 15
        Public Const LenPortablephone As Integer = 15
        Public Const LenMailAddress As Integer = 60
        Public Const LenPortableMailAddress As Integer = 60
        ''' <summary>
        ''' The three foreign IDs that follow (ExamineeNO, EmploymentConditionID, DutyPlaceID) are
        ''' each 10 wide.
        ''' </summary>
        Public Const LenExamineeNO As Integer = 10
        Public Const LenEmploymentConditionID As Integer = 10
        Public Const LenDutyPlaceID As Integer = 10
#End Region

#Region "キー名称"
        ''' <summary>
        ''' Single-column key; EmployeeID is also the first key column of every employee history
        ''' table in this file.
        ''' </summary>
        Public Const KeyEmployeeID As String = "EmployeeID"    '社員ID
#End Region


#Region "列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetColumnNameArray() As String()
            ' Returns all 22 names in declaration order. For example index 3 is "FamilyName",
            ' index 7 is "Sex", index 10 is "ZipCode" and index 21 is "DutyPlaceID".
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                ' Literal equal to KeyEmployeeID; the other 21 entries use ColPhy constants.
                objList.Add("EmployeeID")
                objList.Add(ColPhyEmployeeNO)
                objList.Add(ColPhyEmploymentClassID)
                objList.Add(ColPhyFamilyName)
                objList.Add(ColPhyFirstName)
                objList.Add(ColPhyFamilyNameKana)
                objList.Add(ColPhyFirstNameKana)

                ' Indices 7 through 18: personal attributes, the five address parts, then the two
                ' phone columns and the two mail columns.
                objList.Add(ColPhySex)
                objList.Add(ColPhyBirthday)
                objList.Add(ColPhyPhoto)
                objList.Add(ColPhyZipCode)
                objList.Add(ColPhyPrefecture)
                objList.Add(ColPhyCity)
                objList.Add(ColPhyAddressNO)
                objList.Add(ColPhyAddressOther)
                objList.Add(ColPhyTelephone)
                objList.Add(ColPhyPortablephone)
                objList.Add(ColPhyMailAddress)
                objList.Add(ColPhyPortableMailAddress)

                ' Indices 19 through 21; ExamineeNO here carries the same physical name as the key
                ' column of dtDutyHistory.
                objList.Add(ColPhyExamineeNO)
                objList.Add(ColPhyEmploymentConditionID)
                objList.Add(ColPhyDutyPlaceID)

                ' Array of length 22.
                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

#Region "キー列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' Returns {"EmployeeID"}.
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                objList.Add("EmployeeID")

                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As System.Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const Name As String = TablePhysicalName
        ''' <summary>
        ''' Name and TableName both resolve to "dtEmployee".
        ''' </summary>
        Public Const TableName As String = TablePhysicalName
        ''' <summary>
        ''' MainColumns holds plain String constants, not ColumnDefine objects. As a result
        ''' dtEmployee.MainColumns.EmployeeID is the string "EmployeeID" while dtEmployee.EmployeeID
        ''' is a ColumnDefine built from that same name. It covers three columns: the ID and the two
        ''' name parts.
        ''' </summary>
        Public Class MainColumns
            Public Const EmployeeID As String = ColPhyEmployeeID
            Public Const FamilyName As String = ColPhyFamilyName
            Public Const FirstName As String = ColPhyFirstName
        End Class
        ''' <summary>
        ''' 13 of the 22 columns have ColumnDefine aliases. City and Prefecture are among them, but
        ''' ZipCode, AddressNO, AddressOther, the mail columns, Photo and the three foreign IDs are
        ''' not.
        ''' </summary>
        Public Shared ReadOnly Birthday As New ColumnDefine(ColPhyBirthday)
        Public Shared ReadOnly City As New ColumnDefine(ColPhyCity)
        Public Shared ReadOnly EmployeeID As New ColumnDefine(ColPhyEmployeeID)
        Public Shared ReadOnly EmployeeNO As New ColumnDefine(ColPhyEmployeeNO)
        Public Shared ReadOnly EmploymentClassID As New ColumnDefine(ColPhyEmploymentClassID)
        Public Shared ReadOnly FamilyName As New ColumnDefine(ColPhyFamilyName)
        Public Shared ReadOnly FamilyNameKana As New ColumnDefine(ColPhyFamilyNameKana)
        Public Shared ReadOnly FirstName As New ColumnDefine(ColPhyFirstName)
        Public Shared ReadOnly FirstNameKana As New ColumnDefine(ColPhyFirstNameKana)
        Public Shared ReadOnly Portablephone As New ColumnDefine(ColPhyPortablephone)
        Public Shared ReadOnly Prefecture As New ColumnDefine(ColPhyPrefecture)
        Public Shared ReadOnly Sex As New ColumnDefine(ColPhySex)
        Public Shared ReadOnly Telephone As New ColumnDefine(ColPhyTelephone)
    End Class

    '-------------------------------------------------------------------------
    'クラス種別                                   : 社員学歴テーブルクラス 
    'クラス名                                     : dtEmployeeSchoolHistory
    '-------------------------------------------------------------------------
    Public Class dtEmployeeSchoolHistory
        ''' <summary>
        ''' テーブル論理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TableLogicalName As String = "社員学歴"
        ''' <summary>
        ''' テーブル物理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TablePhysicalName As String = "dtEmployeeSchoolHistory"

#Region "列定義"
        ''' <summary>
        ''' 列論理名(EmployeeID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEmployeeID As String = "社員ＩＤ"
        ''' <summary>
        ''' 列物理名(EmployeeID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEmployeeID As String = "EmployeeID"

        ''' <summary>
        ''' 列論理名(SchoolHistoryID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogSchoolHistoryID As String = "学歴ＩＤ"
        ''' <summary>
        ''' 列物理名(SchoolHistoryID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhySchoolHistoryID As String = "SchoolHistoryID"

        ''' <summary>
        ''' 列論理名(SchoolName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogSchoolName As String = "学校名"
        ''' <summary>
        ''' 列物理名(SchoolName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhySchoolName As String = "SchoolName"


        ''' <summary>
        ''' 列論理名(Timing)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogTiming As String = "年月"
        ''' <summary>
        ''' 列物理名(Timing)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyTiming As String = "Timing"

        ''' <summary>
        ''' 列論理名(SchoolHistoryClass)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogSchoolHistoryClass As String = "学歴区分"
        ''' <summary>
        ''' 列物理名(SchoolHistoryClass)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhySchoolHistoryClass As String = "SchoolHistoryClass"
#End Region

#Region "列長"
        ''' <summary>
        ''' Both ID columns are 10 wide.
        ''' </summary>
        Public Const LenEmployeeID As Integer = 10
        Public Const LenSchoolHistoryID As Integer = 10
        Public Const LenSchoolName As Integer = 40
        ''' <summary>
        ''' Timing, logical name 年月, is 6 wide, two fewer than the 8-wide 年月日 columns elsewhere in
        ''' this file.
        ''' </summary>
        Public Const LenTiming As Integer = 6
        Public Const LenSchoolHistoryClass As Integer = 1
#End Region

#Region "キー名称"
        ''' <summary>
        ''' Two-part key: EmployeeID plus SchoolHistoryID.
        ''' </summary>
        Public Const KeyEmployeeID As String = "EmployeeID"    '社員ID
        Public Const KeySchoolHistoryID As String = "SchoolHistoryID"    '学歴ID
#End Region

#Region "列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetColumnNameArray() As String()
            ' Returns 5 names: {"EmployeeID", "SchoolHistoryID", "SchoolName", "Timing",
            ' "SchoolHistoryClass"}.
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                ' Key literals equal KeyEmployeeID and KeySchoolHistoryID.
                objList.Add("EmployeeID")
                objList.Add("SchoolHistoryID")
                objList.Add(ColPhySchoolName)
                objList.Add(ColPhyTiming)
                objList.Add(ColPhySchoolHistoryClass)

                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

#Region "キー列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' Returns the first two entries of GetColumnNameArray, in the same order.
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                objList.Add("EmployeeID")
                objList.Add("SchoolHistoryID")
                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As System.Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const TableName As String = TablePhysicalName
        ''' <summary>
        ''' Only two columns are aliased: EmployeeID and SchoolName. SchoolHistoryID, Timing and the
        ''' class column have no ColumnDefine.
        ''' </summary>
        Public Shared ReadOnly EmployeeID As New ColumnDefine(ColPhyEmployeeID)
        Public Shared ReadOnly SchoolName As New ColumnDefine(ColPhySchoolName)
    End Class

    '-------------------------------------------------------------------------
    'クラス種別                                   : 社員経歴テーブルクラス 
    'クラス名                                     : dtEmployeeDutyHistory
    '-------------------------------------------------------------------------
    Public Class dtEmployeeDutyHistory
        ''' <summary>
        ''' テーブル論理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TableLogicalName As String = "社員経歴"
        ''' <summary>
        ''' テーブル物理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TablePhysicalName As String = "dtEmployeeDutyHistory"

#Region "列定義"
        ''' <summary>
        ''' 列論理名(EmployeeID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEmployeeID As String = "社員ＩＤ"
        ''' <summary>
        ''' 列物理名(EmployeeID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEmployeeID As String = "EmployeeID"

        ''' <summary>
        ''' 列論理名(DutyHistoryID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogDutyHistoryID As String = "経歴ＩＤ"
        ''' <summary>
        ''' 列物理名(DutyHistoryID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyDutyHistoryID As String = "DutyHistoryID"


        ''' <summary>
        ''' 列論理名(DutyName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogDutyName As String = "業務内容"
        ''' <summary>
        ''' 列物理名(DutyName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyDutyName As String = "DutyName"


        ''' <summary>
        ''' 列論理名(DutyDetails)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogDutyDetails As String = "業務詳細"
        ''' <summary>
        ''' 列物理名(DutyDetails)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyDutyDetails As String = "DutyDetails"

        ''' <summary>
        ''' 列論理名(StartDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogStartDate As String = "開始日"
        ''' <summary>
        ''' 列物理名(StartDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyStartDate As String = "StartDate"


        ''' <summary>
        ''' 列論理名(EndDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEndDate As String = "終了日"
        ''' <summary>
        ''' 列物理名(EndDate)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEndDate As String = "EndDate"

        ''' <summary>
        ''' 列論理名(Period)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogPeriod As String = "期間"
        ''' <summary>
        ''' 列物理名(Period)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyPeriod As String = "Period"

        ''' <summary>
        ''' 列論理名(CompanyName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogCompanyName As String = "会社名"
        ''' <summary>
        ''' 列物理名(CompanyName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyCompanyName As String = "CompanyName"

        ''' <summary>
        ''' 列論理名(SectionName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogSectionName As String = "部署名"
        ''' <summary>
        ''' 列物理名(SectionName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhySectionName As String = "SectionName"

        ''' <summary>
        ''' 列論理名(Results)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogResults As String = "実績"
        ''' <summary>
        ''' 列物理名(Results)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyResults As String = "Results"

        ''' <summary>
        ''' 列論理名(SelfAdvertisement)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogSelfAdvertisement As String = "自己ＰＲ"
        ''' <summary>
        ''' 列物理名(SelfAdvertisement)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhySelfAdvertisement As String = "SelfAdvertisement"

#End Region

#Region "列長"
        ''' <summary>
        ''' Same widths as dtDutyHistory, column for column, with EmployeeID (10) in place of
        ''' ExamineeNO (10).
        ''' </summary>
        Public Const LenEmployeeID As Integer = 10
        Public Const LenDutyHistoryID As Integer = 10
        Public Const LenDutyName As Integer = 40
        ''' <summary>
        ''' Free-text columns are 255 wide; the name columns are 40.
        ''' </summary>
        Public Const LenDutyDetails As Integer = 255
        Public Const LenStartDate As Integer = 8
        Public Const LenEndDate As Integer = 8
        Public Const LenPeriod As Integer = 10
        Public Const LenCompanyName As Integer = 40
        Public Const LenSectionName As Integer = 40
        Public Const LenResults As Integer = 255
        Public Const LenSelfAdvertisement As Integer = 255
#End Region

#Region "キー名称"
        ''' <summary>
        ''' Two-part key: EmployeeID plus DutyHistoryID.
        ''' </summary>
        Public Const KeyEmployeeID As String = "EmployeeID"    '社員ID 
        Public Const KeyDutyHistoryID As String = "DutyHistoryID"    '経歴ID
#End Region


#Region "列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetColumnNameArray() As String()
            ' Returns 11 names in the same layout as dtDutyHistory.GetColumnNameArray, with
            ' "EmployeeID" in place of "ExamineeNO" at index 0.
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                ' Key literals, equal to KeyEmployeeID and KeyDutyHistoryID.
                objList.Add("EmployeeID")
                objList.Add("DutyHistoryID")
                objList.Add(ColPhyDutyName)
                objList.Add(ColPhyDutyDetails)
                objList.Add(ColPhyStartDate)
                objList.Add(ColPhyEndDate)
                objList.Add(ColPhyPeriod)
                objList.Add(ColPhyCompanyName)
                objList.Add(ColPhySectionName)
                objList.Add(ColPhyResults)
                objList.Add(ColPhySelfAdvertisement)

                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

#Region "キー列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' Returns {"EmployeeID", "DutyHistoryID"}, the first two entries of
            ' GetColumnNameArray.
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                objList.Add("EmployeeID")
                objList.Add("DutyHistoryID")
                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As System.Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const TableName As String = TablePhysicalName
        ''' <summary>
        ''' Three aliases: both key columns plus StartDate.
        ''' </summary>
        Public Shared ReadOnly DutyHistoryID As New ColumnDefine(ColPhyDutyHistoryID)
        Public Shared ReadOnly EmployeeID As New ColumnDefine(ColPhyEmployeeID)
        Public Shared ReadOnly StartDate As New ColumnDefine(ColPhyStartDate)
    End Class

    '-------------------------------------------------------------------------
    'クラス種別                                   : 社員職歴テーブルクラス 
    'クラス名                                     : dtEmployeeCompanyHistory
    '-------------------------------------------------------------------------
    Public Class dtEmployeeCompanyHistory
        ''' <summary>
        ''' テーブル論理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TableLogicalName As String = "社員職歴"
        ''' <summary>
        ''' テーブル物理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TablePhysicalName As String = "dtEmployeeCompanyHistory"

#Region "列定義"
        ''' <summary>
        ''' 列論理名(EmployeeID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEmployeeID As String = "社員ＩＤ"
        ''' <summary>
        ''' 列物理名(EmployeeID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEmployeeID As String = "EmployeeID"

        ''' <summary>
        ''' 列論理名(CompanyHistoryID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogCompanyHistoryID As String = "職歴ＩＤ"
        ''' <summary>
        ''' 列物理名(CompanyHistoryID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyCompanyHistoryID As String = "CompanyHistoryID"

        ''' <summary>
        ''' 列論理名(CompanyName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogCompanyName As String = "会社名"
        ''' <summary>
        ''' 列物理名(CompanyName)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyCompanyName As String = "CompanyName"

        ''' <summary>
        ''' 列論理名(Timing)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogTiming As String = "年月"
        ''' <summary>
        ''' 列物理名(Timing)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyTiming As String = "Timing"

        ''' <summary>
        ''' 列論理名(CompanyHistoryClass)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogCompanyHistoryClass As String = "職歴区分"
        ''' <summary>
        ''' 列物理名(CompanyHistoryClass)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyCompanyHistoryClass As String = "CompanyHistoryClass"
#End Region

#Region "列長"
        ''' <summary>
        ''' Both IDs are 10 wide, CompanyName is 40, Timing is 6 and the class column is 1.
        ''' </summary>
        Public Const LenEmployeeID As Integer = 10
        Public Const LenCompanyHistoryID As Integer = 10
        Public Const LenCompanyName As Integer = 40
        Public Const LenTiming As Integer = 6
        Public Const LenCompanyHistoryClass As Integer = 1
#End Region

#Region "キー名称"
        ''' <summary>
        ''' Two-part key: EmployeeID plus CompanyHistoryID.
        ''' </summary>
        Public Const KeyEmployeeID As String = "EmployeeID"    '社員ID
        Public Const KeyCompanyHistoryID As String = "CompanyHistoryID"    '職歴ID
#End Region

#Region "列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetColumnNameArray() As String()
            ' Returns 5 names: {"EmployeeID", "CompanyHistoryID", "CompanyName", "Timing",
            ' "CompanyHistoryClass"}.
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                ' Key literals equal KeyEmployeeID and KeyCompanyHistoryID.
                objList.Add("EmployeeID")
                objList.Add("CompanyHistoryID")
                objList.Add(ColPhyCompanyName)
                objList.Add(ColPhyTiming)
                objList.Add(ColPhyCompanyHistoryClass)

                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

#Region "キー列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' Returns the two key names in the same order as GetColumnNameArray; this class
            ' declares no TableName or ColumnDefine aliases.
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                objList.Add("EmployeeID")
                objList.Add("CompanyHistoryID")
                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As System.Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

    End Class


    ''' <summary>
    ''' 社員資格テーブルクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class dtEmployeeQualification
#Region "定数定義"
        ''' <summary>
        ''' テーブル論理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TableLogicalName As String = "社員資格"
        ''' <summary>
        ''' テーブル物理名
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TablePhysicalName As String = "dtEmployeeQualification"

#Region "列定義"
        ''' <summary>
        ''' 列論理名(EmployeeID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogEmployeeID As String = "社員ＩＤ"
        ''' <summary>
        ''' 列物理名(EmployeeID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyEmployeeID As String = "EmployeeID"

        ''' <summary>
        ''' 列論理名(QualificationID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogQualificationID As String = "資格ＩＤ"
        ''' <summary>
        ''' 列物理名(QualificationID)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyQualificationID As String = "QualificationID"

        ''' <summary>
        ''' 列論理名(Timing)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColLogTiming As String = "取得年月"
        ''' <summary>
        ''' 列物理名(Timing)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ColPhyTiming As String = "Timing"

#End Region

#Region "列長"
        ''' <summary>
        ''' Timing, logical name 取得年月, is 6 wide, like the other 年月 columns.
        ''' </summary>
        Public Const LenEmployeeID As Integer = 10
        Public Const LenQualificationID As Integer = 10
        Public Const LenTiming As Integer = 6
#End Region

#Region "キー名称"
        ''' <summary>
        ''' Two-part key: EmployeeID plus QualificationID, so a given qualification can occur once
        ''' per employee under this key.
        ''' </summary>
        Public Const KeyEmployeeID As String = "EmployeeID"    '社員ID
        Public Const KeyQualificationID As String = "QualificationID"    '資格ID
#End Region

#Region "列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetColumnNameArray() As String()
            ' Returns 3 names: {"EmployeeID", "QualificationID", "Timing"}.
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                ' Key literals equal KeyEmployeeID and KeyQualificationID.
                objList.Add("EmployeeID")
                objList.Add("QualificationID")
                objList.Add(ColPhyTiming)

                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

#Region "キー列配列取得"
        ''' <summary>
        ''' テーブル定義配列を返す(物理名)
        ''' </summary>
        ''' <returns>テーブル定義配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' Returns the two key names, the first two entries of GetColumnNameArray.
            Dim objList As ArrayList

            Try
                objList = New ArrayList

                objList.Add("EmployeeID")
                objList.Add("QualificationID")
                Return CType(objList.ToArray(GetType(String)), String())

            Catch ex As System.Exception
                Throw
            Finally
                objList = Nothing
            End Try
        End Function
#End Region

#End Region

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const TableName As String = TablePhysicalName
        ''' <summary>
        ''' Aliases for both key columns; Timing has none.
        ''' </summary>
        Public Shared ReadOnly EmployeeID As New ColumnDefine(ColPhyEmployeeID)
        Public Shared ReadOnly QualificationID As New ColumnDefine(ColPhyQualificationID)
    End Class

End Class
