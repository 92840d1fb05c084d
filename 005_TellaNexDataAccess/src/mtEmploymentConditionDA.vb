' Builds and runs SQL against the mtEmploymentCondition table through the DbBase handed to the
' constructor, which every method shares and Dispose releases. Column and key lists come from
' mtEmploymentCondition.GetColumnNameArray and GetKeyColumnNameArray, and IsContains and
' IsPrimaryKey test names against them. Select(columns), Insert and the SET part of Update
' therefore emit only column names that pass IsContains, while the WHERE clauses of Update and
' Delete name every key in the definition. Row values reach the database as @-named DbParameter
' objects, and key values use @Key-prefixed names so they never clash with SET parameters.
' SelectInfo reads a single record by EmploymentConditionID.
Option Explicit On
Option Strict On

Imports Smart.Common.DbManipulate
Imports TellaNex.Define.DataBaseDefine


''' <summary>
''' EmplymentCondition DataAccess
''' </summary>
Public Class mtEmploymentConditionDA

#Region " Member Values "


    ''' <summary> ClassFullName </summary>
    Public Const ClassFullName As String = "TellaNex.DataAccess.mtEmploymentConditionDA"

#End Region


#Region " Class members for object "

    ''' <summary>DbBase</summary>
    Private m_dbBase As DbBase


    ''' <summary>
    ''' constructor 
    ''' </summary>
    Public Sub New(ByVal dbBase As DbBase)
        ' Kept for every later query; Dispose disposes this same object, so the caller should not
        ' keep using it once this instance is disposed.
        m_dbBase = dbBase
    End Sub

#End Region


#Region " Select "

    ''' <summary>
    ''' selecting all records to the table
    ''' </summary>
    ''' <returns> DataTable </returns>
    Public Function [Select]() As DataTable

        Dim dt As DataTable = Nothing
        Dim sql As Text.StringBuilder
        Dim returnValue As DataTable

        Try
            sql = New Text.StringBuilder()
            sql.Append(String.Format("SELECT * FROM {0}", "mtEmploymentCondition"))

            ' The table is looked up in the returned DataSet by name; if no table has that name,
            ' the DataSet indexer yields Nothing, and that is what gets returned.
            dt = m_dbBase.GetDataSet(sql.ToString()).Tables("mtEmploymentCondition")

            returnValue = dt

        Catch ex As Exception
            Throw
        Finally
            If Not (dt Is Nothing) Then
                dt.Dispose()
                dt = Nothing
            End If
            sql = Nothing
        End Try

        Return returnValue

    End Function


    ''' <summary>
    ''' get table by specified columns 
    ''' </summary>
    ''' <param name="columns">specified columns</param>
    Public Function [Select](ByVal columns As String()) As DataTable

        Dim dt As DataTable = Nothing
        Dim sql As Text.StringBuilder
        Dim returnValue As DataTable
        Dim item As String

        Try
            sql = New Text.StringBuilder("SELECT ")

            ' Names that IsContains does not find in the table definition are dropped without
            ' error, so caller input becomes part of the SQL text only if it is a known column
            ' name.
            For Each item In columns
                If (Me.IsContains(item)) Then
                    sql.Append(String.Format("{0}, ", item))
                End If
            Next

            ' Only the comma of the trailing ", " is removed, which keeps the space before FROM:
            ' for columns {"A", "X", "B"} with X unknown, "SELECT A, B, " becomes "SELECT A, B "
            ' and then "SELECT A, B FROM mtEmploymentCondition".
            If (sql.ToString().EndsWith(", ")) Then
                sql.Remove(sql.Length - 2, 1)
            End If
            sql.Append(String.Format("FROM {0}", "mtEmploymentCondition"))

            dt = m_dbBase.GetDataSet(sql.ToString()).Tables("mtEmploymentCondition")

            returnValue = dt

        Catch ex As Exception
            Throw
        Finally
            If Not (dt Is Nothing) Then
                dt.Dispose()
                dt = Nothing
            End If
            sql = Nothing
        End Try

        Return returnValue

    End Function

#End Region


