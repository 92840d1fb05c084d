Option Explicit On
Option Strict On

Imports System
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports Smart.Common.DbManipulate
Imports TellaNex.Define
Imports TellaNex.Define.DataBaseDefine

''' <summary>
''' Reads and writes rows of the mtOperator1 table through one shared DbBase. It provides the same
''' generic Select, Insert, Update and Delete, which build SQL from DataRow columns and filter them
''' through mtOperator1.GetColumnNameArray and GetKeyColumnNameArray. On top of these it adds fixed
''' queries on OperatorID: a row count, the highest ID, a name lookup by ID, a login lookup by
''' account ID and password, and single-row fetches of a given, last, previous or next record. Those
''' fetches add a RowState column holding the text Unchanged. DeleteInfo turns a bare OperatorID
''' into a DataRow built from the schema so that it can reuse Delete.
''' </summary>
Public Class mtOperator1DA

#Region "  定数定義  "

    Public Const ClassFullName As String = "TellaNex.DataAccess.mtOperator1DA"

#End Region

    ''' <summary>
    ''' Every method in this class uses this instance, and Dispose disposes it. After Dispose, the
    ''' instance that was passed in must not be used by its other holders.
    ''' </summary>
    Private m_dbBase As DbBase

#Region "  Constructor  "

    Public Sub New(ByVal dbBase As DbBase)
        m_dbBase = dbBase
    End Sub

#End Region

#Region "  SELECT  "

    ''' <summary>
    ''' Operator1マスタのテーブルを全件取得する
    ''' </summary>
    Public Function [Select]() As DataTable

        Dim result As DataTable = Nothing
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder

            sql.Append(String.Format("SELECT * FROM {0}", "mtOperator1"))
            ' The table is looked up by the name mtOperator1, and DataSet.Tables(name) gives
            ' Nothing when no table has that name.
            result = m_dbBase.GetDataSet(sql.ToString()).Tables("mtOperator1")

            Return result
        Catch ex As Exception
            Throw
        Finally
            If Not result Is Nothing Then
                result.Dispose()
                result = Nothing
            End If
            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Operator1マスタのテーブルを指定カラムで全件取得する
    ''' </summary>
    Public Function [Select](ByVal columns() As String) As DataTable

        Dim result As DataTable = Nothing
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder("SELECT ")

            Dim column As String
            ' Requested names not found by IsContains are skipped without an error, so only listed
            ' column names are written into the SQL text.
            For Each column In columns
                If (Me.IsContains(column) = True) Then
                    sql.Append(String.Format("{0}, ", column))
                End If
            Next

            ' Only the comma is removed, so the remaining space separates the list from FROM.
            ' Example: {"OperatorID", "Bad"} gives "SELECT OperatorID FROM mtOperator1".
            If (sql.ToString().EndsWith(", ") = True) Then
                sql.Remove(sql.Length - 2, 1)
            End If

            sql.Append(String.Format("FROM {0}", "mtOperator1"))
            result = m_dbBase.GetDataSet(sql.ToString()).Tables("mtOperator1")

            Return result
        Catch ex As Exception
            Throw
        Finally
            If Not result Is Nothing Then
                result.Dispose()
                result = Nothing
            End If
            sql = Nothing
        End Try

    End Function

#End Region

#Region "  INSERT  "

    ''' <summary>
    ''' Inserts the Current value of each row column that mtOperator1 lists. Other DataTable columns
    ''' are skipped, and DBNull values are passed as they are. The return value is whatever Execute
    ''' gives for the statement.
    ''' </summary>
    Public Function Insert(ByVal row As DataRow) As Integer

        Dim result As Integer
        Dim column As DataColumn = Nothing
        Dim sqlColumn As StringBuilder = Nothing
        Dim sqlValue As StringBuilder = Nothing
        Dim sql As StringBuilder = Nothing
        Dim dbParameter As DbParameter = Nothing
        Dim dbParameterCollection As DbParameterCollection = Nothing

        Try
            sqlColumn = New StringBuilder
            sqlValue = New StringBuilder
            dbParameterCollection = New DbParameterCollection


            ' Names, placeholders and parameters are appended in one pass, which keeps the VALUES
            ' list in the same order as the column list.
            For Each column In row.Table.Columns
                If (Me.IsContains(column.ColumnName) = True) Then
                    sqlColumn.Append(String.Format("{0}, ", column.ColumnName))
                    sqlValue.Append(String.Format("@{0}, ", column.ColumnName))

                    dbParameter = New DbParameter
                    dbParameter.ParameterName = String.Format("@{0}", column.ColumnName)
                    dbParameter.Value = row.Item(column.ColumnName, DataRowVersion.Current)
                    dbParameterCollection.Add(dbParameter)
                End If
            Next

            ' Both characters of the final ", " are cut so each list ends just before its ")".
            ' Example: OperatorID and OperatorName give "(OperatorID, OperatorName) VALUES
            ' (@OperatorID, @OperatorName)".
            If (sqlColumn.ToString().EndsWith(", ") = True) Then
                sqlColumn.Remove(sqlColumn.Length - 2, 2)
            End If
            If (sqlValue.ToString().EndsWith(", ") = True) Then
                sqlValue.Remove(sqlValue.Length - 2, 2)
            End If

            sql = New StringBuilder
            sql.Append(String.Format("INSERT INTO {0} ", "mtOperator1"))
            sql.Append(String.Format("({0}) VALUES ({1}) ", sqlColumn.ToString(), sqlValue.ToString()))

            result = m_dbBase.Execute(sql.ToString(), dbParameterCollection)

            Return result

        Catch ex As Exception
            Throw

        Finally
            column = Nothing
            dbParameter = Nothing
            dbParameterCollection = Nothing

            sqlColumn = Nothing
            sqlValue = Nothing

            sql = Nothing

        End Try

    End Function

