' Builds and runs SQL against the qualification master table, taking its name, column list and key
' columns from DataBaseDefine.mtQualification and executing everything through the DbBase given to
' the constructor. Select returns whole or column-filtered tables. Insert, Update and Delete bind
' a DataRow's values as named parameters and return Execute's affected row count. IsContains
' limits every column name that reaches SQL text to the defined list, and IsPrimaryKey steers key
' columns into WHERE. SelectRows, SelectMaxID and SelectInfo query by qualification name or over
' the whole table. Dispose releases the shared DbBase, after which no query can run.
Imports TellaNex.Define

''' <summary>
''' 資格 マスタのデータアクセスクラスです。
''' </summary>
Public Class mtQualificationDA

    Public Const ClassFullName As String = "TellaNex.DataAccess.mtQualificationDA"

    ''' <summary>
    ''' Caller-supplied database object used by every query; Dispose releases it even though this
    ''' class did not create it.
    ''' </summary>
    Private m_dbBase As Smart.Common.DbManipulate.DbBase

    ''' <summary>
    ''' 資格 マスタのデータアクセスクラスのコンストラクタです。
    ''' </summary>
    ''' <param name="dbBase">DBベースクラス</param>
    Public Sub New(ByVal dbBase As Smart.Common.DbManipulate.DbBase)

        ' Kept without a null check; a Nothing argument fails only when the first query runs.
        m_dbBase = dbBase

    End Sub

    ''' <summary>
    ''' すべての資格マスタ情報を取得します。
    ''' </summary>
    ''' <returns>資格情報のテーブル</returns>
    Public Function [Select]() As DataTable

        Dim dataTable As DataTable = Nothing
        Dim sql As System.Text.StringBuilder

        Try
            ' SQL文作成
            sql = New System.Text.StringBuilder
            ' The result table is looked up in the returned DataSet by the table name, so a
            ' DataSet whose table is named differently yields Nothing.
            sql.Append(String.Format("SELECT * FROM {0}", DataBaseDefine.mtQualification.TableName))

            ' 問い合わせ実行
            dataTable = m_dbBase.GetDataSet(sql.ToString).Tables(DataBaseDefine.mtQualification.TableName)
            [Select] = dataTable

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace once Finally has
            ' run.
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
    ''' 資格マスタの情報を取得します。
    ''' </summary>
    ''' <param name="columns">取得したいカラム配列</param>
    ''' <returns>資格情報のテーブル</returns>
    Public Function [Select](ByVal columns() As String) As DataTable

        Dim dataTable As DataTable = Nothing
        Dim sql As System.Text.StringBuilder

        Try
            Dim column As String

            ' SQL文作成
            sql = New System.Text.StringBuilder("SELECT ")
            For Each column In columns
                ' Unknown names are skipped rather than rejected, so only defined column names
                ' reach the SELECT list.
                If (IsContains(column)) Then
                    sql.Append(String.Format("{0}, ", column))
                End If
            Next
            If sql.ToString.EndsWith(", ") Then
                ' Only the comma is removed, leaving the space that separates the last column from
                ' FROM; a and b give "SELECT a, b FROM t".
                sql.Remove(sql.Length - 2, 1)
            End If
            sql.Append(String.Format("FROM {0}", DataBaseDefine.mtQualification.TableName))

            ' 問い合わせ実行
            dataTable = m_dbBase.GetDataSet(sql.ToString).Tables(DataBaseDefine.mtQualification.TableName)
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
    ''' 資格情報を登録します。
    ''' </summary>
    ''' <param name="row">資格情報 データ行</param>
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

            ' Iterates the row's table columns and keeps those also defined for the qualification
            ' master, so the row may carry extra columns and may omit defined ones.
            For Each column In row.Table.Columns
                If (IsContains(column.ColumnName)) Then
                    columnString.Append(String.Format("{0}, ", column.ColumnName))
                    valueString.Append(String.Format("@{0}, ", column.ColumnName))

                    dbParameter = New Smart.Common.DbManipulate.DbParameter
                    dbParameter.ParameterName = String.Format("@{0}", column.ColumnName)
                    ' The Current value is bound even when it is DBNull; Update, by contrast,
                    ' skips null columns.
                    dbParameter.value = row.Item(column.ColumnName, DataRowVersion.Current)
                    dbParameterCollction.Add(dbParameter)
                End If
            Next

            If (columnString.ToString.EndsWith(", ")) Then
                ' Both characters of the trailing ", " go, because the closing parenthesis
                ' follows; a and b give "(a, b) VALUES (@a, @b) ".
                columnString.Remove(columnString.Length - 2, 2)
            End If
            If (valueString.ToString.EndsWith(", ")) Then
                valueString.Remove(valueString.Length - 2, 2)
            End If
            sql = New System.Text.StringBuilder
            sql.Append(String.Format("INSERT INTO {0} ", DataBaseDefine.mtQualification.TableName))
            sql.Append(String.Format("({0}) VALUES ({1}) ", columnString.ToString, valueString.ToString))

            ' Each @name placeholder has one parameter of the same name, added in the same column
            ' order.
            affectedRows = m_dbBase.Execute(sql.ToString, dbParameterCollction)
            Insert = affectedRows

        Catch ex As Exception
            Throw
        Finally
            dbParameter = Nothing
            dbParameterCollction = Nothing
            column = Nothing
            columnString = Nothing
            valueString = Nothing
            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' 資格情報を更新します。
    ''' </summary>
    ''' <param name="row">資格情報 データ行</param>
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
            ' Holding the key names in an ArrayList makes each element an Object, which is
            ' converted back with ToString for the row indexer.
            keyValue = New ArrayList(DataBaseDefine.mtQualification.GetKeyColumnNameArray)

            sql.Append(String.Format("UPDATE {0} SET ", DataBaseDefine.mtQualification.TableName))
            For Each column In row.Table.Columns
                If (IsContains(column.ColumnName)) Then
                    ' Keys are kept out of SET, so Update can change only non-key columns and a
                    ' stored key value stays as it is.
                    If (Not IsPrimaryKey(column.ColumnName) = True) Then

                        ' DBNull values are not put into SET, so Update cannot set a column to
                        ' null.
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

            ' When nothing follows SET, 0 is returned and no command is sent.
            If (sql.ToString.EndsWith(" SET ")) Then
                Return affectedRows
            End If

            If (sql.ToString.EndsWith(", ")) Then
                ' The trailing ", " is removed entirely; the WHERE text supplies its own leading
                ' space.
                sql.Remove(sql.Length - 2, 2)
            End If

            ' The keys here come from the table definition, so the row must contain every key
            ' column, or the indexer throws ArgumentException. The @Key
            ' prefix keeps key parameters apart from SET parameters. For example: "UPDATE t
            ' SET n = @n WHERE k = @Keyk".
            For i As Integer = 0 To keyValue.Count - 1
                If (i = 0) Then
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", keyValue(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", keyValue(i)))
                End If
                dbParameter = New Smart.Common.DbManipulate.DbParameter
                dbParameter.ParameterName = String.Format("@Key{0}", keyValue(i))
                ' Key values use the row version chosen by TableDataAccess.KeyVersion, while SET
                ' values always use Current.
                dbParameter.value = row(keyValue(i).ToString, TableDataAccess.KeyVersion(row))
                dbParameterCollction.Add(dbParameter)
            Next

            ' The count reported by Execute is passed back unchanged.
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
    ''' 資格情報を削除します。 
    ''' </summary>
    ''' <param name="row">資格情報 データ行</param>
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

            sql.Append(String.Format("DELETE FROM {0} ", DataBaseDefine.mtQualification.TableName))

            ' Each defined key column adds a WHERE or AND condition; keys k1 and k2 give " WHERE
            ' k1 = @Keyk1 AND k2 = @Keyk2 ".
            keyValue = DataBaseDefine.mtQualification.GetKeyColumnNameArray
            For i As Integer = 0 To keyValue.Length - 1
                If (i = 0) Then
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", keyValue(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", keyValue(i)))
                End If
                dbParameter = New Smart.Common.DbManipulate.DbParameter
                dbParameter.ParameterName = String.Format("@Key{0}", keyValue(i))
                ' Key values come from the Current version here, and a key column missing from the
                ' row makes the indexer throw.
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
    ''' 資格マスタのテーブルスキーマを取得します。
    ''' </summary>
    ''' <returns>資格マスタのテーブルスキーマ</returns>
    Public Function GetTableSchema() As DataTable

        ' Passes the table name straight to DbBase; the schema is not narrowed to the defined
        ' column list.
        GetTableSchema = m_dbBase.GetTableSchema(DataBaseDefine.mtQualification.TableName)

    End Function
    ''' <summary>
    ''' 列がプライマリキーかどうか取得します。
    ''' </summary>
    ''' <param name="columnName">資格マスタの列名</param>
    ''' <returns>プライマリキーかどうか</returns>
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean

        Dim primaryKey() As String = Nothing

        Try
            primaryKey = TellaNex.Define.DataBaseDefine.mtQualification.GetKeyColumnNameArray()
            ' Array.IndexOf compares with default string equality, which is ordinal and
            ' case-sensitive, so "ab" and "AB" count as different names and a miss gives False.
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
    ''' <param name="columnName">資格マスタの列名</param>
    ''' <returns>true 含まれている、false 含まれていない</returns>
    Public Function IsContains(ByVal columnName As String) As Boolean

        Dim columnNames() As String = Nothing

        Try
            columnNames = TellaNex.Define.DataBaseDefine.mtQualification.GetColumnNameArray
            ' The same case-sensitive lookup over the full column list; in Select(columns) this
            ' check is all that decides which caller-supplied names reach the SQL text.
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
            ' Exceptions from disposing the DbBase are caught and ignored here.
            If m_dbBase IsNot Nothing Then
                m_dbBase.Dispose()
            End If

        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' 指定された資格の行数を取得します。
    ''' </summary>
    ''' <param name="qualificationName">資格名称</param>
    ''' <returns>指定された資格の行数</returns>
    Public Function SelectRows(ByVal qualificationName As String) As Integer

        Dim dbParameter As Smart.Common.DbManipulate.DbParameter
        Dim dbParameterColl As Smart.Common.DbManipulate.DbParameterCollection
        Dim rowCount As Integer = 0
        Dim sql As System.Text.StringBuilder

        Try
            ' SQL文作成
            sql = New System.Text.StringBuilder
            ' Counts rows whose name equals the parameter. COUNT over the ID column leaves out
            ' rows whose ID is null.
            sql.Append(String.Format("SELECT COUNT({0}) ", DataBaseDefine.mtQualification.QualificationID))
            sql.Append(String.Format("FROM {0} ", DataBaseDefine.mtQualification.TableName))
            sql.Append(String.Format("WHERE {0} = @{0}", DataBaseDefine.mtQualification.QualificationName))

            dbParameter = New Smart.Common.DbManipulate.DbParameter
            ' The name is bound as a parameter instead of being written into the SQL text, so
            ' quotes in it need no escaping.
            dbParameter.ParameterName = String.Format("@{0}", DataBaseDefine.mtQualification.QualificationName)
            dbParameter.value = qualificationName
            dbParameterColl = New Smart.Common.DbManipulate.DbParameterCollection
            dbParameterColl.Add(dbParameter)

            ' クエリ実行
            rowCount = CInt(m_dbBase.GetScalar(sql.ToString, dbParameterColl))
            ' The COUNT result is converted with CInt, so a name with no rows gives 0 and a name
            ' on two rows gives 2.
            SelectRows = rowCount

        Catch ex As Exception
            Throw
        Finally
            dbParameterColl = Nothing
            dbParameter = Nothing
            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' IDの最大値を取得します
    ''' </summary>
    ''' <returns>IDの最大値を返します。（データが取得できなかった場合は-1を返します）</returns>
    Public Function SelectMaxID() As Decimal

        'データが取得できなかった場合の値を設定
        Dim scalar As Object = -1
        Dim sql As System.Text.StringBuilder

        Try
            ' SQL文作成
            sql = New System.Text.StringBuilder
            sql.Append(String.Format("SELECT MAX({0}) ", DataBaseDefine.mtQualification.QualificationID))
            sql.Append(String.Format("FROM {0}", DataBaseDefine.mtQualification.TableName))

            ' データべースコマンド実行(スカラーで取得)
            scalar = m_dbBase.GetScalar(sql.ToString)

            'データベースの値がNullの場合
            If scalar.Equals(DBNull.Value) Then
                ' MAX over an empty table, or over IDs that are all null, yields DBNull, which
                ' becomes 0 here; callers therefore see 0 for an empty table.
                scalar = 0
            End If

            ' CDec converts the numeric scalar to Decimal; for example, a stored maximum of 42
            ' returns 42.
            SelectMaxID = CDec(scalar)

        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' キーに対する資格情報を取得します。
    ''' </summary>
    ''' <param name="qualificationName">資格名称</param>
    ''' <returns>1件の場合、そのデータ行。0件の場合、新規の行を返します。</returns>
    Public Function SelectInfo(ByVal qualificationName As String) As DataRow

        Dim dataTable As DataTable = Nothing
        Dim dbParameter As Smart.Common.DbManipulate.DbParameter
        Dim dbParameterColl As Smart.Common.DbManipulate.DbParameterCollection
        Dim dataRow As DataRow = Nothing
        Dim sql As System.Text.StringBuilder

        Try
            ' SQL文作成
            sql = New System.Text.StringBuilder
            sql.Append(String.Format("SELECT * FROM {0} ", DataBaseDefine.mtQualification.TableName))
            ' Looks the qualification up by name rather than by ID, binding the name as a
            ' parameter.
            sql.Append(String.Format("WHERE {0} = @{0}", DataBaseDefine.mtQualification.QualificationName))

            dbParameter = New Smart.Common.DbManipulate.DbParameter
            dbParameter.ParameterName = String.Format("@{0}", DataBaseDefine.mtQualification.QualificationName)
            dbParameter.value = qualificationName
            dbParameterColl = New Smart.Common.DbManipulate.DbParameterCollection
            dbParameterColl.Add(dbParameter)

            ' クエリ実行
            dataTable = m_dbBase.GetDataSet(sql.ToString, 0, 1, dbParameterColl).Tables(DataBaseDefine.mtQualification.TableName)
            ' Only the first row is used. If several rows share the name, which one comes back
            ' depends on the order the database returns them in.
            If (0 < dataTable.Rows.Count) Then
                dataRow = dataTable.Rows(0)
            Else
                ' With no match, a new detached row built from the result table's schema is
                ' returned instead of Nothing, with each field at its column default, so callers
                ' cannot detect a miss by testing for Nothing.
                dataRow = dataTable.NewRow()
            End If
            SelectInfo = dataRow

        Catch ex As Exception
            Throw
        Finally
            If dataTable IsNot Nothing Then
                dataTable.Dispose()
            End If
            dataTable = Nothing
            ' Clearing the local does not affect the row already assigned to SelectInfo as the
            ' return value.
            dataRow = Nothing
            dbParameterColl = Nothing
            dbParameter = Nothing
            sql = Nothing
        End Try

    End Function

End Class
