Imports System
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient

Imports Smart.Common.DbManipulate
Imports TellaNex.Define.DataBaseDefine

''' <summary>
''' Builds and runs SQL for the mtOperator table through a DbBase supplied by the caller, which this
''' class disposes in its own Dispose. The generic Select, Insert, Update and Delete work from
''' DataRow objects. They keep only columns that IsContains finds in mtOperator's column list and
''' locate records by the key columns mtOperator reports. The remaining queries fetch a count, a
''' maximum, a name, or a single row by OperatorID: the exact ID, the highest ID, or the nearest
''' lower or higher ID. Caller-supplied values always travel as named DbParameter objects, while
''' table and column names are spliced into the SQL text. DeleteInfo chains GetTableSchema and
''' Delete to remove one record by its ID alone.
''' </summary>
Public Class mtOperatorDA

#Region "公開定数:クラス名称"

    '/// <summary>クラス名称</summary>
    Public Const ClassFullName As String = "TellaNex.DataAccess.mtOperatorDA"

#End Region

#Region "内部定数:テーブル名"

    '/// <summary>テーブル名</summary>
    Private Const S_TableName As String = "mtOperator"

#End Region

#Region "内部変数宣言"

    '/// <summary>データベースアクセス操作クラス</summary>
    Private m_dbBase As DbBase

#End Region

#Region "コンストラクタ"

    ' --------------------------------------------------
    '/// <summary>
    '/// コンストラクタ
    '/// </summary>
    ' --------------------------------------------------
    Public Sub New(ByVal dbBase As DbBase)

        ' Dispose disposes this object, so ownership of the DbBase passes to this instance once it
        ' is constructed.
        m_dbBase = dbBase

    End Sub

#End Region

