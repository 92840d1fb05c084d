' Builds and runs SQL against the post master table, taking its table name, column list and key
' columns from DataBaseDefine.mtPost and executing everything through the DbBase given to the
' constructor. Reads return a DataTable or a single DataRow. Insert, Update and Delete take a
' DataRow, bind each value as a named parameter and return Execute's affected row count.
' IsContains limits every column name that reaches the SQL text to the defined list, and
' IsPrimaryKey moves key columns out of SET into WHERE. Dispose releases the DbBase, so no query
' can run afterwards.
Imports TellaNex.Define

''' <summary>
''' ポスト マスタのデータアクセスクラスです。
''' </summary>
Public Class mtPostDA

    Public Const ClassFullName As String = "TellaNex.DataAccess.mtPostDA"

    ''' <summary>
    ''' Caller-supplied database object shared by every method; Dispose releases this same instance
    ''' even though this class did not create it.
    ''' </summary>
    Private m_dbBase As Smart.Common.DbManipulate.DbBase

    ''' <summary>
    ''' ポスト マスタのデータアクセスクラスのコンストラクタです。
    ''' </summary>
    ''' <param name="dbBase">DBベースクラス</param>
    Public Sub New(ByVal dbBase As Smart.Common.DbManipulate.DbBase)

        ' Stored without a null check, so a Nothing argument fails only at the first query.
        m_dbBase = dbBase

    End Sub

    ''' <summary>
    ''' すべてのポストマスタ情報を取得します。
    ''' </summary>
    ''' <returns>ポスト情報のテーブル</returns>
    Public Function [Select]() As DataTable

        Dim dataTable As DataTable = Nothing
        Dim sql As System.Text.StringBuilder

        Try
            ' SQL文作成
            sql = New System.Text.StringBuilder
            ' Selects every column. The result is found in the returned DataSet by the same table
            ' name, so a DataSet whose table has another name makes Tables(...) return Nothing.
            sql.Append(String.Format("SELECT * FROM {0}", DataBaseDefine.mtPost.TableName))

            ' 問い合わせ実行
            dataTable = m_dbBase.GetDataSet(sql.ToString).Tables(DataBaseDefine.mtPost.TableName)
            [Select] = dataTable

        Catch ex As Exception
            ' A bare Throw passes the original exception and its stack trace to the caller
            ' unchanged; the Catch only lets Finally run first.
            Throw
        Finally
            If dataTable IsNot Nothing Then
                dataTable.Dispose()
                dataTable = Nothing
            End If
            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' ポストマスタの情報を取得します。
    ''' </summary>
    ''' <param name="columns">取得したいカラム配列</param>
    ''' <returns>ポスト情報のテーブル</returns>
    Public Function [Select](ByVal columns() As String) As DataTable

        Dim dataTable As DataTable = Nothing
        Dim sql As System.Text.StringBuilder

        Try
            Dim column As String

            ' SQL文作成
            sql = New System.Text.StringBuilder("SELECT ")
            ' Names not in the mtPost column list are dropped silently, so only defined names
            ' enter the SELECT list; for example, columns {"a", "zz"} with only a defined give
            ' "SELECT a, ".
            For Each column In columns
                If (IsContains(column)) Then
                    sql.Append(String.Format("{0}, ", column))
                End If
            Next
            If sql.ToString.EndsWith(", ") Then
                ' Only the comma of the trailing ", " is removed, keeping the space before FROM:
                ' "SELECT a, b, " becomes "SELECT a, b " and then "SELECT a, b FROM t".
                sql.Remove(sql.Length - 2, 1)
            End If
            sql.Append(String.Format("FROM {0}", DataBaseDefine.mtPost.TableName))

            ' 問い合わせ実行
            dataTable = m_dbBase.GetDataSet(sql.ToString).Tables(DataBaseDefine.mtPost.TableName)
            [Select] = dataTable

        Catch ex As Exception
            Throw
        Finally
            If dataTable IsNot Nothing Then
                dataTable.Dispose()
                dataTable = Nothing
            End If
            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' ポスト情報を登録します。
    ''' </summary>
    ''' <param name="row">ポスト情報 データ行</param>
    ''' <returns>影響を受けた行数</returns>
    Public Function Insert(ByVal row As DataRow) As Integer

        Dim affectedRows As Integer
        Dim column As DataColumn = Nothing
        Dim columnString As New System.Text.StringBuilder
        Dim valueString As New System.Text.StringBuilder
        Dim dbParameter As Smart.Common.DbManipulate.DbParameter = Nothing
        Dim dbParameterCollction As Smart.Common.DbManipulate.DbParameterCollection = Nothing
        Dim sql As System.Text.StringBuilder = Nothing

        Try
            dbParameterCollction = New Smart.Common.DbManipulate.DbParameterCollection

            ' Walks the row's own table columns rather than the definition, so only columns
            ' present in both are inserted; extra DataTable columns are skipped and defined
            ' columns missing from the row are left to the database.
            For Each column In row.Table.Columns
                If (IsContains(column.ColumnName)) Then
                    columnString.Append(String.Format("{0}, ", column.ColumnName))
                    valueString.Append(String.Format("@{0}, ", column.ColumnName))

                    dbParameter = New Smart.Common.DbManipulate.DbParameter
                    dbParameter.ParameterName = String.Format("@{0}", column.ColumnName)
                    ' The Current value is bound even when it is DBNull, unlike Update, which
                    ' leaves null columns out.
                    dbParameter.value = row.Item(column.ColumnName, DataRowVersion.Current)
                    dbParameterCollction.Add(dbParameter)
                End If
            Next

            If (columnString.ToString.EndsWith(", ")) Then
                ' Both characters of ", " are removed here because ")" follows directly; columns a
                ' and b give "INSERT INTO t (a, b) VALUES (@a, @b) ".
                columnString.Remove(columnString.Length - 2, 2)
            End If
            If (valueString.ToString.EndsWith(", ")) Then
                valueString.Remove(valueString.Length - 2, 2)
            End If
            sql = New System.Text.StringBuilder
            sql.Append(String.Format("INSERT INTO {0} ", DataBaseDefine.mtPost.TableName))
            sql.Append(String.Format("({0}) VALUES ({1}) ", columnString.ToString, valueString.ToString))

            ' Each @name placeholder has exactly one parameter of the same name, added in the same
            ' column order.
            affectedRows = m_dbBase.Execute(sql.ToString, dbParameterCollction)
            Insert = affectedRows

        Catch ex As Exception
            Throw
        Finally
            Column = Nothing
            dbParameter = Nothing
            dbParameterCollction = Nothing
            columnString = Nothing
            valueString = Nothing
            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' ポスト情報を更新します。
    ''' </summary>
    ''' <param name="row">ポスト情報 データ行</param>
    ''' <returns>影響を受けた行数</returns>
    Public Function Update(ByVal row As DataRow) As Integer

        Dim affectedRows As Integer
        Dim column As DataColumn = Nothing
        Dim dbParameter As Smart.Common.DbManipulate.DbParameter = Nothing
        Dim keyValue As ArrayList
        Dim dbParameterCollction As Smart.Common.DbManipulate.DbParameterCollection
        Dim sql As System.Text.StringBuilder

        Try
            sql = New System.Text.StringBuilder
            dbParameterCollction = New Smart.Common.DbManipulate.DbParameterCollection
            ' Key names are copied into an ArrayList, so each element is an Object and is turned
            ' back into a string for the row indexer below.
            keyValue = New ArrayList(DataBaseDefine.mtPost.GetKeyColumnNameArray)

            sql.Append(String.Format("UPDATE {0} SET ", DataBaseDefine.mtPost.TableName))
            For Each column In row.Table.Columns
                If (IsContains(column.ColumnName)) Then
                    ' Key columns are never placed in SET, so Update cannot change a key value;
                    ' keys appear only in WHERE.
                    If (Not IsPrimaryKey(column.ColumnName) = True) Then

                        ' Columns whose current value is DBNull are left out of SET, so Update
                        ' never writes a null into a column.
                        If (Not row.IsNull(column.ColumnName)) Then
                            sql.Append(String.Format("{0} = @{0}, ", column.ColumnName))

                            dbParameter = New Smart.Common.DbManipulate.DbParameter
                            dbParameter.ParameterName = String.Format("@{0}", column.ColumnName)
                            dbParameter.value = row.Item(column.ColumnName, DataRowVersion.Current)
                            dbParameterCollction.Add(dbParameter)
                        End If

                    End If
                End If
            Next

            ' If every candidate column was a key, absent or null, no SET pair was added and 0 is
            ' returned without sending any command.
            If (sql.ToString.EndsWith(" SET ")) Then
                Return affectedRows
            End If

            If (sql.ToString.EndsWith(", ")) Then
                ' The trailing ", " is dropped entirely because the WHERE text brings its own
                ' leading space.
                sql.Remove(sql.Length - 2, 2)
            End If

            ' The keys here come from the table definition, so the row must contain every
            ' key column, or the DataRow indexer throws ArgumentException. Key
            ' parameters carry the @Key prefix, kept apart from SET parameters. For example,
            ' with key k and column n: "UPDATE t SET n = @n WHERE k = @Keyk".
            For i As Integer = 0 To keyValue.Count - 1
                If (i = 0) Then
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", keyValue(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", keyValue(i)))
                End If
                dbParameter = New Smart.Common.DbManipulate.DbParameter
                dbParameter.ParameterName = String.Format("@Key{0}", keyValue(i))
                ' The row version for key values comes from TableDataAccess.KeyVersion, while SET
                ' values always use Current.
                dbParameter.value = row(keyValue(i).ToString, TableDataAccess.KeyVersion(row))
                dbParameterCollction.Add(dbParameter)
            Next

            ' Execute's affected row count is returned unchanged.
            affectedRows = m_dbBase.Execute(sql.ToString, dbParameterCollction)
            Update = affectedRows

        Catch ex As Exception
            Throw
        Finally
            Column = Nothing
            dbParameter = Nothing
            dbParameterCollction = Nothing
            sql = Nothing
            keyValue = Nothing
        End Try

    End Function
    ''' <summary>
    ''' ポスト情報を削除します。 
    ''' </summary>
    ''' <param name="row">ポスト情報 データ行</param>
    ''' <returns>影響を受けた行数</returns>
    Public Function Delete(ByVal row As DataRow) As Integer

        Dim affectedRows As Integer
        Dim dbParameter As Smart.Common.DbManipulate.DbParameter = Nothing
        Dim dbParameterCollction As Smart.Common.DbManipulate.DbParameterCollection
        Dim keyValue() As String
        Dim sql As System.Text.StringBuilder

        Try
            sql = New System.Text.StringBuilder
            dbParameterCollction = New Smart.Common.DbManipulate.DbParameterCollection

            sql.Append(String.Format("DELETE FROM {0} ", DataBaseDefine.mtPost.TableName))

            ' Every defined key column becomes a condition, so a composite key needs all its
            ' parts; keys k1 and k2 give "DELETE FROM t  WHERE k1 = @Keyk1 AND k2 = @Keyk2 ".
            keyValue = DataBaseDefine.mtPost.GetKeyColumnNameArray
            For i As Integer = 0 To keyValue.Length - 1
                If (i = 0) Then
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", keyValue(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", keyValue(i)))
                End If
                dbParameter = New Smart.Common.DbManipulate.DbParameter
                dbParameter.ParameterName = String.Format("@Key{0}", keyValue(i))
                ' Key values are read from the Current version here, unlike Update. The row must
                ' contain every key column, or the indexer throws.
                dbParameter.value = row(keyValue(i).ToString, DataRowVersion.Current)
                dbParameterCollction.Add(dbParameter)
            Next

            affectedRows = m_dbBase.Execute(sql.ToString, dbParameterCollction)
            Delete = affectedRows

        Catch ex As Exception
            Throw
        Finally
            dbParameter = Nothing
            dbParameterCollction = Nothing
            keyValue = Nothing
            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' ポストマスタのテーブルスキーマを取得します。
    ''' </summary>
    ''' <returns>ポストマスタのテーブルスキーマ</returns>
    Public Function GetTableSchema() As DataTable

        ' Passes the table name straight to DbBase; the schema is not filtered by the defined
        ' column list.
        GetTableSchema = m_dbBase.GetTableSchema(DataBaseDefine.mtPost.TableName)

    End Function
    ''' <summary>
    ''' 列がプライマリキーかどうか取得します。
    ''' </summary>
    ''' <param name="columnName">ポストマスタの列名</param>
    ''' <returns>プライマリキーかどうか</returns>
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean

        Dim primaryKey() As String = Nothing

        Try
            primaryKey = TellaNex.Define.DataBaseDefine.mtPost.GetKeyColumnNameArray()
            ' Array.IndexOf uses default string equality, which is ordinal and case-sensitive, so
            ' "ab" does not match a key named "AB"; a miss returns -1 and so False.
            Return (-1 < Array.IndexOf(primaryKey, columnName))

        Catch ex As Exception
            Throw
        Finally
            primaryKey = Nothing
        End Try

    End Function

    ''' <summary>
    ''' 列が含まれているか取得します。
    ''' </summary>
    ''' <param name="columnName">ポストマスタの列名</param>
    ''' <returns>true 含まれている、false 含まれていない</returns>
    Public Function IsContains(ByVal columnName As String) As Boolean

        Dim columnNames() As String = Nothing

        Try
            columnNames = TellaNex.Define.DataBaseDefine.mtPost.GetColumnNameArray
            ' The same case-sensitive lookup over the full column list; all SQL built from row or
            ' caller column names passes through this check.
            Return (-1 < Array.IndexOf(columnNames, columnName))

        Catch ex As Exception
            Throw
        Finally
            columnNames = Nothing
        End Try

    End Function

    ''' <summary>
    ''' リソースを解放します。
    ''' </summary>
    Public Sub Dispose()

        Try
            ' Any exception from disposing the DbBase is caught and ignored here.
            If m_dbBase IsNot Nothing Then
                m_dbBase.Dispose()
            End If

        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' キーに対するポスト情報を取得します。
    ''' </summary>
    ''' <param name="postID">ポストID</param>
    ''' <returns>1件の場合、そのデータ行。0件の場合、Nothingを返します。</returns>
    Public Function SelectInfo(ByVal postID As Decimal) As DataRow

        Dim dataTable As DataTable = Nothing
        Dim dbParameter As Smart.Common.DbManipulate.DbParameter
        Dim dbParameterColl As Smart.Common.DbManipulate.DbParameterCollection
        Dim dataRow As DataRow
        Dim sql As System.Text.StringBuilder

        Try
            ' SQL文作成
            sql = New System.Text.StringBuilder
            sql.Append(String.Format("SELECT * FROM {0} ", DataBaseDefine.mtPost.TableName))
            ' Looks up one post by its ID column, binding the Decimal as a parameter instead of
            ' writing it into the SQL text.
            sql.Append(String.Format("WHERE {0} = @{0}", DataBaseDefine.mtPost.PostID))

            dbParameter = New Smart.Common.DbManipulate.DbParameter
            dbParameter.ParameterName = String.Format("@{0}", DataBaseDefine.mtPost.PostID)
            dbParameter.value = postID
            dbParameterColl = New Smart.Common.DbManipulate.DbParameterCollection
            dbParameterColl.Add(dbParameter)

            ' クエリ実行
            dataTable = m_dbBase.GetDataSet(sql.ToString, 0, 1, dbParameterColl).Tables(DataBaseDefine.mtPost.TableName)
            ' Only the first row is returned. Zero rows gives Nothing, so callers must check the
            ' result before using it.
            If (0 < dataTable.Rows.Count) Then
                dataRow = dataTable.Rows(0)
            Else
                dataRow = Nothing
            End If
            SelectInfo = dataRow

        Catch ex As Exception
            Throw
        Finally
            If dataTable IsNot Nothing Then
                dataTable.Dispose()
                dataTable = Nothing
            End If
            dbParameterColl = Nothing
            dbParameter = Nothing
            sql = Nothing
        End Try
    End Function
End Class