#End Region

#Region "  UPDATE  "

    ''' <summary>
    ''' UPDATEコマンドを実行する
    ''' </summary>
    ''' <param name="row">対象となるDataRow</param>
    ''' <returns>表示件数</returns>
    ''' <remarks>主キーをキーにUPDATEコマンドを実行します</remarks>
    Public Function Update(ByVal row As DataRow) As Integer

        Dim result As Integer
        Dim column As DataColumn = Nothing
        Dim dbParameter As DbParameter = Nothing
        Dim dbParameterCollection As DbParameterCollection
        Dim sql As StringBuilder
        Dim al As ArrayList
        Dim i As Integer

        Try
            sql = New StringBuilder
            dbParameterCollection = New DbParameterCollection
            al = New ArrayList(mtOperator1.GetKeyColumnNameArray)

            sql.Append(String.Format("UPDATE {0} SET ", "mtOperator1"))

            ' A column enters SET only if mtOperator1 lists it, it is not a key, and it is not
            ' null in the row. A null field therefore keeps its stored value.
            For Each column In row.Table.Columns
                If (Me.IsContains(column.ColumnName) = True) Then
                    If (Not Me.IsPrimaryKey(column.ColumnName)) Then
                        If (row.IsNull(column.ColumnName) = False) Then
                            sql.Append(String.Format("{0} = @{0}, ", column.ColumnName))

                            dbParameter = New DbParameter
                            dbParameter.ParameterName = String.Format("@{0}", column.ColumnName)
                            dbParameter.Value = row.Item(column.ColumnName, DataRowVersion.Current)
                            dbParameterCollection.Add(dbParameter)
                        End If
                    End If
                End If
            Next

            ' If no column qualified, the SQL stops at " SET ". The method returns 0 without
            ' running anything.
            If (sql.ToString().EndsWith(" SET ") = True) Then
                Return result
            End If

            If (sql.ToString().EndsWith(", ") = True) Then
                sql.Remove(sql.Length - 2, 2)
            End If

            ' The WHERE clause has one term per key column, and the first term starts with WHERE.
            ' The @Key prefix keeps key parameters apart from the SET parameters. Example: key
            ' OperatorID with OperatorName set gives "UPDATE mtOperator1 SET OperatorName =
            ' @OperatorName WHERE OperatorID = @KeyOperatorID ".
            For i = 0 To al.Count - 1
                If (i = 0) Then
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", al(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", al(i)))
                End If

                dbParameter = New DbParameter
                dbParameter.ParameterName = String.Format("@Key{0}", al(i))
                ' TableDataAccess.KeyVersion chooses which version of the row supplies the key.
                ' SET values always come from Current.
                dbParameter.Value = row.Item(al(i).ToString(), TableDataAccess.KeyVersion(row))
                dbParameterCollection.Add(dbParameter)
            Next

            result = m_dbBase.Execute(sql.ToString(), dbParameterCollection)

            Return result
        Catch ex As Exception
            Throw

        Finally
            column = Nothing
            dbParameter = Nothing
            dbParameterCollection = Nothing

            sql = Nothing

            al = Nothing
        End Try

    End Function