#Region "テーブル操作メソッド定義"

    ' --------------------------------------------------
    '/// <summary>
    '/// [SELECT] ステートメント実行
    '/// </summary>
    '/// <returns>DataTable</returns>
    ' --------------------------------------------------
    Public Function [Select]() As DataTable

        Dim dt As DataTable = Nothing
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder
            ' SELECT * returns every column the table has, including any that mtOperator does not
            ' list.
            sql.Append(String.Format("SELECT * FROM {0}", S_TableName))

            ' The result table is picked out of the returned DataSet by the table name; if no
            ' table carries that name, the DataTableCollection indexer yields Nothing.
            dt = m_dbBase.GetDataSet(sql.ToString).Tables(S_TableName)

            Return dt

        Catch ex As Exception
            Throw
        Finally
            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
            sql = Nothing
        End Try

    End Function

    ' --------------------------------------------------
    '/// <summary>
    '/// [SELECT] ステートメント実行
    '/// </summary>
    '/// <param name="columns">取得対象カラム名 string[]</param>
    '/// <returns>DataTable</returns>
    ' --------------------------------------------------
    Public Function [Select](ByVal columns As String()) As DataTable

        Dim dt As DataTable = Nothing
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder("SELECT ")

            Dim column As String
            ' A requested name is kept only if mtOperator lists it, so an unknown name is dropped
            ' silently instead of reaching the SQL text; with {"OperatorID", "Foo"} the text is
            ' "SELECT OperatorID, " at this point.
            For Each column In columns
                If (IsContains(column)) Then
                    sql.Append(String.Format("{0}, ", column))
                End If
            Next

            ' 末尾の「, 」を取り除く
            If sql.ToString.EndsWith(", ") Then
                ' Only the comma is removed, leaving the trailing space to separate the list from
                ' FROM: "SELECT OperatorID, " becomes "SELECT OperatorID " and then "SELECT
                ' OperatorID FROM mtOperator".
                sql.Remove(sql.Length - 2, 1)
            End If

            sql.Append(String.Format("FROM {0}", S_TableName))

            dt = m_dbBase.GetDataSet(sql.ToString).Tables(S_TableName)

            Return dt

        Catch ex As Exception
            Throw
        Finally
            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
            sql = Nothing
        End Try

    End Function

    ' --------------------------------------------------
    '/// <summary>
    '/// [INSERT] ステートメント実行
    '/// </summary>
    '/// <param name="row">追加する列(行)データ DataRow</param>
    '/// <returns>追加したレコードの件数 int</returns>
    ' --------------------------------------------------
    Public Function Insert(ByVal row As DataRow) As Integer

        '/// パラメータ用
        Dim param As DbParameter = Nothing
        Dim paramCollection As DbParameterCollection = Nothing

        Dim column As DataColumn = Nothing

        Dim column_name As StringBuilder = Nothing
        Dim column_value As StringBuilder = Nothing

        Dim sql As StringBuilder = Nothing

        Try
            '/// INSERT文作成
            column_name = New StringBuilder
            column_value = New StringBuilder
            paramCollection = New DbParameterCollection

            ' Walks the columns of the row's own DataTable, so the statement covers whichever of
            ' that table's columns mtOperator also lists, and extra columns are skipped.
            For Each column In row.Table.Columns

                If (IsContains(column.ColumnName)) Then

                    column_name.Append(String.Format("{0}, ", column.ColumnName))
                    column_value.Append(String.Format("@{0}, ", column.ColumnName))

                    param = New DbParameter
                    param.ParameterName = String.Format("@{0}", column.ColumnName)
                    ' Values come from the Current version, and an empty field is passed as DBNull
                    ' rather than skipped, which differs from Update.
                    param.value = row(column.ColumnName, DataRowVersion.Current)
                    paramCollection.Add(param)

                End If

            Next

            ' 末尾の「, 」を取り除く
            If column_name.ToString.EndsWith(", ") Then
                ' Here both trailing characters go because each list is closed by a parenthesis;
                ' for OperatorID and OperatorName the statement becomes "INSERT INTO mtOperator
                ' (OperatorID, OperatorName) VALUES (@OperatorID, @OperatorName) ".
                column_name.Remove(column_name.Length - 2, 2)
            End If
            If column_value.ToString.EndsWith(", ") Then
                column_value.Remove(column_value.Length - 2, 2)
            End If


            sql = New StringBuilder
            sql.Append(String.Format("INSERT INTO {0} ", S_TableName))
            sql.Append(String.Format("({0}) VALUES ({1}) ", column_name.ToString, column_value.ToString))

            Return m_dbBase.Execute(sql.ToString, paramCollection)

        Catch ex As Exception
            Throw
        Finally
            param = Nothing
            paramCollection = Nothing
            column = Nothing

            column_name = Nothing
            column_value = Nothing

            sql = Nothing
        End Try

    End Function

    ' --------------------------------------------------
    '/// <summary>
    '/// [UPDATE] ステートメント実行
    '/// </summary>
    '/// <param name="row">更新する列(行)データ DataRow</param>
    '/// <returns>更新したレコードの件数 int</returns>
    ' --------------------------------------------------
    Public Function Update(ByVal row As DataRow) As Integer

        '// パラメータ用
        Dim param As DbParameter = Nothing

        Dim column As DataColumn = Nothing
        Dim pkColumnList As ArrayList

        Dim paramCollection As DbParameterCollection
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder
            paramCollection = New DbParameterCollection
            ' Key columns come from mtOperator, not from the DataTable's PrimaryKey, so the row
            ' must carry every listed key column or the DataRow indexer below throws.
            pkColumnList = New ArrayList(mtOperator.GetKeyColumnNameArray)

            sql.Append(String.Format("UPDATE {0} SET ", S_TableName))
            For Each column In row.Table.Columns
                If (IsContains(column.ColumnName)) Then

                    ' Key columns are never assigned here; they appear only in the WHERE clause
                    ' built after the loop.
                    If (Not IsPrimaryKey(column.ColumnName)) Then

                        ' Null fields are left out of SET, so Update cannot clear a column to
                        ' NULL; a row whose only non-null non-key field is OperatorName gives
                        ' "UPDATE mtOperator SET OperatorName = @OperatorName, " so far.
                        If Not row.IsNull(column.ColumnName) Then

                            sql.Append(String.Format("{0} = @{0}, ", column.ColumnName))

                            param = New DbParameter
                            param.ParameterName = String.Format("@{0}", column.ColumnName)
                            param.value = row(column.ColumnName, DataRowVersion.Current)
                            paramCollection.Add(param)

                        End If
                    End If
                End If
            Next

            ' If every non-key field was null or filtered out, nothing would be set, so the method
            ' returns 0 without contacting the database.
            If sql.ToString.EndsWith(" SET ") Then
                Return 0
            End If

            ' 末尾の「, 」を取り除く
            If sql.ToString.EndsWith(", ") Then
                sql.Remove(sql.Length - 2, 2)
            End If

            Dim i As Integer

            ' One condition is added per key column, the first opening WHERE and the rest joined
            ' by AND; with the single key OperatorID the tail is " WHERE OperatorID =
            ' @KeyOperatorID ". The @Key prefix keeps key parameter names apart from the SET
            ' parameters.
            For i = 0 To pkColumnList.Count - 1

                If i = 0 Then
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", pkColumnList(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", pkColumnList(i)))
                End If

                param = New DbParameter
                param.ParameterName = String.Format("@Key{0}", pkColumnList(i))
                ' Key values are read from the row version that TableDataAccess.KeyVersion picks
                ' for this row, not necessarily Current as the SET values are.
                param.value = row(pkColumnList(i).ToString, TableDataAccess.KeyVersion(row))
                paramCollection.Add(param)

            Next

            Return m_dbBase.Execute(sql.ToString, paramCollection)

        Catch ex As Exception
            Throw
        Finally
            column = Nothing
            param = Nothing
            paramCollection = Nothing
            sql = Nothing

            pkColumnList = Nothing
        End Try

    End Function

    ' --------------------------------------------------
    '/// <summary>
    '/// [DELETE] ステートメント実行
    '/// </summary>
    '/// <param name="row">削除する列(行)データ DataRow</param>
    '/// <returns>削除したレコードの件数 int</returns>
    ' --------------------------------------------------
    Public Function Delete(ByVal row As DataRow) As Integer

        '// パラメータ用
        Dim param As DbParameter = Nothing

        Dim paramCollection As DbParameterCollection
        Dim keyColumnArray As String()
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder
            paramCollection = New DbParameterCollection

            sql.Append(String.Format("DELETE FROM {0} ", S_TableName))

            ' Uses the same key list as Update, so both statements locate a record by the same
            ' columns.
            keyColumnArray = mtOperator.GetKeyColumnNameArray

            Dim i As Integer
            For i = 0 To keyColumnArray.Length - 1

                If i = 0 Then
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", keyColumnArray(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", keyColumnArray(i)))
                End If

                param = New DbParameter
                param.ParameterName = String.Format("@Key{0}", keyColumnArray(i))
                ' Unlike Update, the key values come from the Current version, so the row must
                ' have one; DeleteInfo adds its new row to a table for that reason.
                param.value = row(keyColumnArray(i).ToString, DataRowVersion.Current)
                paramCollection.Add(param)

            Next

            Return m_dbBase.Execute(sql.ToString, paramCollection)

        Catch ex As Exception
            Throw
        Finally
            param = Nothing
            paramCollection = Nothing
            keyColumnArray = Nothing
            sql = Nothing
        End Try

    End Function

