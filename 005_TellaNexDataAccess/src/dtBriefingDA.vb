' Runs parameterized SQL for one table through a DbBase object; the table name and every column
' name come from Define.DataBaseDefine.dtBriefing. The generic CRUD methods take a DataRow and
' build their column lists from that row's table, filtered through IsContains. Update and Delete
' build their WHERE clause from the key-name array, which IsPrimaryKey also checks. The
' screen-specific queries read by name, count, maximum ID, date or neighbouring ID, and most of
' them require BriefingID to be above zero, so rows with a zero or negative ID never appear in
' those results. Every query uses the single DbBase passed to the constructor, and Dispose
' releases that same object, so it must be called last.
Option Explicit On
Option Strict On

Imports System.Text
Imports Smart.Common.DbManipulate

Public Class dtBriefingDA

    Public Const ClassFullName As String = "TellaNex.DataAccess.dtBriefingDA"

#Region " フィールド宣言 "

    ''' <summary>
    ''' The only state of the class: set once by the constructor, used by every query and released
    ''' by Dispose.
    ''' </summary>
    Private m_dbBase As DbBase

#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' The argument is not checked for Nothing; with a null DbBase every query fails on its first
    ''' call to m_dbBase, while IsPrimaryKey and IsContains still work because they only read the
    ''' definitions.
    ''' </summary>
    Sub New(ByVal dbBase As DbBase)
        m_dbBase = dbBase
    End Sub

#End Region

#Region " CRUD操作メソッド群 "

#Region " SELECT操作メソッド "

    ''' <summary>
    ''' SELECT操作
    ''' </summary>
    ''' <returns>データテーブル</returns>
    Public Function [Select]() As DataTable

        Dim dt As DataTable = Nothing

        Dim param As DbParameter = Nothing
        Dim paramList As DbParameterCollection = Nothing
        Dim sql As StringBuilder = Nothing

        Try
            sql = New StringBuilder
            ' Selects every column, but the BriefingID filter, with its parameter set to 0 below,
            ' keeps only rows whose ID is above zero.
            sql.Append(String.Format("SELECT * FROM {0} ", Define.DataBaseDefine.dtBriefing.TableName))
            sql.Append(String.Format("WHERE {0} > @{0} ", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName))
            param = New DbParameter
            param.ParameterName = String.Format("@{0}", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName)
            param.value = 0
            paramList = New DbParameterCollection
            paramList.Add(param)

            ' Looking a table up by name returns Nothing when the DataSet holds no table of that
            ' name, and dt then stays Nothing.
            dt = m_dbBase.GetDataSet(sql.ToString, paramList).Tables(Define.DataBaseDefine.dtBriefing.TableName)

            Return dt

        Catch ex As Exception
            Throw

        Finally
            If (dt IsNot Nothing) Then
                dt.Dispose()
                dt = Nothing
            End If

            param = Nothing
            paramList = Nothing
            sql = Nothing

        End Try

    End Function

    ''' <summary>
    ''' SELECT操作
    ''' </summary>
    ''' <returns>データテーブル</returns>
    ''' <remarks>指定したカラム（can_selectを満たすカラム）</remarks>
    Public Function [Select](ByVal columns As String()) As DataTable

        Dim dt As DataTable = Nothing

        Dim param As DbParameter = Nothing
        Dim paramList As DbParameterCollection = Nothing
        Dim sql As StringBuilder = Nothing

        Try
            sql = New StringBuilder("SELECT ")
            ' Names that IsContains does not find are dropped without error, so only names from
            ' the definition's column array are written into the SQL text; with A and B defined,
            ' columns ("A", "Z", "B") yield "SELECT A, B, " before trimming.
            For Each column As String In columns
                If (Me.IsContains(column) = True) Then
                    sql.Append(String.Format("{0}, ", column))
                End If
            Next

            ' Removes just the comma at Length - 2 and keeps the trailing space, so "SELECT A, B,
            ' " becomes "SELECT A, B ", and the FROM appended next is separated by that space.
            If (sql.ToString.EndsWith(", ") = True) Then sql.Remove(sql.Length - 2, 1)

            sql.Append(String.Format("FROM {0} ", Define.DataBaseDefine.dtBriefing.TableName))
            sql.Append(String.Format("WHERE {0} > @{0} ", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName))
            param = New DbParameter
            param.ParameterName = String.Format("@{0}", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName)
            param.value = 0
            paramList = New DbParameterCollection
            paramList.Add(param)

            dt = m_dbBase.GetDataSet(sql.ToString, paramList).Tables(Define.DataBaseDefine.dtBriefing.TableName)

            Return dt

        Catch ex As Exception
            Throw

        Finally
            If (dt IsNot Nothing) Then
                dt.Dispose()
                dt = Nothing
            End If

            param = Nothing
            paramList = Nothing
            sql = Nothing

        End Try

    End Function