#End Region

#Region "  DELETE  "

    ''' <summary>
    ''' DELETEコマンドを実行する
    ''' </summary>
    ''' <param name="row">対象となるDataRow</param>
    ''' <returns>表示件数</returns>
    ''' <remarks>主キーをキーにDELETEコマンドを実行します</remarks>
    Public Function Delete(ByVal row As DataRow) As Integer

        Dim result As Integer
        Dim dbParameter As DbParameter = Nothing
        Dim dbParameterCollection As DbParameterCollection
        Dim sql As StringBuilder
        Dim i As Integer
        Dim primaryKeys() As String

        Try
            sql = New StringBuilder
            dbParameterCollection = New DbParameterCollection

            sql.Append(String.Format("DELETE FROM {0} ", "mtOperator1"))

            ' The key list is read once, and its Current values form the WHERE terms. Delete
            ' therefore needs a row that still has a Current version, which a row in the Deleted
            ' state does not have.
            primaryKeys = mtOperator1.GetKeyColumnNameArray()

            For i = 0 To primaryKeys.Length - 1
                If (i = 0) Then
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", primaryKeys(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", primaryKeys(i)))
                End If

                dbParameter = New DbParameter
                dbParameter.ParameterName = String.Format("@Key{0}", primaryKeys(i))
                dbParameter.Value = row.Item(primaryKeys(i).ToString(), DataRowVersion.Current)
                dbParameterCollection.Add(dbParameter)
            Next

            result = m_dbBase.Execute(sql.ToString(), dbParameterCollection)

            Return result

        Catch ex As Exception
            Throw
        Finally
            dbParameter = Nothing

            dbParameterCollection = Nothing

            primaryKeys = Nothing

            sql = Nothing
        End Try

    End Function

#End Region

#Region "  GetTableSchema() メソッド  "

    Public Function GetTableSchema() As DataTable

        Return m_dbBase.GetTableSchema("mtOperator1")

    End Function

#End Region

#Region "  カラム判定メソッド  "

    ''' <summary>
    ''' 指定されたカラム名が主キーか調査する
    ''' </summary>
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean

        Dim primaryKeys() As String = Nothing

        Try
            primaryKeys = mtOperator1.GetKeyColumnNameArray()

            ' The comparison is exact and case-sensitive because Array.IndexOf uses String.Equals.
            ' A name absent from the key list returns False.
            Return -1 < Array.IndexOf(primaryKeys, columnName)

        Catch ex As Exception
            Throw
        Finally
            primaryKeys = Nothing
        End Try

    End Function

    ''' <summary>
    ''' 指定されたカラム名がテーブル内に含まれているか調査する
    ''' </summary>
    Public Function IsContains(ByVal columnName As String) As Boolean

        Dim columns() As String = Nothing

        Try
            columns = mtOperator1.GetColumnNameArray()

            ' A name counts as a column only if it appears exactly in GetColumnNameArray. The list
            ' is fetched again on each call.
            Return -1 < Array.IndexOf(columns, columnName)

        Catch ex As Exception
            Throw
        Finally
            columns = Nothing
        End Try

    End Function

#End Region

