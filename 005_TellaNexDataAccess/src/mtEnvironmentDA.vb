' Reads and writes the mtEnvironment table through the DbBase passed to the constructor, which all
' methods share and Dispose releases. The column and key lists from
' mtEnvironment.GetColumnNameArray and GetKeyColumnNameArray control what the generated SQL may
' name. IsContains filters Select(columns), Insert and the SET part of Update, and IsPrimaryKey
' separates key columns from data columns. Values travel as @-named DbParameter objects, and keys
' use @Key-prefixed names. Delete takes its keys from the definition, while Update takes them from
' the row's own table and throws if the row lacks any. SelectInfo fetches three columns of one
' environment record by EnvironmentID.
Option Strict On
Option Explicit On

Imports Smart.Common.DbManipulate
Imports TellaNex.Define.DataBaseDefine


''' <summary>
''' Environment DataAccess
''' </summary>
Public Class mtEnvironmentDA


#Region " Member Values "


    ''' <summary> ClassFullName </summary>
    Public Const ClassFullName As String = "TellaNex.DataAccess.mtEnvironmentDA"

#End Region


#Region " Class members for object "

    ''' <summary>DbBase</summary>
    Private m_dbBase As DbBase


    ''' <summary>
    ''' constructor 
    ''' </summary>
    Public Sub New(ByVal dbBase As DbBase)
        ' Kept for every later query; Dispose disposes this same object, so the caller gives up
        ' its use once this instance is disposed.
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
            sql.Append(String.Format("SELECT * FROM {0}", "mtEnvironment"))

            ' The table is looked up in the DataSet by name; if no table has that name, the
            ' indexer yields Nothing, and that is what is returned.
            dt = m_dbBase.GetDataSet(sql.ToString()).Tables("mtEnvironment")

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

            For Each item In columns
                ' Unknown names are skipped without error, so only columns listed in the table
                ' definition can reach the SQL text.
                If (Me.IsContains(item)) Then
                    sql.Append(String.Format("{0}, ", item))
                End If
            Next

            ' Removes just the comma of the trailing ", ", which keeps the separating space:
            ' "SELECT A, B, " becomes "SELECT A, B " before "FROM mtEnvironment" is appended.
            If (sql.ToString().EndsWith(", ")) Then
                sql.Remove(sql.Length - 2, 1)
            End If
            sql.Append(String.Format("FROM {0}", "mtEnvironment"))

            dt = m_dbBase.GetDataSet(sql.ToString()).Tables("mtEnvironment")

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

            ' Inserts every column of the row's table that the definition lists, including keys
            ' and DBNull values; any other columns are ignored.
            For Each dc In row.Table.Columns
                If (Me.IsContains(dc.ColumnName)) Then
                    sqlColumns.Append(String.Format("{0}, ", dc.ColumnName))
                    sqlValues.Append(String.Format("@{0}, ", dc.ColumnName))

                    parameter = New DbParameter()
                    parameter.ParameterName = String.Format("@{0}", dc.ColumnName)
                    ' The Current version is read, so a row in the Deleted state makes this
                    ' indexer throw.
                    parameter.value = row(dc.ColumnName, DataRowVersion.Current)

                    parameterCollection.Add(parameter)

                End If
            Next

            ' Trimming two characters from each list turns "A, B, " into "A, B" and "@A, @B, "
            ' into "@A, @B", which keeps columns and parameters in the same order.
            If (sqlColumns.ToString().EndsWith(", ")) Then
                sqlColumns.Remove(sqlColumns.Length - 2, 2)
            End If
            If (sqlValues.ToString().EndsWith(", ")) Then
                sqlValues.Remove(sqlValues.Length - 2, 2)
            End If

            sql = New Text.StringBuilder()

            sql.Append(String.Format("INSERT INTO {0} ", "mtEnvironment"))
            sql.Append(String.Format("({0}) VALUES ({1}) ", sqlColumns.ToString(), sqlValues.ToString()))

            ' The integer from Execute is returned unchanged.
            returnValue = m_dbBase.Execute(sql.ToString(), parameterCollection)

            Return returnValue

        Catch ex As Exception
            Throw

        Finally
            parameter = Nothing
            parameterCollection = Nothing

            dc = Nothing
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
            ' Starts empty and is filled from the row's own columns during the loop, unlike in
            ' Delete, where the keys come straight from the definition.
            keyColumns = New ArrayList()

            sqlWhere.Append(String.Format("UPDATE {0} SET ", "mtEnvironment"))

            ' A single pass sorts each known column: non-key columns with a value go into SET, and
            ' key columns are collected for the WHERE clause.
            For Each dc In row.Table.Columns
                If (Me.IsContains(dc.ColumnName)) Then

                    If Not (Me.IsPrimaryKey(dc.ColumnName)) Then

                        ' DBNull values are skipped, so Update never writes NULL to a column;
                        ' columns that are null in the row keep their stored value.
                        If Not (row.IsNull(dc.ColumnName)) Then
                            sqlWhere.Append(String.Format("{0} = @{0}, ", dc.ColumnName))

                            parameter = New DbParameter()
                            parameter.ParameterName = String.Format("@{0}", dc.ColumnName)
                            parameter.value = row(dc.ColumnName, DataRowVersion.Current)

                            parameterCollection.Add(parameter)
                        End If

                    Else
                        ' Keys are collected whether or not their value is null, in the row
                        ' table's column order, and that order becomes the order of the WHERE
                        ' conditions.
                        keyColumns.Add(dc.ColumnName)
                    End If

                End If
            Next

            ' With no qualifying SET column, the method returns 0 without calling the database,
            ' and the key check below is not run.
            If (sqlWhere.ToString().EndsWith(" SET ")) Then
                Return returnValue
            End If

            ' Trims the final ", " so that, for example, "SET A = @A, B = @B" is followed directly
            ' by the WHERE clause.
            If (sqlWhere.ToString().EndsWith(", ")) Then
                sqlWhere.Remove(sqlWhere.Length - 2, 2)
            End If

            ' Compares the number of key columns found in the row's table with the number defined;
            ' for example, a two-key definition with only one key present throws ArgumentException
            ' before any SQL runs.
            If (keyColumns.Count < mtEnvironment.GetKeyColumnNameArray().Length) Then
                Throw New System.ArgumentException("row must contain every primary key column.", "row")
            End If

            For i = 0 To keyColumns.Count - 1
                If (i = 0) Then
                    ' The "Key" prefix keeps key parameter names distinct from SET parameter
                    ' names. Keys are taken from the row's table, which must hold every key
                    ' column.
                    sqlWhere.Append(String.Format(" WHERE {0} = @Key{0} ", keyColumns(i)))
                Else
                    sqlWhere.Append(String.Format("AND {0} = @Key{0} ", keyColumns(i)))
                End If

                parameter = New DbParameter()
                parameter.ParameterName = String.Format("@Key{0}", keyColumns(i))
                ' Key values are read at the version that TableDataAccess.KeyVersion returns for
                ' this row, not at the fixed Current version used for the SET values.
                parameter.value = row(keyColumns(i).ToString(), TableDataAccess.KeyVersion(row))
                parameterCollection.Add(parameter)
            Next

            ' The SET and @Key parameters travel together in one collection, and the integer
            ' result of Execute is returned.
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
            sqlWhere.Append(String.Format("DELETE FROM {0} ", "mtEnvironment"))

            keyColumns = mtEnvironment.GetKeyColumnNameArray()

            ' The WHERE conditions follow the definition's key order, the first preceded by WHERE
            ' and every later one by AND.
            For i = 0 To keyColumns.Length - 1
                If (i = 0) Then
                    sqlWhere.Append(String.Format(" WHERE {0} = @Key{0} ", keyColumns(i)))
                Else
                    sqlWhere.Append(String.Format("AND {0} = @Key{0} ", keyColumns(i)))
                End If

                parameter = New DbParameter()
                parameter.ParameterName = String.Format("@Key{0}", keyColumns(i))
                ' Reads key values at the Current version, so the row must not already be in the
                ' Deleted state, and its table must contain every defined key column.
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
        ' Delegates entirely to DbBase, using the fixed table name.
        Return (m_dbBase.GetTableSchema("mtEnvironment"))
    End Function

    ''' <summary>
    ''' if the columnName is primarykey,return true.
    ''' </summary>
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean

        Dim keys As String() = Nothing

        Try
            keys = mtEnvironment.GetKeyColumnNameArray()

            ' A key match is an exact, case-sensitive string comparison, and an index of -1 means
            ' the name is not a key.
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
            cols = mtEnvironment.GetColumnNameArray()
            ' Uses the same IndexOf test against the full column list of the definition.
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
            ' Any exception from disposing the shared DbBase is swallowed, so Dispose never
            ' throws.
            If (Not (m_dbBase Is Nothing)) Then m_dbBase.Dispose()
        Catch ex As Exception
        End Try
    End Sub

#End Region


#Region " Extension Methods(Select) "

    ''' <summary>
    ''' 環境マスタのレコードを取得する
    ''' </summary>
    ''' <returns>環境レコードを格納したDataRow</returns>
    Public Function SelectInfo(ByVal environmentID As Decimal) As DataRow

        Dim sql As Text.StringBuilder
        Dim prm As DbParameter
        Dim prmCol As DbParameterCollection

        Dim ds As DataSet = Nothing
        Dim env As DataRow = Nothing
        Dim returnValue As DataRow

        Try
            sql = New Text.StringBuilder()

            '---------------------------------------------------------------
            ' SQL(SELECT)
            '---------------------------------------------------------------
            sql.Append(String.Format("SELECT TOP 1 {0}, {1}, {2} ",
                                        "EnvironmentID",
                                        "EnvironmentItem",
                                        "EnvironmentSet"))
            ' Only EnvironmentID, EnvironmentItem and EnvironmentSet are selected, so the returned
            ' row carries just these three columns.
            sql.Append(String.Format("FROM {0} ", "mtEnvironment"))
            ' The ID is bound as @EnvironmentID instead of being written into the SQL text.
            sql.Append(String.Format("WHERE {0} = @{0}", "EnvironmentID"))

            '---------------------------------------------------------------
            ' パラメータ(EnvironmentID)
            '---------------------------------------------------------------
            prm = New DbParameter()
            prm.ParameterName = String.Format("@{0}", "EnvironmentID")
            prm.value = environmentID
            prmCol = New DbParameterCollection()
            prmCol.Add(prm)

            ' The parameterised query goes to GetDataSet with the arguments 0 and 1; the first
            ' table is read by index, not by name.
            ds = m_dbBase.GetDataSet(sql.ToString(), 0, 1, prmCol)

            ' The row is taken only when the DataSet has tables and the first one has at least one
            ' row; otherwise env stays Nothing.
            If ((Not (ds.Tables) Is Nothing AndAlso 0 < ds.Tables(0).Rows.Count)) Then
                env = ds.Tables(0).Rows(0)
            End If

            ' Returns the first matching row, or Nothing when no record has the given ID.
            returnValue = env

            Return returnValue

        Catch ex As Exception
            Throw
        Finally
            If Not (ds Is Nothing) Then
                ds.Dispose()
            End If
            ds = Nothing
            env = Nothing
            prmCol = Nothing
            prm = Nothing
            sql = Nothing
        End Try

    End Function

#End Region

End Class
