' Builds empty, typed DataTable schemas for reports. Each nested class has a shared GetTableSchema
' that asks the matching DataBaseDefine definition for two parallel arrays: column names and .NET
' type names. It then adds one column per index, taking the name from the first array and the type
' from Type.GetType on the second, so both arrays must share one order. No rows are ever added, so
' the result carries columns only. The nested classes share no state and can be called in any
' order, and any failure reaches the caller unchanged through a bare rethrow.
Option Strict On
Option Explicit On


Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports TellaNex.Define
''' <summary>
''' Acts only as a container: it has no members of its own, and every nested class below exposes a
''' single shared GetTableSchema that builds the columns for one report.
''' </summary>
Public Class ReportTableSchema

    ''' <summary>
    ''' Column layout comes entirely from DataBaseDefine.rtRequestSheet, so changing that
    ''' definition's arrays changes this table's columns without any edit here.
    ''' </summary>
    Public Class rtRequestSheet

        ''' <summary>
        ''' Returns a table with no rows whose columns mirror the definition arrays in order. For
        ''' example, names {"A","B"} with types {"System.String","System.Int32"} give column A of
        ''' type String at ordinal 0 and column B of type Integer at ordinal 1.
        ''' </summary>
        Public Shared Function GetTableSchema() As DataTable


            ' カラム名
            Dim columnNameArray As String() = Nothing
            ' タイプ名
            Dim typeNameArray As String() = Nothing

            ' Any exception from the definition calls, Type.GetType or Columns.Add is caught only
            ' to be rethrown below, so the caller sees the original exception.
            Try


                ' カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtRequestSheet.GetColumnNameArray()

                ' Read separately from the names, but indexed with the name array's counter. A
                ' shorter type array raises IndexOutOfRangeException, and extra type entries are
                ' silently ignored.
                typeNameArray = DataBaseDefine.rtRequestSheet.GetTypeNameArray()

                Using reportTable As New DataTable

                    Dim columnType As Type = Nothing    'カラムのタイプ

                    Dim i As Integer


                    With reportTable

                        .TableName = "rtRequestSheet"
                        ' Bounded by the name array alone. An empty array adds no columns and
                        ' returns a table with no schema, while a Nothing array fails on .Length
                        ' with NullReferenceException.
                        For i = 0 To columnNameArray.Length - 1

                            ' タイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            ' Type.GetType returns Nothing for a name it cannot resolve, and
                            ' adding a column with a Nothing type throws ArgumentNullException.
                            ' Every type name must therefore resolve from this assembly or the
                            ' core library, as System.String does. A repeated column name throws
                            ' DuplicateNameException.
                            reportTable.Columns.Add(columnNameArray(i), columnType)

                        Next

                        ' No rows exist yet, so this only leaves the table with no pending row
                        ' changes before it is handed back.
                        reportTable.AcceptChanges()


                        '呼び出し側DataTableに
                        '出力
                        Return reportTable

                    End With

                End Using


            Catch ex As Exception

                ' A bare Throw rather than Throw ex keeps the original stack trace for the caller.
                Throw


            Finally


                ' Clears only the two local array references. The table keeps the column names and
                ' types it was already given, so the returned value is unaffected.
                columnNameArray = Nothing
                typeNameArray = Nothing

            End Try

        End Function


    End Class



    ''' <summary>
    ''' Same column-building steps as rtRequestSheet, driven by the name and type arrays of
    ''' DataBaseDefine.rtEmployTestSchedule.
    ''' </summary>
    Public Class rtEmployTestSchedule

        ''' <summary>
        ''' Each call creates a new DataTable, so one caller's changes to the result do not carry
        ''' into the next call's table.
        ''' </summary>
        Public Shared Function GetTableSchema() As DataTable

            ' カラム名
            Dim columnNameArray As String() = Nothing
            ' タイプ名
            Dim typeNameArray As String() = Nothing

            Try

                ' カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtEmployTestSchedule.GetColumnNameArray()
                ' Entry i of this array is the type for column i of the name array, so the
                ' definition must keep both arrays aligned when a column is inserted or removed.
                typeNameArray = DataBaseDefine.rtEmployTestSchedule.GetTypeNameArray()

                Using reportTable As New DataTable

                    Dim columnType As Type = Nothing    'カラムのタイプ

                    Dim i As Integer


                    With reportTable

                        .TableName = "rtRequestSheet"
                        ' With three names the loop adds columns at ordinals 0, 1 and 2 in array
                        ' order. That ordinal order is also the order of any row ItemArray later
                        ' filled into this table.
                        For i = 0 To columnNameArray.Length - 1

                            ' タイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            reportTable.Columns.Add(columnNameArray(i), columnType)

                        Next

                        reportTable.AcceptChanges()


                        '呼び出し側DataTableに
                        '出力
                        Return reportTable

                    End With

                End Using


            Catch ex As Exception

                ' Rethrows unchanged, with no logging or wrapping here, so handling is left
                ' entirely to the caller.
                Throw


            Finally


                columnNameArray = Nothing
                typeNameArray = Nothing

            End Try


        End Function


    End Class

    ''' <summary>
    ''' Columns come from DataBaseDefine.rtEmployTestResultList, a definition separate from the one
    ''' rtEmployTestResult uses below.
    ''' </summary>
    Public Class rtEmployTestResultList
        Public Shared Function GetTableSchema() As DataTable

            ' カラム名
            Dim columnNameArray As String() = Nothing
            ' タイプ名
            Dim typeNameArray As String() = Nothing

            Try


                ' カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtEmployTestResultList.GetColumnNameArray()
                ' Type names are resolved by string at run time. A misspelled name in the
                ' definition therefore surfaces only when this method runs, as an exception from
                ' Columns.Add.
                typeNameArray = DataBaseDefine.rtEmployTestResultList.GetTypeNameArray()

                Using reportTable As New DataTable

                    Dim columnType As Type = Nothing    'カラムのタイプ

                    Dim i As Integer


                    With reportTable

                        .TableName = "rtRequestSheet"
                        For i = 0 To columnNameArray.Length - 1

                            ' タイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            ' DataTable assigns column ordinals in the order columns are added, so
                            ' the definition's array order fixes the report's column positions.
                            reportTable.Columns.Add(columnNameArray(i), columnType)

                        Next

                        reportTable.AcceptChanges()


                        '呼び出し側DataTableに
                        '出力
                        Return reportTable

                    End With

                End Using


            Catch ex As Exception

                ' The exception passes out of the method unchanged after the Finally block below
                ' runs.
                Throw


            Finally


                columnNameArray = Nothing
                typeNameArray = Nothing

            End Try

        End Function

    End Class

    ''' <summary>
    ''' Built from DataBaseDefine.rtEmployTestResult with the same index-by-index pairing of names
    ''' and types as the other nested classes.
    ''' </summary>
    Public Class rtEmployTestResult

        Public Shared Function GetTableSchema() As DataTable

            ' カラム名
            Dim columnNameArray As String() = Nothing
            ' タイプ名
            Dim typeNameArray As String() = Nothing

            Try


                ' カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtEmployTestResult.GetColumnNameArray()
                ' Fetched after the names. If this call throws, no table is created and the
                ' Finally block still clears both locals.
                typeNameArray = DataBaseDefine.rtEmployTestResult.GetTypeNameArray()

                Using reportTable As New DataTable

                    Dim columnType As Type = Nothing    'カラムのタイプ

                    Dim i As Integer


                    With reportTable

                        .TableName = "rtRequestSheet"
                        For i = 0 To columnNameArray.Length - 1

                            ' タイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            ' A type written in Visual Basic array form, such as System.Byte(),
                            ' does not resolve through Type.GetType and would throw here. Only
                            ' rtEmployeeManagementTable maps that spelling to a byte-array column.
                            reportTable.Columns.Add(columnNameArray(i), columnType)

                        Next

                        ' Runs once after every column exists. A failure inside the loop skips it,
                        ' and the table is never returned.
                        reportTable.AcceptChanges()


                        '呼び出し側DataTableに
                        '出力
                        Return reportTable

                    End With

                End Using


            Catch ex As Exception

                Throw


            Finally


                columnNameArray = Nothing
                typeNameArray = Nothing

            End Try


        End Function


    End Class

    ''' <summary>
    ''' Columns follow DataBaseDefine.rtEmployTestPass.
    ''' </summary>
    Public Class rtEmployTestPass
        Public Shared Function GetTableSchema() As DataTable
            ' カラム名
            Dim columnNameArray As String() = Nothing
            ' タイプ名
            Dim typeNameArray As String() = Nothing

            Try


                ' カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtEmployTestPass.GetColumnNameArray()
                ' Must hold at least as many entries as the name array fetched just above.
                typeNameArray = DataBaseDefine.rtEmployTestPass.GetTypeNameArray()

                Using reportTable As New DataTable

                    Dim columnType As Type = Nothing    'カラムのタイプ

                    Dim i As Integer


                    With reportTable

                        .TableName = "rtRequestSheet"
                        ' When the name array is longer than the type array, the loop adds the
                        ' earlier columns and then fails at the first missing index. The partly
                        ' built table is not returned; only the exception leaves the method.
                        For i = 0 To columnNameArray.Length - 1

                            ' タイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            reportTable.Columns.Add(columnNameArray(i), columnType)

                        Next

                        ' Leaves the new table with no pending row changes before it is handed to
                        ' the caller.
                        reportTable.AcceptChanges()


                        '呼び出し側DataTableに
                        '出力
                        Return reportTable

                    End With

                End Using


            Catch ex As Exception

                Throw


            Finally


                columnNameArray = Nothing
                typeNameArray = Nothing

            End Try


        End Function

    End Class


    ''' <summary>
    ''' Columns follow DataBaseDefine.rtEmployTestNoPass; the steps match rtEmployTestPass above.
    ''' </summary>
    Public Class rtEmployTestNoPass

        Public Shared Function GetTableSchema() As DataTable

            ' カラム名
            Dim columnNameArray As String() = Nothing
            ' タイプ名
            Dim typeNameArray As String() = Nothing

            Try

                ' カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtEmployTestNoPass.GetColumnNameArray()
                ' The two arrays come from separate calls on the same definition, so they agree
                ' only as long as that definition keeps them aligned.
                typeNameArray = DataBaseDefine.rtEmployTestNoPass.GetTypeNameArray()

                Using reportTable As New DataTable

                    Dim columnType As Type = Nothing    'カラムのタイプ

                    Dim i As Integer


                    With reportTable

                        .TableName = "rtRequestSheet"
                        For i = 0 To columnNameArray.Length - 1

                            ' タイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            ' Adds a column whose DataType is fixed at creation. Values later
                            ' stored in it are converted to or checked against that type by
                            ' DataTable.
                            reportTable.Columns.Add(columnNameArray(i), columnType)

                        Next

                        ' Called after the loop finishes, so it sees the complete column set.
                        reportTable.AcceptChanges()


                        '呼び出し側DataTableに
                        '出力
                        Return reportTable

                    End With

                End Using


            Catch ex As Exception

                Throw


            Finally


                columnNameArray = Nothing
                typeNameArray = Nothing

            End Try

        End Function


    End Class

    ''' <summary>
    ''' Columns follow DataBaseDefine.rtEmployTestEmploy.
    ''' </summary>
    Public Class rtEmployTestEmploy
        Public Shared Function GetTableSchema() As DataTable
            ' カラム名
            Dim columnNameArray As String() = Nothing
            ' タイプ名
            Dim typeNameArray As String() = Nothing

            Try

                ' カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtEmployTestEmploy.GetColumnNameArray()
                ' Type names must be spellings Type.GetType accepts, such as System.Int32 or
                ' System.DateTime.
                typeNameArray = DataBaseDefine.rtEmployTestEmploy.GetTypeNameArray()

                Using reportTable As New DataTable

                    Dim columnType As Type = Nothing    'カラムのタイプ

                    Dim i As Integer


                    With reportTable

                        .TableName = "rtRequestSheet"
                        ' Each pass resolves one type name and adds one column; nothing is cached
                        ' between passes or between calls.
                        For i = 0 To columnNameArray.Length - 1

                            ' タイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            ' A Nothing columnType from an unresolved name makes this call throw,
                            ' ending the method through the rethrow below.
                            reportTable.Columns.Add(columnNameArray(i), columnType)

                        Next

                        reportTable.AcceptChanges()


                        '呼び出し側DataTableに
                        '出力
                        Return reportTable

                    End With

                End Using


            Catch ex As Exception

                Throw


            Finally


                columnNameArray = Nothing
                typeNameArray = Nothing

            End Try

        End Function

    End Class

    ''' <summary>
    ''' Columns follow DataBaseDefine.rtEmployEntry.
    ''' </summary>
    Public Class rtEmployEntry
        Public Shared Function GetTableSchema() As DataTable

            ' カラム名
            Dim columnNameArray As String() = Nothing
            ' タイプ名
            Dim typeNameArray As String() = Nothing

            Try

                ' カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtEmployEntry.GetColumnNameArray()
                ' Parallel to the name array: the value at each index names the .NET type of the
                ' column at the same index.
                typeNameArray = DataBaseDefine.rtEmployEntry.GetTypeNameArray()

                Using reportTable As New DataTable

                    Dim columnType As Type = Nothing    'カラムのタイプ

                    Dim i As Integer


                    With reportTable

                        .TableName = "rtRequestSheet"
                        ' Zero names means zero iterations, and the table comes back with no
                        ' columns rather than raising an error.
                        For i = 0 To columnNameArray.Length - 1

                            ' タイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            reportTable.Columns.Add(columnNameArray(i), columnType)

                        Next

                        ' With no rows added, this affects only row state, not the columns just
                        ' defined.
                        reportTable.AcceptChanges()


                        '呼び出し側DataTableに
                        '出力
                        Return reportTable

                    End With

                End Using


            Catch ex As Exception

                Throw


            Finally


                columnNameArray = Nothing
                typeNameArray = Nothing

            End Try


        End Function


    End Class

    ''' <summary>
    ''' Columns follow DataBaseDefine.rtBriefingSchedule.
    ''' </summary>
    Public Class rtBriefingSchedule

        Public Shared Function GetTableSchema() As DataTable

            ' カラム名
            Dim columnNameArray As String() = Nothing
            ' タイプ名
            Dim typeNameArray As String() = Nothing

            Try


                ' カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtBriefingSchedule.GetColumnNameArray()
                ' Fetched from the same definition as the names so the pair stays matched.
                typeNameArray = DataBaseDefine.rtBriefingSchedule.GetTypeNameArray()

                Using reportTable As New DataTable

                    Dim columnType As Type = Nothing    'カラムのタイプ

                    Dim i As Integer


                    With reportTable

                        ' Here the table name equals the nested class name, so a DataSet holding
                        ' this table can look it up as rtBriefingSchedule.
                        .TableName = "rtBriefingSchedule"
                        For i = 0 To columnNameArray.Length - 1

                            ' タイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            ' Column names must be unique within the table; a repeat in the
                            ' definition throws DuplicateNameException at this call.
                            reportTable.Columns.Add(columnNameArray(i), columnType)

                        Next

                        reportTable.AcceptChanges()


                        '呼び出し側DataTableに
                        '出力
                        Return reportTable

                    End With

                End Using


            Catch ex As Exception

                Throw


            Finally


                columnNameArray = Nothing
                typeNameArray = Nothing

            End Try


        End Function


    End Class

    ''' <summary>
    ''' Columns follow DataBaseDefine.rtBriefingCheckList.
    ''' </summary>
    Public Class rtBriefingCheckList

        Public Shared Function GetTableSchema() As DataTable

            ' カラム名
            Dim columnNameArray As String() = Nothing
            ' タイプ名
            Dim typeNameArray As String() = Nothing

            Try


                ' カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtBriefingCheckList.GetColumnNameArray()
                ' Read once per call, so a change to the definition shows up on the next call.
                typeNameArray = DataBaseDefine.rtBriefingCheckList.GetTypeNameArray()

                Using reportTable As New DataTable

                    Dim columnType As Type = Nothing    'カラムのタイプ

                    Dim i As Integer


                    With reportTable

                        .TableName = "rtRequestSheet"
                        ' Runs once per column name; the type array is only indexed, never
                        ' iterated on its own.
                        For i = 0 To columnNameArray.Length - 1

                            ' タイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            ' Columns keep the exact names from the definition, which are the
                            ' names code uses later to read or fill them.
                            reportTable.Columns.Add(columnNameArray(i), columnType)

                        Next

                        reportTable.AcceptChanges()


                        '呼び出し側DataTableに
                        '出力
                        Return reportTable

                    End With

                End Using


            Catch ex As Exception

                Throw


            Finally


                columnNameArray = Nothing
                typeNameArray = Nothing

            End Try

        End Function

    End Class

    ''' <summary>
    ''' Columns follow DataBaseDefine.rtEmployeeList.
    ''' </summary>
    Public Class rtEmployeeList
        Public Shared Function GetTableSchema() As DataTable

            ' カラム名
            Dim columnNameArray As String() = Nothing
            ' タイプ名
            Dim typeNameArray As String() = Nothing

            Try


                ' カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtEmployeeList.GetColumnNameArray()
                ' The type array is the only source of column types here; no column gets a fixed
                ' type in code.
                typeNameArray = DataBaseDefine.rtEmployeeList.GetTypeNameArray()

                Using reportTable As New DataTable

                    Dim columnType As Type = Nothing    'カラムのタイプ

                    Dim i As Integer


                    With reportTable

                        ' The table name matches the nested class name.
                        .TableName = "rtEmployeeList"
                        For i = 0 To columnNameArray.Length - 1

                            ' タイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            ' An unresolved type name yields Nothing here and throws, so every
                            ' entry must name a loadable type.
                            reportTable.Columns.Add(columnNameArray(i), columnType)

                        Next

                        reportTable.AcceptChanges()


                        '呼び出し側DataTableに
                        '出力
                        Return reportTable

                    End With

                End Using


            Catch ex As Exception

                Throw


            Finally


                columnNameArray = Nothing
                typeNameArray = Nothing

            End Try

        End Function
    End Class

    ''' <summary>
    ''' Columns follow DataBaseDefine.rtSectionApplicationEmployeeList.
    ''' </summary>
    Public Class rtSectionApplicationEmployeeList

        Public Shared Function GetTableSchema() As DataTable

            ' カラム名
            Dim columnNameArray As String() = Nothing
            ' タイプ名
            Dim typeNameArray As String() = Nothing

            Try


                ' カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtSectionApplicationEmployeeList.GetColumnNameArray()
                ' Must align index by index with the name array fetched just above.
                typeNameArray = DataBaseDefine.rtSectionApplicationEmployeeList.GetTypeNameArray()

                Using reportTable As New DataTable

                    Dim columnType As Type = Nothing    'カラムのタイプ

                    Dim i As Integer


                    With reportTable

                        ' The table name matches the nested class name.
                        .TableName = "rtSectionApplicationEmployeeList"
                        For i = 0 To columnNameArray.Length - 1

                            ' タイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            ' Columns are added in array order, so index 0 of the definition
                            ' becomes the first column.
                            reportTable.Columns.Add(columnNameArray(i), columnType)

                        Next

                        reportTable.AcceptChanges()


                        '呼び出し側DataTableに
                        '出力
                        Return reportTable

                    End With

                End Using


            Catch ex As Exception

                Throw


            Finally


                columnNameArray = Nothing
                typeNameArray = Nothing

            End Try


        End Function
    End Class


    ''' <summary>
    ''' The class name ends in List, but the schema is read from DataBaseDefine.rtSituationConfirm.
    ''' </summary>
    Public Class rtSituationConfirmList

        Public Shared Function GetTableSchema() As DataTable

            ' カラム名
            Dim columnNameArray As String() = Nothing
            ' タイプ名
            Dim typeNameArray As String() = Nothing

            Try


                ' カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtSituationConfirm.GetColumnNameArray()
                ' Both arrays come from rtSituationConfirm, so that definition alone decides the
                ' columns.
                typeNameArray = DataBaseDefine.rtSituationConfirm.GetTypeNameArray()

                Using reportTable As New DataTable

                    Dim columnType As Type = Nothing    'カラムのタイプ

                    Dim i As Integer


                    With reportTable

                        ' The table name follows the definition name, rtSituationConfirm, rather
                        ' than this class's name.
                        .TableName = "rtSituationConfirm"
                        For i = 0 To columnNameArray.Length - 1

                            ' タイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            reportTable.Columns.Add(columnNameArray(i), columnType)

                        Next

                        reportTable.AcceptChanges()


                        '呼び出し側DataTableに
                        '出力
                        Return reportTable

                    End With

                End Using


            Catch ex As Exception

                Throw


            Finally


                columnNameArray = Nothing
                typeNameArray = Nothing

            End Try


        End Function


    End Class


    ''' <summary>
    ''' Columns follow DataBaseDefine.rtLetterOfAppointment.
    ''' </summary>
    Public Class rtLetterOfAppointment

        Public Shared Function GetTableSchema() As DataTable

            ' カラム名
            Dim columnNameArray As String() = Nothing
            ' タイプ名
            Dim typeNameArray As String() = Nothing

            Try


                ' カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtLetterOfAppointment.GetColumnNameArray()
                ' Parallel to the name array; the same index pairs one column name with one type
                ' name.
                typeNameArray = DataBaseDefine.rtLetterOfAppointment.GetTypeNameArray()

                Using reportTable As New DataTable

                    Dim columnType As Type = Nothing    'カラムのタイプ

                    Dim i As Integer


                    With reportTable

                        ' The table name matches the nested class name.
                        .TableName = "rtLetterOfAppointment"
                        For i = 0 To columnNameArray.Length - 1

                            ' タイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            reportTable.Columns.Add(columnNameArray(i), columnType)

                        Next

                        reportTable.AcceptChanges()


                        '呼び出し側DataTableに
                        '出力
                        Return reportTable

                    End With

                End Using


            Catch ex As Exception

                Throw


            Finally


                columnNameArray = Nothing
                typeNameArray = Nothing

            End Try


        End Function


    End Class
    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' 雇入時所定外労働管理表：帳票　DataTable の作成
    ''' </summary>
    ''' <returns>DataTableオブジェクト</returns>
    ''' <remarks>2013/02/05　新規作成　</remarks>
    ''' --------------------------------------------------------------------------------------
    Public Class rtEmployeeManagementTable

        ''' <summary>
        ''' Differs from the other nested classes in one step: a type name written exactly as
        ''' System.Byte() is mapped directly to a byte-array column instead of going through
        ''' Type.GetType.
        ''' </summary>
        Public Shared Function GetTableSchema() As DataTable
            ' カラム名
            Dim columnNameArray As String() = Nothing
            ' タイプ名
            Dim typeNameArray As String() = Nothing

            Try


                ' カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtEmployeeManagementTable.GetColumnNameArray()

                ' May contain the Visual Basic array spelling System.Byte(), which the loop below
                ' handles specially.
                typeNameArray = DataBaseDefine.rtEmployeeManagementTable.GetTypeNameArray()

                Using reportTable As New DataTable

                    Dim columnType As Type = Nothing    'カラムのタイプ

                    Dim i As Integer


                    With reportTable

                        .TableName = "rtEmployeeManagementTable "
                        ' Each index takes one of two branches, chosen by the type-name string.
                        For i = 0 To columnNameArray.Length - 1

                            ' タイプを取得する
                            If typeNameArray(i) = "System.Byte()" Then

                                ' Type.GetType expects array types written as System.Byte[], so
                                ' the spelling System.Byte() would resolve to Nothing and make
                                ' Columns.Add throw. Matching that exact string and passing
                                ' GetType(Byte()) gives a binary column instead.
                                reportTable.Columns.Add(columnNameArray(i), GetType(Byte()))
                            Else


                                ' Every other name, such as System.String, still goes through the
                                ' run-time lookup, so other array spellings are not covered by the
                                ' branch above.
                                columnType = Type.GetType(typeNameArray(i))

                                reportTable.Columns.Add(columnNameArray(i), columnType)

                            End If

                        Next

                        ' Runs after both branches have added every column.
                        reportTable.AcceptChanges()


                        '呼び出し側DataTableに
                        '出力
                        Return reportTable

                    End With

                End Using


            Catch ex As Exception

                Throw


            Finally


                columnNameArray = Nothing
                typeNameArray = Nothing

            End Try

        End Function
    End Class

    ''' <summary>
    ''' Columns follow DataBaseDefine.rtEmployeeQualificationList; here the locals are declared
    ''' before the Try rather than inside the Using block.
    ''' </summary>
    Public Class rtEmployeeQualificationList

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     従業員資格情報：帳票　DataTable の作成
        ''' </summary>
        ''' <returns>DataTableオブジェクト</returns>
        ''' <remarks>2013/2/5 新規作成</remarks>
        ''' ----------------------------------------------------------------------------- 
        Public Shared Function GetTableSchema() As DataTable
            ' Declared outside the Try so the Finally block can clear it on both success and
            ' failure.
            Dim columnNameArray As String() = Nothing   ' カラム名
            Dim typeNameArray As String() = Nothing ' タイプ名
            Dim columnType As Type = Nothing        'カラムのタイプ
            Dim i As Integer                        'ループ用カウンタ

            Try
                'カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtEmployeeQualificationList.GetColumnNameArray()
                ' Must align index by index with the names, as in the other nested classes.
                typeNameArray = DataBaseDefine.rtEmployeeQualificationList.GetTypeNameArray()

                'レポート用テーブル取得
                Using reportTable As New DataTable

                    'レポート用テーブルにカラムを設定
                    With reportTable
                        ' The table name matches the nested class name.
                        .TableName = "rtEmployeeQualificationList"
                        ' An empty name array skips the loop and returns a table without columns.
                        For i = 0 To columnNameArray.Length - 1
                            'カラムのタイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            'カラム設定
                            reportTable.Columns.Add(columnNameArray(i), columnType)
                        Next
                        'Modify the state
                        reportTable.AcceptChanges()
                    End With

                    '呼び出し側DataTableに
                    '出力
                    Return reportTable

                End Using

            Catch ex As Exception
                ' The rethrow keeps the original exception and stack trace.
                Throw

            Finally
                ' Runs whether the method returns or throws; it clears only the locals, not the
                ' returned table.
                columnNameArray = Nothing
                typeNameArray = Nothing
            End Try


        End Function
    End Class

    ''' <summary>
    ''' Columns follow DataBaseDefine.rtEmployeeSchoolHistoryList.
    ''' </summary>
    Public Class rtEmployeeSchoolHistoryList

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     学歴履歴情報：帳票　DataTable の作成
        ''' </summary>
        ''' <returns>DataTableオブジェクト</returns>
        ''' <remarks>2013/2/7 新規作成</remarks>
        ''' ----------------------------------------------------------------------------- 
        Public Shared Function GetTableSchema() As DataTable
            Dim columnNameArray As String() = Nothing   ' カラム名
            Dim typeNameArray As String() = Nothing ' タイプ名
            Dim columnType As Type = Nothing        'カラムのタイプ
            Dim i As Integer                        'ループ用カウンタ

            Try
                'カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtEmployeeSchoolHistoryList.GetColumnNameArray()
                ' Type names are resolved one by one inside the loop, not when this array is read.
                typeNameArray = DataBaseDefine.rtEmployeeSchoolHistoryList.GetTypeNameArray()

                'レポート用テーブル取得
                Using reportTable As New DataTable

                    'レポート用テーブルにカラムを設定
                    With reportTable
                        ' The table name matches the nested class name.
                        .TableName = "rtEmployeeSchoolHistoryList"
                        ' Column ordinals follow array order, starting at 0.
                        For i = 0 To columnNameArray.Length - 1
                            'カラムのタイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            'カラム設定
                            reportTable.Columns.Add(columnNameArray(i), columnType)
                        Next
                        'Modify the state
                        reportTable.AcceptChanges()
                    End With

                    '呼び出し側DataTableに
                    '出力
                    Return reportTable

                End Using

            Catch ex As Exception
                ' Failures from the definition, the type lookup or Columns.Add all leave the
                ' method through this rethrow.
                Throw

            Finally
                columnNameArray = Nothing
                typeNameArray = Nothing
            End Try


        End Function
    End Class

    ''' <summary>
    '''org 外歴織情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class rtEmployeeCompanyList
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     外歴織情報：帳票　DataTable の作成
        ''' </summary>
        ''' <returns>DataTableオブジェクト</returns>
        ''' <remarks>2013/2/12 新規作成</remarks>
        ''' ----------------------------------------------------------------------------- 
        Public Shared Function GetTableSchema() As DataTable
            ' Declared before the Try, so the Finally block can reset it on every exit path.
            Dim columnNameArray As String() = Nothing   ' カラム名
            Dim typeNameArray As String() = Nothing ' タイプ名
            Dim columnType As Type = Nothing        'カラムのタイプ
            Dim i As Integer                        'ループ用カウンタ

            Try
                'カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtEmployeeCompanyList.GetColumnNameArray()
                ' Paired with the name array by index; lengths are never compared, so a mismatch
                ' is found only through an exception or ignored extra entries.
                typeNameArray = DataBaseDefine.rtEmployeeCompanyList.GetTypeNameArray()

                'レポート用テーブル取得
                Using reportTable As New DataTable

                    'レポート用テーブルにカラムを設定
                    With reportTable
                        ' The table name matches the nested class name.
                        .TableName = "rtEmployeeCompanyList"
                        ' Adds one column per name in definition order.
                        For i = 0 To columnNameArray.Length - 1
                            'カラムのタイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            'カラム設定
                            reportTable.Columns.Add(columnNameArray(i), columnType)
                        Next
                        'Modify the state
                        reportTable.AcceptChanges()
                    End With

                    '呼び出し側DataTableに
                    '出力
                    Return reportTable

                End Using

            Catch ex As Exception
                ' The exception propagates unchanged after the Finally block runs.
                Throw

            Finally
                columnNameArray = Nothing
                typeNameArray = Nothing
            End Try

        End Function
    End Class
    ''' <summary>
    ''' Columns follow DataBaseDefine.rtSectionHistoryList.
    ''' </summary>
    Public Class rtSectionHistoryList
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     部課履歴情報：帳票　DataTable の作成
        ''' </summary>
        ''' <returns>DataTableオブジェクト</returns>
        ''' <remarks>2013/2/12 新規作成</remarks>
        ''' ----------------------------------------------------------------------------- 
        Public Shared Function GetTableSchema() As DataTable
            Dim columnNameArray As String() = Nothing   ' カラム名
            Dim typeNameArray As String() = Nothing ' タイプ名
            Dim columnType As Type = Nothing        'カラムのタイプ
            Dim i As Integer                        'ループ用カウンタ

            Try
                'カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtSectionHistoryList.GetColumnNameArray()
                ' Each entry must be a type name Type.GetType can resolve, or the matching
                ' Columns.Add call throws.
                typeNameArray = DataBaseDefine.rtSectionHistoryList.GetTypeNameArray()

                'レポート用テーブル取得
                Using reportTable As New DataTable

                    'レポート用テーブルにカラムを設定
                    With reportTable
                        ' The table name matches the nested class name.
                        .TableName = "rtSectionHistoryList"
                        ' Three names with three type names give three typed columns at ordinals 0
                        ' to 2; an empty array gives none.
                        For i = 0 To columnNameArray.Length - 1
                            'カラムのタイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            'カラム設定
                            reportTable.Columns.Add(columnNameArray(i), columnType)
                        Next
                        'Modify the state
                        reportTable.AcceptChanges()
                    End With

                    '呼び出し側DataTableに
                    '出力
                    Return reportTable

                End Using

            Catch ex As Exception
                ' Rethrows without changing the exception.
                Throw

            Finally
                columnNameArray = Nothing
                typeNameArray = Nothing
            End Try

        End Function
    End Class
    ''' <summary>
    ''' Columns follow DataBaseDefine.rtPostHistoryList.
    ''' </summary>
    Public Class rtPostHistoryList
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     職位履歴情報：帳票　DataTable の作成
        ''' </summary>
        ''' <returns>DataTableオブジェクト</returns>
        ''' <remarks>2013/2/12 新規作成</remarks>
        ''' ----------------------------------------------------------------------------- 
        Public Shared Function GetTableSchema() As DataTable
            Dim columnNameArray As String() = Nothing   ' カラム名
            Dim typeNameArray As String() = Nothing ' タイプ名
            Dim columnType As Type = Nothing        'カラムのタイプ
            Dim i As Integer                        'ループ用カウンタ

            Try
                'カラム名とタイプ名を取得する
                columnNameArray = DataBaseDefine.rtPostHistoryList.GetColumnNameArray()
                ' Must have at least as many entries as the name array, or indexing fails inside
                ' the loop.
                typeNameArray = DataBaseDefine.rtPostHistoryList.GetTypeNameArray()

                'レポート用テーブル取得
                Using reportTable As New DataTable

                    'レポート用テーブルにカラムを設定
                    With reportTable
                        ' The table name matches the nested class name.
                        .TableName = "rtPostHistoryList"
                        ' The bound comes from the name array alone, so extra type names are never
                        ' read.
                        For i = 0 To columnNameArray.Length - 1
                            'カラムのタイプを取得する
                            columnType = Type.GetType(typeNameArray(i))

                            'カラム設定
                            reportTable.Columns.Add(columnNameArray(i), columnType)
                        Next
                        'Modify the state
                        reportTable.AcceptChanges()
                    End With

                    '呼び出し側DataTableに
                    '出力
                    Return reportTable

                End Using

            Catch ex As Exception
                ' The original exception, with its stack trace, reaches the caller.
                Throw

            Finally
                ' Clears the local arrays after either a return or a throw; the table's columns
                ' are unaffected.
                columnNameArray = Nothing
                typeNameArray = Nothing
            End Try

        End Function
    End Class
End Class
