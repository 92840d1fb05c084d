Option Explicit On
Option Strict On

Imports Smart.Common.DbManipulate
Imports TellaNex.Define.DataBaseDefine
Imports System.Text

''' <summary>
''' mtEmploymentClass Data Access Object.
''' </summary>
Public Class mtEmploymentClassDA

    ''' <summary>
    ''' Class Full Name.
    ''' </summary>
    Public Const ClassFullName As String = "TellaNex.DataAccess.mtEmploymentClassDA"

    ''' <summary>
    ''' DbBase Instance.
    ''' </summary>
    Private m_dbBase As DbBase

    ''' <summary>
    ''' Constractor.
    ''' </summary>
    ''' <param name="dbBase">Instance of DbBase.</param>
    Public Sub New(ByVal dbBase As DbBase)

        ' Dispose disposes this same instance, so the object passed here should not be
        ' disposed or reused elsewhere once this class is done with it.
        m_dbBase = dbBase

    End Sub

    ''' <summary>
    ''' Select DataTable from mtEmploymentClass.
    ''' </summary>
    ''' <returns>Instance of DataTable.</returns>
    Public Function [Select]() As DataTable

        Dim dt As DataTable = Nothing
        Dim sql As StringBuilder = Nothing

        Try

            sql = New StringBuilder
            sql.Append(String.Format("SELECT * FROM {0}", "mtEmploymentClass"))

            ' DataSet.Tables returns Nothing when no table of this name is present, so the
            ' result depends on GetDataSet naming its table "mtEmploymentClass".
            dt = m_dbBase.GetDataSet(sql.ToString).Tables("mtEmploymentClass")
            Return dt

        Catch ex As System.Exception

            Throw

        Finally

            If dt IsNot Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
            sql = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Select DataTable from mtEmploymentClass.
    ''' </summary>
    ''' <returns>Instance of DataTable.</returns>
    Public Function [Select](ByVal columns As String()) As DataTable

        Dim dt As DataTable = Nothing
        Dim sql As StringBuilder = Nothing

        Try

            sql = New StringBuilder("SELECT ")
            For Each column As String In columns
                ' Names not listed for the table are dropped silently, so only known column
                ' names reach the SQL text. The match is case-sensitive, so
                ' "employmentclassid" does not match "EmploymentClassID".
                If Me.IsContains(column) Then
                    sql.Append(String.Format("{0}, ", column))
                End If
            Next
            ' Only the comma is removed and the trailing space is kept to separate the list
            ' from FROM. For example, "SELECT A, B, " becomes "SELECT A, B " and then "SELECT
            ' A, B FROM mtEmploymentClass".
            If sql.ToString.EndsWith(", ") Then
                sql.Remove(sql.Length - 2, 1)
            End If
            sql.Append(String.Format("FROM {0}", "mtEmploymentClass"))

            dt = m_dbBase.GetDataSet(sql.ToString).Tables("mtEmploymentClass")
            Return dt

        Catch ex As System.Exception

            Throw

        Finally

            If dt IsNot Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
            sql = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Insert a record to mtEmploymentClass.
    ''' </summary>
    ''' <param name="row">DataRow (must have mtEmploymentClass Schema)</param>
    ''' <returns>The number of affected records.</returns>
    Public Function Insert(ByVal row As DataRow) As Integer

        Dim dc As DataColumn = Nothing
        Dim sql As StringBuilder = Nothing, sql1 As StringBuilder = Nothing
        Dim insSQL As StringBuilder = Nothing
        Dim prm As DbParameter = Nothing
        Dim prmc As DbParameterCollection = Nothing

        Try

            sql = New StringBuilder()
            sql1 = New StringBuilder()

            prmc = New DbParameterCollection

            For Each dc In row.Table.Columns
                ' Columns of the row's table that are not part of mtEmploymentClass are
                ' skipped. All others, key columns included, are inserted.
                If Me.IsContains(dc.ColumnName) Then
                    sql.Append(String.Format("{0}, ", dc.ColumnName))
                    sql1.Append(String.Format("@{0}, ", dc.ColumnName))

                    prm = New DbParameter
                    prm.ParameterName = String.Format("@{0}", dc.ColumnName)
                    ' The current value is sent as it is, so a DBNull value inserts NULL.
                    ' Values travel only as parameters and never in the SQL text.
                    prm.value = row(dc.ColumnName, DataRowVersion.Current)
                    prmc.Add(prm)
                End If
            Next
            ' Both lists drop their last ", ", so "A, B, " and "@A, @B, " become "A, B" and
            ' "@A, @B".
            If sql.ToString.EndsWith(", ") Then
                sql.Remove(sql.Length - 2, 2)
            End If
            If sql1.ToString.EndsWith(", ") Then
                sql1.Remove(sql1.Length - 2, 2)
            End If

            insSQL = New StringBuilder
            insSQL.Append(String.Format("INSERT INTO {0} ", "mtEmploymentClass"))
            ' The column list and the placeholder list are built in the same loop, so their
            ' order always matches.
            insSQL.Append(String.Format("({0}) VALUES ({1}) ", sql.ToString, sql1.ToString))

            Return m_dbBase.Execute(insSQL.ToString, prmc)

        Catch ex As System.Exception

            Throw

        Finally

            dc = Nothing
            prm = Nothing
            prmc = Nothing
            sql = Nothing
            sql1 = Nothing
            insSQL = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Update a record on mtEmploymentClass.
    ''' </summary>
    ''' <param name="row">DataRow (must have mtEmploymentClass Schema)</param>
    ''' <returns>The number of affected records.</returns>
    Public Function Update(ByVal row As DataRow) As Integer

        Dim dc As DataColumn = Nothing
        Dim prm As DbParameter = Nothing
        Dim prmc As DbParameterCollection = Nothing
        Dim sql As StringBuilder = Nothing
        Dim keys As ArrayList = Nothing

        Try

            sql = New StringBuilder()
            prmc = New DbParameterCollection
            keys = New ArrayList(mtEmploymentClass.GetKeyColumnNameArray)

            sql.Append(String.Format("UPDATE {0} SET ", "mtEmploymentClass"))

            ' The WHERE clause below takes its key columns from the table definition, so the
            ' row must contain every key column or the indexer throws.
            For Each dc In row.Table.Columns
                If Me.IsContains(dc.ColumnName) Then
                    If Not Me.IsPrimaryKey(dc.ColumnName) Then
                        ' A null value is left out of SET, so that column keeps its stored
                        ' value instead of being set to NULL.
                        If Not row.IsNull(dc.ColumnName) Then
                            sql.Append(String.Format("{0} = @{0}, ", dc.ColumnName))
                            prm = New DbParameter
                            prm.ParameterName = String.Format("@{0}", dc.ColumnName)
                            prm.value = row(dc.ColumnName, DataRowVersion.Current)
                            prmc.Add(prm)
                        End If
                    End If
                End If
            Next
            If sql.ToString.EndsWith(" SET ") Then
                Return 0
            End If
            ' Removes the final ", " of the SET list before the WHERE clause is appended with
            ' its own leading space.
            If sql.ToString.EndsWith(", ") Then
                sql.Remove(sql.Length - 2, 2)
            End If

            ' /***** Make a WHERE Phrase that has PrimaryKey *****/
            For i As Integer = 0 To keys.Count - 1
                If (i = 0) Then
                    ' The "@Key" prefix keeps key parameter names apart from the SET parameter
                    ' names. For example, a key column K gives "WHERE K = @KeyK".
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", keys(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", keys(i)))
                End If

                prm = New DbParameter
                ' Key parameters are added after all SET parameters, in the order their
                ' placeholders appear in the text.
                prm.ParameterName = String.Format("@Key{0}", keys.Item(i))
                prm.value = row(keys.Item(i).ToString, TableDataAccess.KeyVersion(row))
                prmc.Add(prm)
            Next

            Return m_dbBase.Execute(sql.ToString, prmc)

        Catch ex As System.Exception

            Throw

        Finally

            dc = Nothing
            prm = Nothing
            prmc = Nothing
            sql = Nothing
            keys = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Delete a record on mtEmploymentClass.
    ''' </summary>
    ''' <param name="row">DataRow (must have mtEmploymentClass Schema)</param>
    ''' <returns>The number of affected records.</returns>
    Public Function Delete(ByVal row As DataRow) As Integer

        Dim keyColumns() As String = Nothing
        Dim prm As DbParameter = Nothing
        Dim prmc As DbParameterCollection = Nothing
        Dim sql As StringBuilder = Nothing

        Try

            sql = New StringBuilder()
            prmc = New DbParameterCollection

            sql.Append(String.Format("DELETE FROM {0} ", "mtEmploymentClass"))

            ' As in Update, the key list comes from the table definition, so the row must
            ' contain every key column or the indexer throws.
            keyColumns = mtEmploymentClass.GetKeyColumnNameArray()
            ' /***** Make a WHERE Phrase that has PrimaryKey *****/
            For i As Integer = 0 To keyColumns.Length - 1
                If (i = 0) Then
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", keyColumns(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", keyColumns(i)))
                End If

                prm = New DbParameter
                prm.ParameterName = String.Format("@Key{0}", keyColumns(i))
                ' DataRowVersion.Current cannot be read from a row already marked Deleted, so
                ' the row passed here must not have been deleted yet.
                prm.value = row(keyColumns(i).ToString, DataRowVersion.Current)
                prmc.Add(prm)
            Next

            Return m_dbBase.Execute(sql.ToString, prmc)

        Catch ex As System.Exception

            Throw

        Finally

            prm = Nothing
            prmc = Nothing
            keyColumns = Nothing
            sql = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Create mtEmploymentClass's Schema of DataTable instance.
    ''' </summary>
    ''' <returns>mtEmploymentClass's Schema of DataTable instance.</returns>
    Public Function GetTableSchema() As DataTable
        Return m_dbBase.GetTableSchema("mtEmploymentClass")
    End Function

    ''' <summary>
    ''' Whether the specified column is a primary key.
    ''' </summary>
    ''' <param name="columnName">Column name.</param>
    ''' <returns>Whether the specified column is a primary key.</returns>
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean

        Dim keys() As String = Nothing

        Try

            keys = mtEmploymentClass.GetKeyColumnNameArray()
            ' Array.IndexOf uses default string equality, so the comparison is exact and
            ' case-sensitive.
            Return (System.Array.IndexOf(Of String)(keys, columnName) > -1)

        Catch ex As System.Exception

            Throw

        Finally

            keys = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Whether the specified column is included in Table.
    ''' </summary>
    ''' <param name="columnName">Column name.</param>
    ''' <returns>Whether the specified column is included in Table.</returns>
    Public Function IsContains(ByVal columnName As String) As Boolean

        Dim columns() As String = Nothing

        Try

            columns = mtEmploymentClass.GetColumnNameArray()
            ' Any column name not in the definition gives False, including Nothing.
            Return (System.Array.IndexOf(Of String)(columns, columnName) > -1)

        Catch ex As System.Exception

            Throw

        Finally

            columns = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Relece resources.
    ''' </summary>
    Public Sub Dispose()
        Try

            ' Any exception from disposing is discarded, so Dispose never throws.
            If m_dbBase IsNot Nothing Then m_dbBase.Dispose()

        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Select a record from mtEmploymentClass.
    ''' </summary>
    ''' <param name="employmentClassID">EmploymentClassID of the record.</param>
    ''' <returns>Instance of DataRow, or Nothing if no record is found.</returns>
    Public Function SelectInfo(ByVal employmentClassID As Decimal) As DataRow

        Dim dt As DataTable = Nothing
        Dim prm As DbParameter = Nothing
        Dim prmc As DbParameterCollection = Nothing
        Dim sql As StringBuilder = Nothing

        Try

            sql = New StringBuilder
            sql.Append(String.Format("SELECT * FROM {0} ", "mtEmploymentClass"))
            ' The ID goes in as a Decimal parameter rather than as part of the text.
            sql.Append(String.Format("WHERE {0} = @{0}", "EmploymentClassID"))

            prm = New DbParameter
            prm.ParameterName = String.Format("@{0}", "EmploymentClassID")
            prm.value = employmentClassID

            prmc = New DbParameterCollection
            prmc.Add(prm)

            dt = m_dbBase.GetDataSet(sql.ToString, 0, 1, prmc).Tables("mtEmploymentClass")

            ' Only the first row of the result is used, even if more rows match.
            If 0 < dt.Rows.Count() Then
                Return dt.Rows(0)
            End If

            Return Nothing

        Catch ex As System.Exception

            Throw

        Finally

            If dt IsNot Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
            prmc = Nothing
            prm = Nothing
            sql = Nothing

        End Try

    End Function
End Class