#End Region

#Region "テーブルスキーマ取得"

    ' --------------------------------------------------
    '/// <summary>
    '/// テーブルスキーマを取得する
    '/// </summary>
    '/// <returns>テーブルスキーマ DataTable</returns>
    ' --------------------------------------------------
    Public Function GetTableSchema() As DataTable

        ' Delegates to DbBase; DeleteInfo uses the returned table as a template for building a
        ' keyed row.
        Return m_dbBase.GetTableSchema(S_TableName)

    End Function

#End Region

#Region "指定されたカラムが主キーかどうかを返す"

    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean

        Dim pkColumnArray As String() = Nothing

        Try
            pkColumnArray = mtOperator.GetKeyColumnNameArray
            ' Array.IndexOf compares with String.Equals, so the match is exact and case-sensitive;
            ' "operatorid" would not count even if "OperatorID" does. The key array is fetched
            ' again on each call.
            Return -1 < Array.IndexOf(pkColumnArray, columnName)

        Catch ex As Exception
            Throw
        Finally
            pkColumnArray = Nothing
        End Try

    End Function

#End Region

#Region "指定されたカラムがテーブルに含まれるかどうか"

    Public Function IsContains(ByVal columnName As String) As Boolean

        Dim columnArray As String() = Nothing

        Try
            columnArray = mtOperator.GetColumnNameArray
            ' Uses the same exact, case-sensitive match against mtOperator's full column list;
            ' this filter keeps foreign names out of the SQL text built by Select, Insert and
            ' Update.
            Return -1 < Array.IndexOf(columnArray, columnName)

        Catch ex As Exception
            Throw
        Finally
            columnArray = Nothing
        End Try

    End Function

#End Region

#Region "破棄処理"

    ' --------------------------------------------------
    '/// <summary>
    '/// 破棄処理
    '/// </summary>
    ' --------------------------------------------------
    Public Sub Dispose()
        Try
            If Not m_dbBase Is Nothing Then
                ' Disposes the DbBase passed to the constructor; an exception raised here is
                ' swallowed by the empty Catch.
                m_dbBase.Dispose()
            End If
        Catch ex As Exception
            '// 基本的に共通の例外処理によってログが書き込まれるので、
            '// 未検証であればTry - Catch内に例外処理を記述する必要はない
        End Try

    End Sub