#End Region

#Region " INSERT操作メソッド "

    ''' <summary>
    ''' INSERT操作
    ''' </summary>
    ''' <returns>影響を受けた行数</returns>
    ''' <remarks>can_insert を満たすカラムすべて</remarks>
    Public Function Insert(ByVal row As DataRow) As Integer

        Dim column As DataColumn = Nothing

        Dim cols As StringBuilder = Nothing
        Dim vals As StringBuilder = Nothing
        Dim sql As StringBuilder = Nothing

        Dim param As DbParameter = Nothing
        Dim paramList As DbParameterCollection = Nothing

        Try
            cols = New StringBuilder
            vals = New StringBuilder
            paramList = New DbParameterCollection

            ' Walks the columns of the DataRow's own table, not the definition, so a defined
            ' column missing from the row's table is left out of the INSERT, and a row column
            ' unknown to the definition is ignored.
            For Each column In row.Table.Columns
                If (Me.IsContains(column.ColumnName) = True) Then
                    cols.Append(String.Format("{0}, ", column.ColumnName))
                    vals.Append(String.Format("@{0}, ", column.ColumnName))

                    param = New DbParameter
                    param.ParameterName = String.Format("@{0}", column.ColumnName)
                    ' Values are read from the Current version and are added even when the column
                    ' holds DBNull, unlike Update, which skips null columns.
                    param.value = row(column.ColumnName, DataRowVersion.Current)
                    paramList.Add(param)
                End If
            Next

            ' Both lists end in ", " after the loop; removing two characters leaves "A, B" and
            ' "@A, @B", which the next statements wrap into "INSERT INTO T (A, B) VALUES (@A, @B)
            ' ".
            If (cols.ToString.EndsWith(", ")) Then cols.Remove(cols.Length - 2, 2)
            If (vals.ToString.EndsWith(", ")) Then vals.Remove(vals.Length - 2, 2)

            sql = New StringBuilder
            sql.Append(String.Format("INSERT INTO {0} ", Define.DataBaseDefine.dtBriefing.TableName))
            sql.Append(String.Format("({0}) VALUES ({1}) ", cols.ToString, vals.ToString))

            ' Placeholders and parameters match one to one because both are built from the same
            ' column name in the same loop pass.
            Return m_dbBase.Execute(sql.ToString, paramList)

        Catch ex As Exception
            Throw

        Finally
            param = Nothing
            paramList = Nothing

            column = Nothing
            cols = Nothing
            vals = Nothing

            sql = Nothing

        End Try

    End Function

#End Region

#Region " UPDATE操作 "

    ''' <summary>
    ''' UPDATE操作
    ''' </summary>
    ''' <returns>影響を受けた行数</returns>
    ''' <remarks>can_update を満たすカラムすべて（ただし、NULLのカラムは除く）</remarks>
    Public Function Update(ByVal row As DataRow) As Integer

        Dim column As DataColumn = Nothing
        Dim sql As StringBuilder = Nothing
        Dim param As DbParameter = Nothing
        Dim paramList As DbParameterCollection = Nothing

        Dim pk As ArrayList = Nothing

        Try
            sql = New StringBuilder
            paramList = New DbParameterCollection
            ' The same key names drive IsPrimaryKey, which keeps key columns out of the SET list,
            ' and the WHERE loop below, so a key column is only ever matched, never assigned.
            pk = New ArrayList(Define.DataBaseDefine.dtBriefing.GetKeyColumnNameArray)

            sql.Append(String.Format("UPDATE {0} SET ", Define.DataBaseDefine.dtBriefing.TableName))

            For Each column In row.Table.Columns
                If (Me.IsContains(column.ColumnName) = True) Then
                    If (Me.IsPrimaryKey(column.ColumnName) = False) Then
                        ' Null values are skipped, so Update can never set a column to NULL;
                        ' the stored value stays as it was. With no non-null, non-key column
                        ' the SET list would be empty, so nothing is updated and 0 is returned.
                        If (row.IsNull(column.ColumnName) = False) Then
                            sql.Append(String.Format("{0} = @{0}, ", column.ColumnName))

                            param = New DbParameter
                            param.ParameterName = String.Format("@{0}", column.ColumnName)
                            param.value = row(column.ColumnName, DataRowVersion.Current)
                            paramList.Add(param)
                        End If
                    End If
                End If
            Next

            If (sql.ToString.EndsWith(" SET ")) Then Return 0
            ' Trims the final ", " completely, so "UPDATE T SET A = @A, B = @B, " becomes "UPDATE
            ' T SET A = @A, B = @B" and the WHERE text supplies its own leading space.
            If (sql.ToString.EndsWith(", ")) Then sql.Remove(sql.Length - 2, 2)

            Dim i As Integer
            ' The WHERE clause uses every key column of the table definition, so the row's table
            ' must carry each of them, or the DataRow indexer throws.
            For i = 0 To pk.Count - 1
                If (i = 0) Then
                    ' Key parameters carry the "Key" prefix so they never clash with the SET
                    ' parameters built from the same names; keys K1 and K2 give " WHERE K1 =
                    ' @KeyK1 AND K2 = @KeyK2 ".
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", pk(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", pk(i)))
                End If

                param = New DbParameter
                param.ParameterName = String.Format("@Key{0}", pk(i))
                ' Key values come from the row version chosen by TableDataAccess.KeyVersion(row),
                ' while SET values always use Current, so the two sides of the statement can read
                ' different versions of the row; pk holds Objects, hence the ToString.
                param.value = row(pk(i).ToString, TableDataAccess.KeyVersion(row))
                paramList.Add(param)
            Next

            ' Returns Execute's result unchanged.
            Return m_dbBase.Execute(sql.ToString, paramList)

        Catch ex As Exception
            Throw

        Finally
            column = Nothing
            param = Nothing
            paramList = Nothing

            sql = Nothing
            pk = Nothing

        End Try

    End Function

