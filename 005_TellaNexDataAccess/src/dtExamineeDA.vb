' Reads and writes rows of the examinee table through one shared DbBase. Each SQL statement is
' built as text from the table and column names in DataBaseDefine, and every caller-supplied value
' is passed as a named DbParameter. Insert, Update and Delete take a DataRow and keep only the
' columns that IsContains finds in the table definition. Update and Delete also use the key list
' to separate SET values from WHERE conditions. The Select overloads return DataTables: single-row
' lookups, previous/next/last navigation ordered by examinee number, and filtered lists that join
' the test and address tables. DeleteInfo reuses GetTableSchema and Delete to remove a row by
' number alone.
Imports Smart.Common.DbManipulate
Imports TellaNex.Define

''' <summary>受検者テーブル データアクセスクラス</summary>
''' <remarks></remarks>
Public Class dtExamineeDA
    ''' <summary>クラスの完全修飾名</summary>
    ''' <remarks></remarks>
    Public Const ClassFullName As String = "TellaNex.DataAccess.dtExamineeDA"

    ''' <summary>ADOベースクラス</summary>
    ''' <remarks></remarks>
    Private m_dbBase As DbBase

    ''' <summary>コンストラクタ</summary>
    ''' <param name="dbBase">ADOベースクラス</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dbBase As DbBase)
        ' The instance keeps the caller's DbBase instead of creating its own, so every method here
        ' runs through that object. Dispose later disposes it on the caller's behalf as well.
        m_dbBase = dbBase
    End Sub

    ''' <summary>全カラムを対象に選択します。</summary>
    ''' <returns>全カラムを格納したDataTable</returns>
    ''' <remarks></remarks>
    Public Function [Select]() As DataTable
        ' The result is looked up in the returned DataSet by the examinee table's name. If
        ' GetDataSet names its table differently, the DataTableCollection indexer returns Nothing.
        Dim dt As DataTable = Nothing

        Try
            Dim sql As New System.Text.StringBuilder

            ' SELECT * returns every column the database holds, including any not listed in
            ' DataBaseDefine. The column-list overload below instead filters names through
            ' IsContains.
            sql.Append(String.Format("SELECT * FROM {0}", DataBaseDefine.dtExaminee.Name))

            ' Only the table carrying the examinee table's name is taken from the DataSet; any
            ' other tables in it are ignored.
            dt = m_dbBase.GetDataSet(sql.ToString()).Tables(DataBaseDefine.dtExaminee.Name)

            Return dt
        Catch ex As Exception
            Throw
        Finally
            If dt IsNot Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
        End Try
    End Function

    ''' <summary>指定されたカラムを対象に選択します。</summary>
    ''' <param name="columns">取得するカラムを格納したstring(), {"xxx", "yyy", "zzz"}など</param>
    ''' <returns>取得カラムを格納したDataTable</returns>
    ''' <remarks>文字列にカンマ(',')が含まれる場合、カンマ(',')を除去してください</remarks>
    Public Function [Select](ByVal columns() As String) As DataTable
        Dim dt As DataTable = Nothing

        Try
            ' Builds 'SELECT a, b, ... FROM table' from only the names that IsContains accepts.
            ' Names not in the definition are dropped without raising an error.
            Dim sql As New System.Text.StringBuilder("SELECT ")

            For Each strColumnName As String In columns
                ' Matching is exact and case-sensitive, so 'examineeno' is dropped when the
                ' definition spells it 'ExamineeNO'. Duplicate names are appended once per
                ' occurrence.
                If IsContains(strColumnName) Then
                    sql.Append(String.Format("{0}, ", strColumnName))
                End If
            Next

            ' Worked example: for {"A", "B"} the text is 'SELECT A, B, '. Removing one character
            ' at Length - 2 deletes only the last comma, leaving 'SELECT A, B '. Its trailing
            ' space then separates the list from the FROM appended next.
            If sql.ToString.EndsWith(", ") Then
                sql.Remove(sql.Length - 2, 1)
            End If

            ' No leading space is written here because the trimmed column list already ends in
            ' one.
            sql.Append(String.Format("FROM {0}", DataBaseDefine.dtExaminee.Name))

            ' Same lookup as the parameterless Select: the result table is found by the examinee
            ' table's name.
            dt = m_dbBase.GetDataSet(sql.ToString()).Tables(DataBaseDefine.dtExaminee.Name)

            Return dt

        Catch ex As Exception
            Throw
        Finally
            If dt IsNot Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
        End Try
    End Function

    ''' <summary>新しい行をテーブルに挿入します。</summary>
    ''' <param name="row">挿入する行のデータを含んだ DataRow</param>
    ''' <returns>挿入している場合、影響を受けたテーブルの行数。挿入していない場合、0</returns>
    ''' <remarks>テーブルに主キーが定義されている場合、例外が発生します。</remarks>
    Public Function Insert(ByVal row As DataRow) As Integer
        Dim column As DataColumn = Nothing
        Dim strColumn As System.Text.StringBuilder = Nothing
        Dim strValuesBegin As System.Text.StringBuilder = Nothing
        Dim param As DbParameter = Nothing
        Dim params As DbParameterCollection = Nothing
        Dim strSql As System.Text.StringBuilder = Nothing

        Try
            strColumn = New System.Text.StringBuilder
            strValuesBegin = New System.Text.StringBuilder
            params = New DbParameterCollection()

            ' Walks the columns of the row's own table, not the definition, so the row's table may
            ' carry extra columns. Any column IsContains rejects is left out of the column list,
            ' the VALUES list and the parameters alike.
            For Each column In row.Table.Columns
                'テーブル定義にあるカラムである場合
                If IsContains(column.ColumnName) Then
                    'カラム名を結合
                    strColumn.Append(String.Format("{0}, ", column.ColumnName))
                    'パラメータ名を結合
                    strValuesBegin.Append(String.Format("@{0}, ", column.ColumnName))

                    'パラメータ名と値でデータを設定
                    param = New DbParameter

                    ' Each value is bound as '@' plus the column name, the same text appended to
                    ' strValuesBegin in this pass. The column list, the placeholder list and the
                    ' parameter collection therefore stay in one order.
                    param.ParameterName = String.Format("@{0}", column.ColumnName)
                    ' The Current version is read and null columns are still included, with DBNull
                    ' as the parameter value. Update, by contrast, skips null columns.
                    param.value = row(column.ColumnName, DataRowVersion.Current)

                    'パラメータ群にパラメータを追加
                    params.Add(param)
                End If
            Next

            'カラム名の最後のカンマ(',)及び半角スペースを削除
            If strColumn.ToString.EndsWith(", ") Then
                ' Trims the final ', ' from both lists. Example: columns ExamineeNO and FamilyName
                ' give 'ExamineeNO, FamilyName' and '@ExamineeNO, @FamilyName'.
                strColumn.Remove(strColumn.Length - 2, 2)
            End If

            'パラメータ名の最後のカンマ(',)及び半角スペースを削除
            If strValuesBegin.ToString.EndsWith(", ") Then
                ' Same trim for the placeholder list, so both parenthesised lists end without a
                ' separator.
                strValuesBegin.Remove(strValuesBegin.Length - 2, 2)
            End If

            'クエリ文字列を作成
            strSql = New System.Text.StringBuilder

            ' With the example above the final text is 'INSERT INTO table (ExamineeNO, FamilyName)
            ' VALUES (@ExamineeNO, @FamilyName) '.
            strSql.Append(String.Format("INSERT INTO {0} ", DataBaseDefine.dtExaminee.Name))
            strSql.Append(String.Format("({0}) VALUES ({1}) ", _
                                                    strColumn.ToString, _
                                                    strValuesBegin.ToString))

            ' Returns whatever Execute reports as the affected count for the statement.
            Insert = m_dbBase.Execute(strSql.ToString, params)

        Catch ex As Exception
            Throw
        Finally
            param = Nothing
            params = Nothing
            column = Nothing
            strColumn = Nothing
            strValuesBegin = Nothing
            strSql = Nothing
        End Try
    End Function

    ''' <summary>行を更新します。</summary>
    ''' <param name="row">更新する行のデータを含んだ DataRow</param>
    ''' <returns>行が更新された場合、1。それ以外の場合、0</returns>
    ''' <remarks></remarks>
    Public Function Update(ByVal row As DataRow) As Integer
        Dim column As DataColumn = Nothing
        Dim param As DbParameter = Nothing
        Dim params As DbParameterCollection = Nothing
        Dim strSql As System.Text.StringBuilder = Nothing
        Dim pKey As ArrayList = Nothing

        Try
            strSql = New System.Text.StringBuilder
            params = New DbParameterCollection
            ' The key column names are copied into an ArrayList for the WHERE loop below. The same
            ' list drives both the condition text and the key parameters.
            pKey = New ArrayList(DataBaseDefine.dtExaminee.GetKeyColumnNameArray())

            strSql.Append(String.Format("UPDATE {0} SET ", DataBaseDefine.dtExaminee.Name))

            For Each column In row.Table.Columns
                If IsContains(column.ColumnName) Then
                    ' Key columns never go into SET. Their original values (current ones
                    ' if the row has none) only choose which row is changed.
                    If Not IsPrimaryKey(column.ColumnName) Then
                        ' Null columns are left out of SET entirely, so a column that is DBNull in
                        ' the row keeps its stored value in the database.
                        If Not row.IsNull(column.ColumnName) Then
                            ' Each kept column adds 'Col = @Col, ' and a parameter named @Col
                            ' holding the row's Current value.
                            strSql.Append(String.Format("{0} = @{0}, ", column.ColumnName))

                            'パラメータ名と値でデータを設定
                            param = New DbParameter

                            param.ParameterName = String.Format("@{0}", column.ColumnName)
                            param.value = row(column.ColumnName, DataRowVersion.Current)

                            'パラメータ群にパラメータを追加
                            params.Add(param)
                        End If
                    End If
                End If
            Next

            ' If every column was a key, unknown or null, nothing follows ' SET '. In that case 0
            ' is returned and no statement is run.
            If strSql.ToString.EndsWith(" SET ") Then
                Return 0
            End If

            'カラム名の最後のカンマ(',)及び半角スペースを削除
            If strSql.ToString.EndsWith(", ") Then
                ' Removes the trailing ', ' before the WHERE clause is appended.
                strSql.Remove(strSql.Length - 2, 2)
            End If

            'クエリ文字列を作成
            For i As Integer = 0 To pKey.Count - 1
                ' The first key opens with ' WHERE ' and later keys add 'AND '; each clause ends
                ' in a space so they join. Example with one key ExamineeNO, FamilyName='A' and Sex
                ' null: 'UPDATE table SET FamilyName = @FamilyName WHERE ExamineeNO =
                ' @KeyExamineeNO '.
                If i = 0 Then
                    strSql.Append(String.Format(" WHERE {0} = @Key{0} ", pKey.Item(i)))
                Else
                    strSql.Append(String.Format("AND {0} = @Key{0} ", pKey.Item(i)))
                End If

                'パラメータ名と値でデータを設定
                param = New DbParameter

                ' Key parameters carry the '@Key' prefix, which keeps their names apart from the
                ' SET parameters named after the bare column.
                param.ParameterName = String.Format("@Key{0}", pKey.Item(i))
                ' The row version for keys comes from TableDataAccess.KeyVersion, not fixed to
                ' Current as in Delete.
                param.value = row(pKey.Item(i).ToString, TableDataAccess.KeyVersion(row))

                params.Add(param)
            Next

            ' The count comes from Execute; 0 means no stored row matched the key values.
            Update = m_dbBase.Execute(strSql.ToString, params)

        Catch ex As Exception
            Throw
        Finally
            column = Nothing
            param = Nothing
            params = Nothing
            strSql = Nothing
            pKey = Nothing
        End Try
    End Function


    ''' <summary>指定された行をテーブルから削除します。</summary>
    ''' <param name="row">削除する行のデータを含んだ DataRow</param>
    ''' <returns>行が削除された場合、1。それ以外の場合、0</returns>
    ''' <remarks></remarks>
    Public Function Delete(ByVal row As DataRow) As Integer
        Dim param As DbParameter = Nothing
        Dim params As DbParameterCollection = Nothing
        Dim strSql As System.Text.StringBuilder = Nothing
        Dim pKey As String() = Nothing

        Try
            strSql = New System.Text.StringBuilder
            params = New DbParameterCollection

            'クエリ文字列を作成
            strSql.Append(String.Format("DELETE FROM {0} ", DataBaseDefine.dtExaminee.Name))

            ' Only the key columns enter the statement; every other value in the row is ignored.
            pKey = DataBaseDefine.dtExaminee.GetKeyColumnNameArray()

            ' Same WHERE pattern as Update, for example ' WHERE K1 = @KeyK1 AND K2 = @KeyK2 ',
            ' each key bound under its '@Key' name.
            For i As Integer = 0 To pKey.Length - 1
                If i = 0 Then
                    strSql.Append(String.Format(" WHERE {0} = @Key{0} ", pKey(i)))
                Else
                    strSql.Append(String.Format("AND {0} = @Key{0} ", pKey(i)))
                End If

                param = New DbParameter

                param.ParameterName = String.Format("@Key{0}", pKey(i))
                ' Keys are read from the Current version only, so the row must have one. A row
                ' marked deleted, or one still detached after NewRow, has no Current version to
                ' read.
                param.value = row(pKey(i).ToString, DataRowVersion.Current)

                params.Add(param)
            Next

            ' Returns Execute's affected count, so 0 means nothing matched the keys.
            Delete = m_dbBase.Execute(strSql.ToString, params)

        Catch ex As Exception
            Throw
        Finally
            param = Nothing
            params = Nothing
            strSql = Nothing
            pKey = Nothing
        End Try
    End Function

    ''' <summary>テーブルに列に関する情報を返します。</summary>
    ''' <returns>列に関する情報を含むDataTable</returns>
    ''' <remarks></remarks>
    Public Function GetTableSchema() As DataTable
        ' Delegates to DbBase. DeleteInfo relies on the returned table having the examinee columns
        ' so that a new row can be shaped from it.
        Return m_dbBase.GetTableSchema(DataBaseDefine.dtExaminee.Name)
    End Function

    ''' <summary>指定された列が主キーであるか否か問い合わせます。</summary>
    ''' <param name="columnName">主キーであるか否か問い合わせる列の名称</param>
    ''' <returns>主キーである場合、True</returns>
    ''' <remarks></remarks>
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean
        Dim pKey As String() = Nothing

        Try
            ' The key list is fetched anew from DataBaseDefine on every call; nothing is cached in
            ' this class.
            pKey = DataBaseDefine.dtExaminee.GetKeyColumnNameArray()

            ' Array.IndexOf compares with the string's own equality, which is ordinal and
            ' case-sensitive. 'ExamineeNO' therefore matches only that exact spelling.
            Return Array.IndexOf(pKey, columnName) > -1
        Catch ex As Exception
            Throw
        Finally
            pKey = Nothing
        End Try
    End Function

    ''' <summary>指定された列がテーブルに存在するか否か問い合わせます。</summary>
    ''' <param name="columnName">存在するか否か問い合わせる列の名称</param>
    ''' <returns>列が存在する場合、True</returns>
    ''' <remarks></remarks>
    Public Function IsContains(ByVal columnName As String) As Boolean
        Dim allColumn As String() = Nothing

        Try
            ' Checks against the columns listed in the table definition rather than the live
            ' database. A column present only in the database is filtered out by Insert, Update
            ' and the column-list Select.
            allColumn = DataBaseDefine.dtExaminee.GetColumnNameArray

            ' Returns True for any exact, case-sensitive match, even if the name appears more than
            ' once in the list.
            Return Array.IndexOf(allColumn, columnName) > -1
        Catch ex As Exception
            Throw
        Finally
            allColumn = Nothing
        End Try
    End Function

    '繰り返し呼び出される Dispose メソッドを定義します。
    Public Sub Dispose()
        Try
            ' Disposes the DbBase passed to the constructor, so any other holder of that same
            ' DbBase loses it too. Exceptions raised while disposing are not passed to the caller.
            If m_dbBase IsNot Nothing Then
                m_dbBase.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>データ件数を取得します。</summary>
    ''' <returns>行数</returns>
    ''' <remarks></remarks>
    Public Function SelectRows() As Integer
        Dim sql As System.Text.StringBuilder = Nothing

        Try
            sql = New System.Text.StringBuilder

            ' COUNT over the ExamineeNO column counts only rows where that column is not NULL.
            sql.Append(String.Format("SELECT COUNT({0}) ", DataBaseDefine.dtExaminee.ExamineeNO.Name))
            sql.Append(String.Format("FROM {0} ", DataBaseDefine.dtExaminee.Name))

            ' GetScalar returns an object that CInt converts; an empty table still gives a count
            ' of 0.
            Return CInt(m_dbBase.GetScalar(sql.ToString))
        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try
    End Function

    ''' <summary>受検者番号の最大値を取得します。</summary>
    ''' <returns>受検者番号</returns>
    ''' <remarks></remarks>
    Public Function SelectMaxNo() As Decimal
        Dim maxNo As Object = -1
        Dim sql As System.Text.StringBuilder = Nothing

        Try
            sql = New System.Text.StringBuilder

            sql.Append(String.Format("SELECT MAX({0}) ", DataBaseDefine.dtExaminee.ExamineeNO.Name))
            sql.Append(String.Format("FROM {0}", DataBaseDefine.dtExaminee.Name))

            ' MAX over an empty table yields NULL, which arrives here as DBNull.Value.
            maxNo = m_dbBase.GetScalar(sql.ToString)

            ' The NULL case becomes 0, so an empty table returns 0, and a table holding 3, 7 and
            ' 12 returns 12.
            If maxNo.Equals(DBNull.Value) Then
                maxNo = 0D
            End If

            Return CDec(maxNo)

        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try
    End Function

    ''' <summary>該当者を取得します。</summary>
    ''' <returns></returns>
    ''' <param name="examineeNo">受検者番号</param>
    ''' <remarks></remarks>
    Public Function SelectInfo(ByVal examineeNo As Decimal) As DataTable
        Dim ds As DataSet = Nothing
        Dim dr As DataRow = Nothing

        Try
            Dim param As DbParameter
            Dim params As DbParameterCollection
            Dim sql As System.Text.StringBuilder = Nothing

            sql = New System.Text.StringBuilder

            ' Besides all examinee columns, the select adds the operator's name from mtOperator.
            ' It also adds a constant text column named RowState whose value is
            ' DataRowState.Unchanged.ToString(), that is 'Unchanged', on every row.
            sql.Append(String.Format("SELECT TOP 1 {0}.*, {1}.{2}, '{3}' AS {4} ", _
                                      DataBaseDefine.dtExaminee.Name, _
                                      DataBaseDefine.mtOperator.Name, _
                                      DataBaseDefine.mtOperator.OperatorName.Name, _
                                      DataRowState.Unchanged.ToString(), _
                                      "RowState"))
            ' The LEFT JOIN keeps the examinee even when EntryOperatorID matches no operator; the
            ' operator name is then NULL.
            sql.Append(String.Format("FROM {0} LEFT JOIN {1} ", _
                                      DataBaseDefine.dtExaminee.Name, _
                                      DataBaseDefine.mtOperator.Name))
            sql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                      DataBaseDefine.dtExaminee.Name, _
                                      DataBaseDefine.mtOperator.Name, _
                                      DataBaseDefine.dtExaminee.EntryOperatorID.Name, _
                                      DataBaseDefine.mtOperator.OperatorID.Name))
            ' The match is equality on ExamineeNO, so the result holds zero or one row, and TOP 1
            ' caps it at one either way.
            sql.Append(String.Format("WHERE {0} = @{0}", DataBaseDefine.dtExaminee.ExamineeNO.Name))

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", DataBaseDefine.dtExaminee.ExamineeNO.Name)
            param.value = examineeNo

            params = New DbParameterCollection
            params.Add(param)

            ' Besides the SQL and parameters, 0 and 1 are passed to GetDataSet, the same pair used
            ' by the other single-row lookups below.
            ds = m_dbBase.GetDataSet(sql.ToString, 0, 1, params)

            SelectInfo = ds.Tables(DataBaseDefine.dtExaminee.Name)

        Catch ex As Exception
            Throw
        Finally
            If ds IsNot Nothing Then
                ds.Dispose()
                ds = Nothing
            End If

            dr = Nothing
        End Try
    End Function

    ''' <summary>最終更新データを取得します。</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SelectLastInfo() As DataTable
        Dim ds As DataSet = Nothing
        Dim dr As DataRow = Nothing

        Try
            Dim sql As System.Text.StringBuilder = Nothing

            sql = New System.Text.StringBuilder

            ' Same column list and operator join as the lookup by number, but with no WHERE
            ' clause.
            sql.Append(String.Format("SELECT TOP 1 {0}.*, {1}.{2}, '{3}' AS {4} ", _
                                      DataBaseDefine.dtExaminee.Name, _
                                      DataBaseDefine.mtOperator.Name, _
                                      DataBaseDefine.mtOperator.OperatorName.Name, _
                                      DataRowState.Unchanged.ToString(), _
                                      "RowState"))
            sql.Append(String.Format("FROM {0} LEFT JOIN {1} ", _
                                      DataBaseDefine.dtExaminee.Name, _
                                      DataBaseDefine.mtOperator.Name))
            sql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                      DataBaseDefine.dtExaminee.Name, _
                                      DataBaseDefine.mtOperator.Name, _
                                      DataBaseDefine.dtExaminee.EntryOperatorID.Name, _
                                      DataBaseDefine.mtOperator.OperatorID.Name))
            ' Descending order on ExamineeNO with TOP 1 picks the highest number. With 3, 7 and 12
            ' stored, the row for 12 comes back; an empty table yields no row.
            sql.Append(String.Format("ORDER BY {0} DESC", DataBaseDefine.dtExaminee.ExamineeNO.Name))

            ds = m_dbBase.GetDataSet(sql.ToString, 0, 1)

            SelectLastInfo = ds.Tables(DataBaseDefine.dtExaminee.Name)

        Catch ex As Exception
            Throw
        Finally
            If ds IsNot Nothing Then
                ds.Dispose()
                ds = Nothing
            End If

            dr = Nothing
        End Try
    End Function

    ''' <summary>前の従業員情報を取得します。</summary>
    ''' <param name="ExamineeNo">受検者番号</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SelectPreviousInfo(ByVal ExamineeNo As Decimal) As DataTable
        Dim ds As DataSet = Nothing
        Dim dr As DataRow = Nothing

        Try
            Dim param As DbParameter
            Dim params As DbParameterCollection
            Dim sql As System.Text.StringBuilder = Nothing

            sql = New System.Text.StringBuilder

            sql.Append(String.Format("SELECT TOP 1 {0}.*, {1}.{2}, '{3}' AS {4} ", _
                                      DataBaseDefine.dtExaminee.Name, _
                                      DataBaseDefine.mtOperator.Name, _
                                      DataBaseDefine.mtOperator.OperatorName.Name, _
                                      DataRowState.Unchanged.ToString(), _
                                      "RowState"))
            sql.Append(String.Format("FROM {0} LEFT JOIN {1} ", _
                                      DataBaseDefine.dtExaminee.Name, _
                                      DataBaseDefine.mtOperator.Name))
            sql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                      DataBaseDefine.dtExaminee.Name, _
                                      DataBaseDefine.mtOperator.Name, _
                                      DataBaseDefine.dtExaminee.EntryOperatorID.Name, _
                                      DataBaseDefine.mtOperator.OperatorID.Name))
            ' Strictly less than the given number, then descending order. For 10 with 3, 7 and 12
            ' stored, 7 is returned; for 3, no row matches. The given number need not exist in the
            ' table.
            sql.Append(String.Format("WHERE {0} < @{0} ", _
                                      DataBaseDefine.dtExaminee.ExamineeNO.Name))
            sql.Append(String.Format("ORDER BY {0} DESC", DataBaseDefine.dtExaminee.ExamineeNO.Name))

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", DataBaseDefine.dtExaminee.ExamineeNO.Name)
            param.value = ExamineeNo

            params = New DbParameterCollection
            params.Add(param)

            ' The single parameter is bound under the ExamineeNO column's name, matching the
            ' placeholder in the WHERE text.
            ds = m_dbBase.GetDataSet(sql.ToString, 0, 1, params)

            SelectPreviousInfo = ds.Tables(DataBaseDefine.dtExaminee.Name)

        Catch ex As Exception
            Throw
        Finally
            If ds IsNot Nothing Then
                ds.Dispose()
                ds = Nothing
            End If

            dr = Nothing
        End Try
    End Function

    ''' <summary>次の従業員情報を取得します。</summary>
    ''' <param name="ExamineeNo">受検者番号</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SelectNextInfo(ByVal ExamineeNo As Decimal) As DataTable
        Dim ds As DataSet = Nothing
        Dim dr As DataRow = Nothing

        Try
            Dim param As DbParameter
            Dim params As DbParameterCollection
            Dim sql As System.Text.StringBuilder = Nothing

            sql = New System.Text.StringBuilder

            sql.Append(String.Format("SELECT TOP 1 {0}.*, {1}.{2}, '{3}' AS {4} ", _
                                      DataBaseDefine.dtExaminee.Name, _
                                      DataBaseDefine.mtOperator.Name, _
                                      DataBaseDefine.mtOperator.OperatorName.Name, _
                                      DataRowState.Unchanged.ToString(), _
                                      "RowState"))
            sql.Append(String.Format("FROM {0} LEFT JOIN {1} ", _
                                      DataBaseDefine.dtExaminee.Name, _
                                      DataBaseDefine.mtOperator.Name))
            sql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                      DataBaseDefine.dtExaminee.Name, _
                                      DataBaseDefine.mtOperator.Name, _
                                      DataBaseDefine.dtExaminee.EntryOperatorID.Name, _
                                      DataBaseDefine.mtOperator.OperatorID.Name))
            ' The parameter sits on the left, so this reads as ExamineeNO greater than the given
            ' number.
            sql.Append(String.Format("WHERE @{0} < {0} ", _
                                      DataBaseDefine.dtExaminee.ExamineeNO.Name))
            ' Ascending order with TOP 1 returns the next higher number. For 10 with 3, 7 and 12
            ' stored, the row for 12 comes back; for 12, no row matches.
            sql.Append(String.Format("ORDER BY {0} ASC", DataBaseDefine.dtExaminee.ExamineeNO.Name))

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", DataBaseDefine.dtExaminee.ExamineeNO.Name)
            param.value = ExamineeNo

            params = New DbParameterCollection
            params.Add(param)

            ds = m_dbBase.GetDataSet(sql.ToString, 0, 1, params)

            SelectNextInfo = ds.Tables(DataBaseDefine.dtExaminee.Name)

        Catch ex As Exception
            Throw
        Finally
            If ds IsNot Nothing Then
                ds.Dispose()
                ds = Nothing
            End If

            dr = Nothing
        End Try
    End Function

    ''' <summary>指定された採用テストの該当者を取得します。</summary>
    ''' <returns></returns>
    ''' <param name="employTestID">採用テストコード</param>
    ''' <param name="testID">テストコード</param>
    ''' <remarks></remarks>
    Public Function SelectInfo(ByVal employTestID As Decimal, ByVal testID As Decimal) As DataTable
        Dim ds As DataSet = Nothing
        Dim param As DbParameter = Nothing
        Dim params As DbParameterCollection = Nothing
        Dim sql As System.Text.StringBuilder = Nothing

        Try
            sql = New System.Text.StringBuilder
            ' Selects the examinee identity and employment columns followed by that examinee's
            ' test result columns. There is no TOP, so every matching pair comes back.
            sql.Append(String.Format( _
                "SELECT {0}.{1}, {0}.{2}, {0}.{3}, {0}.{4}, {0}.{5}, {0}.{6}, ", _
                DataBaseDefine.dtExaminee.Name, _
                DataBaseDefine.dtExaminee.ExamineeNO.Name, _
                DataBaseDefine.dtExaminee.FamilyName.Name, _
                DataBaseDefine.dtExaminee.FirstName.Name, _
                DataBaseDefine.dtExaminee.Sex.Name, _
                DataBaseDefine.dtExaminee.Birthday.Name, _
                DataBaseDefine.dtExaminee.EmployCheck.Name _
            ))
            sql.Append(String.Format( _
                "{0}.{1}, {0}.{2}, {0}.{3}, {0}.{4}, {0}.{5}, {0}.{6}, {0}.{7}, {0}.{8} ", _
                DataBaseDefine.dtExamineeTest.Name, _
                DataBaseDefine.dtExamineeTest.Score.Name, _
                DataBaseDefine.dtExamineeTest.Evaluation.Name, _
                DataBaseDefine.dtExamineeTest.AttendCheck.Name, _
                DataBaseDefine.dtExamineeTest.LateCheck.Name, _
                DataBaseDefine.dtExamineeTest.OutCheck.Name, _
                DataBaseDefine.dtExamineeTest.PassCheck.Name, _
                DataBaseDefine.dtExamineeTest.EmployTestID.Name, _
                DataBaseDefine.dtExamineeTest.TestID.Name _
            ))

            sql.Append(String.Format( _
                "FROM {0} ", _
                DataBaseDefine.dtExaminee.Name _
            ))

            sql.Append(String.Format( _
                "LEFT JOIN {0} ", _
                DataBaseDefine.dtExamineeTest.Name _
            ))

            ' Although written as a LEFT JOIN, the WHERE conditions below test dtExamineeTest
            ' columns, which are NULL for examinees with no test row. Only examinees with a test
            ' row matching both codes appear, one output row per such test row.
            sql.Append(String.Format( _
                "ON {0}.{2} = {1}.{3} ", _
                DataBaseDefine.dtExaminee.Name, _
                DataBaseDefine.dtExamineeTest.Name, _
                DataBaseDefine.dtExaminee.ExamineeNO.Name, _
                DataBaseDefine.dtExamineeTest.ExamineeNO.Name _
            ))

            sql.Append(String.Format( _
                "WHERE {0}.{1} = @{1} ", _
                DataBaseDefine.dtExamineeTest.Name, _
                DataBaseDefine.dtExamineeTest.EmployTestID.Name _
            ))

            sql.Append(String.Format( _
                "AND {0}.{1} = @{1} ", _
                DataBaseDefine.dtExamineeTest.Name, _
                DataBaseDefine.dtExamineeTest.TestID.Name _
            ))

            ' Parameters are added in the order their placeholders appear in the SQL. They are
            ' named after the dtExamineeTest columns they are compared with.
            params = New DbParameterCollection

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", DataBaseDefine.dtExamineeTest.EmployTestID.Name)
            param.value = employTestID
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", DataBaseDefine.dtExamineeTest.TestID.Name)
            param.value = testID
            params.Add(param)

            ds = m_dbBase.GetDataSet(sql.ToString, params)

            ' No paging arguments are passed here, unlike the single-row lookups, so all matching
            ' rows are returned.
            Return ds.Tables(DataBaseDefine.dtExaminee.Name)

        Catch ex As Exception
            Throw
        Finally
            If ds IsNot Nothing Then
                ds.Dispose()
                ds = Nothing
            End If

            params = Nothing
            param = Nothing
            sql = Nothing
        End Try
    End Function

    '2007/07/18 ビジネスルールから移行
    ''' <summary>指定された範囲内の該当者を取得します。</summary>
    ''' <param name="examineeNoFrom">受検者番号From</param>
    ''' <param name="examineeNoTo">受検者番号To</param>
    ''' <param name="entryDateFrom">登録日From</param>
    ''' <param name="entryDateTo">登録日To</param>
    ''' <param name="familyNameKana">性(フリガナ)</param>
    ''' <param name="firstNameKana">名(フリガナ)</param>
    ''' <param name="address">住所</param>
    ''' <param name="employTestID">採用テストコード</param>
    ''' <returns></returns>
    ''' <remarks>適性検査用情報一覧表テータ作成処理</remarks>
    Public Function SelectInfo(ByVal examineeNoFrom As Decimal _
                             , ByVal examineeNoTo As Decimal _
                             , ByVal entryDateFrom As String _
                             , ByVal entryDateTo As String _
                             , ByVal familyNameKana As String _
                             , ByVal firstNameKana As String _
                             , ByVal address As String _
                             , ByVal employTestID As Decimal) As DataTable
        ' Passes 0 as testID. The full overload adds the TestID condition only when testID is
        ' greater than 0, so no test filter is applied.
        Return SelectInfo(examineeNoFrom _
                        , examineeNoTo _
                        , entryDateFrom _
                        , entryDateTo _
                        , familyNameKana _
                        , firstNameKana _
                        , address _
                        , employTestID _
                        , 0D)
    End Function

    '2007/08/08 ビジネスルールから移行
    ''' <summary>指定された範囲内の該当者を取得します。</summary>
    ''' <param name="examineeNoFrom">受検者番号From</param>
    ''' <param name="examineeNoTo">受検者番号To</param>
    ''' <param name="entryDateFrom">登録日From</param>
    ''' <param name="entryDateTo">登録日To</param>
    ''' <param name="familyNameKana">性(フリガナ)</param>
    ''' <param name="firstNameKana">名(フリガナ)</param>
    ''' <param name="address">住所</param>
    ''' <param name="employTestID">採用テストコード</param>
    ''' <param name="testID">テストコード</param>
    ''' <returns></returns>
    ''' <remarks>適性検査用情報一覧表テータ作成処理</remarks>
    Public Function SelectInfo(ByVal examineeNoFrom As Decimal _
                             , ByVal examineeNoTo As Decimal _
                             , ByVal entryDateFrom As String _
                             , ByVal entryDateTo As String _
                             , ByVal familyNameKana As String _
                             , ByVal firstNameKana As String _
                             , ByVal address As String _
                             , ByVal employTestID As Decimal _
                             , ByVal testID As Decimal) As DataTable
        Dim ds As DataSet = Nothing
        Dim param As DbParameter = Nothing
        Dim params As DbParameterCollection = Nothing
        Dim sql As System.Text.StringBuilder = Nothing

        Try
            ' These locals of the DataBaseDefine types serve only to reach table and column names
            ' more briefly than the full DataBaseDefine paths used elsewhere.
            Dim dbExaminee As DataBaseDefine.dtExaminee
            Dim dbExamineeTest As DataBaseDefine.dtExamineeTest
            Dim dbExamineeAddress As DataBaseDefine.dtExamineeAddress

            sql = New System.Text.StringBuilder

            ' Selects nine columns, and the same nine are repeated in GROUP BY, so both lists must
            ' change together. The grouping collapses duplicates: an examinee with two address
            ' rows and one test row gives two identical joined rows, but one output row.
            sql.Append(String.Format( _
                "SELECT " + _
                    "{0}.{2}, " + _
                    "{0}.{3}, " + _
                    "{0}.{4}, " + _
                    "{0}.{5}, " + _
                    "{0}.{6}, " + _
                    "{0}.{7}, " + _
                    "{1}.{8}, " + _
                    "{1}.{9}, " + _
                    "{1}.{10} ", _
                dbExaminee.Name, _
                dbExamineeTest.Name, _
                dbExaminee.ExamineeNO.Name, _
                dbExaminee.FamilyName.Name, _
                dbExaminee.FirstName.Name, _
                dbExaminee.Sex.Name, _
                dbExaminee.Birthday.Name, _
                dbExaminee.EmployCheck.Name, _
                dbExamineeTest.EmployTestID.Name, _
                dbExamineeTest.TestID.Name, _
                dbExamineeTest.PassCheck.Name))

            sql.Append(String.Format( _
                "FROM {0} ", _
                dbExaminee.Name))

            sql.Append(String.Format( _
                "LEFT JOIN {0} ", _
                dbExamineeTest.Name))

            sql.Append(String.Format( _
                "ON {0}.{2} = {1}.{3} ", _
                dbExaminee.Name, _
                dbExamineeTest.Name, _
                dbExaminee.ExamineeNO.Name, _
                dbExamineeTest.ExamineeNO.Name))

            ' Address rows are joined only to serve the address filter; none of their columns is
            ' selected.
            sql.Append(String.Format( _
                "LEFT JOIN {0} ", _
                dbExamineeAddress.Name))

            sql.Append(String.Format( _
                "ON {0}.{2} = {1}.{3} ", _
                dbExaminee.Name, _
                dbExamineeAddress.Name, _
                dbExaminee.ExamineeNO.Name, _
                dbExamineeAddress.ExamineeNO.Name))

            ' Both ranges use BETWEEN, so their end points are included: numbers 10 to 20 keep 10
            ' and 20.
            sql.Append(String.Format( _
                "WHERE {0}.{1} Between @{1}From AND @{1}To ", _
                dbExaminee.Name, _
                dbExaminee.ExamineeNO.Name))

            sql.Append(String.Format( _
                "AND {0}.{1} Between @{1}From AND @{1}To ", _
                dbExaminee.Name, _
                dbExaminee.EntryDate.Name))

            ' The kana filters use LIKE with the caller's pattern as given. Here a NULL kana never
            ' matches, even for '%', unlike the seven-argument overload.
            sql.Append(String.Format( _
                "AND {0}.{1} LIKE @{1} ", _
                dbExaminee.Name, _
                dbExaminee.FamilyNameKana.Name))

            sql.Append(String.Format( _
                "AND {0}.{1} LIKE @{1} ", _
                dbExaminee.Name, _
                dbExaminee.FirstNameKana.Name))

            ' Address matching compares prefecture and city joined with '+' against the pattern.
            ' With no address row both parts are NULL, so the concatenation is NULL and fails
            ' LIKE. Only for the bare '%' pattern does the IS NULL branch keep such examinees.
            If (address = "%") Then
                '2007/08/08 ビジネスルールから移行
                sql.Append(String.Format( _
                    "AND (({0}.{1} + {0}.{2}) LIKE @{2} " + _
                    "OR ({0}.{1} + {0}.{2}) IS NULL) ", _
                    dbExamineeAddress.Name, _
                    dbExamineeAddress.Prefecture.Name, _
                    dbExamineeAddress.City.Name))
            Else
                sql.Append(String.Format( _
                    "AND ({0}.{1} + {0}.{2}) LIKE @{2} ", _
                    dbExamineeAddress.Name, _
                    dbExamineeAddress.Prefecture.Name, _
                    dbExamineeAddress.City.Name))
            End If

            ' This clause and its parameter, added further down, are guarded by the same test and
            ' must stay paired. Zero or less means no employment-test filter.
            If employTestID > 0 Then
                sql.Append(String.Format( _
                    "AND {0}.{1} = @{1} ", _
                    dbExamineeTest.Name, _
                    dbExamineeTest.EmployTestID.Name))
            End If

            ' Same pairing for testID. When either test filter is present, examinees without a
            ' matching test row drop out, because the condition reads NULL test columns.
            If testID > 0 Then
                sql.Append(String.Format( _
                    "AND {0}.{1} = @{1} ", _
                    dbExamineeTest.Name, _
                    dbExamineeTest.TestID.Name))
            End If

            '2007/08/08 ビジネスルールから移行
            sql.Append(String.Format( _
                "GROUP BY " + _
                    "{0}.{2}, " + _
                    "{0}.{3}, " + _
                    "{0}.{4}, " + _
                    "{0}.{5}, " + _
                    "{0}.{6}, " + _
                    "{0}.{7}, " + _
                    "{1}.{8}, " + _
                    "{1}.{9}, " + _
                    "{1}.{10} ", _
                dbExaminee.Name, _
                dbExamineeTest.Name, _
                dbExaminee.ExamineeNO.Name, _
                dbExaminee.FamilyName.Name, _
                dbExaminee.FirstName.Name, _
                dbExaminee.Sex.Name, _
                dbExaminee.Birthday.Name, _
                dbExaminee.EmployCheck.Name, _
                dbExamineeTest.EmployTestID.Name, _
                dbExamineeTest.TestID.Name, _
                dbExamineeTest.PassCheck.Name))

            ' Parameters follow the order of their placeholders. The address pattern is bound
            ' under the City column's name because the address clause builds its placeholder from
            ' that name.
            params = New DbParameterCollection

            param = New DbParameter
            param.ParameterName = String.Format("@{0}From", dbExaminee.ExamineeNO.Name)
            param.value = examineeNoFrom
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}To", dbExaminee.ExamineeNO.Name)
            param.value = examineeNoTo
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}From", dbExaminee.EntryDate.Name)
            ' Entry dates are bound as the caller's strings, without conversion in this method.
            param.value = entryDateFrom
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}To", dbExaminee.EntryDate.Name)
            param.value = entryDateTo
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dbExaminee.FamilyNameKana.Name)
            param.value = familyNameKana
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dbExaminee.FirstNameKana.Name)
            param.value = firstNameKana
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dbExamineeAddress.City.Name)
            param.value = address
            params.Add(param)

            ' Added only under the same condition that wrote '@EmployTestID' into the SQL, so the
            ' parameter count always matches the placeholders.
            If employTestID > 0 Then
                param = New DbParameter
                param.ParameterName = String.Format("@{0}", dbExamineeTest.EmployTestID.Name)
                param.value = employTestID
                params.Add(param)
            End If

            If testID > 0 Then
                param = New DbParameter
                param.ParameterName = String.Format("@{0}", dbExamineeTest.TestID.Name)
                param.value = testID
                params.Add(param)
            End If

            ' No paging arguments are passed, so every grouped row is returned.
            ds = m_dbBase.GetDataSet(sql.ToString, params)

            SelectInfo = ds.Tables(DataBaseDefine.dtExaminee.Name)

        Catch ex As Exception
            Throw
        Finally
            If ds IsNot Nothing Then
                ds.Dispose()
                ds = Nothing
            End If

            params = Nothing
            param = Nothing
            sql = Nothing
        End Try

    End Function

    ''' <summary>適性検査用情報一覧表テータ作成処理</summary>
    ''' <param name="examineeNoFrom">受検者番号From</param>
    ''' <param name="examineeNoTo">受検者番号To</param>
    ''' <param name="entryDateFrom">登録日From</param>
    ''' <param name="entryDateTo">登録日To</param>
    ''' <param name="familyNameKana">性(フリガナ)</param>
    ''' <param name="firstNameKana">名(フリガナ)</param>
    ''' <param name="address">住所</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SelectInfo(ByVal examineeNoFrom As Decimal _
                             , ByVal examineeNoTo As Decimal _
                             , ByVal entryDateFrom As String _
                             , ByVal entryDateTo As String _
                             , ByVal familyNameKana As String _
                             , ByVal firstNameKana As String _
                             , ByVal address As String) As DataTable
        Dim ds As DataSet = Nothing
        Dim param As DbParameter = Nothing
        Dim params As DbParameterCollection = Nothing
        Dim sql As System.Text.StringBuilder = Nothing

        Try
            Dim dbExaminee As DataBaseDefine.dtExaminee
            Dim dbExamineeAddress As DataBaseDefine.dtExamineeAddress

            sql = New System.Text.StringBuilder

            ' Returns only number, entry date and names. The grouping below also lists Sex and
            ' Birthday, which do not appear in the output.
            sql.Append(String.Format( _
                "SELECT {0}.{1}, {0}.{2}, {0}.{3}, {0}.{4} ", _
                dbExaminee.Name, _
                dbExaminee.ExamineeNO.Name, _
                dbExaminee.EntryDate.Name, _
                dbExaminee.FamilyName.Name, _
                dbExaminee.FirstName.Name))

            sql.Append(String.Format( _
                "FROM {0} ", _
                dbExaminee.Name))

            sql.Append(String.Format( _
                "LEFT JOIN {0} ", _
                dbExamineeAddress.Name))

            sql.Append(String.Format( _
                "ON {0}.{2} = {1}.{3} ", _
                dbExaminee.Name, _
                dbExamineeAddress.Name, _
                dbExaminee.ExamineeNO.Name, _
                dbExamineeAddress.ExamineeNO.Name))

            ' Inclusive ranges on number and entry date, with the same parameter naming as the
            ' nine-argument overload.
            sql.Append(String.Format( _
                "WHERE {0}.{1} Between @{1}From AND @{1}To ", _
                dbExaminee.Name, _
                dbExaminee.ExamineeNO.Name))

            sql.Append(String.Format( _
                "AND {0}.{1} Between @{1}From AND @{1}To ", _
                dbExaminee.Name, _
                dbExaminee.EntryDate.Name))

            ' For the bare '%' pattern a NULL family kana is also accepted. Any other pattern
            ' requires a non-NULL value that matches.
            If (familyNameKana = "%") Then
                sql.Append(String.Format( _
                    "AND ({0}.{1} LIKE @{1} " + _
                    "OR {0}.{1} IS NULL) ", _
                    dbExaminee.Name, _
                    dbExaminee.FamilyNameKana.Name))
            Else
                sql.Append(String.Format( _
                    "AND {0}.{1} LIKE @{1} ", _
                    dbExaminee.Name, _
                    dbExaminee.FamilyNameKana.Name))
            End If

            ' Same rule for the first-name kana: NULL passes only under '%'.
            If (firstNameKana = "%") Then
                sql.Append(String.Format( _
                    "AND ({0}.{1} LIKE @{1} " + _
                    "OR {0}.{1} IS NULL) ", _
                    dbExaminee.Name, _
                    dbExaminee.FirstNameKana.Name))
            Else
                sql.Append(String.Format( _
                    "AND {0}.{1} LIKE @{1} ", _
                    dbExaminee.Name, _
                    dbExaminee.FirstNameKana.Name))
            End If

            ' Same address rule as the nine-argument overload: missing or NULL address parts pass
            ' only under '%'.
            If (address = "%") Then
                sql.Append(String.Format( _
                    "AND (({0}.{1} + {0}.{2}) LIKE @{2} " + _
                    "OR ({0}.{1} + {0}.{2}) IS NULL) ", _
                    dbExamineeAddress.Name, _
                    dbExamineeAddress.Prefecture.Name, _
                    dbExamineeAddress.City.Name))
            Else
                sql.Append(String.Format( _
                    "AND ({0}.{1} + {0}.{2}) LIKE @{2} ", _
                    dbExamineeAddress.Name, _
                    dbExamineeAddress.Prefecture.Name, _
                    dbExamineeAddress.City.Name))
            End If

            ' Grouping removes duplicates caused by several address rows for one examinee. With
            ' two address rows the join gives two identical rows, and the result gives one.
            sql.Append(String.Format( _
                "GROUP BY {0}.{1}, {0}.{2}, {0}.{3}, {0}.{4}, {0}.{5}, {0}.{6} ", _
                dbExaminee.Name, _
                dbExaminee.ExamineeNO.Name, _
                dbExaminee.EntryDate.Name, _
                dbExaminee.FamilyName.Name, _
                dbExaminee.FirstName.Name, _
                dbExaminee.Sex.Name, _
                dbExaminee.Birthday.Name))

            ' Seven parameters, one per placeholder, added in the order they appear in the text.
            params = New DbParameterCollection

            param = New DbParameter
            param.ParameterName = String.Format("@{0}From", dbExaminee.ExamineeNO.Name)
            param.value = examineeNoFrom
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}To", dbExaminee.ExamineeNO.Name)
            param.value = examineeNoTo
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}From", dbExaminee.EntryDate.Name)
            param.value = entryDateFrom
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}To", dbExaminee.EntryDate.Name)
            param.value = entryDateTo
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dbExaminee.FamilyNameKana.Name)
            param.value = familyNameKana
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dbExaminee.FirstNameKana.Name)
            param.value = firstNameKana
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dbExamineeAddress.City.Name)
            param.value = address
            params.Add(param)

            ds = m_dbBase.GetDataSet(sql.ToString, params)

            SelectInfo = ds.Tables(DataBaseDefine.dtExaminee.Name)

        Catch ex As Exception
            Throw
        Finally
            If ds IsNot Nothing Then
                ds.Dispose()
                ds = Nothing
            End If

            params = Nothing
            param = Nothing
            sql = Nothing
        End Try
    End Function

    '2007/07/19
    ''' <summary>就職促進リストＡ</summary>
    ''' <param name="examineeNoFrom">受検者番号From</param>
    ''' <param name="examineeNoTo">受検者番号To</param>
    ''' <param name="entryDateFrom">登録日From</param>
    ''' <param name="entryDateTo">登録日To</param>
    ''' <param name="familyNameKana">性(フリガナ)</param>
    ''' <param name="firstNameKana">名(フリガナ)</param>
    ''' <param name="address">住所</param>
    ''' <param name="employCheck">雇用済区分</param>
    ''' <param name="addressClass">住所区分</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SelectInfo(ByVal examineeNoFrom As Decimal _
                             , ByVal examineeNoTo As Decimal _
                             , ByVal entryDateFrom As String _
                             , ByVal entryDateTo As String _
                             , ByVal familyNameKana As String _
                             , ByVal firstNameKana As String _
                             , ByVal address As String _
                             , ByVal employCheck As EnumDefine.EmployCheck _
                             , ByVal addressClass As EnumDefine.AddressClass) As DataTable
        Dim ds As DataSet = Nothing
        Dim param As DbParameter = Nothing
        Dim params As DbParameterCollection = Nothing
        Dim sql As System.Text.StringBuilder = Nothing

        Try
            Dim dbExaminee As DataBaseDefine.dtExaminee
            Dim dbExamineeAddress As DataBaseDefine.dtExamineeAddress

            sql = New System.Text.StringBuilder

            ' The last output column is prefecture joined to city, named with the City column's
            ' name; it is NULL when either part is NULL. No grouping is done, so an examinee
            ' appears once per matching address row.
            sql.Append(String.Format( _
                "SELECT {0}.{1}, {0}.{2}, {0}.{3}, {0}.{4}, ({5}.{6} + {5}.{7}) AS {7} ", _
                dbExaminee.Name, _
                dbExaminee.ExamineeNO.Name, _
                dbExaminee.EntryDate.Name, _
                dbExaminee.FamilyName.Name, _
                dbExaminee.FirstName.Name, _
                dbExamineeAddress.Name, _
                dbExamineeAddress.Prefecture.Name, _
                dbExamineeAddress.City.Name))

            sql.Append(String.Format( _
                "FROM {0} LEFT JOIN {1} ", _
                dbExaminee.Name, _
                dbExamineeAddress.Name))

            sql.Append(String.Format( _
                "ON {0}.{1} = {2}.{3} ", _
                dbExaminee.Name, _
                dbExaminee.ExamineeNO.Name, _
                dbExamineeAddress.Name, _
                dbExamineeAddress.ExamineeNO.Name))

            ' Same inclusive ranges and kana/address pattern rules as the seven-argument overload.
            sql.Append(String.Format( _
                "WHERE {0}.{1} Between @{1}From AND @{1}To ", _
                dbExaminee.Name, _
                dbExaminee.ExamineeNO.Name))

            sql.Append(String.Format( _
                "AND {0}.{1} Between @{1}From AND @{1}To ", _
                dbExaminee.Name, _
                dbExaminee.EntryDate.Name))

            If (familyNameKana = "%") Then
                sql.Append(String.Format( _
                    "AND ({0}.{1} LIKE @{1} " + _
                    "OR {0}.{1} IS NULL) ", _
                    dbExaminee.Name, _
                    dbExaminee.FamilyNameKana.Name))
            Else
                sql.Append(String.Format( _
                    "AND {0}.{1} LIKE @{1} ", _
                    dbExaminee.Name, _
                    dbExaminee.FamilyNameKana.Name))
            End If

            If (firstNameKana = "%") Then
                sql.Append(String.Format( _
                    "AND ({0}.{1} LIKE @{1} " + _
                    "OR {0}.{1} IS NULL) ", _
                    dbExaminee.Name, _
                    dbExaminee.FirstNameKana.Name))
            Else
                sql.Append(String.Format( _
                    "AND {0}.{1} LIKE @{1} ", _
                    dbExaminee.Name, _
                    dbExaminee.FirstNameKana.Name))
            End If

            If (address = "%") Then
                sql.Append(String.Format( _
                    "AND (({0}.{1} + {0}.{2}) LIKE @{2} " + _
                    "OR ({0}.{1} + {0}.{2}) IS NULL) ", _
                    dbExamineeAddress.Name, _
                    dbExamineeAddress.Prefecture.Name, _
                    dbExamineeAddress.City.Name))
            Else
                sql.Append(String.Format( _
                    "AND ({0}.{1} + {0}.{2}) LIKE @{2} ", _
                    dbExamineeAddress.Name, _
                    dbExamineeAddress.Prefecture.Name, _
                    dbExamineeAddress.City.Name))
            End If

            ' EmployCheck is compared with the enum bound as text: CStr gives the underlying
            ' number as a string, so a value of 1 is sent as '1'.
            sql.Append(String.Format( _
                "AND {0}.{1} = @{1} ", _
                dbExaminee.Name, _
                dbExaminee.EmployCheck.Name))

            ' The address class is tested in WHERE, so examinees with no address row of that class
            ' drop out. The IS NULL branch above can then keep only rows whose joined prefecture
            ' or city is NULL.
            sql.Append(String.Format( _
                "AND {0}.{1} = @{1}", _
                dbExamineeAddress.Name, _
                dbExamineeAddress.AddressClass.Name))

            params = New DbParameterCollection

            param = New DbParameter
            param.ParameterName = String.Format("@{0}From", dbExaminee.ExamineeNO.Name)
            param.value = examineeNoFrom
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}To", dbExaminee.ExamineeNO.Name)
            param.value = examineeNoTo
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}From", dbExaminee.EntryDate.Name)
            param.value = entryDateFrom
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}To", dbExaminee.EntryDate.Name)
            param.value = entryDateTo
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dbExaminee.FamilyNameKana.Name)
            param.value = familyNameKana
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dbExaminee.FirstNameKana.Name)
            param.value = firstNameKana
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dbExamineeAddress.City.Name)
            param.value = address
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dbExaminee.EmployCheck.Name)
            ' Bound as text to match how this method compares EmployCheck; the other enum below is
            ' bound differently.
            param.value = CStr(employCheck)
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dbExamineeAddress.AddressClass.Name)
            ' The address class is bound as a Decimal made from the enum's numeric value, unlike
            ' EmployCheck above.
            param.value = CDec(addressClass)
            params.Add(param)

            ds = m_dbBase.GetDataSet(sql.ToString, params)

            SelectInfo = ds.Tables(DataBaseDefine.dtExaminee.Name)

        Catch ex As Exception
            Throw
        Finally
            If ds IsNot Nothing Then
                ds.Dispose()
                ds = Nothing
            End If

            params = Nothing
            param = Nothing
            sql = Nothing
        End Try
    End Function

    ''' <summary>該当者を削除します。</summary>
    ''' <param name="examineeNo">受検者番号</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteInfo(ByVal examineeNo As Decimal) As Integer
        Dim row As DataRow = Nothing
        Dim dt As DataTable = Nothing

        Try
            ' The schema table supplies a row with the examinee columns, so the key can be set by
            ' name and Delete can read it.
            dt = Me.GetTableSchema

            row = dt.NewRow
            ' Only ExamineeNO is filled in; Delete ignores the other columns, which stay at their
            ' defaults.
            row.Item(DataBaseDefine.dtExaminee.ExamineeNO.Name) = examineeNo

            ' Adding the row to its table gives it a Current version. A detached row from NewRow
            ' has none, and Delete reads the key from Current.
            dt.Rows.Add(row)

            ' Returns Delete's affected count, which is 0 when no stored row has that number.
            DeleteInfo = Me.Delete(row)

        Catch ex As Exception
            Throw
        Finally
            If dt IsNot Nothing Then
                ' The schema table belongs to this call only, so it is disposed here once Delete
                ' has run.
                dt.Dispose()
                dt = Nothing
            End If

            row = Nothing
        End Try
    End Function
End Class