#Region "  Disposeメソッド  "

    ''' <summary>
    ''' リソースを解放する
    ''' </summary>
    Public Sub Dispose()

        Try
            ' Exceptions from DbBase.Dispose are caught and dropped. The field is not cleared
            ' afterwards.
            If Not m_dbBase Is Nothing Then
                m_dbBase.Dispose()
            End If
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "  その他  "

#Region "  Count/Max  "

    ''' <summary>
    ''' Operator1マスタのレコード数を取得する
    ''' </summary>
    Public Function SelectRows() As Integer

        Dim result As Integer
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder

            ' COUNT(OperatorID) counts only rows whose OperatorID is not null. CInt converts the
            ' scalar that GetScalar returns to Integer.
            sql.Append(String.Format("SELECT COUNT({0}) ", "OperatorID"))
            sql.Append(String.Format("FROM {0} ", "mtOperator1"))

            result = CInt(m_dbBase.GetScalar(sql.ToString()))

            Return result
        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Operator1マスタのMAX(OperatorID)を取得する
    ''' </summary>
    Public Function SelectMaxID() As Decimal

        Dim result As Object
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder

            sql.Append(String.Format("SELECT MAX({0}) ", "OperatorID"))
            sql.Append(String.Format("FROM {0}", "mtOperator1"))

            result = m_dbBase.GetScalar(sql.ToString())
            ' MAX over an empty table returns one NULL, which arrives as DBNull and is mapped to
            ' 0. Example: IDs 3 and 7 give 7, and no rows give 0.
            If (result.Equals(System.DBNull.Value) = True) Then
                result = Decimal.Zero
            End If

            Return CDec(result)
        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try

    End Function

#End Region

#Region "  ログイン  "

    Public Function SelectOperatorName(ByVal accountID As Decimal) As String

        Dim result As String
        Dim sql As StringBuilder
        Dim dbParameter As DbParameter = Nothing
        Dim dbParameterCollection As DbParameterCollection

        Try
            sql = New StringBuilder

            ' The filter is on OperatorID, and the accountID argument supplies its value.
            sql.Append(String.Format("SELECT TOP 1 {0} ", "OperatorName"))
            sql.Append(String.Format("FROM {0} ", "mtOperator1"))
            sql.Append(String.Format("WHERE {0} = @{0}", "OperatorID"))

            dbParameter = New DbParameter
            dbParameter.ParameterName = String.Format("@{0}", "OperatorID")
            dbParameter.Value = accountID

            dbParameterCollection = New DbParameterCollection
            dbParameterCollection.Add(dbParameter)

            ' Convert.ToString turns both Nothing and DBNull into an empty string, so an ID with
            ' no row yields "" rather than Nothing.
            result = Convert.ToString(m_dbBase.GetScalar(sql.ToString(), dbParameterCollection))

            Return result
        Catch ex As Exception
            Throw
        Finally
            dbParameterCollection = Nothing
            dbParameter = Nothing
            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns OperatorID, OperatorName, AccountID and Authority from the first row whose AccountID
    ''' and AccountPassword both equal the arguments, or Nothing when no row matches. Both values
    ''' are bound as parameters instead of being written into the SQL text.
    ''' </summary>
    Public Function SelectInfo(ByVal accountID As String, ByVal accountPassword As String) As DataRow

        Dim ds As DataSet = Nothing
        Dim row As DataRow = Nothing
        Dim sql As StringBuilder
        Dim dbParameter As DbParameter = Nothing
        Dim dbParameterCollection As DbParameterCollection

        Try
            sql = New StringBuilder

            sql.Append(String.Format("SELECT TOP 1 {0}, {1}, {2}, {3} ", _
                                     "OperatorID", _
                                     "OperatorName", _
                                     "AccountID", _
                                     "Authority"))
            sql.Append(String.Format("FROM {0} ", "mtOperator1"))
            sql.Append(String.Format("WHERE {0} = @{0} ", "AccountID"))
            sql.Append(String.Format("AND {0} = @{0}", "AccountPassword"))

            dbParameter = New DbParameter
            dbParameter.ParameterName = String.Format("@{0}", "AccountID")
            dbParameter.Value = accountID

            dbParameterCollection = New DbParameterCollection
            dbParameterCollection.Add(dbParameter)

            dbParameter = New DbParameter
            dbParameter.ParameterName = String.Format("@{0}", "AccountPassword")
            dbParameter.Value = accountPassword
            dbParameterCollection.Add(dbParameter)

            ds = m_dbBase.GetDataSet(sql.ToString(), 0, 1, dbParameterCollection)

            If Not ds.Tables Is Nothing Then
                ' Only the first table is examined. When it has no rows, row stays Nothing, and
                ' Nothing is returned.
                If (0 < ds.Tables(0).Rows.Count) Then
                    row = ds.Tables(0).Rows(0)
                End If
            End If

            Return row
        Catch ex As Exception
            Throw
        Finally
            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If
            ' Clearing row here does not change the result, because the value is fixed when Return
            ' runs before Finally. The returned DataRow still belongs to its DataTable after
            ' ds.Dispose.
            row = Nothing
            dbParameterCollection = Nothing
            dbParameter = Nothing
            sql = Nothing
        End Try

    End Function