#End Region

#Region " DELETE操作 "

    ''' <summary>
    ''' DELETE操作（データ削除）
    ''' </summary>
    ''' <returns>影響を受けた行数</returns>
    Public Function Delete(ByVal row As DataRow) As Integer

        Dim sql As StringBuilder = Nothing
        Dim param As DbParameter = Nothing
        Dim paramList As DbParameterCollection = Nothing
        Dim pk() As String = Nothing

        Try
            sql = New StringBuilder
            paramList = New DbParameterCollection

            ' Unlike Update, the key values here come from the Current version; a DataRow whose
            ' RowState is Deleted has no Current version, so passing one makes the indexer throw
            ' before any SQL runs.
            sql.Append(String.Format("DELETE FROM {0} ", Define.DataBaseDefine.dtBriefing.TableName))

            pk = Define.DataBaseDefine.dtBriefing.GetKeyColumnNameArray
            For i As Integer = 0 To pk.Length - 1
                If (i = 0) Then
                    ' The leading space follows the one already after the table name, which SQL
                    ' ignores; keys K1 and K2 give "DELETE FROM T  WHERE K1 = @KeyK1 AND K2 =
                    ' @KeyK2 ".
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", pk(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", pk(i)))
                End If

                param = New DbParameter
                param.ParameterName = String.Format("@Key{0}", pk(i))
                param.value = row(pk(i).ToString, DataRowVersion.Current)
                paramList.Add(param)
            Next

            Return m_dbBase.Execute(sql.ToString, paramList)

        Catch ex As Exception
            Throw

        Finally
            param = Nothing
            paramList = Nothing

            pk = Nothing
            sql = Nothing

        End Try

    End Function

#End Region

#End Region