#End Region

    '##########################################################
    ' 任意選択処理
    '##########################################################

    ' --------------------------------------------------
    '/// <summary>
    '/// 取得可能レコードの件数を取得する
    '/// </summary>
    '/// <returns>取得件数 int</returns>
    ' --------------------------------------------------
    Public Function SelectRows() As Integer

        Dim sql As StringBuilder

        Try
            sql = New StringBuilder
            ' COUNT over OperatorID counts only rows where that column is not NULL, and the scalar
            ' is narrowed to Integer with CInt.
            sql.Append(String.Format("SELECT COUNT({0}) ", mtOperator.OperatorID.ColumnName))
            sql.Append(String.Format("FROM {0} ", S_TableName))

            Return CInt(m_dbBase.GetScalar(sql.ToString))

        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try

    End Function

    ' --------------------------------------------------
    '/// <summary>
    '/// 一意に振られるID番号の最大値を返す
    '/// </summary>
    '/// <returns>最大ID値</returns>
    ' --------------------------------------------------
    Public Function SelectMaxID() As Decimal

        Dim sql As StringBuilder

        Try
            sql = New StringBuilder
            sql.Append(String.Format("SELECT MAX({0}) ", mtOperator.OperatorID.ColumnName))
            sql.Append(String.Format("FROM {0}", S_TableName))

            Dim dataMaxID As Object
            dataMaxID = m_dbBase.GetScalar(sql.ToString)

            ' MAX over an empty table yields NULL, which arrives as DBNull and is mapped to 0; an
            ' empty table therefore gives 0, and IDs 3 and 7 give 7.
            If dataMaxID.Equals(System.DBNull.Value) = True Then
                dataMaxID = 0D
            End If

            Return CDec(dataMaxID)

        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try

    End Function

    ' --------------------------------------------------
    '/// <summary>
    '/// オペレーター名称を取得する
    '/// </summary>
    '/// <param name="accountID">複数の結果が返ってきた場合は先頭の1件目のオペレーター名称を返す</param>
    '/// <returns>検索条件に一致するオペレーター名称</returns>
    ' --------------------------------------------------
    Public Function SelectOperatorName(ByVal accountID As Decimal) As String

        Dim param As DbParameter
        Dim paramCollection As DbParameterCollection
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder
            ' Only the name column is selected, and TOP 1 without ORDER BY keeps a single row if
            ' several share the ID.
            sql.Append(String.Format("SELECT TOP 1 {0} ", mtOperator.OperatorName.ColumnName))
            sql.Append(String.Format("FROM {0} ", S_TableName))
            sql.Append(String.Format("WHERE {0} = @{0}", mtOperator.OperatorID.ColumnName))

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", mtOperator.OperatorID.ColumnName)
            param.value = accountID

            paramCollection = New DbParameterCollection
            paramCollection.Add(param)

            ' Convert.ToString turns a DBNull or Nothing scalar into an empty string, so an ID
            ' with no match gives an empty string rather than Nothing.
            Return Convert.ToString(m_dbBase.GetScalar(sql.ToString, paramCollection))

        Catch ex As Exception
            Throw
        Finally
            paramCollection = Nothing
            param = Nothing

            sql = Nothing
        End Try

    End Function

    ' --------------------------------------------------
    '/// <summary>
    '/// 検索条件に一致するDataRowを返す
    '/// </summary>
    '/// <param name="accountID">オペレーター識別ID</param>
    '/// <param name="accountPassword">パスワード</param>
    '/// <returns>検索条件に一致するDataRow</returns>
    ' --------------------------------------------------
    Public Function SelectInfo(ByVal accountID As String, ByVal accountPassword As String) As DataRow

        Dim ds As DataSet = Nothing
        Dim dr As DataRow = Nothing

        Dim param As DbParameter
        Dim paramCollection As DbParameterCollection
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder
            ' Only the ID, name, account and authority columns are selected, so the returned row
            ' does not carry the password column.
            sql.Append(String.Format("SELECT TOP 1 {0}, {1}, {2}, {3} ", mtOperator.OperatorID.ColumnName, mtOperator.OperatorName.ColumnName, mtOperator.AccountID.ColumnName, mtOperator.Authority.ColumnName))
            sql.Append(String.Format("FROM {0} ", S_TableName))
            sql.Append(String.Format("WHERE {0} = @{0} ", mtOperator.AccountID.ColumnName))
            ' A row comes back only when both the account and the password match, and each value
            ' is passed as its own parameter.
            sql.Append(String.Format("AND {0} = @{0}", mtOperator.AccountPassword.ColumnName))

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", mtOperator.AccountID.ColumnName)
            param.value = accountID

            paramCollection = New DbParameterCollection
            paramCollection.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", mtOperator.AccountPassword.ColumnName)
            param.value = accountPassword

            paramCollection.Add(param)

            '/// 1件のみの結果を取得するため 返ってきたDataSet には
            '/// [0] = 実際のデータ [1] = RowStateが格納されている
            ds = m_dbBase.GetDataSet(sql.ToString, 0, 1, paramCollection)

            ' With no matching row, dr stays Nothing and that is what the caller receives. Only
            ' the first table is read here by position, while the other single-row queries look
            ' their table up by name.
            If ds.Tables IsNot Nothing Then
                If ds.Tables(0).Rows.Count > 0 Then
                    dr = ds.Tables(0).Rows(0)
                End If
            End If

            Return dr

        Catch ex As Exception
            Throw
        Finally
            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If
            dr = Nothing

            paramCollection = Nothing
            param = Nothing

            sql = Nothing
        End Try

    End Function

    ' --------------------------------------------------
    '/// <summary>
    '/// 検索条件に一致するDataRowを返す
    '/// </summary>
    '/// <param name="operatorID">オペレーター識別ID</param>
    '/// <returns>検索条件に一致するDataRow</returns>
    '/// <remarks>参照型が取得してくる</remarks>
    ' --------------------------------------------------
    Public Function SelectInfo(ByVal operatorID As Decimal) As DataTable

        Dim ds As DataSet = Nothing
        Dim dr As DataRow = Nothing
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder
            ' Adds a constant column holding the text of DataRowState.Unchanged, giving "SELECT
            ' TOP 1 mtOperator.*, 'Unchanged' AS " followed by the RowState column name. Each
            ' fetched row therefore carries a row-state marker beside the table's own columns.
            sql.Append(String.Format("SELECT TOP 1 {0}.*, '{1}' AS {2} ", S_TableName, DataRowState.Unchanged.ToString, mtOperator.RowState.ColumnName))
            sql.Append(String.Format("FROM {0} ", S_TableName))
            sql.Append(String.Format("WHERE {0} = @{0} ", mtOperator.OperatorID.ColumnName))

            Dim param As New DbParameter
            param.ParameterName = String.Format("@{0}", mtOperator.OperatorID.ColumnName)
            param.value = operatorID

            Dim paramCollection As New DbParameterCollection
            paramCollection.Add(param)

            '/// 1件のみの結果を取得するため 返ってきたDataSet には
            '/// [0] = 実際のデータ [1] = RowStateが格納されている
            ds = m_dbBase.GetDataSet(sql.ToString, 0, 1, paramCollection)

            ' The table is looked up by the table name, unlike the positional lookup in the
            ' account overload, and holds at most the one row that TOP 1 allows.
            Return ds.Tables(S_TableName)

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

    ' --------------------------------------------------
    '/// <summary>
    '/// IDで降順に並び直した時の一番上の行を取得する
    '/// </summary>
    '/// <returns>検索条件に一致するDataRow</returns>
    '/// <remarks>参照型が取得してくる</remarks>
    ' --------------------------------------------------
    Public Function SelectLastInfo() As DataTable

        Dim ds As DataSet = Nothing
        Dim dr As DataRow = Nothing
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder
            ' Uses the same column layout as SelectInfo(operatorID); sorting by OperatorID
            ' descending makes TOP 1 the record with the highest ID.
            sql.Append(String.Format("SELECT TOP 1 {0}.*, '{1}' AS {2} ", S_TableName, DataRowState.Unchanged.ToString, mtOperator.RowState.ColumnName))
            sql.Append(String.Format("FROM {0} ", S_TableName))
            sql.Append(String.Format("ORDER BY {0} DESC", mtOperator.OperatorID.ColumnName))

            '/// 1件のみの結果を取得するため 返ってきたDataSet には
            '/// [0] = 実際のデータ [1] = RowStateが格納されている
            ds = m_dbBase.GetDataSet(sql.ToString, 0, 1)

            Return ds.Tables(S_TableName)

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

    ' --------------------------------------------------
    '/// <summary>
    '/// "operatorID"より前でソートに掛け上に上がった時に
    '/// 一番近いデータを取得する
    '/// </summary>
    '/// <param name="operatorID">基準枠になるオペレーター識別ID</param>
    '/// <returns>検索条件に一致するDataRow</returns>
    '/// <remarks>参照型が取得してくる</remarks>
    ' --------------------------------------------------
    Public Function SelectPreviousInfo(ByVal operatorID As Decimal) As DataTable

        Dim ds As DataSet = Nothing
        Dim dr As DataRow = Nothing
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder
            sql.Append(String.Format("SELECT TOP 1 {0}.*, '{1}' AS {2} ", S_TableName, DataRowState.Unchanged.ToString, mtOperator.RowState.ColumnName))
            sql.Append(String.Format("FROM {0} ", S_TableName))
            ' Keeps strictly smaller IDs sorted descending, so the first row is the nearest lower
            ' ID: with IDs 2, 5 and 9, passing 5 returns the row for 2, and passing 2 returns no
            ' row.
            sql.Append(String.Format("WHERE {0} < @{0} ", mtOperator.OperatorID.ColumnName))
            sql.Append(String.Format("ORDER BY {0} DESC", mtOperator.OperatorID.ColumnName))

            Dim param As New DbParameter
            param.ParameterName = String.Format("@{0}", mtOperator.OperatorID.ColumnName)
            param.value = operatorID

            Dim paramCollection As New DbParameterCollection
            paramCollection.Add(param)

            '/// 1件のみの結果を取得するため 返ってきたDataSet には
            '/// [0] = 実際のデータ [1] = RowStateが格納されている
            ds = m_dbBase.GetDataSet(sql.ToString, 0, 1, paramCollection)

            Return ds.Tables(S_TableName)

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

    ' --------------------------------------------------
    '/// <summary>
    '/// "operatorID"より後でソートに掛け下に上がった時に
    '/// 一番近いデータを取得する
    '/// </summary>
    '/// <param name="operatorID">基準枠になるオペレーター識別ID</param>
    '/// <returns>検索条件に一致するDataRow</returns>
    '/// <remarks>参照型が取得してくる</remarks>
    ' --------------------------------------------------
    Public Function SelectNextInfo(ByVal operatorID As Decimal) As DataTable

        Dim ds As DataSet = Nothing
        Dim dr As DataRow = Nothing
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder
            sql.Append(String.Format("SELECT TOP 1 {0}.*, '{1}' AS {2} ", S_TableName, DataRowState.Unchanged.ToString, mtOperator.RowState.ColumnName))
            sql.Append(String.Format("FROM {0} ", S_TableName))
            ' Mirrors SelectPreviousInfo: strictly larger IDs in ascending order give the nearest
            ' higher ID, so passing 5 among 2, 5 and 9 returns 9, and passing 9 returns no row.
            sql.Append(String.Format("WHERE {0} > @{0} ", mtOperator.OperatorID.ColumnName))
            sql.Append(String.Format("ORDER BY {0} ASC", mtOperator.OperatorID.ColumnName))

            Dim param As New DbParameter
            param.ParameterName = String.Format("@{0}", mtOperator.OperatorID.ColumnName)
            param.value = operatorID

            Dim paramCollection As New DbParameterCollection
            paramCollection.Add(param)

            '/// 1件のみの結果を取得するため 返ってきたDataSet には
            '/// [0] = 実際のデータ [1] = RowStateが格納されている
            ds = m_dbBase.GetDataSet(sql.ToString, 0, 1, paramCollection)

            Return ds.Tables(S_TableName)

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

    ' --------------------------------------------------
    '/// <summary>
    '/// 1件のレコードを削除する
    '/// </summary>
    '/// <param name="operatorID">削除レコード識別ID</param>
    '/// <returns>更新したレコードの件数 int</returns>
    ' --------------------------------------------------
    Public Function DeleteInfo(ByVal operatorID As Decimal) As Integer

        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing

        Try
            ' The schema table supplies the column set Delete reads, so no stored row has to be
            ' fetched first.
            dt = GetTableSchema()

            dr = dt.NewRow
            ' Only OperatorID is filled; Delete reads every key column mtOperator lists from this
            ' row, so any other listed key column would be read unfilled.
            dr("OperatorID") = operatorID

            ' Adding the row to the table gives it a Current version, which Delete reads the key
            ' values from.
            dt.Rows.Add(dr)
            Return Me.Delete(dr)

        Catch ex As Exception
            Throw
        Finally
            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If

            dr = Nothing
        End Try

    End Function

End Class