#Region " Insert "

    ''' <summary>
    ''' insert method
    ''' </summary>
    ''' <param name="row">insert row</param>
    Public Function Insert(ByVal row As DataRow) As Integer

        Dim dc As DataColumn = Nothing
        Dim sqlColumns As Text.StringBuilder = Nothing
        Dim returnValue As Integer
        Dim parameter As DbParameter = Nothing
        Dim parameterCollection As DbParameterCollection = Nothing
        Dim sqlValues As Text.StringBuilder = Nothing
        Dim sql As Text.StringBuilder = Nothing

        Try

            sqlColumns = New Text.StringBuilder()
            sqlValues = New Text.StringBuilder()
            parameterCollection = New DbParameterCollection()

            ' Every column of the row's own table that the definition also lists is inserted, keys
            ' and DBNull values included; columns the definition lacks are skipped, so a row from
            ' a wider DataTable can be passed in.
            For Each dc In row.Table.Columns
                If (Me.IsContains(dc.ColumnName)) Then
                    sqlColumns.Append(String.Format("{0}, ", dc.ColumnName))
                    sqlValues.Append(String.Format("@{0}, ", dc.ColumnName))

                    parameter = New DbParameter()
                    parameter.ParameterName = String.Format("@{0}", dc.ColumnName)
                    ' The Current version is read, so a row in the Deleted state makes the DataRow
                    ' indexer throw here.
                    parameter.value = row(dc.ColumnName, DataRowVersion.Current)

                    parameterCollection.Add(parameter)

                End If
            Next

            ' Both lists end with ", " after the loop, and removing two characters gives, for
            ' example, "A, B" and "@A, @B" in matching order.
            If (sqlColumns.ToString().EndsWith(", ")) Then
                sqlColumns.Remove(sqlColumns.Length - 2, 2)
            End If
            If (sqlValues.ToString().EndsWith(", ")) Then
                sqlValues.Remove(sqlValues.Length - 2, 2)
            End If

            sql = New Text.StringBuilder()

            sql.Append(String.Format("INSERT INTO {0} ", "mtEmploymentCondition"))
            sql.Append(String.Format("({0}) VALUES ({1}) ", sqlColumns.ToString(), sqlValues.ToString()))

            ' The integer returned by Execute is handed straight back to the caller.
            returnValue = m_dbBase.Execute(sql.ToString(), parameterCollection)

            Return returnValue

        Catch ex As Exception
            Throw

        Finally
            dc = Nothing
            parameter = Nothing
            parameterCollection = Nothing

            sqlColumns = Nothing
            sqlValues = Nothing
            sql = Nothing
        End Try

    End Function

#End Region