#Region " DB操作メソッド群 "

    ''' <summary>
    ''' テーブルスキーマを取得
    ''' （Columnsのプロパティを利用するため）
    ''' </summary>
    Public Function GetTableSchema() As DataTable

        ' DeleteInfo uses the returned table only to obtain a DataRow that has the stored table's
        ' columns.
        Return m_dbBase.GetTableSchema(Define.DataBaseDefine.dtBriefing.TableName)

    End Function

    ''' <summary>
    ''' プライマリキー判定処理
    ''' </summary>
    ''' <param name="columnName">対象のカラム名</param>
    ''' <returns>判定結果（存在する：True／存在しない：False）</returns>
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean

        Dim pk() As String = Nothing

        Try
            pk = Define.DataBaseDefine.dtBriefing.GetKeyColumnNameArray

            ' Array.IndexOf(Of String) uses default string equality, which is ordinal and
            ' case-sensitive, so "id" does not match a key named "ID".
            Return (Array.IndexOf(Of String)(pk, columnName) > -1)

        Catch ex As Exception
            Throw

        Finally
            pk = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Checks a name against the full column-name array with the same case-sensitive match;
    ''' Select(columns), Insert and Update use it to decide which names may appear in the SQL text.
    ''' </summary>
    Public Function IsContains(ByVal columnName As String) As Boolean

        Dim cols() As String = Nothing

        Try
            cols = Define.DataBaseDefine.dtBriefing.GetColumnNameArray

            Return (Array.IndexOf(Of String)(cols, columnName) > -1)

        Catch ex As Exception
            Throw

        Finally
            cols = Nothing

        End Try

    End Function

    ''' <summary>
    ''' リソース解放
    ''' </summary>
    Public Sub Dispose()

        Try
            ' Disposes the DbBase handed in through the constructor, so any other code holding
            ' that object loses it too; exceptions from Dispose are swallowed, so a failure here
            ' is never reported.
            If (m_dbBase Is Nothing = False) Then m_dbBase.Dispose()

        Catch ex As Exception
            'なにもしない

        End Try

    End Sub

#End Region

