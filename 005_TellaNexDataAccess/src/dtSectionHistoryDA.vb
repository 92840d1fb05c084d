' Builds and runs SQL against the section history table through the DbBase given to the
' constructor. Every method runs its SQL through that one object, and Dispose disposes it. Table,
' column and key names all come from DataBaseDefine. IsContains and IsPrimaryKey check names
' against its lists, so Insert and Update put only defined columns into SQL, and Update moves key
' columns into the WHERE clause. Values go in as named parameters, each the column name after an
' @, with an @Key prefix for key values. The query methods join the section master table to add
' its five section name columns, and filter by employee ID and, in some methods, by a date range.
Imports TellaNex.Define

Public Class dtSectionHistoryDA

    ''' <summary>
    ''' Holds the fully qualified class name as a string; no method in this class reads it.
    ''' </summary>
    Public Const ClassFullName As String = "TellaNex.DataAccess.dtSectionHistoryDA"

    ''' <summary> SmartERDbBaseクラス(トランザクション情報) </summary>
    Private m_dbBase As Smart.Common.DbManipulate.DbBase

    ''' <summary>
    ''' コンストラクタ.
    ''' </summary>
    ''' <param name="dbBase">データベースアクセスオブジェクト（トランザクション情報）</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dbBase As Smart.Common.DbManipulate.DbBase)
        ' Every method below runs its SQL through this object, and Dispose calls its Dispose.
        Me.m_dbBase = dbBase
    End Sub

    ''' <summary>
    ''' テーブルの全レコードを取得します.
    ''' </summary>
    ''' <returns>dvSectionHistoryテーブル</returns>
    ''' <remarks></remarks>
    Public Function [Select]() As System.Data.DataTable

        '返り値用変数
        Dim dataTable As System.Data.DataTable = Nothing

        'SQL文格納用変数
        Dim sql As System.Text.StringBuilder

        Try

            sql = New System.Text.StringBuilder
            ' The statement has no WHERE clause, so the result holds every row of the table.
            sql.Append(String.Format("SELECT * FROM {0}", DataBaseDefine.dtSectionHistory.TableName))

            '返り値セット
            dataTable = m_dbBase.GetDataSet(sql.ToString).Tables(DataBaseDefine.dtSectionHistory.TableName)

            Return dataTable

        Catch ex As Exception
            Throw
        Finally
            If (dataTable IsNot Nothing) Then
                dataTable.Dispose()
                dataTable = Nothing
            End If
            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' テーブルから指定された列の値の全レコードを取得します.
    ''' </summary> 
    ''' <param name="columns">取得する列名の配列</param> 
    ''' <returns>dvSectionHistoryテーブル</returns> 
    ''' <remarks></remarks>
    Public Function [Select]( _
                        ByVal columns() As String) As System.Data.DataTable

        '返り値用変数
        Dim dataTable As System.Data.DataTable = Nothing

        'SQL文格納用変数
        Dim sql As System.Text.StringBuilder

        Try

            sql = New System.Text.StringBuilder("SELECT ")
            ' Names not in the defined column list are dropped without error, so for the names A,
            ' X and B with X undefined the text becomes "SELECT A, B, " before the trailing comma
            ' is trimmed.
            For Each column As String In columns
                If IsContains(column) Then
                    sql.Append(String.Format("{0}, ", column))
                End If
            Next
            'SQL文の末尾がカンマだった場合（除去処理）
            If sql.ToString.EndsWith(", ") Then sql.Remove(sql.Length - 2, 1)

            ' Only the final comma was removed and its space kept, so "SELECT A, B " joins this
            ' text to give "SELECT A, B FROM" followed by the table name.
            sql.Append(String.Format("FROM {0}", DataBaseDefine.dtSectionHistory.TableName))

            '返り値セット
            dataTable = m_dbBase.GetDataSet(sql.ToString).Tables(DataBaseDefine.dtSectionHistory.TableName)

            Return dataTable

        Catch ex As Exception
            Throw
        Finally
            If (dataTable IsNot Nothing) Then
                dataTable.Dispose()
                dataTable = Nothing
            End If
            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' 行をテーブルに挿入します.
    ''' </summary>
    ''' <param name="row">挿入する行</param>
    ''' <returns>影響を受けた行数</returns>
    ''' <remarks>INSERT文を発行します</remarks>
    Public Function Insert(ByVal row As System.Data.DataRow) As Integer

        '返り値用変数
        Dim cnt As Integer


        '列レコード格納用変数
        Dim column As System.Data.DataColumn = Nothing

        'SQL文作成用変数
        Dim insColumns As System.Text.StringBuilder = Nothing
        Dim insValues As System.Text.StringBuilder = Nothing

        'SQL発行用パラメータ格納用変数
        Dim dbParamValue As Smart.Common.DbManipulate.DbParameter = Nothing
        Dim dbParamCol As Smart.Common.DbManipulate.DbParameterCollection = Nothing

        'SQL文格納用変数
        Dim sql As System.Text.StringBuilder = Nothing

        Try

            'SQL文初期化呼び出し
            insColumns = New System.Text.StringBuilder
            insValues = New System.Text.StringBuilder

            'パラメータ初期化呼び出し
            dbParamCol = New Smart.Common.DbManipulate.DbParameterCollection

            ' Walks the columns of the row's own table, not the defined list, so a row may carry
            ' extra columns; IsContains keeps only the defined ones, and the column order follows
            ' the row's table.
            For Each column In row.Table.Columns

                If Me.IsContains(column.ColumnName) Then

                    insColumns.Append(String.Format("{0}, ", column.ColumnName))
                    insValues.Append(String.Format("@{0}, ", column.ColumnName))

                    dbParamValue = New Smart.Common.DbManipulate.DbParameter
                    ' Each parameter name is the column name after @, matching the placeholder
                    ' appended to insValues just above.
                    dbParamValue.ParameterName = String.Format("@{0}", column.ColumnName)
                    ' Unlike Update, Insert keeps columns whose value is null and passes the row's
                    ' DBNull value as the parameter.
                    dbParamValue.value = row(column.ColumnName, System.Data.DataRowVersion.Current)
                    dbParamCol.Add(dbParamValue)

                End If

            Next

            'SQL文の末尾がカンマだった場合（除去処理）
            If insColumns.ToString.EndsWith(", ") Then insColumns.Remove(insColumns.Length - 2, 2)
            If insValues.ToString.EndsWith(", ") Then insValues.Remove(insValues.Length - 2, 2)

            'SQL文作成
            sql = New System.Text.StringBuilder
            ' With columns A and B the text becomes "INSERT INTO table (A, B) VALUES (@A, @B) ".
            ' The column list and the placeholder list line up because both were appended in the
            ' same loop pass.
            sql.Append(String.Format("INSERT INTO {0} ", DataBaseDefine.dtSectionHistory.TableName))
            sql.Append(String.Format("({0}) VALUES ({1}) ", insColumns.ToString, insValues.ToString))

            '実行
            cnt = Me.m_dbBase.Execute(sql.ToString, dbParamCol)

            Return cnt

        Catch ex As Exception
            Throw
        Finally

            column = Nothing
            dbParamValue = Nothing
            dbParamCol = Nothing
            insColumns = Nothing
            insValues = Nothing
            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' 行の値を変更します.
    ''' </summary>
    ''' <param name="row">変更するレコードの値をもつ行</param>
    ''' <returns>影響を受けた行数</returns>
    ''' <remarks>UPDATE文を発行します</remarks>
    Public Function Update(ByVal row As System.Data.DataRow) As Integer

        '列レコード格納用変数
        Dim column As System.Data.DataColumn = Nothing

        'パラメータ用変数初期化
        Dim dbParamValue As Smart.Common.DbManipulate.DbParameter = Nothing
        Dim dbParamCol As Smart.Common.DbManipulate.DbParameterCollection = Nothing

        Dim sql As System.Text.StringBuilder           'SQL文字列
        Dim cnt As Integer                    '更新件数用変数
        Dim updKeys As System.Collections.ArrayList    'プライマリキー名格納用変数

        Try

            sql = New System.Text.StringBuilder
            dbParamCol = New Smart.Common.DbManipulate.DbParameterCollection
            ' The key names come from the same GetKeyColumnNameArray that IsPrimaryKey checks, so
            ' every column left out of SET as a key is bound in the WHERE loop below.
            updKeys = New System.Collections.ArrayList(DataBaseDefine.dtSectionHistory.GetKeyColumnNameArray)

            'UPDATE文作成
            sql.Append(String.Format("UPDATE {0} SET ", DataBaseDefine.dtSectionHistory.TableName))

            ' Non-key columns whose value is null are left out of SET, so Update never writes NULL
            ' and the stored value stays. Key columns go to the WHERE clause instead of SET.
            For Each column In row.Table.Columns

                If Me.IsContains(column.ColumnName) Then

                    'プライマリキーかどうか
                    If Me.IsPrimaryKey(column.ColumnName) = False Then

                        If row.IsNull(column.ColumnName) = False Then

                            sql.Append(String.Format("{0} = @{0}, ", column.ColumnName))

                            dbParamValue = New Smart.Common.DbManipulate.DbParameter
                            dbParamValue.ParameterName = String.Format("@{0}", column.ColumnName)
                            ' The Current version is read, so values changed in memory are the
                            ' ones written to SET.
                            dbParamValue.value = row(column.ColumnName, System.Data.DataRowVersion.Current)
                            dbParamCol.Add(dbParamValue)

                        End If
                    End If

                End If

            Next
            ' When no column qualified, the text still ends in " SET ". The method then returns
            ' cnt, still 0 because it was never assigned, without running any SQL, so the caller
            ' sees 0 rows affected.
            If sql.ToString.EndsWith(" SET ") Then Return cnt
            'SQL文の末尾がカンマだった場合（除去処理）
            If sql.ToString.EndsWith(", ") Then sql.Remove(sql.Length - 2, 2)

            'SQL文（WHERE句）生成
            For i As Integer = 0 To updKeys.Count - 1
                If i = 0 Then
                    ' With keys K1 and K2 the clause becomes " WHERE K1 = @KeyK1 AND K2 = @KeyK2
                    ' ". The @Key prefix keeps these names apart from the SET parameters named
                    ' after columns.
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", updKeys(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", updKeys(i)))
                End If
                dbParamValue = New Smart.Common.DbManipulate.DbParameter
                dbParamValue.ParameterName = String.Format("@Key{0}", updKeys(i))
                ' The WHERE clause uses the Original value of each key when the row has one, so a
                ' row whose key was edited in memory still targets the record it was loaded from.
                If row.HasVersion(System.Data.DataRowVersion.Original) Then
                    dbParamValue.value = row(updKeys(i).ToString, System.Data.DataRowVersion.Original)
                Else
                    dbParamValue.value = row(updKeys(i).ToString, System.Data.DataRowVersion.Current)
                End If
                dbParamCol.Add(dbParamValue)
            Next

            '更新件数受け取り
            cnt = Me.m_dbBase.Execute(sql.ToString, dbParamCol)

            '更新件数返却
            Return cnt

        Catch ex As Exception
            Throw
        Finally

            column = Nothing
            dbParamValue = Nothing
            dbParamCol = Nothing
            sql = Nothing
            updKeys = Nothing
        End Try

    End Function

    ''' <summary>
    ''' 行をテーブルから削除します.
    ''' </summary>
    ''' <param name="row">削除するレコードの値をもつ行</param>
    ''' <returns>影響を受けた行数</returns>
    ''' <remarks>DELETE文を発行します</remarks>
    Public Function Delete(ByVal row As System.Data.DataRow) As Integer

        Dim cnt As Integer                           '更新件数用変数
        Dim sql As System.Text.StringBuilder         'SQL文字列
        Dim dbParamValue As Smart.Common.DbManipulate.DbParameter = Nothing      'パラメータ用変数初期化
        Dim dbParamCol As Smart.Common.DbManipulate.DbParameterCollection = Nothing
        Dim key() As String                'プライマリキー名格納用変数

        Try

            sql = New System.Text.StringBuilder
            dbParamCol = New Smart.Common.DbManipulate.DbParameterCollection

            'プライマリキー設定、値の退避
            sql.Append(String.Format("DELETE FROM {0} ", DataBaseDefine.dtSectionHistory.TableName))

            '主キー取得
            key = DataBaseDefine.dtSectionHistory.GetKeyColumnNameArray

            'SQL文作成
            For i As Integer = 0 To key.Length - 1
                If i = 0 Then
                    ' Builds the same " WHERE K1 = @KeyK1 AND K2 = @KeyK2 " pattern as Update, but
                    ' with no SET part.
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", key(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", key(i)))
                End If
                dbParamValue = New Smart.Common.DbManipulate.DbParameter
                dbParamValue.ParameterName = String.Format("@Key{0}", key(i))
                ' Unlike Update, the key value always comes from the Current version. The row
                ' passed in must still have one: a row already marked Deleted in its DataTable has
                ' no Current version, and reading it throws.
                dbParamValue.value = row(key(i).ToString, System.Data.DataRowVersion.Current)
                dbParamCol.Add(dbParamValue)
            Next

            '更新件数受け取り
            cnt = Me.m_dbBase.Execute(sql.ToString, dbParamCol)

            '更新件数返却
            Return cnt

        Catch ex As Exception
            Throw
        Finally

            dbParamValue = Nothing
            dbParamCol = Nothing
            key = Nothing
            sql = Nothing

        End Try

    End Function

    ''' <summary>
    ''' テーブルのスキーマを取得します.
    ''' </summary>
    ''' <returns>テーブルのスキーマ情報</returns>
    ''' <remarks></remarks>
    Public Function GetTableSchema() As System.Data.DataTable

        ' Delegates to DbBase with this table's name; no SQL is built here.
        Return Me.m_dbBase.GetTableSchema(DataBaseDefine.dtSectionHistory.TableName)

    End Function

    ''' <summary>
    ''' 指定された列がテーブルのプライマリキーかどうかを調査します.
    ''' </summary>
    ''' <param name="columnName">調査する列名</param>
    ''' <returns>調査結果</returns>
    ''' <remarks></remarks>
    Public Function IsPrimaryKey( _
                        ByVal columnName As String) As Boolean

        Dim primaryKey() As String = Nothing
        Try
            '主キー取得
            primaryKey = DataBaseDefine.dtSectionHistory.GetKeyColumnNameArray

            ' Array.IndexOf returns -1 when the name is absent, and string equality is ordinal, so
            ' only an exact, case-sensitive match of a key name gives True.
            Return (-1 < Array.IndexOf(primaryKey, columnName))

        Catch ex As Exception
            Throw
        Finally
            primaryKey = Nothing
        End Try

    End Function

    ''' <summary>
    ''' 指定された列がテーブルに存在するかを調査します.
    ''' </summary>
    ''' <param name="columnName">調査する列名</param>
    ''' <returns>調査結果</returns>
    ''' <remarks></remarks>
    Public Function IsContains(ByVal columnName As String) As Boolean

        Dim columns() As String = Nothing
        Try
            'データベース上定義されている列名を取得
            columns = DataBaseDefine.dtSectionHistory.GetColumnNameArray

            ' Uses the same exact, case-sensitive match as IsPrimaryKey, but against the full
            ' column list. A column named "name" will not match "Name", and Select, Insert and
            ' Update then leave it out without error.
            Return (-1 < Array.IndexOf(columns, columnName))

        Catch ex As Exception
            Throw
        Finally
            columns = Nothing
        End Try

    End Function

    ''' <summary>
    ''' このインスタンスが使用している全てのリソースを解放します.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose()
        Try
            ' Any exception from disposing is caught and discarded, so Dispose never throws.
            ' m_dbBase is not set to Nothing, so a second call disposes the same object again.
            If Me.m_dbBase IsNot Nothing Then
                Me.m_dbBase.Dispose()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 小節履歴からデータの数を返す。
    ''' </summary>
    ''' <param name="sectionID">小節ID</param>
    ''' <returns>データの数</returns>
    ''' <remarks></remarks>
    Public Function SelectSectionRows(ByVal sectionID As Decimal) As Integer

        Dim dbParamSectionID As Smart.Common.DbManipulate.DbParameter
        Dim dbParamCol As Smart.Common.DbManipulate.DbParameterCollection
        Dim count As Integer

        'SQL文格納用変数
        Dim sql As System.Text.StringBuilder

        Try
            sql = New System.Text.StringBuilder

            ' COUNT on the section ID column counts matching rows where that column is not null,
            ' which is every matching row here because the WHERE requires it to equal the
            ' parameter.
            sql.Append(String.Format("SELECT COUNT({0}) ", DataBaseDefine.dtSectionHistory.SectionID.ColumnName))
            sql.Append(String.Format("FROM {0} ", DataBaseDefine.dtSectionHistory.TableName))
            sql.Append(String.Format("WHERE {0} = @{0} ", DataBaseDefine.dtSectionHistory.SectionID.ColumnName))

            'パラメータ設定
            dbParamSectionID = New Smart.Common.DbManipulate.DbParameter
            dbParamCol = New Smart.Common.DbManipulate.DbParameterCollection

            dbParamSectionID.ParameterName = String.Format("@{0}", DataBaseDefine.dtSectionHistory.SectionID.ColumnName)
            dbParamSectionID.value = sectionID
            dbParamCol.Add(dbParamSectionID)

            ' CInt converts the scalar the database returns, so a count beyond the Integer range
            ' would throw an OverflowException.
            count = CInt(Me.m_dbBase.GetScalar(sql.ToString(), dbParamCol))

            Return count

        Catch ex As Exception
            Throw
        Finally
            dbParamCol = Nothing
            dbParamSectionID = Nothing

            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' 現在の小節データを返す。
    ''' </summary>
    ''' <param name="employeeID">社員ID</param>
    ''' <returns>データ</returns>
    ''' <remarks></remarks>
    Public Function SelectNowInfo(ByVal employeeID As Decimal) As System.Data.DataRow

        '返り値用変数
        Dim dataTable As System.Data.DataTable = Nothing

        'SQL文格納用変数
        Dim sql As System.Text.StringBuilder
        Dim dbParam As Smart.Common.DbManipulate.DbParameter
        Dim dbParamCol As Smart.Common.DbManipulate.DbParameterCollection

        Try

            sql = New System.Text.StringBuilder
            ' TOP 1 keeps one row. With the ORDER BY below, if two records both cover today, the
            ' one that starts first is returned, and if they start together, the one that ends
            ' first.
            sql.Append(String.Format("SELECT TOP 1 {0}.*, {1}.{2}, {1}.{3}, {1}.{4}, {1}.{5}, {1}.{6} ", _
                                    DataBaseDefine.dtSectionHistory.TableName, _
                                    DataBaseDefine.mtSection.TableName, _
                                    DataBaseDefine.mtSection.SectionName1.ColumnName, _
                                    DataBaseDefine.mtSection.SectionName2.ColumnName, _
                                    DataBaseDefine.mtSection.SectionName3.ColumnName, _
                                    DataBaseDefine.mtSection.SectionName4.ColumnName, _
                                    DataBaseDefine.mtSection.SectionName5.ColumnName))

            ' LEFT OUTER JOIN keeps a history row even when no section master row matches; the
            ' five name columns then come back null.
            sql.Append(String.Format("FROM {0} LEFT OUTER JOIN {1} ", _
                                             DataBaseDefine.dtSectionHistory.TableName, _
                                             DataBaseDefine.mtSection.TableName))
            sql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                             DataBaseDefine.dtSectionHistory.TableName, _
                                             DataBaseDefine.mtSection.TableName, _
                                             DataBaseDefine.dtSectionHistory.SectionID.ColumnName, _
                                             DataBaseDefine.mtSection.SectionID.ColumnName))
            sql.Append(String.Format("WHERE {0} = @{0} ", DataBaseDefine.dtSectionHistory.EmployeeID.ColumnName))
            ' Both bounds are inclusive, so a record whose StartDate or EndDate equals today still
            ' matches.
            sql.Append(String.Format("AND {0} <= @{0} ", DataBaseDefine.dtSectionHistory.StartDate.ColumnName))
            sql.Append(String.Format("AND @{0} <= {0} ", DataBaseDefine.dtSectionHistory.EndDate.ColumnName))
            sql.Append(String.Format("ORDER BY {0} ASC, {1} ASC", _
                                     DataBaseDefine.dtSectionHistory.StartDate.ColumnName, _
                                     DataBaseDefine.dtSectionHistory.EndDate.ColumnName))

            'パラメータ設定
            dbParamCol = New Smart.Common.DbManipulate.DbParameterCollection


            dbParam = New Smart.Common.DbManipulate.DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtSectionHistory.EmployeeID.ColumnName)
            dbParam.value = employeeID
            dbParamCol.Add(dbParam)

            dbParam = New Smart.Common.DbManipulate.DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtSectionHistory.StartDate.ColumnName)
            ' Today is passed as an eight-character yyyyMMdd string taken from the local clock. It
            ' is compared with whatever the date columns hold, and both date parameters carry the
            ' same value.
            dbParam.value = Now.ToString("yyyyMMdd")
            dbParamCol.Add(dbParam)

            dbParam = New Smart.Common.DbManipulate.DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtSectionHistory.EndDate.ColumnName)
            dbParam.value = Now.ToString("yyyyMMdd")
            dbParamCol.Add(dbParam)


            ' The result table is looked up in the DataSet by the history table's name, even
            ' though the query joins two tables.
            dataTable = m_dbBase.GetDataSet(sql.ToString(), 0, 1, dbParamCol).Tables(DataBaseDefine.dtSectionHistory.TableName)

            ' Returns Nothing when no record covers today, so callers must check for Nothing
            ' before reading columns.
            If 0 < dataTable.Rows.Count Then

                Return dataTable.Rows(0)
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw
        Finally
            If (dataTable IsNot Nothing) Then
                dataTable.Dispose()
                dataTable = Nothing
            End If


            dbParamCol = Nothing
            dbParam = Nothing

            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' 小節履歴のリストを返す。
    ''' </summary>
    ''' <param name="employeeID">社員ID</param>
    ''' <returns>データテーブル</returns>
    ''' <remarks></remarks>
    Public Function SelectList(ByVal employeeID As Decimal) As System.Data.DataTable

        '返り値用変数
        Dim dataTable As System.Data.DataTable = Nothing

        'SQL文格納用変数
        Dim sql As System.Text.StringBuilder
        Dim dbParam As Smart.Common.DbManipulate.DbParameter
        Dim dbParamCol As Smart.Common.DbManipulate.DbParameterCollection

        Try

            sql = New System.Text.StringBuilder
            sql.Append(String.Format("SELECT {0}.*, {1}.{2}, {1}.{3}, {1}.{4}, {1}.{5}, {1}.{6} ", _
                                     DataBaseDefine.dtSectionHistory.TableName, _
                                     DataBaseDefine.mtSection.TableName, _
                                     DataBaseDefine.mtSection.SectionName1.ColumnName, _
                                     DataBaseDefine.mtSection.SectionName2.ColumnName, _
                                     DataBaseDefine.mtSection.SectionName3.ColumnName, _
                                     DataBaseDefine.mtSection.SectionName4.ColumnName, _
                                     DataBaseDefine.mtSection.SectionName5.ColumnName))

            ' As in SelectNowInfo, the outer join keeps history rows with no matching section, and
            ' their name columns come back null.
            sql.Append(String.Format("FROM {0} LEFT OUTER JOIN {1} ", _
                                         DataBaseDefine.dtSectionHistory.TableName, _
                                         DataBaseDefine.mtSection.TableName))
            sql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                         DataBaseDefine.dtSectionHistory.TableName, _
                                         DataBaseDefine.mtSection.TableName, _
                                         DataBaseDefine.dtSectionHistory.SectionID.ColumnName, _
                                         DataBaseDefine.mtSection.SectionID.ColumnName))
            ' There is no date filter and no TOP here, so every record of the employee comes back.
            sql.Append(String.Format("WHERE {0} = @{0} ", DataBaseDefine.dtSectionHistory.EmployeeID.ColumnName))
            ' Descending EndDate puts the latest-ending record first; rows sharing an EndDate come
            ' in no fixed order.
            sql.Append(String.Format("ORDER BY {0} DESC", DataBaseDefine.dtSectionHistory.EndDate.ColumnName))

            'パラメータ初期化呼び出し
            dbParam = New Smart.Common.DbManipulate.DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtSectionHistory.EmployeeID.ColumnName)
            dbParam.value = employeeID

            dbParamCol = New Smart.Common.DbManipulate.DbParameterCollection
            dbParamCol.Add(dbParam)

            Return m_dbBase.GetDataSet(sql.ToString(), dbParamCol).Tables(DataBaseDefine.dtSectionHistory.TableName)

        Catch ex As Exception
            Throw
        Finally
            If (dataTable IsNot Nothing) Then
                dataTable.Dispose()
                dataTable = Nothing
            End If


            dbParamCol = Nothing
            dbParam = Nothing

            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' 小節履歴のリストを返す。
    ''' </summary>
    ''' <param name="employeeID">社員ID</param>
    ''' <param name="sectionDate">指定する日付</param>
    ''' <returns>データテーブル</returns>
    ''' <remarks></remarks>
    Public Function SelectList(ByVal employeeID As Decimal, ByVal sectionDate As String) As System.Data.DataTable

        'SQL文格納用変数
        Dim sql As System.Text.StringBuilder
        Dim dbParam As Smart.Common.DbManipulate.DbParameter
        Dim dbParamCol As Smart.Common.DbManipulate.DbParameterCollection

        Try

            sql = New System.Text.StringBuilder
            ' Only the five section name columns are selected, with no history columns, so the
            ' result holds the names of each section whose record covers the given date.
            sql.Append(String.Format("SELECT {0}.{1}, {0}.{2}, {0}.{3}, {0}.{4}, {0}.{5}  ", _
            DataBaseDefine.mtSection.TableName, _
            DataBaseDefine.mtSection.SectionName1.ColumnName, _
            DataBaseDefine.mtSection.SectionName2.ColumnName, _
            DataBaseDefine.mtSection.SectionName3.ColumnName, _
            DataBaseDefine.mtSection.SectionName4.ColumnName, _
            DataBaseDefine.mtSection.SectionName5.ColumnName))

            ' INNER JOIN drops any history row whose section ID has no match in the section
            ' master, unlike the outer join in the single-argument SelectList.
            sql.Append(String.Format("FROM {0} INNER JOIN {1} ", _
                                    DataBaseDefine.dtSectionHistory.TableName, _
                                    DataBaseDefine.mtSection.TableName))
            sql.Append(String.Format("ON {0}.{2} = {1}.{3} ", _
                                    DataBaseDefine.dtSectionHistory.TableName, _
                                    DataBaseDefine.mtSection.TableName, _
                                    DataBaseDefine.dtSectionHistory.SectionID.ColumnName, _
                                    DataBaseDefine.mtSection.SectionID.ColumnName))
            sql.Append(String.Format("WHERE {0}.{1} = @{1} ", _
                                    DataBaseDefine.dtSectionHistory.TableName, _
                                    DataBaseDefine.dtSectionHistory.EmployeeID.ColumnName))
            ' BETWEEN is inclusive at both ends, so a date equal to StartDate or EndDate matches.
            ' The parameter name comes from TheDaySection, not from a history column.
            sql.Append(String.Format("AND @{1} BETWEEN {0}.{2} AND {0}.{3}", _
                                       DataBaseDefine.dtSectionHistory.TableName, _
                                       DataBaseDefine.TheDaySection.ColumnName, _
                                       DataBaseDefine.dtSectionHistory.StartDate.ColumnName, _
                                       DataBaseDefine.dtSectionHistory.EndDate.ColumnName))

            'パラメータ初期化呼び出し
            dbParamCol = New Smart.Common.DbManipulate.DbParameterCollection
            'パラメータ設定
            dbParam = New Smart.Common.DbManipulate.DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtSectionHistory.EmployeeID.ColumnName)
            dbParam.value = employeeID
            dbParamCol.Add(dbParam)

            'パラメータ設定
            dbParam = New Smart.Common.DbManipulate.DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.TheDaySection.ColumnName)
            ' sectionDate is passed unchanged as a string and compared with the date columns in
            ' whatever form it arrives; SelectNowInfo passes today as yyyyMMdd for these same
            ' columns.
            dbParam.value = sectionDate
            dbParamCol.Add(dbParam)

            ' The table is still looked up by the history table's name, even though only section
            ' columns are selected.
            Return m_dbBase.GetDataSet(sql.ToString(), dbParamCol).Tables(DataBaseDefine.dtSectionHistory.TableName)

        Catch ex As Exception
            Throw
        Finally

            dbParamCol = Nothing
            dbParam = Nothing

            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' 指定された社員IDの小節の情報を削除します.
    ''' </summary>
    ''' <param name="employeeID">社員ID</param> 
    ''' <returns>影響を受けた行数</returns>
    ''' <remarks></remarks>
    Public Function DeleteInfo( _
                        ByVal employeeID As Decimal) As Integer

        'SQL文格納用変数
        Dim sql As System.Text.StringBuilder
        Dim dbParam As Smart.Common.DbManipulate.DbParameter
        Dim dbParamCol As Smart.Common.DbManipulate.DbParameterCollection

        Try

            sql = New System.Text.StringBuilder
            sql.Append(String.Format("DELETE FROM {0} ", _
                                    DataBaseDefine.dtSectionHistory.TableName))
            ' The WHERE holds only the employee ID, so one statement deletes every history record
            ' of that employee, and the method returns the count that Execute reports.
            sql.Append(String.Format("WHERE {0} = @{0}", _
                                    DataBaseDefine.dtSectionHistory.EmployeeID.ColumnName))

            'パラメータ初期化呼び出し
            dbParam = New Smart.Common.DbManipulate.DbParameter
            'パラメータ設定（渡されたデータが優先）
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtSectionHistory.EmployeeID.ColumnName)
            dbParam.value = employeeID

            dbParamCol = New Smart.Common.DbManipulate.DbParameterCollection
            dbParamCol.Add(dbParam)

            Return m_dbBase.Execute(sql.ToString(), dbParamCol)

        Catch ex As Exception
            Throw
        Finally
            dbParam = Nothing
            dbParamCol = Nothing

            sql = Nothing

        End Try

    End Function

End Class