#Region " Update "

    ''' <summary>
    ''' update method
    ''' </summary>
    ''' <param name="row">update row</param>
    Public Function Update(ByVal row As DataRow) As Integer

        Dim dc As DataColumn = Nothing
        Dim parameter As DbParameter = Nothing
        Dim returnValue As Integer
        Dim i As Integer
        Dim parameterCollection As DbParameterCollection
        Dim sqlWhere As Text.StringBuilder
        Dim keyColumns As ArrayList

        Try

            sqlWhere = New Text.StringBuilder()
            parameterCollection = New DbParameterCollection()
            ' The key list comes from the table definition, not from the row, so the WHERE clause
            ' always names every defined key no matter which columns the row's table has.
            keyColumns = New ArrayList(mtEmploymentCondition.GetKeyColumnNameArray())

            sqlWhere.Append(String.Format("UPDATE {0} SET ", "mtEmploymentCondition"))

            ' A column goes into SET only if the definition lists it, it is not a primary key and
            ' its value in the row is not DBNull; null values are left out, so this method never
            ' sets a column to NULL.
            For Each dc In row.Table.Columns
                If (Me.IsContains(dc.ColumnName)) Then

                    If Not (Me.IsPrimaryKey(dc.ColumnName)) Then

                        If Not (row.IsNull(dc.ColumnName)) Then
                            sqlWhere.Append(String.Format("{0} = @{0}, ", dc.ColumnName))

                            parameter = New DbParameter()
                            parameter.ParameterName = String.Format("@{0}", dc.ColumnName)
                            parameter.value = row(dc.ColumnName, DataRowVersion.Current)

                            parameterCollection.Add(parameter)
                        End If

                    End If

                End If
            Next

            ' If no column qualified, the text is still "UPDATE mtEmploymentCondition SET ", and
            ' the method returns 0 without calling the database.
            If (sqlWhere.ToString().EndsWith(" SET ")) Then
                Return returnValue
            End If

            ' Trims the final ", " so that a two-column row gives "SET A = @A, B = @B" before the
            ' WHERE clause is appended.
            If (sqlWhere.ToString().EndsWith(", ")) Then
                sqlWhere.Remove(sqlWhere.Length - 2, 2)
            End If

            For i = 0 To keyColumns.Count - 1
                If (i = 0) Then
                    ' Key parameters carry a "Key" prefix so their names stay apart from the
                    ' SET parameters. Here the keys come from the table definition, so the row
                    ' must contain every key column or the DataRow indexer throws.
                    sqlWhere.Append(String.Format(" WHERE {0} = @Key{0} ", keyColumns(i)))
                Else
                    ' Each later key is joined with AND; a two-key definition gives " WHERE K1 =
                    ' @KeyK1 AND K2 = @KeyK2 ".
                    sqlWhere.Append(String.Format("AND {0} = @Key{0} ", keyColumns(i)))
                End If

                parameter = New DbParameter()
                parameter.ParameterName = String.Format("@Key{0}", keyColumns(i))
                ' Key values are read at whatever row version TableDataAccess.KeyVersion returns,
                ' whereas the SET values above always use the Current version.
                parameter.value = row(keyColumns(i).ToString(), TableDataAccess.KeyVersion(row))
                parameterCollection.Add(parameter)
            Next

            ' One command carries both the SET parameters and the @Key parameters, and its integer
            ' result is returned to the caller.
            returnValue = m_dbBase.Execute(sqlWhere.ToString(), parameterCollection)

            Return returnValue

        Catch ex As Exception
            Throw

        Finally
            dc = Nothing
            parameter = Nothing
            parameterCollection = Nothing
            sqlWhere = Nothing
            keyColumns = Nothing
        End Try

    End Function

#End Region


#Region " Delete "

    ''' <summary>
    ''' deleting a record to the table
    ''' </summary>
    ''' <param name="row">deleting row</param>
    Public Function Delete(ByVal row As DataRow) As Integer

        Dim parameter As DbParameter = Nothing
        Dim parameterCollection As DbParameterCollection
        Dim sqlWhere As Text.StringBuilder
        Dim keyColumns As String()
        Dim i As Integer
        Dim returnValue As Integer


        Try

            sqlWhere = New Text.StringBuilder()
            parameterCollection = New DbParameterCollection()
            sqlWhere.Append(String.Format("DELETE FROM {0} ", "mtEmploymentCondition"))

            ' As in Update, the key list comes from the table definition. The row must
            ' contain every key column; a missing one makes the DataRow indexer throw.
            keyColumns = mtEmploymentCondition.GetKeyColumnNameArray()

            ' Builds the WHERE clause in the order GetKeyColumnNameArray returns the keys, the
            ' first key preceded by WHERE and every later one by AND.
            For i = 0 To keyColumns.Length - 1
                If (i = 0) Then
                    sqlWhere.Append(String.Format(" WHERE {0} = @Key{0} ", keyColumns(i)))
                Else
                    sqlWhere.Append(String.Format("AND {0} = @Key{0} ", keyColumns(i)))
                End If

                parameter = New DbParameter()
                parameter.ParameterName = String.Format("@Key{0}", keyColumns(i))
                ' Unlike Update, key values are read at the Current version, so a row that is
                ' already in the Deleted state makes this indexer throw.
                parameter.value = row(keyColumns(i).ToString(), DataRowVersion.Current)
                parameterCollection.Add(parameter)
            Next

            returnValue = m_dbBase.Execute(sqlWhere.ToString(), parameterCollection)

            Return returnValue

        Catch ex As Exception
            Throw

        Finally
            parameterCollection = Nothing
            parameter = Nothing
            sqlWhere = Nothing
            keyColumns = Nothing
        End Try

    End Function