#Region " 画面専用のSQL定義 "

    ''' <summary>
    ''' ”説明会名”の件数取得
    ''' </summary>
    ''' <param name="briefingName">説明会名</param>
    ''' <returns>存在した場合：　存在するデータの件数　／　ない場合：0</returns>
    Public Function SelectRows(ByVal briefingName As String) As Integer

        Dim param As DbParameter = Nothing
        Dim paramList As DbParameterCollection = Nothing
        Dim sql As StringBuilder = Nothing

        Try
            sql = New StringBuilder
            ' COUNT over BriefingID skips rows whose ID is NULL; the name must match exactly, so
            ' three rows named "X" give 3, and no match gives 0.
            sql.Append(String.Format("SELECT COUNT({0}) ", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName))
            sql.Append(String.Format("FROM {0} ", Define.DataBaseDefine.dtBriefing.TableName))
            sql.Append(String.Format("WHERE {0} = @{0} ", Define.DataBaseDefine.dtBriefing.BriefingName.ColumnName))

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", Define.DataBaseDefine.dtBriefing.BriefingName.ColumnName)
            param.value = briefingName

            paramList = New DbParameterCollection
            paramList.Add(param)

            ' Unlike the list queries, this count is not limited to positive IDs.
            Return CInt(m_dbBase.GetScalar(sql.ToString, paramList))

        Catch ex As Exception
            Throw

        Finally
            paramList = Nothing
            param = Nothing
            sql = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 説明会IDのMAX値を取得
    ''' </summary>
    ''' <returns>存在した場合：説明会IDのMAX値　／　ない場合：0</returns>
    Public Function SelectMaxID() As Decimal

        Dim sql As StringBuilder = Nothing

        Try
            sql = New StringBuilder
            sql.Append(String.Format("SELECT MAX({0}) ", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName))
            sql.Append(String.Format("FROM {0}", Define.DataBaseDefine.dtBriefing.TableName))

            ' MAX yields NULL on an empty table, which comes back as DBNull and is turned into 0
            ' below; there is no BriefingID > 0 filter, so IDs 3 and 7 give 7.
            Dim id As Object = m_dbBase.GetScalar(sql.ToString)

            If (id.Equals(DBNull.Value) = True) Then id = CDec(0)

            Return CDec(id)

        Catch ex As Exception
            Throw

        Finally
            sql = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 日付以降の年月を保持している説明会データを取得
    ''' </summary>
    ''' <param name="nowDate">年月</param>
    Public Function SelectList(ByVal nowDate As String) As DataTable

        Dim dt As DataTable = Nothing

        Dim param As DbParameter = Nothing
        Dim paramList As DbParameterCollection = Nothing
        Dim sql As StringBuilder = Nothing

        Try
            sql = New StringBuilder
            sql.Append(String.Format("SELECT * FROM {0} ", Define.DataBaseDefine.dtBriefing.TableName))
            ' A row must meet both conditions: a date on or after nowDate, and an ID above zero;
            ' each condition has its own parameter name.
            sql.Append(String.Format("WHERE {0} >= @{0} ", Define.DataBaseDefine.dtBriefing.BriefingDate.ColumnName))
            sql.Append(String.Format("AND {0} > @{0} ", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName))

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", Define.DataBaseDefine.dtBriefing.BriefingDate.ColumnName)
            param.value = nowDate

            paramList = New DbParameterCollection
            paramList.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName)
            param.value = CDec(0)
            paramList.Add(param)

            ' Takes the first table of the DataSet rather than looking it up by name, unlike
            ' Select.
            dt = m_dbBase.GetDataSet(sql.ToString, paramList).Tables(0)

            Return dt

        Catch ex As Exception
            Throw

        Finally
            If (dt IsNot Nothing) Then dt.Dispose()
            dt = Nothing
            paramList = Nothing
            param = Nothing
            sql = Nothing

        End Try

    End Function

    Public Function SelectCandidate(ByVal nowDate As String, ByVal detail As Boolean) As DataTable

        Dim dt As DataTable = Nothing

        Dim param As DbParameter = Nothing
        Dim paramList As DbParameterCollection = Nothing
        Dim sql As StringBuilder = Nothing

        Try
            sql = New StringBuilder
            sql.Append(String.Format("SELECT {0}, {1} ", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName, Define.DataBaseDefine.dtBriefing.BriefingName.ColumnName))
            ' The detail segment starts with ", " after the trailing space of the first, giving
            ' "SELECT ID, NAME , DATE, TIME, SITE FROM ..."; without detail, only ID and name are
            ' returned.
            If (detail = True) Then
                sql.Append(String.Format(", {0}, {1}, {2} ", _
                                         Define.DataBaseDefine.dtBriefing.BriefingDate.ColumnName, _
                                         Define.DataBaseDefine.dtBriefing.BriefingTime.ColumnName, _
                                         Define.DataBaseDefine.dtBriefing.BriefingSite.ColumnName))
            End If
            sql.Append(String.Format("FROM {0} ", Define.DataBaseDefine.dtBriefing.TableName))
            sql.Append(String.Format("WHERE {0} > @{0} ", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName))
            ' An empty or Nothing nowDate drops the date filter entirely, returning every row with
            ' an ID above zero; this test and the one guarding the date parameter must stay in
            ' step, or the SQL and the parameter list disagree.
            If (Not String.IsNullOrEmpty(nowDate)) Then
                sql.Append(String.Format("AND {0} >= @{0} ", Define.DataBaseDefine.dtBriefing.BriefingDate.ColumnName))
            End If

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName)
            param.value = CDec(0)

            paramList = New DbParameterCollection
            paramList.Add(param)

            If (Not String.IsNullOrEmpty(nowDate)) Then
                param = New DbParameter
                param.ParameterName = String.Format("@{0}", Define.DataBaseDefine.dtBriefing.BriefingDate.ColumnName)
                param.value = nowDate
                paramList.Add(param)
            End If

            dt = m_dbBase.GetDataSet(sql.ToString, paramList).Tables(0)

            Return dt

        Catch ex As Exception
            Throw

        Finally
            If (dt IsNot Nothing) Then dt.Dispose()
            dt = Nothing
            paramList = Nothing
            param = Nothing
            sql = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 指定した説明会IDの説明会情報を取得する
    ''' </summary>
    ''' <param name="briefingID">説明会ID</param>
    ''' <returns>
    ''' 該当データが存在した場合：　説明会情報を含むデータテーブル　／　該当データがない場合：　0件のデータテーブル
    ''' </returns>
    Public Function SelectInfo(ByVal briefingID As Decimal) As DataTable

        Dim ds As DataSet = Nothing
        Dim dr As DataRow = Nothing

        Dim param As DbParameter = Nothing
        Dim paramList As DbParameterCollection = Nothing
        Dim sql As StringBuilder = Nothing

        Try
            sql = New StringBuilder
            ' Adds a constant text column named RowState holding "Unchanged", the name of
            ' DataRowState.Unchanged, to the returned row; the last, previous and next readers add
            ' the same column.
            sql.Append(String.Format("SELECT TOP 1 *, '{0}' AS {1} ", DataRowState.Unchanged.ToString, "RowState"))
            sql.Append(String.Format("FROM {0} ", Define.DataBaseDefine.dtBriefing.TableName))
            ' Matches the ID exactly, with no > 0 filter, so at most one row comes back and an
            ' unknown ID gives an empty table.
            sql.Append(String.Format("WHERE {0} = @{0} ", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName))

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName)
            param.value = briefingID

            paramList = New DbParameterCollection
            paramList.Add(param)

            ds = m_dbBase.GetDataSet(sql.ToString, 0, 1, paramList)

            ' Looked up by table name, so Nothing is returned when the DataSet has no table of
            ' that name.
            Return ds.Tables(Define.DataBaseDefine.dtBriefing.TableName)

        Catch ex As Exception
            Throw

        Finally
            If (ds IsNot Nothing) Then
                ds.Dispose()
                ds = Nothing
            End If

            dr = Nothing
            paramList = Nothing
            param = Nothing
            sql = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 登録されている最後の説明会情報を取得
    ''' </summary>
    ''' <returns>存在する場合：　説明会情報を含むデータテーブル　／　存在しない場合：　0件のデータテーブル</returns>
    Public Function SelectLastInfo() As DataTable

        Dim ds As DataSet = Nothing
        Dim dr As DataRow = Nothing

        Dim param As DbParameter = Nothing
        Dim paramList As DbParameterCollection = Nothing
        Dim sql As StringBuilder = Nothing

        Try
            sql = New StringBuilder
            sql.Append(String.Format("SELECT TOP 1 *, '{0}' AS {1} ", DataRowState.Unchanged.ToString, "RowState"))
            sql.Append(String.Format("FROM {0} ", Define.DataBaseDefine.dtBriefing.TableName))
            sql.Append(String.Format("WHERE {0} > @{0} ", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName))
            ' With TOP 1 and descending order, this returns the highest positive ID: IDs 0, 4 and
            ' 9 give the row with 9, and a table holding only ID 0 gives an empty result.
            sql.Append(String.Format("ORDER BY {0} DESC", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName))

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName)
            param.value = CDec(0)

            paramList = New DbParameterCollection
            paramList.Add(param)

            ds = m_dbBase.GetDataSet(sql.ToString, 0, 1, paramList)

            Return ds.Tables(Define.DataBaseDefine.dtBriefing.TableName)

        Catch ex As Exception
            Throw

        Finally
            If (ds IsNot Nothing) Then ds.Dispose()
            ds = Nothing

            sql = Nothing
            paramList = Nothing
            param = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 指定した説明会IDより前の説明会情報を取得する
    ''' </summary>
    ''' <param name="briefingID">説明会ID</param>
    ''' <returns>存在する場合：　説明会情報を含むデータテーブル　／　存在しない場合：　0件のデータテーブル</returns>
    Public Function SelectPreviousInfo(ByVal briefingID As Decimal) As DataTable

        Dim ds As DataSet = Nothing
        Dim dr As DataRow = Nothing

        Dim param As DbParameter = Nothing
        Dim paramList As DbParameterCollection = Nothing
        Dim sql As StringBuilder = Nothing

        Try
            sql = New StringBuilder
            sql.Append(String.Format("SELECT TOP 1 *, '{0}' AS {1} ", DataRowState.Unchanged.ToString, "RowState"))
            sql.Append(String.Format("FROM {0} ", Define.DataBaseDefine.dtBriefing.TableName))
            sql.Append(String.Format("WHERE {0} < @{0} ", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName))
            ' The lower bound needs its own parameter name ending in "2", since one name carries
            ' one value; together the conditions ask for 0 < ID < briefingID.
            sql.Append(String.Format("AND {0} > @{0}2 ", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName))
            ' Descending order with TOP 1 picks the nearest lower ID: with IDs 2, 5 and 8,
            ' briefingID 8 gives 5, and briefingID 2 gives an empty table.
            sql.Append(String.Format("ORDER BY {0} DESC", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName))

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName)
            param.value = briefingID

            paramList = New DbParameterCollection
            paramList.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}2", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName)
            param.value = CDec(0)
            paramList.Add(param)

            ds = m_dbBase.GetDataSet(sql.ToString, 0, 1, paramList)

            Return ds.Tables(Define.DataBaseDefine.dtBriefing.TableName)

        Catch ex As Exception
            Throw

        Finally
            If (ds IsNot Nothing) Then ds.Dispose()
            ds = Nothing

            sql = Nothing
            paramList = Nothing
            param = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 指定した説明会IDより後の説明会情報を取得する
    ''' </summary>
    ''' <param name="briefingID">説明会ID</param>
    ''' <returns>存在する場合：　説明会情報を含むデータテーブル　／　存在しない場合：　0件のデータテーブル</returns>
    Public Function SelectNextInfo(ByVal briefingID As Decimal) As DataTable

        Dim ds As DataSet = Nothing
        Dim dr As DataRow = Nothing

        Dim param As DbParameter = Nothing
        Dim paramList As DbParameterCollection = Nothing
        Dim sql As StringBuilder = Nothing

        Try
            sql = New StringBuilder
            sql.Append(String.Format("SELECT TOP 1 *, '{0}' AS {1} ", DataRowState.Unchanged.ToString, "RowState"))
            sql.Append(String.Format("FROM {0} ", Define.DataBaseDefine.dtBriefing.TableName))
            ' With the parameter on the left this reads ID > briefingID; ascending order picks the
            ' nearest higher ID, so with IDs 2, 5 and 8, briefingID 5 gives 8, briefingID 8 gives
            ' nothing, and -1 gives 2 because of the > 0 bound.
            sql.Append(String.Format("WHERE @{0} < {0} ", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName))
            sql.Append(String.Format("AND {0} > @{0}2 ", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName))
            sql.Append(String.Format("ORDER BY {0} ASC", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName))

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName)
            param.value = briefingID

            paramList = New DbParameterCollection
            paramList.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}2", Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName)
            param.value = CDec(0)
            paramList.Add(param)

            ds = m_dbBase.GetDataSet(sql.ToString, 0, 1, paramList)

            Return ds.Tables(Define.DataBaseDefine.dtBriefing.TableName)

        Catch ex As Exception
            Throw

        Finally
            If (ds IsNot Nothing) Then ds.Dispose()
            ds = Nothing

            sql = Nothing
            paramList = Nothing
            param = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 説明会情報を削除　
    ''' </summary>
    ''' <param name="briefingID">説明会ID</param>
    ''' <returns>影響をうけた行数</returns>
    Public Function DeleteInfo(ByVal briefingID As Decimal) As Integer

        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing

        Try
            dt = Me.GetTableSchema
            ' Only BriefingID is set; every other column keeps the schema table's default, and
            ' Delete reads every key column from this row, so any key other than BriefingID would
            ' be matched against that default.
            dr = dt.NewRow
            dr(Define.DataBaseDefine.dtBriefing.BriefingID.ColumnName) = briefingID
            ' Adding the row puts it in the Added state, which has the Current version that Delete
            ' reads.
            dt.Rows.Add(dr)

            ' Returns Delete's result, which is the value from Execute.
            Return Me.Delete(dr)

        Catch ex As Exception
            Throw

        Finally
            If (dt IsNot Nothing) Then
                dt.Dispose()
                dt = Nothing
            End If

            dr = Nothing

        End Try

    End Function

#End Region

End Class
