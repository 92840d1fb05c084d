' Defines five report tables as sets of constants. For each table and each of its columns there is
' a Japanese label and a physical name, plus a maximum length, a .NET type name stored as text,
' and the physical names of the key columns. Each nested class has three shared functions that
' build fresh String arrays from those constants: all column names, the matching type names, and
' the key column names. The column array and the type array are parallel, so index i in one
' describes the same column as index i in the other. In all five classes the key columns come
' first, in the same order as the key array. No class keeps mutable state, so the functions can be
' called in any order and any number of times.
Option Strict On
Option Explicit On

Partial Public Class DataBaseDefine
    ''' <summary>
    ''' The largest of the five definitions, with 25 columns. Its key array names four columns:
    ''' OperatorID, ExamineeNO, PassTestID and EmployTestID. Besides the recipient and company
    ''' fields it holds the passed test's name, a general name column, five test lines, and the
    ''' venue's date, weekday, time, site and address. It ends with a transportation column that is
    ''' the longest text column in the file.
    ''' </summary>
    Public Class rtEmployTestPass
        ''' <summary>
        ''' Every ColLog/ColPhy pair below splits the same way: ColLog holds the Japanese label and
        ''' ColPhy the physical column name. None of the three shared functions return a label; the
        ''' returned arrays carry physical names only.
        ''' </summary>
        Public Const TableLogicalName As String = "採用試験合格通知書"
        Public Const TablePhysicalName As String = "rtEmployTestPass"
        ''' <summary>
        ''' GetColumnNameArray does not read the ColPhy constants of the four key columns; it adds
        ''' the equal Key* constants instead. If a key column is renamed in ColPhy but not in Key*,
        ''' the constant and the returned array will disagree.
        ''' </summary>
        Public Const ColLogOperatorID As String = "操作者ＩＤ"
        Public Const ColPhyOperatorID As String = "OperatorID"
        Public Const ColLogExamineeNO As String = "受付番号"
        Public Const ColPhyExamineeNO As String = "ExamineeNO"
        Public Const ColLogPassTestID As String = "合格採用試験ＩＤ"
        Public Const ColPhyPassTestID As String = "PassTestID"
        Public Const ColLogEmployTestID As String = "採用試験ＩＤ"
        Public Const ColPhyEmployTestID As String = "EmployTestID"
        Public Const ColLogName As String = "氏名"
        Public Const ColPhyName As String = "Name"
        Public Const ColLogZipCode As String = "郵便番号"
        Public Const ColPhyZipCode As String = "ZipCode"
        Public Const ColLogAddress1 As String = "住所１"
        Public Const ColPhyAddress1 As String = "Address1"
        Public Const ColLogAddress2 As String = "住所２"
        Public Const ColPhyAddress2 As String = "Address2"
        Public Const ColLogCompanyName As String = "会社名"
        Public Const ColPhyCompanyName As String = "CompanyName"
        Public Const ColLogRepresentative As String = "代表取締役"
        Public Const ColPhyRepresentative As String = "Representative"
        Public Const ColLogPassTestNamePass As String = "合格採用試験名"
        Public Const ColPhyPassTestNamePass As String = "PassTestNamePass"
        ''' <summary>
        ''' The label for EmployTestName is the generic 名称, which is also the label of BriefingName
        ''' in rtBriefingSchedule. A label alone therefore does not identify the column across
        ''' tables; the physical name does.
        ''' </summary>
        Public Const ColLogEmployTestName As String = "名称"
        Public Const ColPhyEmployTestName As String = "EmployTestName"
        ''' <summary>
        ''' The tests are five fixed slots, each its own String column of up to 80 characters with
        ''' its own Col, Len and Type constants. In both arrays they sit together at indexes 12 to
        ''' 16. Supporting a sixth test means new constants plus an insertion in both
        ''' GetColumnNameArray and GetTypeNameArray at the same index.
        ''' </summary>
        Public Const ColLogExamineeTest1 As String = "実施試験欄１"
        Public Const ColPhyExamineeTest1 As String = "ExamineeTest1"
        Public Const ColLogExamineeTest2 As String = "実施試験欄２"
        Public Const ColPhyExamineeTest2 As String = "ExamineeTest2"
        Public Const ColLogExamineeTest3 As String = "実施試験欄３"
        Public Const ColPhyExamineeTest3 As String = "ExamineeTest3"
        Public Const ColLogExamineeTest4 As String = "実施試験欄４"
        Public Const ColPhyExamineeTest4 As String = "ExamineeTest4"
        Public Const ColLogExamineeTest5 As String = "実施試験欄５"
        Public Const ColPhyExamineeTest5 As String = "ExamineeTest5"
        ''' <summary>
        ''' Date, weekday and time are String columns, not date or time types. Any formatting
        ''' happens before the value is stored, and comparing or sorting on them is textual.
        ''' </summary>
        Public Const ColLogEmployTestDate As String = "開催日"
        Public Const ColPhyEmployTestDate As String = "EmployTestDate"
        Public Const ColLogEmployTestWeekday As String = "開催曜日"
        Public Const ColPhyEmployTestWeekday As String = "EmployTestWeekday"
        Public Const ColLogEmployTestTime As String = "開催時刻"
        Public Const ColPhyEmployTestTime As String = "EmployTestTime"
        Public Const ColLogEmployTestSite As String = "開催場所"
        Public Const ColPhyEmployTestSite As String = "EmployTestSite"
        Public Const ColLogEmployTestZipCode As String = "開催場所郵便番号"
        Public Const ColPhyEmployTestZipCode As String = "EmployTestZipCode"
        Public Const ColLogEmployTestAddress1 As String = "開催場所住所１"
        Public Const ColPhyEmployTestAddress1 As String = "EmployTestAddress1"
        Public Const ColLogEmployTestAddress2 As String = "開催場所住所２"
        Public Const ColPhyEmployTestAddress2 As String = "EmployTestAddress2"
        Public Const ColLogTransportation As String = "交通手段"
        Public Const ColPhyTransportation As String = "Transportation"

        ''' <summary>
        ''' These are maximum lengths per column. None of the shared functions return them; they
        ''' pair with a column only through the shared name suffix. The four ID columns also get 10,
        ''' even though their type is System.Decimal rather than String.
        ''' </summary>
        Public Const LenOperatorID As Integer = 10
        Public Const LenExamineeNO As Integer = 10
        Public Const LenPassTestID As Integer = 10
        Public Const LenEmployTestID As Integer = 10
        Public Const LenName As Integer = 80
        Public Const LenZipCode As Integer = 8
        Public Const LenAddress1 As Integer = 100
        Public Const LenAddress2 As Integer = 100
        Public Const LenCompanyName As Integer = 40
        Public Const LenRepresentative As Integer = 80
        Public Const LenPassTestNamePass As Integer = 40
        Public Const LenEmployTestName As Integer = 40
        Public Const LenExamineeTest1 As Integer = 80
        Public Const LenExamineeTest2 As Integer = 80
        Public Const LenExamineeTest3 As Integer = 80
        Public Const LenExamineeTest4 As Integer = 80
        Public Const LenExamineeTest5 As Integer = 80
        ''' <summary>
        ''' The limits are 22 characters for the date string, 2 for the weekday and 5 for the time.
        ''' A clock value such as 09:30 is exactly 5 characters, while one with seconds, 09:30:00,
        ''' is 8 and would exceed LenEmployTestTime.
        ''' </summary>
        Public Const LenEmployTestDate As Integer = 22
        Public Const LenEmployTestWeekday As Integer = 2
        Public Const LenEmployTestTime As Integer = 5
        Public Const LenEmployTestSite As Integer = 40
        Public Const LenEmployTestZipCode As Integer = 8
        Public Const LenEmployTestAddress1 As Integer = 100
        Public Const LenEmployTestAddress2 As Integer = 100
        ''' <summary>
        ''' Transportation is the only column in the file with length 255. Every other text column
        ''' in the five classes is limited to 100 or fewer.
        ''' </summary>
        Public Const LenTransportation As Integer = 255

        ''' <summary>
        ''' Type names are full .NET type names kept as text so they can be returned in a String
        ''' array. A caller can turn one into a Type; for example, Type.GetType("System.Decimal")
        ''' yields the Decimal type. Only System.Decimal and System.String appear in this file.
        ''' </summary>
        Public Const TypeOperatorID As String = "System.Decimal"
        Public Const TypeExamineeNO As String = "System.Decimal"
        Public Const TypePassTestID As String = "System.Decimal"
        Public Const TypeEmployTestID As String = "System.Decimal"
        Public Const TypeName As String = "System.String"
        Public Const TypeZipCode As String = "System.String"
        Public Const TypeAddress1 As String = "System.String"
        Public Const TypeAddress2 As String = "System.String"
        Public Const TypeCompanyName As String = "System.String"
        Public Const TypeRepresentative As String = "System.String"
        Public Const TypePassTestNamePass As String = "System.String"
        Public Const TypeEmployTestName As String = "System.String"
        Public Const TypeExamineeTest1 As String = "System.String"
        Public Const TypeExamineeTest2 As String = "System.String"
        Public Const TypeExamineeTest3 As String = "System.String"
        Public Const TypeExamineeTest4 As String = "System.String"
        Public Const TypeExamineeTest5 As String = "System.String"
        Public Const TypeEmployTestDate As String = "System.String"
        Public Const TypeEmployTestWeekday As String = "System.String"
        Public Const TypeEmployTestTime As String = "System.String"
        Public Const TypeEmployTestSite As String = "System.String"
        Public Const TypeEmployTestZipCode As String = "System.String"
        Public Const TypeEmployTestAddress1 As String = "System.String"
        Public Const TypeEmployTestAddress2 As String = "System.String"
        Public Const TypeTransportation As String = "System.String"

        ''' <summary>
        ''' Each Key* value equals the matching ColPhy* string. Both GetColumnNameArray and
        ''' GetKeyColumnNameArray read these Key constants, so the first four column names and the
        ''' key array always hold the same strings in the same order.
        ''' </summary>
        Public Const KeyOperatorID As String = "OperatorID"
        Public Const KeyExamineeNO As String = "ExamineeNO"
        Public Const KeyPassTestID As String = "PassTestID"
        Public Const KeyEmployTestID As String = "EmployTestID"

        ''' <summary>
        ''' Returns the 25 physical column names in a fixed order: the four keys in key-array order,
        ''' then the other columns in declaration order. Position matters because GetTypeNameArray
        ''' lists types in the same sequence. Adding, removing or moving a column here needs the
        ''' identical change there; otherwise index 4 (Name) and every later index would be paired
        ''' with the wrong type.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            Dim tmpColNameList As ArrayList
            ' The Catch only rethrows with a bare Throw, which keeps the original stack trace. The
            ' Finally clears the local list, which does not affect the returned array because
            ' ToArray copies the elements into a new array.
            Try
                tmpColNameList = New ArrayList()
                With tmpColNameList
                    .Add(KeyOperatorID)
                    .Add(KeyExamineeNO)
                    .Add(KeyPassTestID)
                    .Add(KeyEmployTestID)
                    .Add(ColPhyName)
                    .Add(ColPhyZipCode)
                    .Add(ColPhyAddress1)
                    .Add(ColPhyAddress2)
                    .Add(ColPhyCompanyName)
                    .Add(ColPhyRepresentative)
                    .Add(ColPhyPassTestNamePass)
                    .Add(ColPhyEmployTestName)
                    .Add(ColPhyExamineeTest1)
                    .Add(ColPhyExamineeTest2)
                    .Add(ColPhyExamineeTest3)
                    .Add(ColPhyExamineeTest4)
                    .Add(ColPhyExamineeTest5)
                    .Add(ColPhyEmployTestDate)
                    .Add(ColPhyEmployTestWeekday)
                    .Add(ColPhyEmployTestTime)
                    .Add(ColPhyEmployTestSite)
                    .Add(ColPhyEmployTestZipCode)
                    .Add(ColPhyEmployTestAddress1)
                    .Add(ColPhyEmployTestAddress2)
                    .Add(ColPhyTransportation)
                End With
                ' ToArray(GetType(String)) returns a System.Array whose runtime type is String().
                ' Option Strict On forbids the implicit narrowing from Array to String(), so the
                ' CType is required. Each call returns a new array, so a caller that changes an
                ' element does not affect later calls.
                Return CType(tmpColNameList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                tmpColNameList = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Returns 25 type names parallel to GetColumnNameArray: indexes 0 to 3 are System.Decimal
        ''' for the four keys and indexes 4 to 24 are System.String. For example, element 17 is
        ''' TypeEmployTestDate (System.String), and element 17 of the column array is
        ''' EmployTestDate.
        ''' </summary>
        Public Shared Function GetTypeNameArray() As String()
            Dim tmpTypeNameList As ArrayList
            Try
                tmpTypeNameList = New ArrayList()
                With tmpTypeNameList
                    .Add(TypeOperatorID)
                    .Add(TypeExamineeNO)
                    .Add(TypePassTestID)
                    .Add(TypeEmployTestID)
                    .Add(TypeName)
                    .Add(TypeZipCode)
                    .Add(TypeAddress1)
                    .Add(TypeAddress2)
                    .Add(TypeCompanyName)
                    .Add(TypeRepresentative)
                    .Add(TypePassTestNamePass)
                    .Add(TypeEmployTestName)
                    .Add(TypeExamineeTest1)
                    .Add(TypeExamineeTest2)
                    .Add(TypeExamineeTest3)
                    .Add(TypeExamineeTest4)
                    .Add(TypeExamineeTest5)
                    .Add(TypeEmployTestDate)
                    .Add(TypeEmployTestWeekday)
                    .Add(TypeEmployTestTime)
                    .Add(TypeEmployTestSite)
                    .Add(TypeEmployTestZipCode)
                    .Add(TypeEmployTestAddress1)
                    .Add(TypeEmployTestAddress2)
                    .Add(TypeTransportation)
                End With
                Return CType(tmpTypeNameList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                tmpTypeNameList = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Returns the four key names in the order OperatorID, ExamineeNO, PassTestID,
        ''' EmployTestID, the same as the first four elements of GetColumnNameArray. A caller can
        ''' therefore treat the first Length entries of the column array as the key columns.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            Dim tmpKeyColumnNameList As ArrayList
            Try
                tmpKeyColumnNameList = New ArrayList()
                With tmpKeyColumnNameList
                    .Add(KeyOperatorID)
                    .Add(KeyExamineeNO)
                    .Add(KeyPassTestID)
                    .Add(KeyEmployTestID)
                End With
                Return CType(tmpKeyColumnNameList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                tmpKeyColumnNameList = Nothing
            End Try
        End Function
    End Class

    ''' <summary>
    ''' A ten-column definition with three keys, where the third key is NoPassTestID. The other
    ''' columns are the six recipient and company fields, then a 40-character test-name column.
    ''' rtEmployTestEmploy has the same shape but uses PassTestID and PassTestNamePass instead.
    ''' </summary>
    Public Class rtEmployTestNoPass
        Public Const TableLogicalName As String = "不採用通知書"
        Public Const TablePhysicalName As String = "rtEmployTestNoPass"
        Public Const ColLogOperatorID As String = "操作者ＩＤ"
        Public Const ColPhyOperatorID As String = "OperatorID"
        Public Const ColLogExamineeNO As String = "受付番号"
        Public Const ColPhyExamineeNO As String = "ExamineeNO"
        Public Const ColLogNoPassTestID As String = "不合格採用試験ＩＤ"
        Public Const ColPhyNoPassTestID As String = "NoPassTestID"
        Public Const ColLogName As String = "氏名"
        Public Const ColPhyName As String = "Name"
        Public Const ColLogZipCode As String = "郵便番号"
        Public Const ColPhyZipCode As String = "ZipCode"
        Public Const ColLogAddress1 As String = "住所１"
        Public Const ColPhyAddress1 As String = "Address1"
        Public Const ColLogAddress2 As String = "住所２"
        Public Const ColPhyAddress2 As String = "Address2"
        Public Const ColLogCompanyName As String = "会社名"
        Public Const ColPhyCompanyName As String = "CompanyName"
        Public Const ColLogRepresentative As String = "代表取締役"
        Public Const ColPhyRepresentative As String = "Representative"
        Public Const ColLogNoPassTestNamePass As String = "不合格採用試験名"
        Public Const ColPhyNoPassTestNamePass As String = "NoPassTestNamePass"

        ''' <summary>
        ''' The lengths match the same-named columns in rtEmployTestPass and rtEmployTestEmploy, for
        ''' example Name 80 and ZipCode 8. A value that fits one of these tables fits the same
        ''' column in the others.
        ''' </summary>
        Public Const LenOperatorID As Integer = 10
        Public Const LenExamineeNO As Integer = 10
        Public Const LenNoPassTestID As Integer = 10
        Public Const LenName As Integer = 80
        Public Const LenZipCode As Integer = 8
        Public Const LenAddress1 As Integer = 100
        Public Const LenAddress2 As Integer = 100
        Public Const LenCompanyName As Integer = 40
        Public Const LenRepresentative As Integer = 80
        Public Const LenNoPassTestNamePass As Integer = 40

        ''' <summary>
        ''' The three ID columns are System.Decimal and the rest are System.String, so index 0 to 2
        ''' of the type array are Decimal and index 3 to 9 are String.
        ''' </summary>
        Public Const TypeOperatorID As String = "System.Decimal"
        Public Const TypeExamineeNO As String = "System.Decimal"
        Public Const TypeNoPassTestID As String = "System.Decimal"
        Public Const TypeName As String = "System.String"
        Public Const TypeZipCode As String = "System.String"
        Public Const TypeAddress1 As String = "System.String"
        Public Const TypeAddress2 As String = "System.String"
        Public Const TypeCompanyName As String = "System.String"
        Public Const TypeRepresentative As String = "System.String"
        Public Const TypeNoPassTestNamePass As String = "System.String"

        Public Const KeyOperatorID As String = "OperatorID"
        Public Const KeyExamineeNO As String = "ExamineeNO"
        Public Const KeyNoPassTestID As String = "NoPassTestID"

        ''' <summary>
        ''' Builds ten names: the three keys first, then seven ColPhy names. Index 9 is
        ''' NoPassTestNamePass, which lines up with TypeNoPassTestNamePass at index 9 of
        ''' GetTypeNameArray.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            Dim tmpColNameList As ArrayList
            Try
                tmpColNameList = New ArrayList()
                With tmpColNameList
                    .Add(KeyOperatorID)
                    .Add(KeyExamineeNO)
                    .Add(KeyNoPassTestID)
                    .Add(ColPhyName)
                    .Add(ColPhyZipCode)
                    .Add(ColPhyAddress1)
                    .Add(ColPhyAddress2)
                    .Add(ColPhyCompanyName)
                    .Add(ColPhyRepresentative)
                    .Add(ColPhyNoPassTestNamePass)
                End With
                Return CType(tmpColNameList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                tmpColNameList = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Returns three System.Decimal entries for the keys, then seven System.String entries. The
        ''' count of ten must stay equal to GetColumnNameArray's, or indexes past the shorter array
        ''' lose their pairing.
        ''' </summary>
        Public Shared Function GetTypeNameArray() As String()
            Dim tmpTypeNameList As ArrayList
            Try
                tmpTypeNameList = New ArrayList()
                With tmpTypeNameList
                    .Add(TypeOperatorID)
                    .Add(TypeExamineeNO)
                    .Add(TypeNoPassTestID)
                    .Add(TypeName)
                    .Add(TypeZipCode)
                    .Add(TypeAddress1)
                    .Add(TypeAddress2)
                    .Add(TypeCompanyName)
                    .Add(TypeRepresentative)
                    .Add(TypeNoPassTestNamePass)
                End With
                Return CType(tmpTypeNameList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                tmpTypeNameList = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Returns the three keys in the order OperatorID, ExamineeNO, NoPassTestID, the same order
        ''' as the first three column names.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            Dim tmpKeyColumnNameList As ArrayList
            Try
                tmpKeyColumnNameList = New ArrayList()
                With tmpKeyColumnNameList
                    .Add(KeyOperatorID)
                    .Add(KeyExamineeNO)
                    .Add(KeyNoPassTestID)
                End With
                Return CType(tmpKeyColumnNameList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                tmpKeyColumnNameList = Nothing
            End Try
        End Function
    End Class

    ''' <summary>
    ''' The same layout as rtEmployTestNoPass, except the third key is PassTestID and the last
    ''' column is PassTestNamePass. Those two physical names and their labels equal the ones in
    ''' rtEmployTestPass, so a PassTestID value is written under the same column name in both
    ''' tables.
    ''' </summary>
    Public Class rtEmployTestEmploy
        Public Const TableLogicalName As String = "採用通知書"
        Public Const TablePhysicalName As String = "rtEmployTestEmploy"
        Public Const ColLogOperatorID As String = "操作者ＩＤ"
        Public Const ColPhyOperatorID As String = "OperatorID"
        Public Const ColLogExamineeNO As String = "受付番号"
        Public Const ColPhyExamineeNO As String = "ExamineeNO"
        Public Const ColLogPassTestID As String = "合格採用試験ＩＤ"
        Public Const ColPhyPassTestID As String = "PassTestID"
        Public Const ColLogName As String = "氏名"
        Public Const ColPhyName As String = "Name"
        Public Const ColLogZipCode As String = "郵便番号"
        Public Const ColPhyZipCode As String = "ZipCode"
        Public Const ColLogAddress1 As String = "住所１"
        Public Const ColPhyAddress1 As String = "Address1"
        Public Const ColLogAddress2 As String = "住所２"
        Public Const ColPhyAddress2 As String = "Address2"
        Public Const ColLogCompanyName As String = "会社名"
        Public Const ColPhyCompanyName As String = "CompanyName"
        Public Const ColLogRepresentative As String = "代表取締役"
        Public Const ColPhyRepresentative As String = "Representative"
        Public Const ColLogPassTestNamePass As String = "合格採用試験名"
        Public Const ColPhyPassTestNamePass As String = "PassTestNamePass"

        ''' <summary>
        ''' These lengths are identical to rtEmployTestNoPass column for column, including the
        ''' 40-character test name at the end.
        ''' </summary>
        Public Const LenOperatorID As Integer = 10
        Public Const LenExamineeNO As Integer = 10
        Public Const LenPassTestID As Integer = 10
        Public Const LenName As Integer = 80
        Public Const LenZipCode As Integer = 8
        Public Const LenAddress1 As Integer = 100
        Public Const LenAddress2 As Integer = 100
        Public Const LenCompanyName As Integer = 40
        Public Const LenRepresentative As Integer = 80
        Public Const LenPassTestNamePass As Integer = 40

        Public Const TypeOperatorID As String = "System.Decimal"
        Public Const TypeExamineeNO As String = "System.Decimal"
        Public Const TypePassTestID As String = "System.Decimal"
        Public Const TypeName As String = "System.String"
        Public Const TypeZipCode As String = "System.String"
        Public Const TypeAddress1 As String = "System.String"
        Public Const TypeAddress2 As String = "System.String"
        Public Const TypeCompanyName As String = "System.String"
        Public Const TypeRepresentative As String = "System.String"
        Public Const TypePassTestNamePass As String = "System.String"

        Public Const KeyOperatorID As String = "OperatorID"
        Public Const KeyExamineeNO As String = "ExamineeNO"
        Public Const KeyPassTestID As String = "PassTestID"

        ''' <summary>
        ''' Builds ten names with the three keys first; index 2 is PassTestID and index 9 is
        ''' PassTestNamePass, matching their types at the same indexes in GetTypeNameArray.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            Dim tmpColNameList As ArrayList
            Try
                tmpColNameList = New ArrayList()
                With tmpColNameList
                    .Add(KeyOperatorID)
                    .Add(KeyExamineeNO)
                    .Add(KeyPassTestID)
                    .Add(ColPhyName)
                    .Add(ColPhyZipCode)
                    .Add(ColPhyAddress1)
                    .Add(ColPhyAddress2)
                    .Add(ColPhyCompanyName)
                    .Add(ColPhyRepresentative)
                    .Add(ColPhyPassTestNamePass)
                End With
                Return CType(tmpColNameList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                tmpColNameList = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Returns types parallel to GetColumnNameArray: Decimal at indexes 0 to 2, String at 3 to
        ''' 9, ten entries in all.
        ''' </summary>
        Public Shared Function GetTypeNameArray() As String()
            Dim tmpTypeNameList As ArrayList
            Try
                tmpTypeNameList = New ArrayList()
                With tmpTypeNameList
                    .Add(TypeOperatorID)
                    .Add(TypeExamineeNO)
                    .Add(TypePassTestID)
                    .Add(TypeName)
                    .Add(TypeZipCode)
                    .Add(TypeAddress1)
                    .Add(TypeAddress2)
                    .Add(TypeCompanyName)
                    .Add(TypeRepresentative)
                    .Add(TypePassTestNamePass)
                End With
                Return CType(tmpTypeNameList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                tmpTypeNameList = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Returns OperatorID, ExamineeNO, PassTestID, which equals the first three entries of
        ''' GetColumnNameArray.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            Dim tmpKeyColumnNameList As ArrayList
            Try
                tmpKeyColumnNameList = New ArrayList()
                With tmpKeyColumnNameList
                    .Add(KeyOperatorID)
                    .Add(KeyExamineeNO)
                    .Add(KeyPassTestID)
                End With
                Return CType(tmpKeyColumnNameList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                tmpKeyColumnNameList = Nothing
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Only two keys, OperatorID and ApplicantNO, and no company or representative columns. Instead
    ''' it carries the applicant's kana reading, name, birthday, age, address and telephone.
    ''' </summary>
    Public Class rtEmployEntry
        Public Const TableLogicalName As String = "採用試験申込書"
        Public Const TablePhysicalName As String = "rtEmployEntry"
        Public Const ColLogOperatorID As String = "操作者ＩＤ"
        Public Const ColPhyOperatorID As String = "OperatorID"
        ''' <summary>
        ''' This uses the label 受付番号 with the physical name ApplicantNO, while the three notice
        ''' tables above give the same label to ExamineeNO. Matching on the label would join
        ''' different physical columns.
        ''' </summary>
        Public Const ColLogApplicantNO As String = "受付番号"
        Public Const ColPhyApplicantNO As String = "ApplicantNO"
        Public Const ColLogNameKana As String = "フリガナ"
        Public Const ColPhyNameKana As String = "NameKana"
        Public Const ColLogName As String = "氏名"
        Public Const ColPhyName As String = "Name"
        Public Const ColLogBirthday As String = "生年月日_元号"
        Public Const ColPhyBirthday As String = "Birthday"
        Public Const ColLogAge As String = "年齢"
        Public Const ColPhyAge As String = "Age"
        Public Const ColLogZipCode As String = "郵便番号"
        Public Const ColPhyZipCode As String = "ZipCode"
        Public Const ColLogAddress1 As String = "住所１"
        Public Const ColPhyAddress1 As String = "Address1"
        Public Const ColLogAddress2 As String = "住所２"
        Public Const ColPhyAddress2 As String = "Address2"
        Public Const ColLogTelephone As String = "電話番号"
        Public Const ColPhyTelephone As String = "Telephone"

        Public Const LenOperatorID As Integer = 10
        Public Const LenApplicantNO As Integer = 10
        Public Const LenNameKana As Integer = 80
        Public Const LenName As Integer = 80
        ''' <summary>
        ''' Birthday allows up to 22 characters and Age up to 3, and both are typed String below.
        ''' Because Age is text, ordering is character-wise: "9" sorts after "10" in ordinal
        ''' comparison, so numeric comparisons need a conversion first.
        ''' </summary>
        Public Const LenBirthday As Integer = 22
        Public Const LenAge As Integer = 3
        Public Const LenZipCode As Integer = 8
        Public Const LenAddress1 As Integer = 100
        Public Const LenAddress2 As Integer = 100
        ''' <summary>
        ''' Telephone allows up to 15 characters as a String, so separators such as hyphens count
        ''' toward the limit.
        ''' </summary>
        Public Const LenTelephone As Integer = 15

        Public Const TypeOperatorID As String = "System.Decimal"
        Public Const TypeApplicantNO As String = "System.Decimal"
        Public Const TypeNameKana As String = "System.String"
        Public Const TypeName As String = "System.String"
        Public Const TypeBirthday As String = "System.String"
        Public Const TypeAge As String = "System.String"
        Public Const TypeZipCode As String = "System.String"
        Public Const TypeAddress1 As String = "System.String"
        Public Const TypeAddress2 As String = "System.String"
        Public Const TypeTelephone As String = "System.String"

        Public Const KeyOperatorID As String = "OperatorID"
        Public Const KeyApplicantNO As String = "ApplicantNO"

        ''' <summary>
        ''' Builds ten names: the two keys, then eight applicant columns. Index 4 is Birthday and
        ''' index 5 is Age, lined up with their String types in GetTypeNameArray.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            Dim tmpColNameList As ArrayList
            Try
                tmpColNameList = New ArrayList()
                With tmpColNameList
                    .Add(KeyOperatorID)
                    .Add(KeyApplicantNO)
                    .Add(ColPhyNameKana)
                    .Add(ColPhyName)
                    .Add(ColPhyBirthday)
                    .Add(ColPhyAge)
                    .Add(ColPhyZipCode)
                    .Add(ColPhyAddress1)
                    .Add(ColPhyAddress2)
                    .Add(ColPhyTelephone)
                End With
                Return CType(tmpColNameList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                tmpColNameList = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Returns two System.Decimal entries for the keys, then eight System.String entries,
        ''' including Age, in column-array order.
        ''' </summary>
        Public Shared Function GetTypeNameArray() As String()
            Dim tmpTypeNameList As ArrayList
            Try
                tmpTypeNameList = New ArrayList()
                With tmpTypeNameList
                    .Add(TypeOperatorID)
                    .Add(TypeApplicantNO)
                    .Add(TypeNameKana)
                    .Add(TypeName)
                    .Add(TypeBirthday)
                    .Add(TypeAge)
                    .Add(TypeZipCode)
                    .Add(TypeAddress1)
                    .Add(TypeAddress2)
                    .Add(TypeTelephone)
                End With
                Return CType(tmpTypeNameList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                tmpTypeNameList = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Returns the two keys, OperatorID and ApplicantNO, the same as the first two column
        ''' names.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            Dim tmpKeyColumnNameList As ArrayList
            Try
                tmpKeyColumnNameList = New ArrayList()
                With tmpKeyColumnNameList
                    .Add(KeyOperatorID)
                    .Add(KeyApplicantNO)
                End With
                Return CType(tmpKeyColumnNameList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                tmpKeyColumnNameList = Nothing
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Seventeen columns with three keys: OperatorID, ApplicantNO and BriefingID. It mirrors the
    ''' venue part of rtEmployTestPass (date, weekday, time, name, site, postal code and two address
    ''' lines, with the same lengths). It uses ApplicantNO rather than ExamineeNO and has no
    ''' test-line or transportation columns.
    ''' </summary>
    Public Class rtBriefingSchedule
        Public Const TableLogicalName As String = "会社説明会日程通知書"
        Public Const TablePhysicalName As String = "rtBriefingSchedule"
        Public Const ColLogOperatorID As String = "操作者ＩＤ"
        Public Const ColPhyOperatorID As String = "OperatorID"
        Public Const ColLogApplicantNO As String = "受付番号"
        Public Const ColPhyApplicantNO As String = "ApplicantNO"
        Public Const ColLogBriefingID As String = "会社説明会ＩＤ"
        Public Const ColPhyBriefingID As String = "BriefingID"
        Public Const ColLogName As String = "氏名"
        Public Const ColPhyName As String = "Name"
        Public Const ColLogZipCode As String = "郵便番号"
        Public Const ColPhyZipCode As String = "ZipCode"
        Public Const ColLogAddress1 As String = "住所１"
        Public Const ColPhyAddress1 As String = "Address1"
        Public Const ColLogAddress2 As String = "住所２"
        Public Const ColPhyAddress2 As String = "Address2"
        Public Const ColLogCompanyName As String = "会社名"
        Public Const ColPhyCompanyName As String = "CompanyName"
        Public Const ColLogRepresentative As String = "代表取締役"
        Public Const ColPhyRepresentative As String = "Representative"
        ''' <summary>
        ''' BriefingDate shares the label 開催日 with EmployTestDate in rtEmployTestPass, and the
        ''' weekday, time and site labels are shared the same way.
        ''' </summary>
        Public Const ColLogBriefingDate As String = "開催日"
        Public Const ColPhyBriefingDate As String = "BriefingDate"
        Public Const ColLogBriefingWeekday As String = "開催曜日"
        Public Const ColPhyBriefingWeekday As String = "BriefingWeekday"
        Public Const ColLogBriefingTime As String = "開催時刻"
        Public Const ColPhyBriefingTime As String = "BriefingTime"
        Public Const ColLogBriefingName As String = "名称"
        Public Const ColPhyBriefingName As String = "BriefingName"
        Public Const ColLogBriefingSite As String = "開催場所"
        Public Const ColPhyBriefingSite As String = "BriefingSite"
        Public Const ColLogBriefingZipCode As String = "開催場所郵便番号"
        Public Const ColPhyBriefingZipCode As String = "BriefingZipCode"
        Public Const ColLogBriefingAddress1 As String = "開催場所住所１"
        Public Const ColPhyBriefingAddress1 As String = "BriefingAddress1"
        Public Const ColLogBriefingAddress2 As String = "開催場所住所２"
        Public Const ColPhyBriefingAddress2 As String = "BriefingAddress2"

        Public Const LenOperatorID As Integer = 10
        Public Const LenApplicantNO As Integer = 10
        Public Const LenBriefingID As Integer = 10
        Public Const LenName As Integer = 80
        Public Const LenZipCode As Integer = 8
        Public Const LenAddress1 As Integer = 100
        Public Const LenAddress2 As Integer = 100
        Public Const LenCompanyName As Integer = 40
        Public Const LenRepresentative As Integer = 80
        ''' <summary>
        ''' The venue lengths equal rtEmployTestPass's: 22 for the date, 2 for the weekday, 5 for
        ''' the time, 40 for the name and site, 8 for the postal code and 100 for each address line.
        ''' </summary>
        Public Const LenBriefingDate As Integer = 22
        Public Const LenBriefingWeekday As Integer = 2
        Public Const LenBriefingTime As Integer = 5
        Public Const LenBriefingName As Integer = 40
        Public Const LenBriefingSite As Integer = 40
        Public Const LenBriefingZipCode As Integer = 8
        Public Const LenBriefingAddress1 As Integer = 100
        Public Const LenBriefingAddress2 As Integer = 100

        Public Const TypeOperatorID As String = "System.Decimal"
        Public Const TypeApplicantNO As String = "System.Decimal"
        Public Const TypeBriefingID As String = "System.Decimal"
        Public Const TypeName As String = "System.String"
        Public Const TypeZipCode As String = "System.String"
        Public Const TypeAddress1 As String = "System.String"
        Public Const TypeAddress2 As String = "System.String"
        Public Const TypeCompanyName As String = "System.String"
        Public Const TypeRepresentative As String = "System.String"
        Public Const TypeBriefingDate As String = "System.String"
        Public Const TypeBriefingWeekday As String = "System.String"
        Public Const TypeBriefingTime As String = "System.String"
        Public Const TypeBriefingName As String = "System.String"
        Public Const TypeBriefingSite As String = "System.String"
        Public Const TypeBriefingZipCode As String = "System.String"
        Public Const TypeBriefingAddress1 As String = "System.String"
        Public Const TypeBriefingAddress2 As String = "System.String"

        Public Const KeyOperatorID As String = "OperatorID"
        Public Const KeyApplicantNO As String = "ApplicantNO"
        Public Const KeyBriefingID As String = "BriefingID"

        ''' <summary>
        ''' Builds 17 names: keys at 0 to 2, recipient and company fields at 3 to 8, then
        ''' BriefingDate at 9 through BriefingAddress2 at 16. Unlike rtEmployTestPass, where the
        ''' name column comes before the date, BriefingName sits at index 12 after the time. Code
        ''' that handles both tables by position cannot assume the same venue layout.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            Dim tmpColNameList As ArrayList
            Try
                tmpColNameList = New ArrayList()
                With tmpColNameList
                    .Add(KeyOperatorID)
                    .Add(KeyApplicantNO)
                    .Add(KeyBriefingID)
                    .Add(ColPhyName)
                    .Add(ColPhyZipCode)
                    .Add(ColPhyAddress1)
                    .Add(ColPhyAddress2)
                    .Add(ColPhyCompanyName)
                    .Add(ColPhyRepresentative)
                    .Add(ColPhyBriefingDate)
                    .Add(ColPhyBriefingWeekday)
                    .Add(ColPhyBriefingTime)
                    .Add(ColPhyBriefingName)
                    .Add(ColPhyBriefingSite)
                    .Add(ColPhyBriefingZipCode)
                    .Add(ColPhyBriefingAddress1)
                    .Add(ColPhyBriefingAddress2)
                End With
                Return CType(tmpColNameList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                tmpColNameList = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Returns 17 type names in column-array order: System.Decimal at indexes 0 to 2 and
        ''' System.String at 3 to 16. Inserting a column in only one of the two functions shifts
        ''' every later pairing.
        ''' </summary>
        Public Shared Function GetTypeNameArray() As String()
            Dim tmpTypeNameList As ArrayList
            Try
                tmpTypeNameList = New ArrayList()
                With tmpTypeNameList
                    .Add(TypeOperatorID)
                    .Add(TypeApplicantNO)
                    .Add(TypeBriefingID)
                    .Add(TypeName)
                    .Add(TypeZipCode)
                    .Add(TypeAddress1)
                    .Add(TypeAddress2)
                    .Add(TypeCompanyName)
                    .Add(TypeRepresentative)
                    .Add(TypeBriefingDate)
                    .Add(TypeBriefingWeekday)
                    .Add(TypeBriefingTime)
                    .Add(TypeBriefingName)
                    .Add(TypeBriefingSite)
                    .Add(TypeBriefingZipCode)
                    .Add(TypeBriefingAddress1)
                    .Add(TypeBriefingAddress2)
                End With
                Return CType(tmpTypeNameList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                tmpTypeNameList = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Returns OperatorID, ApplicantNO, BriefingID, which equals the first three entries of
        ''' GetColumnNameArray.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            Dim tmpKeyColumnNameList As ArrayList
            Try
                tmpKeyColumnNameList = New ArrayList()
                With tmpKeyColumnNameList
                    .Add(KeyOperatorID)
                    .Add(KeyApplicantNO)
                    .Add(KeyBriefingID)
                End With
                Return CType(tmpKeyColumnNameList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                tmpKeyColumnNameList = Nothing
            End Try
        End Function
    End Class

End Class
