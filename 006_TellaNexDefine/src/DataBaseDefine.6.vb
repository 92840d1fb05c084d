' Holds the schema of six report tables as nested classes. For each table there is a display name
' and a physical name, and for each column a display label, a physical column name, a byte length
' and a .NET type name given as a string. Each nested class turns these constants into three fresh
' string arrays: the column names, their type names in the same order, and the key column names.
' The first two arrays are parallel, so index i in one describes the same column as index i in the
' other, and any change must be made in both at the same position. The nested classes share
' nothing, so constants with the same name in different tables are separate values that can
' differ.
Partial Public Class DataBaseDefine

    ''' <summary>定数</summary>
    ''' <remarks>帳票メイン用テーブル</remarks>
    Public Class rtBriefingCheckList
        '----------------------------------------------------------------------
        '   テーブル定義
        '   ○定義名：ロジカル名、フィジカル名
        '             ロジカル名　:適切であろう処理上の名称
        '             フィジカル名:テーブルに実際定義してある項目名称
        '   ○長さ　：項目の長さ(バイト)
        '   ○型　　：フィジカルでのデータの型
        '----------------------------------------------------------------------
        Public Const TableLogicalName As String = "会社説明会受付表"
        ''' <summary>
        ''' Because this is a Const, its value is copied into every calling assembly at compile
        ''' time. Changing it, or any other constant here, only takes effect in callers after they
        ''' are rebuilt too.
        ''' </summary>
        Public Const TablePhysicalName As String = "rtBriefingCheckList"

        '操作者ID(操作者ID)
        Public Const ColLogOperatorID As String = "操作者ＩＤ"
        ''' <summary>
        ''' Physical column names are the exact text used for the column. This one must stay equal
        ''' to KeyOperatorID below, or the key array would name a column that GetColumnNameArray
        ''' does not list.
        ''' </summary>
        Public Const ColPhyOperatorID As String = "OperatorID"
        Public Const LenOperatorID As Integer = 10
        ''' <summary>
        ''' Type names are full .NET type names held as strings, so a consumer can resolve them with
        ''' Type.GetType. Here the ID is Decimal with a stated length of 10.
        ''' </summary>
        Public Const TypeOperatorID As String = "System.Decimal"

        '会社説明会ID()
        Public Const ColLogBriefingID As String = "会社説明会ＩＤ"
        ''' <summary>
        ''' Second part of this table's key. It keeps its own Decimal type and length even though
        ''' other tables use EmployeeID in this position.
        ''' </summary>
        Public Const ColPhyBriefingID As String = "BriefingID"
        Public Const LenBriefingID As Integer = 10
        Public Const TypeBriefingID As String = "System.Decimal"

        '申込番号()
        Public Const ColLogApplicantNO As String = "受付番号"
        ''' <summary>
        ''' Third and last key column. Unlike the other tables, which use two key columns, this
        ''' table is keyed by OperatorID, BriefingID and ApplicantNO together.
        ''' </summary>
        Public Const ColPhyApplicantNO As String = "ApplicantNO"
        Public Const LenApplicantNO As Integer = 10
        Public Const TypeApplicantNO As String = "System.Decimal"

        '開催日()
        Public Const ColLogBriefingDate As String = "開催日"
        ''' <summary>
        ''' The date is held as System.String, not DateTime, so no date conversion happens in this
        ''' class. Whatever text is written is stored as given, within the 22 bytes stated.
        ''' </summary>
        Public Const ColPhyBriefingDate As String = "BriefingDate"
        Public Const LenBriefingDate As Integer = 22
        Public Const TypeBriefingDate As String = "System.String"

        '開催曜日()
        Public Const ColLogBriefingWeekday As String = "開催曜日"
        ''' <summary>
        ''' Weekday is a string of at most 2 bytes. It is kept apart from BriefingDate, so the two
        ''' are not checked against each other here.
        ''' </summary>
        Public Const ColPhyBriefingWeekday As String = "BriefingWeekday"
        Public Const LenBriefingWeekday As Integer = 2
        Public Const TypeBriefingWeekday As String = "System.String"

        '開催時刻()
        Public Const ColLogBriefingTime As String = "開催時刻"
        ''' <summary>
        ''' Time is a 5-byte string, separate from the date column. A value combining date and time
        ''' has to be split across the two columns by whoever fills the row.
        ''' </summary>
        Public Const ColPhyBriefingTime As String = "BriefingTime"
        Public Const LenBriefingTime As Integer = 5
        Public Const TypeBriefingTime As String = "System.String"

        '名称()
        Public Const ColLogBriefingName As String = "名称"
        Public Const ColPhyBriefingName As String = "BriefingName"
        Public Const LenBriefingName As Integer = 40
        Public Const TypeBriefingName As String = "System.String"

        '開催場所()
        Public Const ColLogBriefingSite As String = "開催場所"
        Public Const ColPhyBriefingSite As String = "BriefingSite"
        Public Const LenBriefingSite As Integer = 40
        Public Const TypeBriefingSite As String = "System.String"

        '開催場所郵便番号()
        Public Const ColLogBriefingZipCode As String = "開催場所郵便番号"
        ''' <summary>
        ''' Zip code is stored as an 8-byte string rather than a number, which keeps any leading
        ''' zeros and separators.
        ''' </summary>
        Public Const ColPhyBriefingZipCode As String = "BriefingZipCode"
        Public Const LenBriefingZipCode As Integer = 8
        Public Const TypeBriefingZipCode As String = "System.String"

        '開催場所住所１()
        Public Const ColLogBriefingAddress1 As String = "開催場所住所１"
        ''' <summary>
        ''' The venue address is split into two 100-byte string columns. Each is listed separately
        ''' in the column and type arrays, at indexes 9 and 10.
        ''' </summary>
        Public Const ColPhyBriefingAddress1 As String = "BriefingAddress1"
        Public Const LenBriefingAddress1 As Integer = 100
        Public Const TypeBriefingAddress1 As String = "System.String"

        '開催場所住所２()
        Public Const ColLogBriefingAddress2 As String = "開催場所住所２"
        Public Const ColPhyBriefingAddress2 As String = "BriefingAddress2"
        Public Const LenBriefingAddress2 As Integer = 100
        Public Const TypeBriefingAddress2 As String = "System.String"

        'フリガナ()
        Public Const ColLogNameKana As String = "フリガナ"
        ''' <summary>
        ''' NameKana and Name come last in this table's column order, at indexes 11 and 12, after
        ''' all the venue columns.
        ''' </summary>
        Public Const ColPhyNameKana As String = "NameKana"
        Public Const LenNameKana As Integer = 80
        Public Const TypeNameKana As String = "System.String"

        '氏名()
        Public Const ColLogName As String = "氏名"
        Public Const ColPhyName As String = "Name"
        Public Const LenName As Integer = 80
        Public Const TypeName As String = "System.String"

        ''' <summary>項目配列取得</summary>
        ''' <returns>項目名</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert用のパラメータを自動生成する</remarks>
        Public Shared Function GetColumnNameArray() As String()
            ' Builds the list in this table's column order, which is the order callers receive.
            ' For this table it yields 13 names, from OperatorID at index 0 to Name at index 12.
            ' Adding, removing or moving an entry here without the same edit in GetTypeNameArray
            ' shifts every later pairing of name and type.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ARY.Add(ColPhyOperatorID)
                ARY.Add(ColPhyBriefingID)
                ARY.Add(ColPhyApplicantNO)
                ARY.Add(ColPhyBriefingDate)
                ARY.Add(ColPhyBriefingWeekday)
                ARY.Add(ColPhyBriefingTime)
                ARY.Add(ColPhyBriefingName)
                ARY.Add(ColPhyBriefingSite)
                ARY.Add(ColPhyBriefingZipCode)
                ARY.Add(ColPhyBriefingAddress1)
                ARY.Add(ColPhyBriefingAddress2)
                ARY.Add(ColPhyNameKana)
                ARY.Add(ColPhyName)
                ' Passing GetType(String) makes ToArray create an array whose element type is
                ' String, and that is what lets DirectCast to String() succeed. The parameterless
                ' ToArray would create Object() and the cast would throw. Each call builds a new
                ' array, so a caller that edits it does not affect later calls.
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                ' Throw without an argument rethrows the same exception with its original stack
                ' trace, so a failure reaches the caller unchanged and the method never returns a
                ' partial array.
                Throw
            Finally
                ' Runs on both the return path and the exception path. It only clears the local
                ' reference; the array already returned is a separate object and stays valid.
                ARY = Nothing
            End Try
        End Function

        ''' <summary>項目の型配列取得</summary>
        ''' <returns>項目の型名</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert用のパラメータを自動生成する</remarks>
        Public Shared Function GetTypeNameArray() As String()
            ' Yields the 13 type names in exactly the order of GetColumnNameArray. For example,
            ' index 0 pairs OperatorID with System.Decimal and index 3 pairs BriefingDate with
            ' System.String.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ARY.Add(TypeOperatorID)
                ARY.Add(TypeBriefingID)
                ARY.Add(TypeApplicantNO)
                ARY.Add(TypeBriefingDate)
                ARY.Add(TypeBriefingWeekday)
                ARY.Add(TypeBriefingTime)
                ARY.Add(TypeBriefingName)
                ARY.Add(TypeBriefingSite)
                ARY.Add(TypeBriefingZipCode)
                ARY.Add(TypeBriefingAddress1)
                ARY.Add(TypeBriefingAddress2)
                ARY.Add(TypeNameKana)
                ARY.Add(TypeName)
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                ARY = Nothing
            End Try
        End Function

        ''' <summary>キーカラム取得</summary>
        ''' <returns>キーカラム名配列</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert,Update用のパラメータを自動生成する</remarks>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' Returns three key names: OperatorID, BriefingID and ApplicantNO, in that order. Each
            ' also appears in GetColumnNameArray, at indexes 0, 1 and 2, so a caller can find a
            ' key's position and type by name.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ' The Key constants are declared after this method; a class-level Const in VB can
                ' be used before its declaration, so the order in the file does not matter.
                ARY.Add(KeyOperatorID)
                ARY.Add(KeyBriefingID)
                ARY.Add(KeyApplicantNO)
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                ARY = Nothing
            End Try
        End Function

        'キー項目定義
        Public Const KeyOperatorID As String = "OperatorID"
        ''' <summary>
        ''' Key constants repeat the physical column text instead of referring to the ColPhy
        ''' constants, so each pair must be kept equal by hand when a column is renamed.
        ''' </summary>
        Public Const KeyBriefingID As String = "BriefingID"
        Public Const KeyApplicantNO As String = "ApplicantNO"
    End Class

    ''' <summary>定数</summary>
    ''' <remarks>帳票メイン用テーブル</remarks>
    Public Class rtEmployeeList
        '----------------------------------------------------------------------
        '   テーブル定義
        '   ○定義名：ロジカル名、フィジカル名
        '             ロジカル名　:適切であろう処理上の名称
        '             フィジカル名:テーブルに実際定義してある項目名称
        '   ○長さ　：項目の長さ(バイト)
        '   ○型　　：フィジカルでのデータの型
        '----------------------------------------------------------------------
        Public Const TableLogicalName As String = "社員一覧表"
        ''' <summary>
        ''' This table has eight columns and is keyed only by OperatorID and EmployeeID. EmployeeNO
        ''' is an ordinary column and is not part of the key.
        ''' </summary>
        Public Const TablePhysicalName As String = "rtEmployeeList"

        'UserID(操作者ID)
        Public Const ColLogOperatorID As String = "操作者ＩＤ"
        Public Const ColPhyOperatorID As String = "OperatorID"
        Public Const LenOperatorID As Integer = 10
        Public Const TypeOperatorID As String = "System.Decimal"

        '社員ID(社員ID)
        Public Const ColLogEmployeeID As String = "社員ＩＤ"
        ''' <summary>
        ''' EmployeeID is the Decimal identifier used in the key. The separate EmployeeNO below is a
        ''' 20-byte string, so the two cannot be swapped in parameters typed from GetTypeNameArray.
        ''' </summary>
        Public Const ColPhyEmployeeID As String = "EmployeeID"
        Public Const LenEmployeeID As Integer = 10
        Public Const TypeEmployeeID As String = "System.Decimal"

        '社員番号()
        Public Const ColLogEmployeeNO As String = "社員番号"
        Public Const ColPhyEmployeeNO As String = "EmployeeNO"
        Public Const LenEmployeeNO As Integer = 20
        Public Const TypeEmployeeNO As String = "System.String"

        'かな()
        Public Const ColLogNameKana As String = "フリガナ"
        Public Const ColPhyNameKana As String = "NameKana"
        Public Const LenNameKana As Integer = 80
        Public Const TypeNameKana As String = "System.String"

        '社員氏名()
        Public Const ColLogName As String = "氏名"
        Public Const ColPhyName As String = "Name"
        Public Const LenName As Integer = 80
        Public Const TypeName As String = "System.String"

        '生年月日()
        Public Const ColLogBirthday As String = "生年月日"
        ''' <summary>
        ''' Birthday is a 14-byte string rather than a date type, like the other date columns in
        ''' these tables.
        ''' </summary>
        Public Const ColPhyBirthday As String = "Birthday"
        Public Const LenBirthday As Integer = 14
        Public Const TypeBirthday As String = "System.String"

        '性別()
        Public Const ColLogSex As String = "性別"
        ''' <summary>
        ''' Sex is held as a string of at most 2 bytes; no coding of its values is defined in this
        ''' class.
        ''' </summary>
        Public Const ColPhySex As String = "Sex"
        Public Const LenSex As Integer = 2
        Public Const TypeSex As String = "System.String"

        '電話番号()
        Public Const ColLogTelephone As String = "電話番号"
        Public Const ColPhyTelephone As String = "Telephone"
        Public Const LenTelephone As Integer = 15
        Public Const TypeTelephone As String = "System.String"

        ''' <summary>項目配列取得</summary>
        ''' <returns>項目名</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert用のパラメータを自動生成する</remarks>
        Public Shared Function GetColumnNameArray() As String()
            ' Yields 8 names, OperatorID at index 0 through Telephone at index 7. The type list
            ' below must keep the same order.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ARY.Add(ColPhyOperatorID)
                ARY.Add(ColPhyEmployeeID)
                ARY.Add(ColPhyEmployeeNO)
                ARY.Add(ColPhyNameKana)
                ARY.Add(ColPhyName)
                ARY.Add(ColPhyBirthday)
                ARY.Add(ColPhySex)
                ARY.Add(ColPhyTelephone)
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                ARY = Nothing
            End Try
        End Function

        ''' <summary>項目の型配列取得</summary>
        ''' <returns>項目の型名</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert用のパラメータを自動生成する</remarks>
        Public Shared Function GetTypeNameArray() As String()
            ' Same order as the column names: the first two entries are System.Decimal and the
            ' remaining six are System.String.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ARY.Add(TypeOperatorID)
                ARY.Add(TypeEmployeeID)
                ARY.Add(TypeEmployeeNO)
                ARY.Add(TypeNameKana)
                ARY.Add(TypeName)
                ARY.Add(TypeBirthday)
                ARY.Add(TypeSex)
                ARY.Add(TypeTelephone)
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                ARY = Nothing
            End Try
        End Function

        ''' <summary>キーカラム取得</summary>
        ''' <returns>キーカラム名配列</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert,Update用のパラメータを自動生成する</remarks>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' Two key names, OperatorID then EmployeeID, at indexes 0 and 1 of the column array.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ARY.Add(KeyOperatorID)
                ARY.Add(KeyEmployeeID)
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                ARY = Nothing
            End Try
        End Function

        'キー項目定義
        Public Const KeyOperatorID As String = "OperatorID"
        ''' <summary>
        ''' Must stay equal to ColPhyEmployeeID for the key array to match a listed column.
        ''' </summary>
        Public Const KeyEmployeeID As String = "EmployeeID"
    End Class

    ''' <summary>定数</summary>
    ''' <remarks>帳票メイン用テーブル</remarks>
    Public Class rtSectionApplicationEmployeeList
        '----------------------------------------------------------------------
        '   テーブル定義
        '   ○定義名：ロジカル名、フィジカル名
        '             ロジカル名　:適切であろう処理上の名称
        '             フィジカル名:テーブルに実際定義してある項目名称
        '   ○長さ　：項目の長さ(バイト)
        '   ○型　　：フィジカルでのデータの型
        '----------------------------------------------------------------------
        Public Const TableLogicalName As String = "初回配属対象者社員一覧"
        ''' <summary>
        ''' This table has the same columns as rtEmployeeList except Telephone, seven in all. Its
        ''' constants are declared again rather than shared, so editing one table's length or name
        ''' does not change the other.
        ''' </summary>
        Public Const TablePhysicalName As String = "rtSectionApplicationEmployeeList"

        'UserID(操作者ID)
        Public Const ColLogOperatorID As String = "操作者ＩＤ"
        ''' <summary>
        ''' The Operator and Employee ID pair is again the key here, and both are Decimal with
        ''' length 10.
        ''' </summary>
        Public Const ColPhyOperatorID As String = "OperatorID"
        Public Const LenOperatorID As Integer = 10
        Public Const TypeOperatorID As String = "System.Decimal"

        '社員ID(社員ID)
        Public Const ColLogEmployeeID As String = "社員ＩＤ"
        Public Const ColPhyEmployeeID As String = "EmployeeID"
        Public Const LenEmployeeID As Integer = 10
        Public Const TypeEmployeeID As String = "System.Decimal"

        '社員番号()
        Public Const ColLogEmployeeNO As String = "社員番号"
        Public Const ColPhyEmployeeNO As String = "EmployeeNO"
        Public Const LenEmployeeNO As Integer = 20
        Public Const TypeEmployeeNO As String = "System.String"

        'かな()
        Public Const ColLogNameKana As String = "フリガナ"
        Public Const ColPhyNameKana As String = "NameKana"
        Public Const LenNameKana As Integer = 80
        Public Const TypeNameKana As String = "System.String"

        '社員氏名()
        Public Const ColLogName As String = "氏名"
        Public Const ColPhyName As String = "Name"
        Public Const LenName As Integer = 80
        Public Const TypeName As String = "System.String"

        '生年月日()
        Public Const ColLogBirthday As String = "生年月日"
        Public Const ColPhyBirthday As String = "Birthday"
        Public Const LenBirthday As Integer = 14
        Public Const TypeBirthday As String = "System.String"

        '性別()
        Public Const ColLogSex As String = "性別"
        Public Const ColPhySex As String = "Sex"
        Public Const LenSex As Integer = 2
        Public Const TypeSex As String = "System.String"

        ''' <summary>項目配列取得</summary>
        ''' <returns>項目名</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert用のパラメータを自動生成する</remarks>
        Public Shared Function GetColumnNameArray() As String()
            ' Yields 7 names ending with Sex at index 6; the absence of Telephone is the only
            ' difference from rtEmployeeList's list.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ARY.Add(ColPhyOperatorID)
                ARY.Add(ColPhyEmployeeID)
                ARY.Add(ColPhyEmployeeNO)
                ARY.Add(ColPhyNameKana)
                ARY.Add(ColPhyName)
                ARY.Add(ColPhyBirthday)
                ARY.Add(ColPhySex)
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                ARY = Nothing
            End Try
        End Function

        ''' <summary>項目の型配列取得</summary>
        ''' <returns>項目の型名</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert用のパラメータを自動生成する</remarks>
        Public Shared Function GetTypeNameArray() As String()
            ' Parallel to the column list: 2 Decimal entries followed by 5 String entries.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ARY.Add(TypeOperatorID)
                ARY.Add(TypeEmployeeID)
                ARY.Add(TypeEmployeeNO)
                ARY.Add(TypeNameKana)
                ARY.Add(TypeName)
                ARY.Add(TypeBirthday)
                ARY.Add(TypeSex)
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                ARY = Nothing
            End Try
        End Function

        ''' <summary>キーカラム取得</summary>
        ''' <returns>キーカラム名配列</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert,Update用のパラメータを自動生成する</remarks>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' Key array identical in content to rtEmployeeList's: OperatorID then EmployeeID.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ARY.Add(KeyOperatorID)
                ARY.Add(KeyEmployeeID)
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                ARY = Nothing
            End Try
        End Function

        'キー項目定義
        Public Const KeyOperatorID As String = "OperatorID"
        Public Const KeyEmployeeID As String = "EmployeeID"
    End Class

    ''' <summary>定数</summary>
    ''' <remarks>帳票メイン用テーブル</remarks>
    Public Class rtSituationConfirm
        '----------------------------------------------------------------------
        '   テーブル定義
        '   ○定義名：ロジカル名、フィジカル名
        '             ロジカル名　:適切であろう処理上の名称
        '             フィジカル名:テーブルに実際定義してある項目名称
        '   ○長さ　：項目の長さ(バイト)
        '   ○型　　：フィジカルでのデータの型
        '----------------------------------------------------------------------
        Public Const TableLogicalName As String = "申請状況一覧"
        ''' <summary>
        ''' This table has 11 columns describing a transfer: the employee's identity, the source and
        ''' destination section and post, a start date and a decision. It is keyed by OperatorID and
        ''' EmployeeID, so this definition has no column that tells apart two transfers for the same
        ''' employee under one operator.
        ''' </summary>
        Public Const TablePhysicalName As String = "rtSituationConfirm"

        '操作者ID(操作者ID)
        Public Const ColLogOperatorID As String = "操作者ＩＤ"
        Public Const ColPhyOperatorID As String = "OperatorID"
        Public Const LenOperatorID As Integer = 10
        Public Const TypeOperatorID As String = "System.Decimal"

        '社員ID(社員ID)
        Public Const ColLogEmployeeID As String = "社員ＩＤ"
        Public Const ColPhyEmployeeID As String = "EmployeeID"
        Public Const LenEmployeeID As Integer = 10
        Public Const TypeEmployeeID As String = "System.Decimal"

        '社員番号()
        Public Const ColLogEmployeeNO As String = "社員番号"
        Public Const ColPhyEmployeeNO As String = "EmployeeNO"
        Public Const LenEmployeeNO As Integer = 20
        Public Const TypeEmployeeNO As String = "System.String"

        'かな()
        Public Const ColLogNameKana As String = "フリガナ"
        Public Const ColPhyNameKana As String = "NameKana"
        Public Const LenNameKana As Integer = 80
        Public Const TypeNameKana As String = "System.String"

        '氏名()
        Public Const ColLogName As String = "氏名"
        Public Const ColPhyName As String = "Name"
        Public Const LenName As Integer = 80
        Public Const TypeName As String = "System.String"

        '異動元 所属()
        Public Const ColLogTransferFromSection As String = "異動元 所属"
        ''' <summary>
        ''' Section names allow 100 bytes while posts allow 40. The same pair of lengths is used for
        ''' both the source and the destination.
        ''' </summary>
        Public Const ColPhyTransferFromSection As String = "TransferFromSection"
        Public Const LenTransferFromSection As Integer = 100
        Public Const TypeTransferFromSection As String = "System.String"

        '異動元 役職()
        Public Const ColLogTransferFromPost As String = "異動元 役職"
        Public Const ColPhyTransferFromPost As String = "TransferFromPost"
        Public Const LenTransferFromPost As Integer = 40
        Public Const TypeTransferFromPost As String = "System.String"

        '異動先所属()
        Public Const ColLogTransferToSection As String = "異動先 所属"
        ''' <summary>
        ''' The destination columns mirror the source columns in type and length, and follow them in
        ''' array order at indexes 7 and 8.
        ''' </summary>
        Public Const ColPhyTransferToSection As String = "TransferToSection"
        Public Const LenTransferToSection As Integer = 100
        Public Const TypeTransferToSection As String = "System.String"

        '異動先役職()
        Public Const ColLogTransferToPost As String = "異動先 役職"
        Public Const ColPhyTransferToPost As String = "TransferToPost"
        Public Const LenTransferToPost As Integer = 40
        Public Const TypeTransferToPost As String = "System.String"

        '適用開始日()
        Public Const ColLogStartDate As String = "適用開始日"
        ''' <summary>
        ''' StartDate is a 14-byte string in this table. rtLetterOfAppointment gives the same
        ''' physical column 16 bytes, so lengths must be read from the right table's constants.
        ''' </summary>
        Public Const ColPhyStartDate As String = "StartDate"
        Public Const LenStartDate As Integer = 14
        Public Const TypeStartDate As String = "System.String"

        '承認結果()
        Public Const ColLogTransferDecision As String = "承認結果"
        ''' <summary>
        ''' The decision is stored as an 8-byte string and is the last column, at index 10.
        ''' </summary>
        Public Const ColPhyTransferDecision As String = "TransferDecision"
        Public Const LenTransferDecision As Integer = 8
        Public Const TypeTransferDecision As String = "System.String"

        ''' <summary>項目配列取得</summary>
        ''' <returns>項目名</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert用のパラメータを自動生成する</remarks>
        Public Shared Function GetColumnNameArray() As String()
            ' Yields 11 names: identity columns at indexes 0–4, transfer columns at 5–8, StartDate
            ' at 9 and TransferDecision at 10.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ARY.Add(ColPhyOperatorID)
                ARY.Add(ColPhyEmployeeID)
                ARY.Add(ColPhyEmployeeNO)
                ARY.Add(ColPhyNameKana)
                ARY.Add(ColPhyName)
                ARY.Add(ColPhyTransferFromSection)
                ARY.Add(ColPhyTransferFromPost)
                ARY.Add(ColPhyTransferToSection)
                ARY.Add(ColPhyTransferToPost)
                ARY.Add(ColPhyStartDate)
                ARY.Add(ColPhyTransferDecision)
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                ARY = Nothing
            End Try
        End Function

        ''' <summary>項目の型配列取得</summary>
        ''' <returns>項目の型名</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert用のパラメータを自動生成する</remarks>
        Public Shared Function GetTypeNameArray() As String()
            ' Parallel to the column list: Decimal at indexes 0 and 1, String for all 9 others.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ARY.Add(TypeOperatorID)
                ARY.Add(TypeEmployeeID)
                ARY.Add(TypeEmployeeNO)
                ARY.Add(TypeNameKana)
                ARY.Add(TypeName)
                ARY.Add(TypeTransferFromSection)
                ARY.Add(TypeTransferFromPost)
                ARY.Add(TypeTransferToSection)
                ARY.Add(TypeTransferToPost)
                ARY.Add(TypeStartDate)
                ARY.Add(TypeTransferDecision)
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                ARY = Nothing
            End Try
        End Function

        ''' <summary>キーカラム取得</summary>
        ''' <returns>キーカラム名配列</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert,Update用のパラメータを自動生成する</remarks>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' Two key names, OperatorID then EmployeeID, both also present at indexes 0 and 1 of
            ' the column array.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ARY.Add(KeyOperatorID)
                ARY.Add(KeyEmployeeID)
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                ARY = Nothing
            End Try
        End Function

        'キー項目定義
        Public Const KeyOperatorID As String = "OperatorID"
        Public Const KeyEmployeeID As String = "EmployeeID"
    End Class

    ''' <summary>定数</summary>
    ''' <remarks>帳票メイン用テーブル</remarks>
    Public Class rtLetterOfAppointment
        '----------------------------------------------------------------------
        '   テーブル定義
        '   ○定義名：ロジカル名、フィジカル名
        '             ロジカル名　:適切であろう処理上の名称
        '             フィジカル名:テーブルに実際定義してある項目名称
        '   ○長さ　：項目の長さ(バイト)
        '   ○型　　：フィジカルでのデータの型
        '----------------------------------------------------------------------
        Public Const TableLogicalName As String = "辞令"
        ''' <summary>
        ''' This table has 13 columns and no NameKana, so its column indexes differ from
        ''' rtSituationConfirm's even though most columns are shared. For example,
        ''' TransferFromSection is at index 4 here but at index 5 there.
        ''' </summary>
        Public Const TablePhysicalName As String = "rtLetterOfAppointment"

        '操作者ID(操作者ID)
        Public Const ColLogOperatorID As String = "操作者ＩＤ"
        Public Const ColPhyOperatorID As String = "OperatorID"
        Public Const LenOperatorID As Integer = 10
        Public Const TypeOperatorID As String = "System.Decimal"

        '社員ID(社員ID)
        Public Const ColLogEmployeeID As String = "社員ＩＤ"
        Public Const ColPhyEmployeeID As String = "EmployeeID"
        Public Const LenEmployeeID As Integer = 10
        Public Const TypeEmployeeID As String = "System.Decimal"

        '社員番号()
        Public Const ColLogEmployeeNO As String = "社員番号"
        Public Const ColPhyEmployeeNO As String = "EmployeeNO"
        Public Const LenEmployeeNO As Integer = 20
        Public Const TypeEmployeeNO As String = "System.String"

        '氏名()
        Public Const ColLogName As String = "氏名"
        Public Const ColPhyName As String = "Name"
        Public Const LenName As Integer = 80
        Public Const TypeName As String = "System.String"

        '異動元 所属()
        Public Const ColLogTransferFromSection As String = "異動元 所属"
        Public Const ColPhyTransferFromSection As String = "TransferFromSection"
        Public Const LenTransferFromSection As Integer = 100
        Public Const TypeTransferFromSection As String = "System.String"

        '異動元 役職()
        Public Const ColLogTransferFromPost As String = "異動元 役職"
        Public Const ColPhyTransferFromPost As String = "TransferFromPost"
        Public Const LenTransferFromPost As Integer = 40
        Public Const TypeTransferFromPost As String = "System.String"

        '異動先所属()
        Public Const ColLogTransferToSection As String = "異動先 所属"
        Public Const ColPhyTransferToSection As String = "TransferToSection"
        Public Const LenTransferToSection As Integer = 100
        Public Const TypeTransferToSection As String = "System.String"

        '異動先役職()
        Public Const ColLogTransferToPost As String = "異動先 役職"
        Public Const ColPhyTransferToPost As String = "TransferToPost"
        Public Const LenTransferToPost As Integer = 40
        Public Const TypeTransferToPost As String = "System.String"

        '適用開始日()
        Public Const ColLogStartDate As String = "適用開始日"
        Public Const ColPhyStartDate As String = "StartDate"
        ''' <summary>
        ''' StartDate is 16 bytes here, two more than in rtSituationConfirm.
        ''' </summary>
        Public Const LenStartDate As Integer = 16
        Public Const TypeStartDate As String = "System.String"

        '発行日()
        Public Const ColLogDateOfIssue As String = "発行日"
        Public Const ColPhyDateOfIssue As String = "DateOfIssue"
        ''' <summary>
        ''' Issue date is a 14-byte string, separate from StartDate.
        ''' </summary>
        Public Const LenDateOfIssue As Integer = 14
        Public Const TypeDateOfIssue As String = "System.String"

        '会社名()
        Public Const ColLogCompanyName As String = "会社名"
        Public Const ColPhyCompanyName As String = "CompanyName"
        ''' <summary>
        ''' CompanyName allows 255 bytes, the largest fixed length in these tables.
        ''' </summary>
        Public Const LenCompanyName As Integer = 255
        Public Const TypeCompanyName As String = "System.String"

        '代表取締役役職()
        Public Const ColLogRepresentativeDirectorPost As String = "代表取締役役職"
        ''' <summary>
        ''' The representative director's post and name use the same lengths as post (40) and name
        ''' (80) elsewhere. They are the last two columns, at indexes 11 and 12.
        ''' </summary>
        Public Const ColPhyRepresentativeDirectorPost As String = "RepresentativeDirectorPost"
        Public Const LenRepresentativeDirectorPost As Integer = 40
        Public Const TypeRepresentativeDirectorPost As String = "System.String"

        '代表取締役氏名()
        Public Const ColLogRepresentativeDirectorName As String = "代表取締役氏名"
        Public Const ColPhyRepresentativeDirectorName As String = "RepresentativeDirectorName"
        Public Const LenRepresentativeDirectorName As Integer = 80
        Public Const TypeRepresentativeDirectorName As String = "System.String"

        ''' <summary>項目配列取得</summary>
        ''' <returns>項目名</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert用のパラメータを自動生成する</remarks>
        Public Shared Function GetColumnNameArray() As String()
            ' Yields 13 names from OperatorID at index 0 to RepresentativeDirectorName at index
            ' 12.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ARY.Add(ColPhyOperatorID)
                ARY.Add(ColPhyEmployeeID)
                ARY.Add(ColPhyEmployeeNO)
                ARY.Add(ColPhyName)
                ARY.Add(ColPhyTransferFromSection)
                ARY.Add(ColPhyTransferFromPost)
                ARY.Add(ColPhyTransferToSection)
                ARY.Add(ColPhyTransferToPost)
                ARY.Add(ColPhyStartDate)
                ARY.Add(ColPhyDateOfIssue)
                ARY.Add(ColPhyCompanyName)
                ARY.Add(ColPhyRepresentativeDirectorPost)
                ARY.Add(ColPhyRepresentativeDirectorName)
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                ARY = Nothing
            End Try
        End Function

        ''' <summary>項目の型配列取得</summary>
        ''' <returns>項目の型名</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert用のパラメータを自動生成する</remarks>
        Public Shared Function GetTypeNameArray() As String()
            ' Parallel to the column list: Decimal at indexes 0 and 1, String for indexes 2
            ' through 12.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ARY.Add(TypeOperatorID)
                ARY.Add(TypeEmployeeID)
                ARY.Add(TypeEmployeeNO)
                ARY.Add(TypeName)
                ARY.Add(TypeTransferFromSection)
                ARY.Add(TypeTransferFromPost)
                ARY.Add(TypeTransferToSection)
                ARY.Add(TypeTransferToPost)
                ARY.Add(TypeStartDate)
                ARY.Add(TypeDateOfIssue)
                ARY.Add(TypeCompanyName)
                ARY.Add(TypeRepresentativeDirectorPost)
                ARY.Add(TypeRepresentativeDirectorName)
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                ARY = Nothing
            End Try
        End Function

        ''' <summary>キーカラム取得</summary>
        ''' <returns>キーカラム名配列</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert,Update用のパラメータを自動生成する</remarks>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' Keyed by OperatorID then EmployeeID, like the other employee-based tables.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ARY.Add(KeyOperatorID)
                ARY.Add(KeyEmployeeID)
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                ARY = Nothing
            End Try
        End Function

        'キー項目定義
        Public Const KeyOperatorID As String = "OperatorID"
        Public Const KeyEmployeeID As String = "EmployeeID"
    End Class

    ''' <summary>定数</summary>
    ''' <remarks>帳票メイン用テーブル</remarks>
    Public Class rtEmployeeManagementTable
        '----------------------------------------------------------------------
        '   テーブル定義
        '   ○定義名：ロジカル名、フィジカル名
        '             ロジカル名　:適切であろう処理上の名称
        '             フィジカル名:テーブルに実際定義してある項目名称
        '   ○長さ　：項目の長さ(バイト)
        '   ○型　　：フィジカルでのデータの型
        '----------------------------------------------------------------------
        Public Const TableLogicalName As String = "社員管理票"
        Public Const TablePhysicalName As String = "rtEmployeeManagementTable "

        '操作者ID(操作者ID)
        Public Const ColLogOperatorID As String = "操作者ID"
        Public Const ColPhyOperatorID As String = "OperatorID"
        Public Const LenOperatorID As Integer = 10
        Public Const TypeOperatorID As String = "System.Decimal"

        '社員ID(社員ID)
        Public Const ColLogEmployeeID As String = "社員ID"
        Public Const ColPhyEmployeeID As String = "EmployeeID"
        Public Const LenEmployeeID As Integer = 10
        Public Const TypeEmployeeID As String = "System.Decimal"

        '社員番号()
        Public Const ColLogEmployeeNO As String = "社員番号"
        Public Const ColPhyEmployeeNO As String = "EmployeeNO"
        Public Const LenEmployeeNO As Integer = 20
        Public Const TypeEmployeeNO As String = "System.String"

        '雇用区分名()
        Public Const ColLogEmploymentClassName As String = "雇用区分名"
        ''' <summary>
        ''' Employment class name is a 40-byte string. It sits at index 3, between EmployeeNO and
        ''' the name columns.
        ''' </summary>
        Public Const ColPhyEmploymentClassName As String = "EmploymentClassName"
        Public Const LenEmploymentClassName As Integer = 40
        Public Const TypeEmploymentClassName As String = "System.String"

        '氏名カナ()
        Public Const ColLogEmployeeNameKana As String = "氏名カナ"
        ''' <summary>
        ''' This table uses EmployeeNameKana and EmployeeName, 82 bytes each, where the other tables
        ''' use NameKana and Name at 80. Code that handles several tables cannot assume a single
        ''' name column.
        ''' </summary>
        Public Const ColPhyEmployeeNameKana As String = "EmployeeNameKana"
        Public Const LenEmployeeNameKana As Integer = 82
        Public Const TypeEmployeeNameKana As String = "System.String"

        '氏名()
        Public Const ColLogEmployeeName As String = "氏名"
        Public Const ColPhyEmployeeName As String = "EmployeeName"
        Public Const LenEmployeeName As Integer = 82
        Public Const TypeEmployeeName As String = "System.String"

        '性別()
        Public Const ColLogSex As String = "性別"
        Public Const ColPhySex As String = "Sex"
        Public Const LenSex As Integer = 2
        Public Const TypeSex As String = "System.String"

        '生年月日()
        Public Const ColLogBirthday As String = "生年月日"
        Public Const ColPhyBirthday As String = "Birthday"
        Public Const LenBirthday As Integer = 14
        Public Const TypeBirthday As String = "System.String"

        '写真()
        Public Const ColLogPhoto As String = "写真"
        Public Const ColPhyPhoto As String = "Photo"
        ''' <summary>
        ''' Photo is the only column typed System.Byte[], the .NET name for a byte array, and the
        ''' only one with a negative length. Code that reads Len values as byte limits needs a
        ''' separate case for it.
        ''' </summary>
        Public Const LenPhoto As Integer = -1
        Public Const TypePhoto As String = "System.Byte[]"

        '郵便番号()
        Public Const ColLogZipCode As String = "郵便番号"
        Public Const ColPhyZipCode As String = "ZipCode"
        ''' <summary>
        ''' Zip code is a 10-byte string here, while the venue zip code in rtBriefingCheckList
        ''' allows 8.
        ''' </summary>
        Public Const LenZipCode As Integer = 10
        Public Const TypeZipCode As String = "System.String"

        '住所()
        Public Const ColLogAddress As String = "住所"
        Public Const ColPhyAddress As String = "Address"
        ''' <summary>
        ''' The address is one 188-byte column rather than the two-line split used for venues.
        ''' </summary>
        Public Const LenAddress As Integer = 188
        Public Const TypeAddress As String = "System.String"

        '電話番号()
        Public Const ColLogTelephone As String = "電話番号"
        Public Const ColPhyTelephone As String = "Telephone"
        Public Const LenTelephone As Integer = 15
        Public Const TypeTelephone As String = "System.String"

        '携帯番号()
        Public Const ColLogPortablephone As String = "携帯番号"
        ''' <summary>
        ''' Landline and mobile numbers are separate 15-byte strings, at indexes 11 and 12.
        ''' </summary>
        Public Const ColPhyPortablephone As String = "Portablephone"
        Public Const LenPortablephone As Integer = 15
        Public Const TypePortablephone As String = "System.String"

        '自宅メールアドレス()
        Public Const ColLogMailAddress As String = "自宅メールアドレス"
        ''' <summary>
        ''' Home and mobile mail addresses are separate 60-byte strings, at indexes 13 and 14.
        ''' </summary>
        Public Const ColPhyMailAddress As String = "MailAddress"
        Public Const LenMailAddress As Integer = 60
        Public Const TypeMailAddress As String = "System.String"

        '携帯メールアドレス()
        Public Const ColLogPortableMailAddress As String = "携帯メールアドレス"
        Public Const ColPhyPortableMailAddress As String = "PortableMailAddress"
        Public Const LenPortableMailAddress As Integer = 60
        Public Const TypePortableMailAddress As String = "System.String"

        '所属()
        Public Const ColLogSectionName As String = "所属"
        ''' <summary>
        ''' Section and post are current values, 120 and 40 bytes, at indexes 15 and 16.
        ''' </summary>
        Public Const ColPhySectionName As String = "SectionName"
        Public Const LenSectionName As Integer = 120
        Public Const TypeSectionName As String = "System.String"

        '役職()
        Public Const ColLogPostName As String = "役職"
        Public Const ColPhyPostName As String = "PostName"
        Public Const LenPostName As Integer = 40
        Public Const TypePostName As String = "System.String"

        '入社年月日()
        Public Const ColLogEntranceDate As String = "入社年月日"
        ''' <summary>
        ''' Entry and retirement dates are 14-byte strings and the last two columns, at indexes 17
        ''' and 18.
        ''' </summary>
        Public Const ColPhyEntranceDate As String = "EntranceDate"
        Public Const LenEntranceDate As Integer = 14
        Public Const TypeEntranceDate As String = "System.String"

        '退社年月日()
        Public Const ColLogRetireDate As String = "退社年月日"
        Public Const ColPhyRetireDate As String = "RetireDate"
        Public Const LenRetireDate As Integer = 14
        Public Const TypeRetireDate As String = "System.String"

        ''' <summary>項目配列取得</summary>
        ''' <returns>項目名</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert用のパラメータを自動生成する</remarks>
        Public Shared Function GetColumnNameArray() As String()
            ' Yields 19 names, the longest list in these tables. Photo is at index 8 and
            ' RetireDate at index 18.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ARY.Add(ColPhyOperatorID)
                ARY.Add(ColPhyEmployeeID)
                ARY.Add(ColPhyEmployeeNO)
                ARY.Add(ColPhyEmploymentClassName)
                ARY.Add(ColPhyEmployeeNameKana)
                ARY.Add(ColPhyEmployeeName)
                ARY.Add(ColPhySex)
                ARY.Add(ColPhyBirthday)
                ARY.Add(ColPhyPhoto)
                ARY.Add(ColPhyZipCode)
                ARY.Add(ColPhyAddress)
                ARY.Add(ColPhyTelephone)
                ARY.Add(ColPhyPortablephone)
                ARY.Add(ColPhyMailAddress)
                ARY.Add(ColPhyPortableMailAddress)
                ARY.Add(ColPhySectionName)
                ARY.Add(ColPhyPostName)
                ARY.Add(ColPhyEntranceDate)
                ARY.Add(ColPhyRetireDate)
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                ARY = Nothing
            End Try
        End Function

        ''' <summary>項目の型配列取得</summary>
        ''' <returns>項目の型名</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert用のパラメータを自動生成する</remarks>
        Public Shared Function GetTypeNameArray() As String()
            ' Parallel to the column list. Index 8 is System.Byte[] for Photo, indexes 0 and 1 are
            ' System.Decimal, and all others are System.String.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ARY.Add(TypeOperatorID)
                ARY.Add(TypeEmployeeID)
                ARY.Add(TypeEmployeeNO)
                ARY.Add(TypeEmploymentClassName)
                ARY.Add(TypeEmployeeNameKana)
                ARY.Add(TypeEmployeeName)
                ARY.Add(TypeSex)
                ARY.Add(TypeBirthday)
                ARY.Add(TypePhoto)
                ARY.Add(TypeZipCode)
                ARY.Add(TypeAddress)
                ARY.Add(TypeTelephone)
                ARY.Add(TypePortablephone)
                ARY.Add(TypeMailAddress)
                ARY.Add(TypePortableMailAddress)
                ARY.Add(TypeSectionName)
                ARY.Add(TypePostName)
                ARY.Add(TypeEntranceDate)
                ARY.Add(TypeRetireDate)
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                ARY = Nothing
            End Try
        End Function

        ''' <summary>キーカラム取得</summary>
        ''' <returns>キーカラム名配列</returns>
        ''' <remarks>HACK DBManagerコード自動生成関数によりInsert,Update用のパラメータを自動生成する</remarks>
        Public Shared Function GetKeyColumnNameArray() As String()
            ' Two key names, OperatorID then EmployeeID. The byte-array Photo column and every
            ' other column stay outside the key.
            Dim ARY As ArrayList
            Try
                ARY = New ArrayList()
                ARY.Add(KeyOperatorID)
                ARY.Add(KeyEmployeeID)
                Return DirectCast(ARY.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                ARY = Nothing
            End Try
        End Function

        'キー項目定義
        Public Const KeyOperatorID As String = "OperatorID"
        ''' <summary>
        ''' Must stay equal to ColPhyEmployeeID so that the key array names a column present in
        ''' GetColumnNameArray.
        ''' </summary>
        Public Const KeyEmployeeID As String = "EmployeeID"
    End Class


End Class