#End Region


#Region " Common Logic "

    ''' <summary>
    ''' get table schema 
    ''' </summary>
    Public Function GetTableSchema() As DataTable
        ' The schema lookup is handed entirely to DbBase, with the fixed table name.
        Return (m_dbBase.GetTableSchema("mtEmploymentCondition"))
    End Function

    ''' <summary>
    ''' if the columnName is primarykey,return true.
    ''' </summary>
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean

        Dim keys As String() = Nothing

        Try
            keys = mtEmploymentCondition.GetKeyColumnNameArray()

            ' Array.IndexOf returns -1 when the name is absent, so any index of 0 or above means
            ' it is a key; strings are compared exactly and case-sensitively.
            Return (-1 < Array.IndexOf(keys, columnName))

        Catch ex As Exception
            Throw

        Finally
            keys = Nothing
        End Try

    End Function

    ''' <summary>
    ''' if the column is contains, return true.
    ''' </summary>
    Public Function IsContains(ByVal columnName As String) As Boolean

        Dim cols As String() = Nothing

        Try
            cols = mtEmploymentCondition.GetColumnNameArray()
            ' Uses the same IndexOf test against the full column list; a name differing only in
            ' letter case counts as absent.
            Return (-1 < Array.IndexOf(cols, columnName))

        Catch ex As Exception
            Throw
        Finally
            cols = Nothing
        End Try

    End Function

#End Region


#Region " For IDisposable "

    ''' <summary>
    ''' Clean up any resources being used
    ''' </summary>
    Public Sub Dispose()
        Try
            ' An exception from disposing the shared DbBase is swallowed, so this method never
            ' throws, even when m_dbBase is Nothing.
            If (Not (m_dbBase Is Nothing)) Then m_dbBase.Dispose()
        Catch ex As Exception
        End Try
    End Sub

#End Region


#Region " Extension Methods(Select) "

    ''' <summary>
    ''' 雇用条件レコードを取得する
    ''' </summary>
    ''' <param name="employmentConditionID">雇用条件ID</param>
    ''' <returns>雇用条件レコード DataRow</returns>
    Public Function SelectInfo(ByVal employmentConditionID As Decimal) As DataRow

        Dim dt As DataTable = Nothing
        Dim sql As Text.StringBuilder
        Dim prm As DbParameter
        Dim prmCol As DbParameterCollection

        Try
            sql = New Text.StringBuilder()

            ' SQL(SELECT)
            sql.Append(String.Format("SELECT * FROM {0} ", "mtEmploymentCondition"))
            ' Filters on EmploymentConditionID alone, and the value is bound through the
            ' @EmploymentConditionID parameter instead of being written into the SQL text.
            sql.Append(String.Format("WHERE {0} = @{0}", "EmploymentConditionID"))

            ' パラメータ(EmploymentConditionID)
            prm = New DbParameter()
            prm.ParameterName = String.Format("@{0}", "EmploymentConditionID")
            prm.value = employmentConditionID
            prmCol = New DbParameterCollection()
            prmCol.Add(prm)

            ' The query text, the arguments 0 and 1 and the parameter collection go to GetDataSet,
            ' and the result table is then fetched by name.
            dt = m_dbBase.GetDataSet(sql.ToString(), 0, 1, prmCol).Tables("mtEmploymentCondition")

            ' 取得レコードチェック
            If (0 < dt.Rows.Count) Then
                ' Only the first row is returned; when nothing matches, Nothing is returned, so
                ' callers must check for it.
                Return (dt.Rows(0))
            End If

            Return (Nothing)

        Catch ex As Exception
            Throw
        Finally
            ' リソースの解放
            If (Not (dt Is Nothing)) Then
                dt.Dispose()
                dt = Nothing
            End If
            prmCol = Nothing
            prm = Nothing
            sql = Nothing
        End Try

    End Function

#End Region

End Class