#End Region

#Region "  詳細表示  "

    ''' <summary>
    ''' Fetches the row whose OperatorID equals the argument. TOP 1 limits the result to at most one
    ''' row.
    ''' </summary>
    Public Function SelectInfo(ByVal operatorID As Decimal) As DataTable

        Dim ds As DataSet = Nothing
        Dim row As DataRow = Nothing
        Dim sql As StringBuilder
        Dim dbParameter As DbParameter = Nothing
        Dim dbParameterCollection As DbParameterCollection

        Try
            sql = New StringBuilder

            ' Adds a constant RowState column whose text is DataRowState.Unchanged.ToString(),
            ' that is "Unchanged", quoted into the SQL as a literal. Insert and Update keep a
            ' column only if GetColumnNameArray lists it, so RowState is written back only if that
            ' list includes it.
            sql.Append(String.Format("SELECT TOP 1 {0}.*, '{1}' AS {2} ", _
                                   "mtOperator1", DataRowState.Unchanged.ToString(), "RowState"))
            sql.Append(String.Format("FROM {0} ", "mtOperator1"))
            sql.Append(String.Format("WHERE {0} = @{0} ", "OperatorID"))

            dbParameter = New DbParameter
            dbParameter.ParameterName = String.Format("@{0}", "OperatorID")
            dbParameter.Value = operatorID

            dbParameterCollection = New DbParameterCollection
            dbParameterCollection.Add(dbParameter)

            ds = m_dbBase.GetDataSet(sql.ToString(), 0, 1, dbParameterCollection)

            ' The result is the table named mtOperator1 in the DataSet, or Nothing if GetDataSet
            ' named it differently.
            Return ds.Tables("mtOperator1")
        Catch ex As Exception
            Throw
        Finally
            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If
            sql = Nothing
        End Try

    End Function

#End Region

