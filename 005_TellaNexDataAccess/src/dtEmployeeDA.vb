' Gives the rest of the program one place for all SQL against the employee table, through a single
' DbBase taken in the constructor. It covers generic insert, update, delete and select built from
' the column lists in DataBaseDefine.dtEmployee, navigation by EmployeeID (count, max, previous,
' next, last), and searches that join employment class, school, qualification, work-start,
' transfer and section or post history tables. Each method builds SQL text in a StringBuilder from
' defined table and column names, adds named DbParameter objects whose names must match the
' placeholders, and passes both to m_dbBase. Dispose releases that shared DbBase, so it has to be
' the last call.
Imports System.Text
Imports Smart.Common.DbManipulate
Imports TellaNex.Define

''' <summary>
''' The only state is the DbBase reference. Each method builds its own SQL text and parameter
''' collection on every call, so methods can be called in any order and share nothing between calls
''' until Dispose.
''' </summary>
Public Class dtEmployeeDA
    ''' <summary>
    ''' Exposes the namespace-qualified name of this class as a compile-time string constant.
    ''' </summary>
    Public Const ClassFullName As String = "TellaNex.DataAccess.dtEmployeeDA"

    ''' <summary>
    ''' Assigned only in the constructor and read by every query method. Dispose calls Dispose on
    ''' this same object, so its lifetime ends with this instance's Dispose.
    ''' </summary>
    Private m_dbBase As Smart.Common.DbManipulate.DbBase

    '****************************************************
    ' Constructor
    '****************************************************
    Public Sub New(ByVal dbBase As DbBase)
        ' The reference is stored without a Nothing check. If Nothing is passed, nothing fails
        ' here; the first query method then throws a NullReferenceException when it reaches
        ' m_dbBase.
        m_dbBase = dbBase
    End Sub

    '****************************************************
    ' Method     :Select
    ' Content    :Select data from dtEmployee
    '****************************************************
    Public Function [Select]() As DataTable
        ' Starts as Nothing so the Finally block can tell whether the lookup ran before it calls
        ' Dispose.
        Dim dataTable As DataTable = Nothing
        Dim sql As StringBuilder

        Try

            sql = New StringBuilder
            ' SELECT * returns every column the database holds for the table, in the database's
            ' order. Unlike Select(columns), no name passes through IsContains, so columns missing
            ' from DataBaseDefine.dtEmployee still come back.
            sql.Append(String.Format("SELECT * FROM {0}", _
                                          DataBaseDefine.dtEmployee.TableName))

            ' Execute
            dataTable = m_dbBase.GetDataSet(sql.ToString()).Tables(DataBaseDefine.dtEmployee.TableName)

            ' The table is taken from the DataSet by the defined table name. If GetDataSet named
            ' its table differently, DataTableCollection's string indexer returns Nothing, and
            ' Nothing is what the caller gets.
            Return dataTable

        Catch ex As Exception
            ' Throw with no operand rethrows the same exception with its original stack trace. The
            ' Catch adds no handling, so the exception reaches the caller unchanged once Finally
            ' has run. Every method below follows this same Try/Catch/Finally shape.
            Throw

        Finally
            ' Finally runs after the Return expression has been evaluated, so the caller still
            ' receives the same table reference on which Dispose is called here.
            If Not (dataTable Is Nothing) Then
                dataTable.Dispose()
                dataTable = Nothing
            End If
            sql = Nothing
        End Try

    End Function

    '****************************************************
    ' Method     :Select
    ' Content    :Select data from dtEmployee
    '****************************************************
    Public Function [Select](ByVal columns() As String) As DataTable
        Dim dataTable As DataTable = Nothing
        Dim strColumn As String
        Dim sql As StringBuilder

        Try

            ' The text starts with "SELECT " including its space, so the first accepted column
            ' name can follow directly with no separator logic.
            sql = New StringBuilder("SELECT ")
            ' Only names that IsContains finds in the defined column list are appended, each
            ' followed by ", ". Any other name is dropped without an error, and because names go
            ' into the SQL unquoted, only defined column names ever reach the text.
            For Each strColumn In columns
                If IsContains(strColumn) Then
                    sql.Append(String.Format("{0}, ", strColumn))
                End If
            Next
            ' Removing one character at Length - 2 deletes only the comma and keeps the space,
            ' which then separates the list from FROM. Example: with defined names A and B and an
            ' undefined name X, the text goes from "SELECT A, B, " to "SELECT A, B " and then to
            ' "SELECT A, B FROM <table>".
            If sql.ToString.EndsWith(", ") Then
                sql.Remove(sql.Length - 2, 1)
            End If
            ' FROM is appended with no leading space because the trim above left the space after
            ' the last column in place.
            sql.Append(String.Format("FROM {0}", _
                                          DataBaseDefine.dtEmployee.TableName))

            ' Execute
            dataTable = m_dbBase.GetDataSet(sql.ToString()).Tables(DataBaseDefine.dtEmployee.TableName)

            Return dataTable

        Catch ex As Exception
            Throw

        Finally
            If Not (dataTable Is Nothing) Then
                dataTable.Dispose()
                dataTable = Nothing
            End If
            sql = Nothing
        End Try

    End Function

    '****************************************************
    ' Method     :Insert
    ' Content    :Insert data into dtEmployee
    '****************************************************
    Public Function Insert(ByVal row As DataRow) As Integer
        Dim rowsAffected As Integer
        Dim column As DataColumn = Nothing
        Dim columnSql As StringBuilder = Nothing
        Dim valuesSql As StringBuilder = Nothing
        Dim sql As StringBuilder = Nothing
        Dim dbParameter As DbParameter = Nothing
        Dim dbParameterCollection As DbParameterCollection = Nothing

        Try
            ' Two builders grow in step, one for the column list and one for the matching
            ' @-placeholders, so the nth column always lines up with the nth value. The parameter
            ' collection gains one entry per accepted column in the same pass and in the same
            ' order.
            columnSql = New StringBuilder
            valuesSql = New StringBuilder
            dbParameterCollection = New DbParameterCollection

            ' The loop walks the columns of the row's own table, not the defined list. Defined
            ' columns absent from that table are left out of the INSERT, so the database supplies
            ' their defaults, and columns the definition lacks are skipped by IsContains.
            For Each column In row.Table.Columns
                ' ****************************************************
                ' Kiem tra column hien tai co ton tai trong ta bang khong
                ' Neu co thi insert, neu khong thi khong insert
                ' ****************************************************
                If IsContains(column.ColumnName) Then
                    columnSql.Append(String.Format("{0}, ", column.ColumnName))
                    valuesSql.Append(String.Format("@{0}, ", column.ColumnName))
                    dbParameter = New DbParameter
                    ' The parameter name is "@" plus the column name, the same text just appended
                    ' to valuesSql, so every placeholder in the VALUES list has a parameter of
                    ' exactly that name.
                    dbParameter.ParameterName = String.Format("@{0}", column.ColumnName)
                    ' The value comes from the Current version, so edited values are inserted.
                    ' That version must exist: a row marked Deleted, or one created by NewRow and
                    ' never added to its table, makes the indexer throw. A DBNull in the row is
                    ' passed on as the parameter value.
                    dbParameter.value = row(column.ColumnName, DataRowVersion.Current)
                    dbParameterCollection.Add(dbParameter)
                End If
            Next

            ' Both characters of the trailing ", " are removed from each list so the closing
            ' parenthesis follows the last item directly. For accepted columns A and B, "A, B, "
            ' becomes "A, B" and "@A, @B, " becomes "@A, @B".
            If columnSql.ToString.EndsWith(", ") Then
                columnSql.Remove(columnSql.Length - 2, 2)
            End If

            If valuesSql.ToString.EndsWith(", ") Then
                valuesSql.Remove(valuesSql.Length - 2, 2)
            End If

            sql = New StringBuilder
            sql.Append(String.Format("INSERT INTO {0} ", _
                                     DataBaseDefine.dtEmployee.TableName))
            ' The finished text reads "INSERT INTO <table> (A, B) VALUES (@A, @B) " with a
            ' trailing space.
            sql.Append(String.Format("({0}) VALUES ({1}) ", _
                                     columnSql.ToString, _
                                     valuesSql.ToString))
            ' The statement and its parameter collection go to Execute together, and Execute's
            ' integer result is returned unchanged as the method's result.
            rowsAffected = m_dbBase.Execute(sql.ToString(), dbParameterCollection)

            Return rowsAffected

        Catch ex As Exception
            Throw

        Finally
            ' Dispose
            column = Nothing
            dbParameter = Nothing
            dbParameterCollection = Nothing
            columnSql = Nothing
            valuesSql = Nothing
            sql = Nothing
        End Try


    End Function

    '****************************************************
    ' Method     :Update
    ' Content    :Update data into dtEmployee
    '****************************************************
    Public Function Update(ByVal row As DataRow) As Integer
        Dim rowsAffected As Integer
        Dim column As DataColumn = Nothing
        Dim arr As ArrayList = Nothing
        Dim dbParameter As DbParameter = Nothing
        Dim dbParameterCollection As DbParameterCollection
        Dim sql As StringBuilder
        Dim i As Integer
        Try
            sql = New StringBuilder
            dbParameterCollection = New DbParameterCollection
            ' The defined key column names are copied into an ArrayList. After the SET list is
            ' built, this list drives the WHERE clause, one equality per key in definition order.
            arr = New ArrayList(DataBaseDefine.dtEmployee.GetKeyColumnNameArray)

            sql.Append(String.Format("UPDATE {0} SET ", _
                                     DataBaseDefine.dtEmployee.TableName))

            ' Because IsPrimaryKey excludes key columns from SET, key columns appear only in the
            ' WHERE clause, so this method never changes a stored key value.
            For Each column In row.Table.Columns
                ' ****************************************************
                ' Kiem tra column hien tai co ton tai trong ta bang khong
                ' Neu co thi kiem tra tiep:
                '                   - Neu co la cot Primary thi bo qua (arr lay
                '                     tu dinh nghia bang, xu ly o ben duoi)
                '                   - Neu khong phai thi them xu ly ben duoi
                ' Neu khong thi ta bo qua
                ' ****************************************************
                If IsContains(column.ColumnName) Then
                    If IsPrimaryKey(column.ColumnName) = False Then
                        ' Columns that are DBNull in the row are skipped, so Update cannot set a
                        ' column to NULL; the stored value stays as it was. Example: with
                        ' FamilyName = "A" and City null, the SET list is just "FamilyName =
                        ' @FamilyName, ".
                        If row.IsNull(column.ColumnName) = False Then
                            sql.Append(String.Format("{0} = @{0}, ", _
                                                     column.ColumnName))
                            dbParameter = New DbParameter
                            dbParameter.ParameterName = String.Format("@{0}", column.ColumnName)
                            ' SET values come from the Current version. Key values further down
                            ' come from whatever version TableDataAccess.KeyVersion chooses for
                            ' the row, so edited fields and the WHERE match can come from
                            ' different versions of the same row.
                            dbParameter.Value = row(column.ColumnName, DataRowVersion.Current)
                            dbParameterCollection.Add(dbParameter)
                        End If
                    End If

                End If
            Next


            ' If the row has no non-key column that is not null, nothing follows SET and 0 is
            ' returned. Removing the trailing ", " lets " WHERE" follow directly.
            If sql.ToString.EndsWith(" SET ") Then
                Return rowsAffected
            End If

            If sql.ToString.EndsWith(", ") Then
                sql.Remove(sql.Length - 2, 2)
            End If

            ' The first key is written with " WHERE" and each later key with "AND". For keys K1
            ' and K2 the tail reads " WHERE K1 = @KeyK1 AND K2 = @KeyK2 ".
            For i = 0 To arr.Count - 1
                If i = 0 Then
                    ' The keys come from the table definition, so the row's table must include
                    ' every key column, or the DataRow indexer throws.
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", _
                                             arr(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", _
                                             arr(i)))
                End If
                dbParameter = New DbParameter
                ' The key parameter name is built with the same "@Key" prefix written into the
                ' WHERE placeholder, so the names match. The prefix also keeps them apart in form
                ' from the "@Column" names used by the SET parameters.
                dbParameter.ParameterName = String.Format("@Key{0}", arr(i))
                ' ArrayList items are Object, so ToString turns each key name back into the String
                ' the DataRow indexer takes.
                dbParameter.Value = row(arr(i).ToString, TableDataAccess.KeyVersion(row))
                dbParameterCollection.Add(dbParameter)
            Next

            ' The collection holds the SET parameters first and the key parameters after them, in
            ' the order they were added; Execute's result is returned as is.
            rowsAffected = m_dbBase.Execute(sql.ToString(), dbParameterCollection)

            Return rowsAffected

        Catch ex As Exception
            Throw

        Finally
            ' Dispose
            column = Nothing
            dbParameter = Nothing
            dbParameterCollection = Nothing
            sql = Nothing
            arr = Nothing
        End Try

    End Function

    '****************************************************
    ' Method     :Delete
    ' Content    :Delete data into dtEmployee
    '****************************************************
    Public Function Delete(ByVal row As DataRow) As Integer
        Dim rowsAffected As Integer
        Dim dbParameter As DbParameter = Nothing
        Dim dbParameterCollection As DbParameterCollection
        Dim keys() As String
        Dim sql As StringBuilder
        Dim i As Integer

        Try
            sql = New StringBuilder
            dbParameterCollection = New DbParameterCollection

            sql.Append(String.Format("DELETE FROM {0} ", _
                                     DataBaseDefine.dtEmployee.TableName))

            ' Only key columns reach the SQL, and non-key values in the row are ignored. A row
            ' that holds nothing but its key values is therefore enough, which is what DeleteInfo
            ' relies on.
            keys = DataBaseDefine.dtEmployee.GetKeyColumnNameArray
            For i = 0 To keys.Length - 1
                If i = 0 Then
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", _
                                             keys(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", _
                                             keys(i)))
                End If
                dbParameter = New DbParameter
                dbParameter.ParameterName = String.Format("@Key{0}", keys(i))
                ' Unlike Update, key values are read from the Current version, so the row must
                ' still have one. A row already marked Deleted, or one from NewRow that was never
                ' added to its table, makes this indexer throw.
                dbParameter.Value = row(keys(i).ToString, DataRowVersion.Current)
                dbParameterCollection.Add(dbParameter)
            Next

            ' The text reads "DELETE FROM <table>  WHERE K1 = @KeyK1 " plus one AND term per
            ' further key. Execute's result is returned unchanged.
            rowsAffected = m_dbBase.Execute(sql.ToString(), dbParameterCollection)

            Return rowsAffected

        Catch ex As Exception
            Throw

        Finally
            ' Dispose
            dbParameter = Nothing
            dbParameterCollection = Nothing
            keys = Nothing
            sql = Nothing
        End Try

    End Function

    '****************************************************
    ' Method     :GetTableSchema
    ' Content    :Get table schema of dtEmployee
    '****************************************************
    Public Function GetTableSchema() As DataTable
        ' Delegates directly to DbBase with the defined table name. DeleteInfo uses the returned
        ' table's structure to create a row it can pass to Delete.
        Return m_dbBase.GetTableSchema(DataBaseDefine.dtEmployee.TableName)
    End Function

    '****************************************************
    ' Method     :IsPrimaryKey
    ' Content    :Kiem tra column co phai Primary ko
    '****************************************************
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean
        Dim keys() As String = Nothing
        Try
            ' The key list is fetched again on every call, so during Update it is read once for
            ' each column in the row's table.
            keys = DataBaseDefine.dtEmployee.GetKeyColumnNameArray
            ' Array.IndexOf on strings uses String.Equals, an exact, case-sensitive match, so
            ' "employeeid" does not count as a key named "EmployeeID". IndexOf returns -1 when the
            ' name is absent, hence the 0 <= test.
            Return (0 <= Array.IndexOf(keys, columnName))
        Catch ex As Exception
            Throw
        Finally
            keys = Nothing
        End Try
    End Function

    '****************************************************
    ' Method     :IsContains
    ' Content    :Kiem tra co column do khong
    '****************************************************
    Public Function IsContains(ByVal columnName As String) As Boolean
        Dim columns() As String = Nothing
        Try
            ' Uses the full defined column list and the same exact-match rule as IsPrimaryKey. It
            ' filters column names for Insert, Update and Select(columns).
            columns = DataBaseDefine.dtEmployee.GetColumnNameArray
            ' A name that differs from a defined column only in letter case returns False here, so
            ' that column is dropped from Insert, Update and Select(columns) without an error.
            Return (0 <= Array.IndexOf(columns, columnName))
        Catch ex As Exception
            Throw
        Finally
            columns = Nothing
        End Try
    End Function

    '****************************************************
    ' Method     :Dispose
    ' Content    :Dispose connection
    ' Argument   : None
    ' Return     : None
    '****************************************************
    Public Sub Dispose()
        Try
            ' Disposes the DbBase handed to the constructor, so any other object holding the same
            ' DbBase sees it disposed too. Exceptions are swallowed. m_dbBase is not cleared, so a
            ' second call disposes it again. The class does not declare Implements IDisposable, so
            ' a Using block cannot call this; callers must call it explicitly.
            If Not (m_dbBase Is Nothing) Then m_dbBase.Dispose()
        Catch ex As Exception
            ' Skip error
        End Try
    End Sub

    '=========================================================================================================
    '   Check
    '=========================================================================================================
    '****************************************************
    ' Method     :SelectRows
    ' Content    :Get total row
    '****************************************************
    Public Function SelectRows() As Integer
        Dim sql As StringBuilder
        Try
            sql = New StringBuilder
            ' COUNT over EmployeeID counts only rows whose EmployeeID is not NULL. That equals the
            ' total row count only while the column holds no NULLs, and an empty table gives 0.
            sql.Append(String.Format("SELECT COUNT({0}) ", _
                                     DataBaseDefine.dtEmployee.EmployeeID.ColumnName))
            sql.Append(String.Format("FROM {0} ", _
                                     DataBaseDefine.dtEmployee.TableName))

            ' CInt converts whatever numeric type GetScalar returns into an Integer. COUNT always
            ' yields a number, even on an empty table.
            Return CInt(m_dbBase.GetScalar(sql.ToString()))

        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try
    End Function

    '****************************************************
    ' Method     :SelectMaxID
    ' Content    :Select max EmployeeID
    '****************************************************
    Public Function SelectMaxID() As Decimal
        Dim sql As StringBuilder
        ' The initial -1 is replaced by GetScalar's result before it is ever read.
        Dim dbData As Object = -1
        Try
            sql = New StringBuilder
            sql.Append(String.Format("SELECT MAX({0}) ", _
                                     DataBaseDefine.dtEmployee.EmployeeID.ColumnName))
            sql.Append(String.Format("FROM {0}", _
                                     DataBaseDefine.dtEmployee.TableName))

            dbData = m_dbBase.GetScalar(sql.ToString())

            ' MAX over an empty table yields SQL NULL, which arrives as DBNull.Value and becomes
            ' 0D. Example: with stored IDs 3, 7 and 12 the result is 12; with no rows it is 0.
            If (dbData.Equals(DBNull.Value)) Then
                dbData = 0D
            End If

            ' CDec converts whichever numeric type the provider returns for MAX into Decimal, the
            ' same type the navigation methods below take as an ID.
            Return CDec(dbData)

        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try
    End Function

    '****************************************************
    ' Method     :SelectPreviousID
    ' Content    :Select Previous EmployeeID
    '****************************************************
    Public Function SelectPreviousID(ByVal employeeID As Decimal) As Decimal

        Dim sql As StringBuilder
        Dim dbData As DataTable = Nothing
        Dim dbParam As DbParameter
        Dim dbParamCol As DbParameterCollection
        Try
            sql = New StringBuilder

            sql.Append(String.Format("SELECT Top 1 {0} ", DataBaseDefine.dtEmployee.EmployeeID.ColumnName))
            sql.Append(String.Format("FROM {0} ", DataBaseDefine.dtEmployee.TableName))
            sql.Append(String.Format("WHERE {0} < @{0} ", DataBaseDefine.dtEmployee.EmployeeID.ColumnName))
            ' Only IDs strictly below the argument are kept, sorted descending, so TOP 1 is the
            ' nearest smaller ID. With stored IDs 3, 7 and 12, an argument of 7 finds 3, and an
            ' argument of 3 finds no row.
            sql.Append(String.Format("ORDER BY {0} DESC", DataBaseDefine.dtEmployee.EmployeeID.ColumnName))

            dbParamCol = New DbParameterCollection
            dbParam = New DbParameter
            ' The placeholder is "@" plus the EmployeeID column name, built with the same
            ' expression as the WHERE text, so the parameter and the placeholder match.
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtEmployee.EmployeeID.ColumnName)
            dbParam.value = employeeID
            dbParamCol.Add(dbParam)

            ' The table is found by the employee table name. If it were missing, Tables would give
            ' Nothing and the Rows access below would throw a NullReferenceException.
            dbData = m_dbBase.GetDataSet(sql.ToString(), 0, 1, dbParamCol).Tables(DataBaseDefine.dtEmployee.TableName)

            ' The value is read through the literal "EmployeeID" while the query selects the
            ' defined column name, so the two must be the same text or Item throws.
            If 0 < dbData.Rows.Count Then
                Return CDec(dbData.Rows(0).Item("EmployeeID"))
            Else
                ' 0 means no smaller ID exists. A caller cannot tell this result apart from a
                ' stored ID of 0.
                Return 0
            End If

        Catch ex As Exception
            Throw
        Finally
            If Not dbData Is Nothing Then
                dbData.Dispose()
                dbData = Nothing
            End If
            dbParamCol = Nothing
            dbParam = Nothing
            sql = Nothing
        End Try
    End Function

    '****************************************************
    ' Method     :SelectNextID
    ' Content    :Select Next ID
    '****************************************************
    Public Function SelectNextID(ByVal employeeID As Decimal) As Decimal

        Dim sql As StringBuilder
        Dim dbData As DataTable = Nothing
        Dim dbParam As DbParameter
        Dim dbParamCol As DbParameterCollection
        Try
            sql = New StringBuilder

            sql.Append(String.Format("SELECT Top 1 {0} ", DataBaseDefine.dtEmployee.EmployeeID.ColumnName))
            sql.Append(String.Format("FROM {0} ", DataBaseDefine.dtEmployee.TableName))
            ' The comparison is written as @ID < ID and sorted ascending, mirroring
            ' SelectPreviousID, so TOP 1 is the nearest larger ID. With stored IDs 3, 7 and 12, an
            ' argument of 7 gives 12, and 12 gives no row and so returns 0.
            sql.Append(String.Format("WHERE @{0} < {0} ", DataBaseDefine.dtEmployee.EmployeeID.ColumnName))
            sql.Append(String.Format("ORDER BY {0} ASC", DataBaseDefine.dtEmployee.EmployeeID.ColumnName))

            dbParamCol = New DbParameterCollection
            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtEmployee.EmployeeID.ColumnName)
            dbParam.value = employeeID
            dbParamCol.Add(dbParam)

            dbData = m_dbBase.GetDataSet(sql.ToString(), 0, 1, dbParamCol).Tables(DataBaseDefine.dtEmployee.TableName)

            If 0 < dbData.Rows.Count Then
                ' Reads the literal "EmployeeID" column as SelectPreviousID does, so the same
                ' naming rule applies.
                Return CDec(dbData.Rows(0).Item("EmployeeID"))
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw
        Finally
            If Not dbData Is Nothing Then
                dbData.Dispose()
                dbData = Nothing
            End If
            dbParamCol = Nothing
            dbParam = Nothing
            sql = Nothing
        End Try
    End Function

    '****************************************************
    ' Method     :SelectInfo
    ' Content    :Get info by employee no
    ' Argument   :employeeNo
    '****************************************************
    Public Function SelectInfo(ByVal employeeNo As String) As DataRow

        Dim sql As StringBuilder
        Dim dbData As DataTable = Nothing
        Dim dbParam As DbParameter
        Dim dbParamCol As DbParameterCollection
        Try
            sql = New StringBuilder

            ' Selects every employee column where EmployeeNO equals the argument. With no ORDER
            ' BY, if two employees shared a number, which one comes first and is returned is up to
            ' the database.
            sql.Append(String.Format("SELECT {0}.* ", DataBaseDefine.dtEmployee.TableName))
            sql.Append(String.Format("FROM {0} ", DataBaseDefine.dtEmployee.TableName))
            sql.Append(String.Format("WHERE {0} = @{0}", DataBaseDefine.dtEmployee.EmployeeNO.ColumnName))

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtEmployee.EmployeeNO.ColumnName)
            dbParam.value = employeeNo

            dbParamCol = New DbParameterCollection
            dbParamCol.Add(dbParam)

            dbData = m_dbBase.GetDataSet(sql.ToString(), 0, 1, dbParamCol).Tables(DataBaseDefine.dtEmployee.TableName)

            ' Returns the first DataRow itself. It still belongs to the table on which Finally
            ' calls Dispose. Nothing is returned when no employee has that number.
            If 0 < dbData.Rows.Count Then
                Return dbData.Rows(0)
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw
        Finally
            If Not dbData Is Nothing Then
                dbData.Dispose()
                dbData = Nothing
            End If
            dbParamCol = Nothing
            dbParam = Nothing
            sql = Nothing
        End Try
    End Function

    '****************************************************
    ' Method     :SelectInfo
    ' Content    :Get info
    '****************************************************
    Public Function SelectInfo(ByVal employeeID As Decimal) As DataTable

        Dim sql As StringBuilder
        Dim dbData As DataSet = Nothing
        Dim dbParam As DbParameter
        Dim dbParamCol As DbParameterCollection
        Try
            sql = New StringBuilder

            ' Besides all employee columns and the employment class name, adds a constant string
            ' column: the text of DataRowState.Unchanged, which is "Unchanged", quoted as a
            ' literal and given the name from DbDataSource.RowStateName. Every returned row
            ' therefore carries that label under that column name.
            sql.Append(String.Format("SELECT TOP 1 {0}.*, {1}.{2}, '{3}' AS {4} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.mtEmploymentClass.TableName, _
                                     DataBaseDefine.mtEmploymentClass.EmploymentClassName.ColumnName, _
                                     DataRowState.Unchanged.ToString, _
                                     Me.m_dbBase.DbDataSource.RowStateName))
            ' The LEFT OUTER JOIN keeps the employee even when its EmploymentClassID has no match
            ' in the employment class table; the class name column is then NULL.
            sql.Append(String.Format("FROM {0} LEFT OUTER JOIN {1} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.mtEmploymentClass.TableName))
            sql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.mtEmploymentClass.TableName, _
                                     DataBaseDefine.dtEmployee.EmploymentClassID.ColumnName, _
                                     DataBaseDefine.mtEmploymentClass.EmploymentClassID.ColumnName))
            ' Filters on the qualified employee ID column. TOP 1 caps the result at one row even
            ' if the join matched more than one class row, and the table is empty when the ID is
            ' not stored.
            sql.Append(String.Format("WHERE {0}.{1} = @{1} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.dtEmployee.EmployeeID.ColumnName))

            dbParamCol = New DbParameterCollection
            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtEmployee.EmployeeID.ColumnName)
            dbParam.value = employeeID
            dbParamCol.Add(dbParam)

            dbData = m_dbBase.GetDataSet(sql.ToString(), 0, 1, dbParamCol)

            ' Unlike SelectInfo(String), the whole table is returned, so callers detect a miss by
            ' checking Rows.Count rather than testing for Nothing.
            Return dbData.Tables(DataBaseDefine.dtEmployee.TableName)

        Catch ex As Exception
            Throw
        Finally
            If Not dbData Is Nothing Then
                dbData.Dispose()
                dbData = Nothing
            End If
            dbParamCol = Nothing
            dbParam = Nothing
            sql = Nothing
        End Try
    End Function

    '****************************************************
    ' Method     :SelectLastInfo
    ' Content    :Get last info
    '****************************************************
    Public Function SelectLastInfo() As DataTable

        Dim sql As StringBuilder
        Dim dbData As DataSet = Nothing
        
        Try
            sql = New StringBuilder

            ' Uses the same select list, row-state column and join as SelectInfo(Decimal),
            ' SelectPreviousInfo and SelectNextInfo, so all four return tables with the same
            ' columns.
            sql.Append(String.Format("SELECT TOP 1 {0}.*, {1}.{2}, '{3}' AS {4} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.mtEmploymentClass.TableName, _
                                     DataBaseDefine.mtEmploymentClass.EmploymentClassName.ColumnName, _
                                     DataRowState.Unchanged.ToString, _
                                     Me.m_dbBase.DbDataSource.RowStateName))
            sql.Append(String.Format("FROM {0} LEFT OUTER JOIN {1} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.mtEmploymentClass.TableName))
            sql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.mtEmploymentClass.TableName, _
                                     DataBaseDefine.dtEmployee.EmploymentClassID.ColumnName, _
                                     DataBaseDefine.mtEmploymentClass.EmploymentClassID.ColumnName))
            ' There is no WHERE clause. Descending order on the employee ID makes TOP 1 the row
            ' with the highest ID, the same ID SelectMaxID returns; an empty employee table gives
            ' an empty result.
            sql.Append(String.Format("ORDER BY {0}.{1} DESC", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.dtEmployee.EmployeeID.ColumnName))

            ' This GetDataSet overload takes no parameter collection because the query has no
            ' placeholders.
            dbData = m_dbBase.GetDataSet(sql.ToString(), 0, 1)

            Return dbData.Tables(DataBaseDefine.dtEmployee.TableName)

        Catch ex As Exception
            Throw
        Finally
            If Not dbData Is Nothing Then
                dbData.Dispose()
                dbData = Nothing
            End If
            sql = Nothing
        End Try
    End Function

    '****************************************************
    ' Method     :SelectPreviousInfo
    ' Content    :Select info of previous record
    ' Argument   :EmployeeID
    '****************************************************
    Public Function SelectPreviousInfo(ByVal employeeID As Decimal) As DataTable
        Dim sql As StringBuilder
        Dim dbData As DataSet = Nothing
        Dim dbParam As DbParameter
        Dim dbParamCol As DbParameterCollection
        Try
            sql = New StringBuilder

            sql.Append(String.Format("SELECT TOP 1 {0}.*, {1}.{2}, '{3}' AS {4} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.mtEmploymentClass.TableName, _
                                     DataBaseDefine.mtEmploymentClass.EmploymentClassName.ColumnName, _
                                     DataRowState.Unchanged.ToString, _
                                     Me.m_dbBase.DbDataSource.RowStateName))
            sql.Append(String.Format("FROM {0} LEFT OUTER JOIN {1} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.mtEmploymentClass.TableName))
            sql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.mtEmploymentClass.TableName, _
                                     DataBaseDefine.dtEmployee.EmploymentClassID.ColumnName, _
                                     DataBaseDefine.mtEmploymentClass.EmploymentClassID.ColumnName))
            ' Uses the same strictly-less-than test and descending sort as SelectPreviousID but
            ' returns the full joined row. With IDs 3, 7 and 12, an argument of 12 returns the row
            ' for 7, and an argument of 3 returns an empty table instead of 0.
            sql.Append(String.Format("WHERE {0}.{1} < @{1} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.dtEmployee.EmployeeID.ColumnName))
            sql.Append(String.Format("ORDER BY {0}.{1} DESC", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.dtEmployee.EmployeeID.ColumnName))

            dbParamCol = New DbParameterCollection
            dbParam = New DbParameter
            ' One parameter serves the single placeholder. Its name is built from the same column
            ' name as the "@{1}" in the WHERE text, so the two match.
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtEmployee.EmployeeID.ColumnName)
            dbParam.value = employeeID
            dbParamCol.Add(dbParam)

            dbData = m_dbBase.GetDataSet(sql.ToString(), 0, 1, dbParamCol)

            Return dbData.Tables(DataBaseDefine.dtEmployee.TableName)

        Catch ex As Exception
            Throw
        Finally
            If Not dbData Is Nothing Then
                dbData.Dispose()
                dbData = Nothing
            End If
            sql = Nothing
            dbParamCol = Nothing
            dbParam = Nothing
        End Try
    End Function

    '****************************************************
    ' Method     :SelectNextInfo
    ' Content    :Select Next Info
    '****************************************************
    Public Function SelectNextInfo(ByVal employeeID As Decimal) As DataTable
        Dim sql As StringBuilder
        Dim dbData As DataSet = Nothing
        Dim dbParam As DbParameter
        Dim dbParamCol As DbParameterCollection

        Try
            sql = New StringBuilder

            sql.Append(String.Format("SELECT TOP 1 {0}.*, {1}.{2}, '{3}' AS {4} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.mtEmploymentClass.TableName, _
                                     DataBaseDefine.mtEmploymentClass.EmploymentClassName.ColumnName, _
                                     DataRowState.Unchanged.ToString, _
                                     Me.m_dbBase.DbDataSource.RowStateName))
            sql.Append(String.Format("FROM {0} LEFT OUTER JOIN {1} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.mtEmploymentClass.TableName))
            sql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.mtEmploymentClass.TableName, _
                                     DataBaseDefine.dtEmployee.EmploymentClassID.ColumnName, _
                                     DataBaseDefine.mtEmploymentClass.EmploymentClassID.ColumnName))
            ' Mirrors SelectPreviousInfo: IDs strictly above the argument, sorted ascending. With
            ' IDs 3, 7 and 12, an argument of 7 returns the row for 12, and an argument of 12
            ' returns an empty table.
            sql.Append(String.Format("WHERE @{1} < {0}.{1} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.dtEmployee.EmployeeID.ColumnName))
            sql.Append(String.Format("ORDER BY {0}.{1} ASC", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.dtEmployee.EmployeeID.ColumnName))

            dbParamCol = New DbParameterCollection
            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtEmployee.EmployeeID.ColumnName)
            dbParam.value = employeeID
            dbParamCol.Add(dbParam)

            dbData = m_dbBase.GetDataSet(sql.ToString(), 0, 1, dbParamCol)

            Return dbData.Tables(DataBaseDefine.dtEmployee.TableName)

        Catch ex As Exception
            Throw
        Finally
            If Not dbData Is Nothing Then
                dbData.Dispose()
                dbData = Nothing
            End If
            sql = Nothing
            dbParamCol = Nothing
            dbParam = Nothing
        End Try
    End Function

    '****************************************************
    ' Method     :SelectInfo
    ' Content    :Select Info of dtEmployee By condition
    ' Argument   :EmployeeNoFrom, EmployeeNoTo and search conditions
    '****************************************************
    Public Function SelectInfo(ByVal employeeNoFrom As String, _
                               ByVal employeeNoTo As String, _
                               ByVal birthdayFrom As String, _
                               ByVal birthdayTo As String, _
                               ByVal entranceDateFrom As String, _
                               ByVal entranceDateTo As String, _
                               ByVal familyNameKana As String, _
                               ByVal firstNameKana As String, _
                               ByVal employmentClassName As String, _
                               ByVal address As String, _
                               ByVal schoolName As String, _
                               ByVal qualificationName As String, _
                               ByVal sectionName As String, _
                               ByVal postName As String) As DataTable

        Dim dbData As DataSet = Nothing
        Dim dbParam As DbParameter
        Dim dbParamCol As DbParameterCollection
        Dim sectionSql, postSql, employeeSql As StringBuilder

        Try
            ' sectionSql becomes a derived table, aliased below with the dvSection table name. For
            ' each section history row it lists the employee ID, the start and end dates, the
            ' section ID, and the five section name parts joined into one.
            sectionSql = New StringBuilder
            sectionSql.Append(String.Format("SELECT {0}.{1}, {0}.{2}, {0}.{3}, ", _
                                            DataBaseDefine.dtSectionHistory.TableName, _
                                            DataBaseDefine.dtSectionHistory.EmployeeID.ColumnName, _
                                            DataBaseDefine.dtSectionHistory.StartDate.ColumnName, _
                                            DataBaseDefine.dtSectionHistory.EndDate.ColumnName))
            ' The joined name is aliased with the SectionName1 column name, so outside the
            ' subquery dvSection.SectionName1 means the full joined name. Example: parts "Sales",
            ' "East" and three empty strings give "SalesEast".
            sectionSql.Append(String.Format("{0}.{1}, ({0}.{2} + {0}.{3} + {0}.{4} + {0}.{5} + {0}.{6}) AS {2} ", _
                                            DataBaseDefine.mtSection.TableName, _
                                            DataBaseDefine.mtSection.SectionID.ColumnName, _
                                            DataBaseDefine.mtSection.SectionName1.ColumnName, _
                                            DataBaseDefine.mtSection.SectionName2.ColumnName, _
                                            DataBaseDefine.mtSection.SectionName3.ColumnName, _
                                            DataBaseDefine.mtSection.SectionName4.ColumnName, _
                                            DataBaseDefine.mtSection.SectionName5.ColumnName))
            sectionSql.Append(String.Format("FROM {0} INNER JOIN {1} ", _
                                            DataBaseDefine.dtSectionHistory.TableName, _
                                            DataBaseDefine.mtSection.TableName))
            sectionSql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                            DataBaseDefine.dtSectionHistory.TableName, _
                                            DataBaseDefine.mtSection.TableName, _
                                            DataBaseDefine.dtSectionHistory.SectionID.ColumnName, _
                                            DataBaseDefine.mtSection.SectionID.ColumnName))
            ' Keeps only history rows whose period contains today: StartDate <= today and EndDate
            ' >= today. Today is bound as a yyyyMMdd string, so the stored dates must compare
            ' correctly against text in that form.
            sectionSql.Append(String.Format("WHERE {0}.{1} <= @Section{1} ", _
                                            DataBaseDefine.dtSectionHistory.TableName, _
                                            DataBaseDefine.dtSectionHistory.StartDate.ColumnName))
            sectionSql.Append(String.Format("AND {0}.{1} >= @Section{1} ", _
                                            DataBaseDefine.dtSectionHistory.TableName, _
                                            DataBaseDefine.dtSectionHistory.EndDate.ColumnName))

            ' postSql has the same shape for post history joined to the post master, but takes the
            ' single PostName column instead of joining name parts.
            postSql = New StringBuilder
            postSql.Append(String.Format("SELECT {0}.{1}, {0}.{2}, {0}.{3}, ", _
                                         DataBaseDefine.dtPostHistory.TableName, _
                                         DataBaseDefine.dtPostHistory.EmployeeID.ColumnName, _
                                         DataBaseDefine.dtPostHistory.StartDate.ColumnName, _
                                         DataBaseDefine.dtPostHistory.EndDate.ColumnName))
            postSql.Append(String.Format("{0}.{1}, {0}.{2} ", _
                                         DataBaseDefine.mtPost.TableName, _
                                         DataBaseDefine.mtPost.PostID.ColumnName, _
                                         DataBaseDefine.mtPost.PostName.ColumnName))
            postSql.Append(String.Format("FROM {0} INNER JOIN {1} ", _
                                         DataBaseDefine.dtPostHistory.TableName, _
                                         DataBaseDefine.mtPost.TableName))
            postSql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                         DataBaseDefine.dtPostHistory.TableName, _
                                         DataBaseDefine.mtPost.TableName, _
                                         DataBaseDefine.dtPostHistory.PostID.ColumnName, _
                                         DataBaseDefine.mtPost.PostID.ColumnName))
            ' The "@Post" prefix keeps these parameter names apart from the "@Section" ones in the
            ' other subquery, even though both pairs are bound to today's date.
            postSql.Append(String.Format("WHERE {0}.{1} <= @Post{1} ", _
                                         DataBaseDefine.dtPostHistory.TableName, _
                                         DataBaseDefine.dtPostHistory.StartDate.ColumnName))
            postSql.Append(String.Format("AND {0}.{1} >= @Post{1} ", _
                                         DataBaseDefine.dtPostHistory.TableName, _
                                         DataBaseDefine.dtPostHistory.EndDate.ColumnName))

            employeeSql = New StringBuilder
            employeeSql.Append(String.Format("SELECT {0}.{1}, {0}.{2}, {0}.{3}, {0}.{4}, {0}.{5}, {0}.{6}, ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployee.EmployeeID.ColumnName, _
                                             DataBaseDefine.dtEmployee.EmployeeNO.ColumnName, _
                                             DataBaseDefine.dtEmployee.FamilyName.ColumnName, _
                                             DataBaseDefine.dtEmployee.FirstName.ColumnName, _
                                             DataBaseDefine.dtEmployee.Birthday.ColumnName, _
                                             DataBaseDefine.dtEmployee.Sex.ColumnName))
            ' Shows Telephone, or Portablephone when Telephone is the empty string. A NULL
            ' Telephone does not match WHEN '', so it stays NULL. The result keeps the Telephone
            ' column name.
            employeeSql.Append(String.Format("(CASE {0}.{1} WHEN '' THEN {0}.{2} ELSE {0}.{1} END) AS {1}, ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployee.Telephone.ColumnName, _
                                             DataBaseDefine.dtEmployee.Portablephone.ColumnName))
            ' Employees with no current section row from the left join get section ID '0' and
            ' section name '' instead of NULL. The two post columns that follow apply the same
            ' rule.
            employeeSql.Append(String.Format("(CASE WHEN {0}.{1} IS NULL THEN '0' ELSE {0}.{1} END) AS {1}, ", _
                                             DataBaseDefine.dvSection.TableName, _
                                             DataBaseDefine.dvSection.SectionID.ColumnName))
            employeeSql.Append(String.Format("(CASE WHEN {0}.{1} IS NULL THEN '' ELSE {0}.{1} END) AS {1}, ", _
                                             DataBaseDefine.dvSection.TableName, _
                                             DataBaseDefine.dvSection.SectionName1.ColumnName))
            employeeSql.Append(String.Format("(CASE WHEN {0}.{1} IS NULL THEN '0' ELSE {0}.{1} END) AS {1}, ", _
                                             DataBaseDefine.dvPost.TableName, _
                                             DataBaseDefine.dvPost.PostID.ColumnName))
            employeeSql.Append(String.Format("(CASE WHEN {0}.{1} IS NULL THEN '' ELSE {0}.{1} END) AS {1} ", _
                                             DataBaseDefine.dvPost.TableName, _
                                             DataBaseDefine.dvPost.PostName.ColumnName))
            ' Work-start history is left-joined, but the Timing BETWEEN test and the
            ' BeginWorkHistoryClass equality in WHERE both reject NULLs. Only employees that have
            ' a matching work-start row therefore reach the result.
            employeeSql.Append(String.Format("FROM {0} LEFT OUTER JOIN {1} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtBeginWorkHistory.TableName))
            employeeSql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtBeginWorkHistory.TableName, _
                                             DataBaseDefine.dtEmployee.EmployeeID.ColumnName, _
                                             DataBaseDefine.dtBeginWorkHistory.EmployeeID.ColumnName))
            employeeSql.Append(String.Format("LEFT OUTER JOIN {0} ", _
                                             DataBaseDefine.mtEmploymentClass.TableName))
            employeeSql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.mtEmploymentClass.TableName, _
                                             DataBaseDefine.dtEmployee.EmploymentClassID.ColumnName, _
                                             DataBaseDefine.mtEmploymentClass.EmploymentClassID.ColumnName))
            employeeSql.Append(String.Format("LEFT OUTER JOIN {0} ", _
                                             DataBaseDefine.dtEmployeeSchoolHistory.TableName))
            employeeSql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployeeSchoolHistory.TableName, _
                                             DataBaseDefine.dtEmployee.EmployeeID.ColumnName, _
                                             DataBaseDefine.dtEmployeeSchoolHistory.EmployeeID.ColumnName))
            ' The parentheses inner-join qualifications to the qualification master first and then
            ' left-join that pair to the employee. A qualification row whose ID has no master row
            ' adds nothing, while employees with no qualifications are kept.
            employeeSql.Append(String.Format("LEFT OUTER JOIN ({0} INNER JOIN {1} ", _
                                             DataBaseDefine.dtEmployeeQualification.TableName, _
                                             DataBaseDefine.mtQualification.TableName))
            employeeSql.Append(String.Format("ON {0}.{2} = {1}.{3}) ON {4}.{5} = {0}.{6} ", _
                                             DataBaseDefine.dtEmployeeQualification.TableName, _
                                             DataBaseDefine.mtQualification.TableName, _
                                             DataBaseDefine.dtEmployeeQualification.QualificationID.ColumnName, _
                                             DataBaseDefine.mtQualification.QualificationID.ColumnName, _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployee.EmployeeID.ColumnName, _
                                             DataBaseDefine.dtEmployeeQualification.EmployeeID.ColumnName))
            ' The section subquery text is embedded as is and aliased with the dvSection table
            ' name. Its "@Section" placeholders are bound by parameters added near the end of this
            ' method.
            employeeSql.Append(String.Format("LEFT OUTER JOIN ({0}) AS {1} ", _
                                             sectionSql.ToString, _
                                             DataBaseDefine.dvSection.TableName))
            employeeSql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dvSection.TableName, _
                                             DataBaseDefine.dtEmployee.EmployeeID.ColumnName, _
                                             DataBaseDefine.dvSection.EmployeeID.ColumnName))
            employeeSql.Append(String.Format("LEFT OUTER JOIN ({0}) AS {1} ", _
                                             postSql.ToString, _
                                             DataBaseDefine.dvPost.TableName))
            employeeSql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dvPost.TableName, _
                                             DataBaseDefine.dtEmployee.EmployeeID.ColumnName, _
                                             DataBaseDefine.dvPost.EmployeeID.ColumnName))

            ' The Birthday range is always applied, and BETWEEN is inclusive at both ends. Callers
            ' who want no limit must pass bounds that cover every stored value.
            employeeSql.Append(String.Format("WHERE ({0}.{1} BETWEEN @{1}From AND @{1}To) ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployee.Birthday.ColumnName))
            ' The employee number range is added only when both bounds are non-empty. In VB a
            ' Nothing string equals String.Empty here, so Nothing also turns the range off. The
            ' identical test at the parameter block adds the two matching parameters, so the two
            ' conditions must stay the same.
            If (Not employeeNoFrom = String.Empty) AndAlso (Not employeeNoTo = String.Empty) Then
                employeeSql.Append(String.Format("AND ({0}.{1} BETWEEN @{1}From AND @{1}To) ", _
                                                 DataBaseDefine.dtEmployee.TableName, _
                                                 DataBaseDefine.dtEmployee.EmployeeNO.ColumnName))
            End If
            employeeSql.Append(String.Format("AND ({0}.{1} BETWEEN @{1}From AND @{1}To) ", _
                                             DataBaseDefine.dtBeginWorkHistory.TableName, _
                                             DataBaseDefine.dtBeginWorkHistory.Timing.ColumnName))
            ' Kana names are matched with LIKE against the caller's pattern as given, so callers
            ' supply their own wildcards. A NULL kana column fails even the pattern "%".
            employeeSql.Append(String.Format("AND {0}.{1} LIKE @{1} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployee.FamilyNameKana.ColumnName))
            employeeSql.Append(String.Format("AND {0}.{1} LIKE @{1} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployee.FirstNameKana.ColumnName))
            ' Only the exact pattern "%" also admits NULL. An employee with no class, or whose
            ' class ID has no match, is kept while this filter is open and dropped as soon as any
            ' other pattern is given.
            If (employmentClassName = "%") Then
                employeeSql.Append(String.Format("AND ({0}.{1} LIKE @{1} OR {0}.{1} IS NULL) ", _
                                             DataBaseDefine.mtEmploymentClass.TableName, _
                                             DataBaseDefine.mtEmploymentClass.EmploymentClassName.ColumnName))
            Else
                employeeSql.Append(String.Format("AND {0}.{1} LIKE @{1} ", _
                                             DataBaseDefine.mtEmploymentClass.TableName, _
                                             DataBaseDefine.mtEmploymentClass.EmploymentClassName.ColumnName))
            End If
            ' Matches the concatenation Prefecture + City against one pattern bound under the City
            ' parameter name. With Prefecture "P" and City "C", the patterns "%PC%" and "P%"
            ' match, but "C%" does not.
            employeeSql.Append(String.Format("AND {0}.{1} + {0}.{2} LIKE @{2} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployee.Prefecture.ColumnName, _
                                             DataBaseDefine.dtEmployee.City.ColumnName))
            ' The same "%"-or-NULL rule applies to school name. Because the school join can yield
            ' one row per school, a specific pattern keeps the employee if any one of its school
            ' rows matches.
            If (schoolName = "%") Then
                employeeSql.Append(String.Format("AND ({0}.{1} LIKE @{1} OR {0}.{1} IS NULL) ", _
                                             DataBaseDefine.dtEmployeeSchoolHistory.TableName, _
                                             DataBaseDefine.dtEmployeeSchoolHistory.SchoolName.ColumnName))
            Else
                employeeSql.Append(String.Format("AND {0}.{1} LIKE @{1} ", _
                                             DataBaseDefine.dtEmployeeSchoolHistory.TableName, _
                                             DataBaseDefine.dtEmployeeSchoolHistory.SchoolName.ColumnName))
            End If
            If (qualificationName = "%") Then
                employeeSql.Append(String.Format("AND ({0}.{1} LIKE @{1} OR {0}.{1} IS NULL) ", _
                                             DataBaseDefine.mtQualification.TableName, _
                                             DataBaseDefine.mtQualification.QualificationName.ColumnName))
            Else
                employeeSql.Append(String.Format("AND {0}.{1} LIKE @{1} ", _
                                             DataBaseDefine.mtQualification.TableName, _
                                             DataBaseDefine.mtQualification.QualificationName.ColumnName))
            End If
            ' For sections the test runs on the joined current section name. An employee without a
            ' current section passes only when the pattern is exactly "%".
            If (sectionName = "%") Then
                employeeSql.Append(String.Format("AND ({0}.{1} LIKE @{1} OR {0}.{1} IS NULL) ", _
                                            DataBaseDefine.dvSection.TableName, _
                                            DataBaseDefine.dvSection.SectionName1.ColumnName))
            Else
                employeeSql.Append(String.Format("AND {0}.{1} LIKE @{1} ", _
                                             DataBaseDefine.dvSection.TableName, _
                                             DataBaseDefine.dvSection.SectionName1.ColumnName))
            End If
            If (postName = "%") Then
                employeeSql.Append(String.Format("AND ({0}.{1} LIKE @{1} OR {0}.{1} IS NULL) ", _
                                            DataBaseDefine.dvPost.TableName, _
                                            DataBaseDefine.dvPost.PostName.ColumnName))
            Else
                employeeSql.Append(String.Format("AND {0}.{1} LIKE @{1} ", _
                                             DataBaseDefine.dvPost.TableName, _
                                             DataBaseDefine.dvPost.PostName.ColumnName))
            End If
            ' Keeps only work-start rows whose class equals the string bound below.
            employeeSql.Append(String.Format("AND {0}.{1} = @{1} ", _
                                             DataBaseDefine.dtBeginWorkHistory.TableName, _
                                             DataBaseDefine.dtBeginWorkHistory.BeginWorkHistoryClass.ColumnName))
            ' GROUP BY collapses the duplicates that the one-to-many joins produce (several
            ' schools, qualifications or work-start rows), leaving one row per employee per
            ' distinct current section and post. It lists the raw Telephone and Portablephone
            ' columns and repeats the four CASE expressions because the select list is built from
            ' them.
            employeeSql.Append(String.Format("GROUP BY {0}.{1}, {0}.{2}, {0}.{3}, {0}.{4}, {0}.{5}, {0}.{6}, {0}.{7}, {0}.{8}, ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployee.EmployeeID.ColumnName, _
                                             DataBaseDefine.dtEmployee.EmployeeNO.ColumnName, _
                                             DataBaseDefine.dtEmployee.FamilyName.ColumnName, _
                                             DataBaseDefine.dtEmployee.FirstName.ColumnName, _
                                             DataBaseDefine.dtEmployee.Birthday.ColumnName, _
                                             DataBaseDefine.dtEmployee.Sex.ColumnName, _
                                             DataBaseDefine.dtEmployee.Telephone.ColumnName, _
                                             DataBaseDefine.dtEmployee.Portablephone.ColumnName))
            employeeSql.Append(String.Format("(CASE WHEN {0}.{1} IS NULL THEN '0' ELSE {0}.{1} END), ", _
                                             DataBaseDefine.dvSection.TableName, _
                                             DataBaseDefine.dvSection.SectionID.ColumnName))
            employeeSql.Append(String.Format("(CASE WHEN {0}.{1} IS NULL THEN '' ELSE {0}.{1} END), ", _
                                             DataBaseDefine.dvSection.TableName, _
                                             DataBaseDefine.dvSection.SectionName1.ColumnName))
            employeeSql.Append(String.Format("(CASE WHEN {0}.{1} IS NULL THEN '0' ELSE {0}.{1} END), ", _
                                             DataBaseDefine.dvPost.TableName, _
                                             DataBaseDefine.dvPost.PostID.ColumnName))
            employeeSql.Append(String.Format("(CASE WHEN {0}.{1} IS NULL THEN '' ELSE {0}.{1} END) ", _
                                             DataBaseDefine.dvPost.TableName, _
                                             DataBaseDefine.dvPost.PostName.ColumnName))


            'Set parameter 
            dbParamCol = New DbParameterCollection
            dbParam = New DbParameter
            ' Each parameter name is built from the same column-name expression as its
            ' placeholder. Every placeholder in employeeSql, including the four inside the two
            ' subqueries, gets one parameter, except that the employee number pair is added only
            ' under the same condition that wrote its placeholders.
            dbParam.ParameterName = String.Format("@{0}From", DataBaseDefine.dtEmployee.Birthday.ColumnName)
            dbParam.value = birthdayFrom
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}To", DataBaseDefine.dtEmployee.Birthday.ColumnName)
            dbParam.value = birthdayTo
            dbParamCol.Add(dbParam)

            If (Not employeeNoFrom = String.Empty) AndAlso (Not employeeNoTo = String.Empty) Then
                dbParam = New DbParameter
                dbParam.ParameterName = String.Format("@{0}From", DataBaseDefine.dtEmployee.EmployeeNO.ColumnName)
                dbParam.value = employeeNoFrom
                dbParamCol.Add(dbParam)

                dbParam = New DbParameter
                dbParam.ParameterName = String.Format("@{0}To", DataBaseDefine.dtEmployee.EmployeeNO.ColumnName)
                dbParam.value = employeeNoTo
                dbParamCol.Add(dbParam)
            End If

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}From", DataBaseDefine.dtBeginWorkHistory.Timing.ColumnName)
            dbParam.value = entranceDateFrom
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}To", DataBaseDefine.dtBeginWorkHistory.Timing.ColumnName)
            dbParam.value = entranceDateTo
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtEmployee.FamilyNameKana.ColumnName)
            dbParam.value = familyNameKana
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtEmployee.FirstNameKana.ColumnName)
            dbParam.value = firstNameKana
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.mtEmploymentClass.EmploymentClassName.ColumnName)
            dbParam.value = employmentClassName
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            ' The address pattern is bound under the City column name to match the "@City"
            ' placeholder in the Prefecture + City test.
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtEmployee.City.ColumnName)
            dbParam.value = address
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtEmployeeSchoolHistory.SchoolName.ColumnName)
            dbParam.value = schoolName
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.mtQualification.QualificationName.ColumnName)
            dbParam.value = qualificationName
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dvSection.SectionName1.ColumnName)
            dbParam.value = sectionName
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dvPost.PostName.ColumnName)
            dbParam.value = postName
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@Section{0}", DataBaseDefine.dtSectionHistory.StartDate.ColumnName)
            ' Today's date as yyyyMMdd, computed from Now separately for each of the four history
            ' parameters. These values pick the current rows in the section and post subqueries.
            dbParam.value = Now.ToString("yyyyMMdd")
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@Section{0}", DataBaseDefine.dtSectionHistory.EndDate.ColumnName)
            dbParam.value = Now.ToString("yyyyMMdd")
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@Post{0}", DataBaseDefine.dtPostHistory.StartDate.ColumnName)
            dbParam.value = Now.ToString("yyyyMMdd")
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@Post{0}", DataBaseDefine.dtPostHistory.EndDate.ColumnName)
            dbParam.value = Now.ToString("yyyyMMdd")
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtBeginWorkHistory.BeginWorkHistoryClass.ColumnName)
            ' CStr(1) produces the text "1", and BeginWorkHistoryClass is compared with that
            ' string.
            dbParam.value = CStr(1)
            dbParamCol.Add(dbParam)

            ' This GetDataSet overload takes only the SQL and parameters. Every grouped row is
            ' returned, not just the first.
            dbData = m_dbBase.GetDataSet(employeeSql.ToString, dbParamCol)

            Return dbData.Tables(DataBaseDefine.dtEmployee.TableName)

        Catch ex As Exception
            Throw
        Finally
            If Not dbData Is Nothing Then
                dbData.Dispose()
                dbData = Nothing
            End If
            dbParamCol = Nothing
            dbParam = Nothing
            employeeSql = Nothing
        End Try
    End Function

    '****************************************************
    ' Method     :SelectInfo
    ' Content    :Select Info of dtEmployee By condition
    ' Argument   :EmployeeNoFrom, EmployeeNoTo and search conditions
    '****************************************************
    Public Function SelectInfo(ByVal employeeNoFrom As String, _
                               ByVal employeeNoTo As String, _
                               ByVal birthdayFrom As String, _
                               ByVal birthdayTo As String, _
                               ByVal entranceDateFrom As String, _
                               ByVal entranceDateTo As String, _
                               ByVal familyNameKana As String, _
                               ByVal firstNameKana As String, _
                               ByVal employmentClassName As String, _
                               ByVal address As String, _
                               ByVal schoolName As String, _
                               ByVal qualificationName As String) As DataTable

        Dim dbData As DataSet = Nothing
        Dim dbParam As DbParameter
        Dim dbParamCol As DbParameterCollection
        Dim employeeSql As StringBuilder

        Try
            employeeSql = New StringBuilder
            ' Uses the same employee columns and phone fallback as the fourteen-argument search,
            ' without any section or post columns.
            employeeSql.Append(String.Format("SELECT {0}.{1}, {0}.{2}, {0}.{3}, {0}.{4}, {0}.{5}, {0}.{6}, ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployee.EmployeeID.ColumnName, _
                                             DataBaseDefine.dtEmployee.EmployeeNO.ColumnName, _
                                             DataBaseDefine.dtEmployee.FamilyName.ColumnName, _
                                             DataBaseDefine.dtEmployee.FirstName.ColumnName, _
                                             DataBaseDefine.dtEmployee.Birthday.ColumnName, _
                                             DataBaseDefine.dtEmployee.Sex.ColumnName))
            employeeSql.Append(String.Format("(CASE {0}.{1} WHEN '' THEN {0}.{2} ELSE {0}.{1} END) AS {1} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployee.Telephone.ColumnName, _
                                             DataBaseDefine.dtEmployee.Portablephone.ColumnName))
            ' Transfer applications are joined on their TransferID matching the employee ID. The
            ' later TransferApplicationID IS NULL test then keeps employees with no matching
            ' transfer row, or whose matching rows have a NULL TransferApplicationID.
            employeeSql.Append(String.Format("FROM {0} LEFT OUTER JOIN {1} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtTransferApplication.TableName))
            employeeSql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtTransferApplication.TableName, _
                                             DataBaseDefine.dtEmployee.EmployeeID.ColumnName, _
                                             DataBaseDefine.dtTransferApplication.TransferID.ColumnName))
            employeeSql.Append(String.Format("LEFT OUTER JOIN {0} ", _
                                             DataBaseDefine.dtBeginWorkHistory.TableName))
            employeeSql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtBeginWorkHistory.TableName, _
                                             DataBaseDefine.dtEmployee.EmployeeID.ColumnName, _
                                             DataBaseDefine.dtBeginWorkHistory.EmployeeID.ColumnName))
            employeeSql.Append(String.Format("LEFT OUTER JOIN {0} ", _
                                             DataBaseDefine.mtEmploymentClass.TableName))
            employeeSql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.mtEmploymentClass.TableName, _
                                             DataBaseDefine.dtEmployee.EmploymentClassID.ColumnName, _
                                             DataBaseDefine.mtEmploymentClass.EmploymentClassID.ColumnName))
            employeeSql.Append(String.Format("LEFT OUTER JOIN {0} ", _
                                             DataBaseDefine.dtEmployeeSchoolHistory.TableName))
            employeeSql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployeeSchoolHistory.TableName, _
                                             DataBaseDefine.dtEmployee.EmployeeID.ColumnName, _
                                             DataBaseDefine.dtEmployeeSchoolHistory.EmployeeID.ColumnName))
            employeeSql.Append(String.Format("LEFT OUTER JOIN ({0} INNER JOIN {1} ", _
                                             DataBaseDefine.dtEmployeeQualification.TableName, _
                                             DataBaseDefine.mtQualification.TableName))
            employeeSql.Append(String.Format("ON {0}.{2} = {1}.{3}) ON {4}.{5} = {0}.{6} ", _
                                             DataBaseDefine.dtEmployeeQualification.TableName, _
                                             DataBaseDefine.mtQualification.TableName, _
                                             DataBaseDefine.dtEmployeeQualification.QualificationID.ColumnName, _
                                             DataBaseDefine.mtQualification.QualificationID.ColumnName, _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployee.EmployeeID.ColumnName, _
                                             DataBaseDefine.dtEmployeeQualification.EmployeeID.ColumnName))
            ' Section history is joined with no date filter. The later SectionID IS NULL test
            ' keeps only employees with no section history row at all, or whose rows all have a
            ' NULL SectionID.
            employeeSql.Append(String.Format("LEFT OUTER JOIN {0} ", _
                                             DataBaseDefine.dtSectionHistory.TableName))
            employeeSql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtSectionHistory.TableName, _
                                             DataBaseDefine.dtEmployee.EmployeeID.ColumnName, _
                                             DataBaseDefine.dtSectionHistory.EmployeeID.ColumnName))

            ' Here the employee number range is unconditional, unlike the fourteen-argument
            ' search, and its two parameters are always added below.
            employeeSql.Append(String.Format("WHERE ({0}.{1} BETWEEN @{1}From AND @{1}To) ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployee.EmployeeNO.ColumnName))
            employeeSql.Append(String.Format("AND ({0}.{1} BETWEEN @{1}From AND @{1}To) ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployee.Birthday.ColumnName))

            employeeSql.Append(String.Format("AND ({0}.{1} BETWEEN @{1}From AND @{1}To) ", _
                                             DataBaseDefine.dtBeginWorkHistory.TableName, _
                                             DataBaseDefine.dtBeginWorkHistory.Timing.ColumnName))
            employeeSql.Append(String.Format("AND {0}.{1} LIKE @{1} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployee.FamilyNameKana.ColumnName))
            employeeSql.Append(String.Format("AND {0}.{1} LIKE @{1} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployee.FirstNameKana.ColumnName))
            If (employmentClassName = "%") Then
                employeeSql.Append(String.Format("AND ({0}.{1} LIKE @{1} OR {0}.{1} IS NULL) ", _
                                             DataBaseDefine.mtEmploymentClass.TableName, _
                                             DataBaseDefine.mtEmploymentClass.EmploymentClassName.ColumnName))
            Else
                employeeSql.Append(String.Format("AND {0}.{1} LIKE @{1} ", _
                                             DataBaseDefine.mtEmploymentClass.TableName, _
                                             DataBaseDefine.mtEmploymentClass.EmploymentClassName.ColumnName))
            End If
            employeeSql.Append(String.Format("AND {0}.{1} + {0}.{2} LIKE @{2} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployee.Prefecture.ColumnName, _
                                             DataBaseDefine.dtEmployee.City.ColumnName))
            If (schoolName = "%") Then
                employeeSql.Append(String.Format("AND ({0}.{1} LIKE @{1} OR {0}.{1} IS NULL) ", _
                                             DataBaseDefine.dtEmployeeSchoolHistory.TableName, _
                                             DataBaseDefine.dtEmployeeSchoolHistory.SchoolName.ColumnName))
            Else
                employeeSql.Append(String.Format("AND {0}.{1} LIKE @{1} ", _
                                             DataBaseDefine.dtEmployeeSchoolHistory.TableName, _
                                             DataBaseDefine.dtEmployeeSchoolHistory.SchoolName.ColumnName))
            End If
            If (qualificationName = "%") Then
                employeeSql.Append(String.Format("AND ({0}.{1} LIKE @{1} OR {0}.{1} IS NULL) ", _
                                             DataBaseDefine.mtQualification.TableName, _
                                             DataBaseDefine.mtQualification.QualificationName.ColumnName))
            Else
                employeeSql.Append(String.Format("AND {0}.{1} LIKE @{1} ", _
                                             DataBaseDefine.mtQualification.TableName, _
                                             DataBaseDefine.mtQualification.QualificationName.ColumnName))
            End If
            employeeSql.Append(String.Format("AND {0}.{1} = @{1} ", _
                                             DataBaseDefine.dtBeginWorkHistory.TableName, _
                                             DataBaseDefine.dtBeginWorkHistory.BeginWorkHistoryClass.ColumnName))
            ' Together with the SectionID test that follows, this turns the two left joins into
            ' "has no such row" filters. It limits the search to employees without a transfer
            ' application and without section history.
            employeeSql.Append(String.Format("AND {0}.{1} IS NULL ", _
                                             DataBaseDefine.dtTransferApplication.TableName, _
                                             DataBaseDefine.dtTransferApplication.TransferApplicationID.ColumnName))
            employeeSql.Append(String.Format("AND {0}.{1} IS NULL ", _
                                             DataBaseDefine.dtSectionHistory.TableName, _
                                             DataBaseDefine.dtSectionHistory.SectionID.ColumnName))
            ' GROUP BY over the eight plain employee columns folds the duplicates from the school,
            ' qualification and work-start joins into one row per employee.
            employeeSql.Append(String.Format("GROUP BY {0}.{1}, {0}.{2}, {0}.{3}, {0}.{4}, {0}.{5}, {0}.{6}, {0}.{7}, {0}.{8} ", _
                                             DataBaseDefine.dtEmployee.TableName, _
                                             DataBaseDefine.dtEmployee.EmployeeID.ColumnName, _
                                             DataBaseDefine.dtEmployee.EmployeeNO.ColumnName, _
                                             DataBaseDefine.dtEmployee.FamilyName.ColumnName, _
                                             DataBaseDefine.dtEmployee.FirstName.ColumnName, _
                                             DataBaseDefine.dtEmployee.Birthday.ColumnName, _
                                             DataBaseDefine.dtEmployee.Sex.ColumnName, _
                                             DataBaseDefine.dtEmployee.Telephone.ColumnName, _
                                             DataBaseDefine.dtEmployee.Portablephone.ColumnName))


            'Set parameter 
            dbParamCol = New DbParameterCollection
            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}From", DataBaseDefine.dtEmployee.EmployeeNO.ColumnName)
            dbParam.value = employeeNoFrom
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}To", DataBaseDefine.dtEmployee.EmployeeNO.ColumnName)
            dbParam.value = employeeNoTo
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}From", DataBaseDefine.dtEmployee.Birthday.ColumnName)
            dbParam.value = birthdayFrom
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}To", DataBaseDefine.dtEmployee.Birthday.ColumnName)
            dbParam.value = birthdayTo
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}From", DataBaseDefine.dtBeginWorkHistory.Timing.ColumnName)
            dbParam.value = entranceDateFrom
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}To", DataBaseDefine.dtBeginWorkHistory.Timing.ColumnName)
            dbParam.value = entranceDateTo
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtEmployee.FamilyNameKana.ColumnName)
            dbParam.value = familyNameKana
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtEmployee.FirstNameKana.ColumnName)
            dbParam.value = firstNameKana
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.mtEmploymentClass.EmploymentClassName.ColumnName)
            dbParam.value = employmentClassName
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtEmployee.City.ColumnName)
            dbParam.value = address
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtEmployeeSchoolHistory.SchoolName.ColumnName)
            dbParam.value = schoolName
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.mtQualification.QualificationName.ColumnName)
            dbParam.value = qualificationName
            dbParamCol.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtBeginWorkHistory.BeginWorkHistoryClass.ColumnName)
            dbParam.value = CStr(1)
            dbParamCol.Add(dbParam)

            dbData = m_dbBase.GetDataSet(employeeSql.ToString, dbParamCol)

            Return dbData.Tables(DataBaseDefine.dtEmployee.TableName)

        Catch ex As Exception
            Throw
        Finally
            If Not dbData Is Nothing Then
                dbData.Dispose()
                dbData = Nothing
            End If
            dbParamCol = Nothing
            dbParam = Nothing
            employeeSql = Nothing
        End Try
    End Function

    '****************************************************
    ' Method     :SelectInfo
    ' Content    :Select not transfer,not registerd employee info
    '****************************************************
    Public Function SelectInfo() As DataTable

        Dim sql As StringBuilder
        Dim dbData As DataSet = Nothing

        Try
            ' Takes no filters. It returns the basic employee columns, with the same phone
            ' fallback, for every employee with no matching transfer application row and no
            ' section history row.
            sql = New StringBuilder
            'employee table
            sql.Append(String.Format("SELECT {0}.{1}, {0}.{2}, {0}.{3}, {0}.{4}, {0}.{5}, {0}.{6}, ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.dtEmployee.EmployeeID.ColumnName, _
                                     DataBaseDefine.dtEmployee.EmployeeNO.ColumnName, _
                                     DataBaseDefine.dtEmployee.FamilyName.ColumnName, _
                                     DataBaseDefine.dtEmployee.FirstName.ColumnName, _
                                     DataBaseDefine.dtEmployee.Birthday.ColumnName, _
                                     DataBaseDefine.dtEmployee.Sex.ColumnName))
            sql.Append(String.Format("(CASE {0}.{1} WHEN '' THEN {0}.{2} ELSE {0}.{1} END) AS {1} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.dtEmployee.Telephone.ColumnName, _
                                     DataBaseDefine.dtEmployee.Portablephone.ColumnName))
            sql.Append(String.Format("FROM {0} LEFT OUTER JOIN {1} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.dtTransferApplication.TableName))
            sql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.dtTransferApplication.TableName, _
                                     DataBaseDefine.dtEmployee.EmployeeID.ColumnName, _
                                     DataBaseDefine.dtTransferApplication.TransferID.ColumnName))
            'section history table
            sql.Append(String.Format("LEFT OUTER JOIN {0} ", _
                                     DataBaseDefine.dtSectionHistory.TableName))
            sql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                     DataBaseDefine.dtEmployee.TableName, _
                                     DataBaseDefine.dtSectionHistory.TableName, _
                                     DataBaseDefine.dtEmployee.EmployeeID.ColumnName, _
                                     DataBaseDefine.dtSectionHistory.EmployeeID.ColumnName))
            ' Both conditions require the left-joined side to be unmatched or NULL in the tested
            ' column. An employee with no row in either table yields exactly one joined row, so
            ' this query has no GROUP BY.
            sql.Append(String.Format("WHERE {0}.{1} IS NULL ", _
                                     DataBaseDefine.dtTransferApplication.TableName, _
                                     DataBaseDefine.dtTransferApplication.TransferApplicationID.ColumnName))
            sql.Append(String.Format("AND {0}.{1} IS NULL ", _
                                     DataBaseDefine.dtSectionHistory.TableName, _
                                     DataBaseDefine.dtSectionHistory.SectionID.ColumnName))

            ' Called with SQL only because the query has no placeholders.
            dbData = m_dbBase.GetDataSet(sql.ToString)

            Return dbData.Tables(DataBaseDefine.dtEmployee.TableName)

        Catch ex As Exception
            Throw
        Finally
            If Not dbData Is Nothing Then
                dbData.Dispose()
                dbData = Nothing
            End If
            sql = Nothing
        End Try
    End Function

    '****************************************************
    ' Method     :DeleteInfo
    ' Content    :Delete Info
    '****************************************************
    Public Function DeleteInfo(ByVal employeeID As Decimal) As Integer

        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing

        Try
            ' The schema table supplies the column set, so the new row has the EmployeeID column
            ' that Delete's key loop reads.
            dt = Me.GetTableSchema()

            dr = dt.NewRow
            ' Only EmployeeID is set. Delete reads every defined key column, so the WHERE clause
            ' identifies the intended employee only while EmployeeID is the sole key; any other
            ' key would carry whatever value the new row holds for it.
            dr(DataBaseDefine.dtEmployee.EmployeeID.ColumnName) = employeeID
            ' Adding the row to its table gives it a Current version. Delete reads keys with
            ' DataRowVersion.Current, which a row straight from NewRow does not yet have.
            dt.Rows.Add(dr)

            ' Returns Delete's result, which comes from m_dbBase.Execute. The temporary table
            ' exists only in memory, and Finally calls Dispose on it after the result is obtained.
            Return Me.Delete(dr)
        Catch ex As Exception
            Throw
        Finally
            If Not (dt Is Nothing) Then
                dt.Dispose()
                dt = Nothing
            End If
            dr = Nothing
        End Try
    End Function

End Class