#Region "  新規データ作成処理  "

    ''' <summary>
    ''' 新規データにカレントレコードを移動する(Operator1マスタの最後のレコード)
    ''' </summary>
    Public Function SelectLastInfo() As DataTable

        Dim ds As DataSet = Nothing
        Dim row As DataRow = Nothing
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder

            ' Descending order with TOP 1 selects the row with the largest OperatorID. Example:
            ' IDs 3, 5 and 9 give 9.
            sql.Append(String.Format("SELECT TOP 1 {0}.*, '{1}' AS {2} ", _
                                     "mtOperator1", DataRowState.Unchanged.ToString(), "RowState"))
            sql.Append(String.Format("FROM {0} ", "mtOperator1"))
            sql.Append(String.Format("ORDER BY {0} DESC", "OperatorID"))

            ds = m_dbBase.GetDataSet(sql.ToString(), 0, 1)

            Return ds.Tables("mtOperator1")
        Catch ex As Exception
            Throw
        Finally
            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If
            sql = Nothing
        End Try

    End Function

#End Region

#Region "  前後ボタン処理  "

    ''' <summary>
    ''' 前のレコードにカレントレコードを移動する(Operator1マスタの一つ前のレコード)
    ''' </summary>
    Public Function SelectPreviousInfo(ByVal operatorID As Decimal) As DataTable

        Dim ds As DataSet = Nothing
        Dim row As DataRow = Nothing
        Dim sql As StringBuilder
        Dim dbParameter As DbParameter = Nothing
        Dim dbParameterCollection As DbParameterCollection

        Try
            sql = New StringBuilder

            sql.Append(String.Format("SELECT TOP 1 {0}.*, '{1}' AS {2} ", _
                                     "mtOperator1", DataRowState.Unchanged.ToString(), "RowState"))
            sql.Append(String.Format("FROM {0} ", "mtOperator1"))
            ' Selects the largest OperatorID below the given one. With IDs 3, 5 and 9, an argument
            ' of 5 gives 3, and 3 gives no row because no smaller ID exists.
            sql.Append(String.Format("WHERE {0} < @{0} ", "OperatorID"))
            sql.Append(String.Format("ORDER BY {0} DESC", "OperatorID"))

            dbParameter = New DbParameter
            dbParameter.ParameterName = String.Format("@{0}", "OperatorID")
            dbParameter.Value = operatorID

            dbParameterCollection = New DbParameterCollection
            dbParameterCollection.Add(dbParameter)

            ds = m_dbBase.GetDataSet(sql.ToString(), 0, 1, dbParameterCollection)

            Return ds.Tables("mtOperator1")
        Catch ex As Exception
            Throw
        Finally
            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If
            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' 次のレコードにカレントレコードを移動する(Operator1マスタの一つ次のレコード)
    ''' </summary>
    Public Function SelectNextInfo(ByVal operatorID As Decimal) As DataTable

        Dim ds As DataSet = Nothing
        Dim row As DataRow = Nothing
        Dim sql As StringBuilder
        Dim dbParameter As DbParameter = Nothing
        Dim dbParameterCollection As DbParameterCollection

        Try
            sql = New StringBuilder

            sql.Append(String.Format("SELECT TOP 1 {0}.*, '{1}' AS {2} ", _
                                     "mtOperator1", DataRowState.Unchanged.ToString(), "RowState"))
            sql.Append(String.Format("FROM {0} ", "mtOperator1"))
            ' Ascending order makes TOP 1 take the nearest higher ID. With IDs 3, 5 and 9, an
            ' argument of 5 gives 9, and 9 gives no row.
            sql.Append(String.Format("WHERE {0} > @{0} ", "OperatorID"))
            sql.Append(String.Format("ORDER BY {0} ASC", "OperatorID"))

            dbParameter = New DbParameter
            dbParameter.ParameterName = String.Format("@{0}", "OperatorID")
            dbParameter.Value = operatorID

            dbParameterCollection = New DbParameterCollection
            dbParameterCollection.Add(dbParameter)

            ds = m_dbBase.GetDataSet(sql.ToString(), 0, 1, dbParameterCollection)

            Return ds.Tables("mtOperator1")
        Catch ex As Exception
            Throw
        Finally
            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If
            sql = Nothing
        End Try

    End Function

#End Region

#Region "  row削除(CSV読込時)  "

    ''' <summary>
    ''' 指定されたOperatorIDのrowを削除する(CSV読込時)
    ''' </summary>
    ''' <param name="operatorID">対象となるOperatorID</param>
    ''' <returns>表示件数</returns>
    Public Function DeleteInfo(ByVal operatorID As Decimal) As Integer

        Dim result As Integer
        Dim row As DataRow
        Dim table As DataTable = Nothing

        Try
            ' A row built from the schema exists here only to carry the key into Delete. The
            ' schema must contain an OperatorID column, otherwise the assignment below throws.
            table = Me.GetTableSchema()
            row = table.NewRow()

            ' Only OperatorID is filled in. Delete reads every name from GetKeyColumnNameArray, so
            ' any other key column would reach its WHERE clause as DBNull.
            row.Item("OperatorID") = operatorID

            ' Adding the row puts it in the Added state. That state has the Current version that
            ' Delete reads.
            table.Rows.Add(row)

            result = Me.Delete(row)

            Return result
        Catch ex As Exception
            Throw
        Finally
            ' The scratch table is disposed after Delete has run. Only the key value from it ever
            ' reaches the database.
            If Not table Is Nothing Then
                table.Dispose()
                table = Nothing
            End If
            row = Nothing
        End Try

    End Function

#End Region

#End Region

End Class
