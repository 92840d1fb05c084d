' Reads and writes the dtPostHistory table through the DbBase handed to the constructor, building
' each SQL text in a StringBuilder and binding row and employee values as DbParameter objects
' rather than writing them into the text. The generic Select, Insert, Update and Delete methods
' take their column and key lists from DataBaseDefine.dtPostHistory. IsContains and IsPrimaryKey
' check names against those lists, so only defined column names are put into the SQL. The employee
' queries join mtPost to add PostName, and they pick history rows by EmployeeID and by a yyyyMMdd
' day that falls between StartDate and EndDate. The data methods catch and rethrow exceptions
' unchanged, while Dispose releases the DbBase itself.
Imports System.Text
Imports Smart.Common.DbManipulate
Imports TellaNex.Define

Public Class dtPostHistoryDA

    ''' <summary>クラス名称(クラスのフルネームを保持。エラー発生時などに利用。)</summary>
    Public Const ClassFullName As String = "TellaNex.DataAccess.dtPostHistoryDA"

#Region "メンバ変数"

    ''' <summary>データベース操作基底クラス</summary>
    Private m_dbBase As DbBase

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbBase">データアクセス基底クラス</param>
    Public Sub New(ByVal dbBase As DbBase)
        ' Every query and command below runs through this DbBase, and Dispose disposes it, so the
        ' caller hands over its lifetime together with it.
        Me.m_dbBase = dbBase
    End Sub

#End Region

#Region "データ操作メソッド"

    ''' <summary>
    ''' データをすべて取得する
    ''' </summary>
    ''' <returns>データテーブル</returns>
    Public Function [Select]() As DataTable

        Dim dt As DataTable = Nothing
        Dim sql As StringBuilder = Nothing

        Try

            '実行用のSQL文字列を作成する
            sql = New StringBuilder

            ' The table name is a fixed literal, so no caller input enters this statement.
            sql.Append(String.Format("SELECT * FROM {0}", "dtPostHistory"))

            'データを取得する
            dt = Me.m_dbBase.GetDataSet(sql.ToString).Tables("dtPostHistory")

            Return dt

        Catch ex As Exception

            '例外が発生した時の処理
            Throw

        Finally

            If Not (dt Is Nothing) Then
                dt.Dispose()
                dt = Nothing
            End If

            sql = Nothing

        End Try

    End Function

    ''' <summary>
    ''' データを取得する
    ''' </summary>
    ''' <param name="columns">データ取得対象項目名の配列</param>
    ''' <returns>データテーブル</returns>
    Public Function [Select](ByVal columns As String()) As DataTable

        Dim dt As DataTable = Nothing
        Dim sql As StringBuilder = Nothing

        Try

            '実行用のSQL文字列を作成する
            sql = New StringBuilder("SELECT ")

            ' Names that IsContains does not find in the column definition are dropped silently,
            ' so only defined names are put into the SQL. Matching is exact and case-sensitive.
            For Each columnName As String In columns
                If Me.IsContains(columnName) Then
                    sql.Append(String.Format("{0}, ", columnName))
                End If
            Next

            ' Only one character, the last comma, is removed, which keeps the trailing space
            ' before FROM. For example, if PostID and EmployeeID are both defined, "SELECT PostID,
            ' EmployeeID, " becomes "SELECT PostID, EmployeeID " and then "SELECT PostID,
            ' EmployeeID FROM dtPostHistory".
            If sql.ToString().EndsWith(", ") Then
                sql.Remove(sql.Length - 2, 1)
            End If

            ' FROM has no leading space because the removal above left one in place.
            sql.Append(String.Format("FROM {0}", "dtPostHistory"))

            'データを取得する
            dt = Me.m_dbBase.GetDataSet(sql.ToString).Tables("dtPostHistory")

            Return dt

        Catch ex As Exception

            '例外が発生した時の処理
            Throw

        Finally

            If Not (dt Is Nothing) Then
                dt.Dispose()
                dt = Nothing
            End If

            sql = Nothing

        End Try

    End Function

    ''' <summary>
    ''' データを挿入する
    ''' </summary>
    ''' <param name="row">挿入対象レコード</param>
    ''' <returns>処理件数</returns>
    Public Function Insert(ByVal row As DataRow) As Integer

        Dim column As DataColumn = Nothing
        Dim columns As StringBuilder = Nothing
        Dim values As StringBuilder = Nothing
        Dim sql As StringBuilder = Nothing
        Dim parameter As DbParameter = Nothing
        Dim parameters As DbParameterCollection = Nothing

        Try

            columns = New StringBuilder
            values = New StringBuilder

            parameters = New DbParameterCollection

            '項目名、および、パラメータを設定する
            For Each column In row.Table.Columns

                ' The row's table may hold columns that the definition lacks, such as ones added
                ' by a join. Those are skipped, and each kept column is bound to a parameter named
                ' after it.
                If Me.IsContains(column.ColumnName) Then

                    columns.Append(String.Format("{0}, ", column.ColumnName))
                    values.Append(String.Format("@{0}, ", column.ColumnName))

                    parameter = New DbParameter
                    parameter.ParameterName = String.Format("@{0}", column.ColumnName)
                    ' Null fields are not skipped here, unlike in Update: the Current value,
                    ' DBNull included, is sent as the parameter value.
                    parameter.value = row(column.ColumnName, DataRowVersion.Current)

                    parameters.Add(parameter)

                End If

            Next

            ' Two characters are removed here because ")" follows directly. For example, "PostID,
            ' EmployeeID, " becomes "PostID, EmployeeID", and the statement reads "INSERT INTO
            ' dtPostHistory (PostID, EmployeeID) VALUES (@PostID, @EmployeeID) ".
            If columns.ToString().EndsWith(", ") Then
                columns.Remove(columns.Length() - 2, 2)
            End If

            If values.ToString().EndsWith(", ") Then
                values.Remove(values.Length() - 2, 2)
            End If

            sql = New StringBuilder
            sql.Append(String.Format("INSERT INTO {0} ", "dtPostHistory"))
            sql.Append(String.Format("({0}) VALUES ({1}) ", columns.ToString, values.ToString))

            Return Me.m_dbBase.Execute(sql.ToString, parameters)

        Catch ex As Exception

            '例外が発生した時の処理
            Throw

        Finally

            column = Nothing

            If Not (parameter Is Nothing) Then
                parameter = Nothing
            End If

            If Not (parameters Is Nothing) Then
                parameters = Nothing
            End If

            columns = Nothing
            values = Nothing
            sql = Nothing

        End Try

    End Function

    ''' <summary>
    ''' データを更新する
    ''' </summary>
    ''' <param name="row">更新対象レコード</param>
    ''' <returns>処理件数</returns>
    Public Function Update(ByVal row As DataRow) As Integer

        Dim column As DataColumn = Nothing
        Dim parameter As DbParameter = Nothing
        Dim sql As StringBuilder = Nothing
        Dim parameters As DbParameterCollection = Nothing
        Dim index As Integer
        Dim keyColumns As ArrayList = Nothing

        Try

            sql = New StringBuilder
            parameters = New DbParameterCollection
            ' The key names are copied into an ArrayList so the WHERE loop can index them. The
            ' order of this array is the order of the AND conditions.
            keyColumns = New ArrayList(DataBaseDefine.dtPostHistory.GetKeyColumnNameArray())

            sql.Append(String.Format("UPDATE {0} SET ", "dtPostHistory"))

            'パラメータの設定(UPDATE列)
            For Each column In row.Table.Columns
                If Me.IsContains(column.ColumnName) Then
                    ' Key columns never go into SET. They are only used in the WHERE
                    ' clause, so Update cannot change a key.
                    If Not Me.IsPrimaryKey(column.ColumnName) Then
                        ' A null field is left out of SET, so Update never writes NULL, and that
                        ' column keeps its stored value.
                        If Not row.IsNull(column.ColumnName) Then

                            ' Each SET item uses the column name as its parameter name, for
                            ' example "PostID = @PostID, ".
                            sql.Append(String.Format("{0} = @{0}, ", column.ColumnName))

                            parameter = New DbParameter
                            parameter.ParameterName = String.Format("@{0}", column.ColumnName)
                            parameter.value = row(column.ColumnName, DataRowVersion.Current)

                            parameters.Add(parameter)

                        End If
                    End If
                End If
            Next

            ' If every defined non-key column was null or missing from the row's table, the text
            ' still ends with " SET ". In that case 0 is returned without calling the database.
            If sql.ToString().EndsWith(" SET ") Then
                Return 0
            End If

            ' This drops the trailing comma and space; the WHERE text below starts with its own
            ' space.
            If sql.ToString().EndsWith(", ") Then
                sql.Remove(sql.Length - 2, 2)
            End If

            'パラメータの設定(Where句)
            For index = 0 To keyColumns.Count - 1

                ' The first key opens " WHERE" and the rest add "AND". Each condition ends in a
                ' space so the next one joins cleanly, so keys K1 and K2 give " WHERE K1 = @KeyK1
                ' AND K2 = @KeyK2 ".
                If index = 0 Then
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", keyColumns(index)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", keyColumns(index)))
                End If

                parameter = New DbParameter
                ' The "Key" prefix keeps the WHERE parameter names apart from the SET parameter
                ' names built from the same column names.
                parameter.ParameterName = String.Format("@Key{0}", keyColumns(index))
                ' The key value is read in the row version that TableDataAccess.KeyVersion picks
                ' for this row, while SET values always use Current.
                parameter.value = row(keyColumns(index).ToString, TableDataAccess.KeyVersion(row))

                parameters.Add(parameter)

            Next

            Return Me.m_dbBase.Execute(sql.ToString, parameters)

        Catch ex As Exception

            '例外が発生した時の処理
            Throw

        Finally

            column = Nothing

            If Not (parameter Is Nothing) Then
                parameter = Nothing
            End If

            If Not (parameters Is Nothing) Then
                parameters = Nothing
            End If

            sql = Nothing
            keyColumns = Nothing
        End Try

    End Function

    ''' <summary>
    ''' データを削除する
    ''' </summary>
    ''' <param name="row">削除対象レコード</param>
    ''' <returns>処理件数</returns>
    Public Function Delete(ByVal row As DataRow) As Integer

        Dim index As Integer
        Dim keyColumns As String()
        Dim sql As StringBuilder = Nothing
        Dim parameter As DbParameter = Nothing
        Dim parameters As DbParameterCollection = Nothing

        Try

            sql = New StringBuilder
            parameters = New DbParameterCollection

            ' Only the key fields of the given row decide which rows are removed; its other fields
            ' play no part.
            sql.Append(String.Format("DELETE FROM {0} ", "dtPostHistory"))

            keyColumns = DataBaseDefine.dtPostHistory.GetKeyColumnNameArray()

            'パラメータの設定(Where句)
            For index = 0 To keyColumns.Length - 1
                ' This uses the same WHERE pattern as Update, giving for example "DELETE FROM
                ' dtPostHistory  WHERE K1 = @KeyK1 AND K2 = @KeyK2 ".
                If index = 0 Then
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", keyColumns(index)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", keyColumns(index)))
                End If

                parameter = New DbParameter
                parameter.ParameterName = String.Format("@Key{0}", keyColumns(index))
                ' Key values come from the Current version here, whereas Update asks
                ' TableDataAccess.KeyVersion for the version.
                parameter.value = row(keyColumns(index).ToString, DataRowVersion.Current)

                parameters.Add(parameter)
            Next

            Return Me.m_dbBase.Execute(sql.ToString, parameters)

        Catch ex As Exception

            '例外が発生した時の処理
            Throw

        Finally

            If Not (parameter Is Nothing) Then
                parameter = Nothing
            End If

            If Not (parameters Is Nothing) Then
                parameters = Nothing
            End If

            keyColumns = Nothing
            sql = Nothing
        End Try

    End Function

    ''' <summary>
    ''' テーブルスキーマを取得する
    ''' </summary>
    ''' <returns>テーブルスキーマデータテーブル</returns>
    Public Function GetTableSchema() As System.Data.DataTable

        ' Delegates to DbBase, using the fixed table name.
        Return Me.m_dbBase.GetTableSchema("dtPostHistory")

    End Function

#End Region

#Region "補正メソッド"

    ''' <summary>
    ''' プライマリキー(主キー)判定処理
    ''' </summary>
    ''' <param name="columnName">列名</param>
    ''' <returns>判定結果</returns>
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean

        Dim columns As String() = Nothing

        Try

            ' The key list is fetched again on every call. Array.IndexOf uses default string
            ' equality, so the match is exact and case-sensitive: "postid" does not match
            ' "PostID".
            columns = DataBaseDefine.dtPostHistory.GetKeyColumnNameArray()

            '結果の返却
            Return (0 <= Array.IndexOf(Of String)(columns, columnName))

        Catch ex As Exception

            '例外が発生した時の処理
            Throw

        Finally

            columns = Nothing

        End Try

    End Function

    ''' <summary>
    ''' データテーブルに対象項目が含まれているかの判定処理
    ''' </summary>
    ''' <param name="columnName">列名</param>
    ''' <returns>判定結果</returns>
    Public Function IsContains(ByVal columnName As String) As Boolean

        Dim columns As String() = Nothing

        Try

            ' Checks the full column list, keys included. Select, Insert and Update all use this
            ' as their filter, with the same exact, case-sensitive matching as IsPrimaryKey.
            columns = DataBaseDefine.dtPostHistory.GetColumnNameArray()

            '結果返却
            Return (0 <= Array.IndexOf(Of String)(columns, columnName))

        Catch ex As Exception

            '例外発生時の処理
            Throw

        Finally

            columns = Nothing

        End Try

    End Function

#End Region

#Region "デストラクタ"

    ''' <summary>
    ''' デストラクタ
    ''' </summary>
    Public Sub Dispose()

        Try

            ' The DbBase came from the constructor's caller but is disposed here, so any other
            ' holder of it is affected too. Exceptions are swallowed, and the field is not
            ' cleared, so a second Dispose call disposes it again.
            If Not Me.m_dbBase Is Nothing Then
                Me.m_dbBase.Dispose()
            End If

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "現在の情報を取得する"

    ''' <summary>
    ''' 現在の情報を取得する
    ''' </summary>
    ''' <param name="employeeID">対象の従業員ID</param>
    ''' <returns>現在の情報</returns>
    Public Function SelectNowInfo(ByVal employeeID As Decimal) As DataRow

        Dim dt As DataTable = Nothing
        Dim sql As StringBuilder = Nothing
        Dim parameters As Smart.Common.DbManipulate.DbParameterCollection = Nothing
        Dim parameter As Smart.Common.DbManipulate.DbParameter = Nothing

        Try

            sql = New StringBuilder

            ' The LEFT OUTER JOIN keeps a history row even when no mtPost row has its PostID;
            ' PostName is then null.
            sql.Append(String.Format("SELECT {0}.*, {1}.{2} ", "dtPostHistory", "mtPost", "PostName"))
            sql.Append(String.Format("FROM {0} LEFT OUTER JOIN {1} ", "dtPostHistory", "mtPost"))
            sql.Append(String.Format("ON {0}.{2} = {1}.{3} ", "dtPostHistory", "mtPost", "PostID", "PostID"))
            ' A row counts as current when StartDate <= today <= EndDate, with both bounds
            ' inclusive. Today is passed as an eight-digit yyyyMMdd string built from the local
            ' clock.
            sql.Append(String.Format("WHERE {0} = @{0} ", "EmployeeID"))
            sql.Append(String.Format("AND {0} <= @{0} ", "StartDate"))
            sql.Append(String.Format("AND {0} >= @{0} ", "EndDate"))
            ' Because rows are sorted by StartDate then EndDate ascending, the single row kept is
            ' the one with the earliest StartDate among those covering today.
            sql.Append(String.Format("ORDER BY {0} ASC, {1} ASC", "StartDate", "EndDate"))

            parameters = New DbParameterCollection

            parameter = New DbParameter
            parameter.ParameterName = String.Format("@{0}", "EmployeeID")
            parameter.value = employeeID
            parameters.Add(parameter)

            parameter = New DbParameter
            parameter.ParameterName = String.Format("@{0}", "StartDate")
            parameter.value = Now.ToString("yyyyMMdd")
            parameters.Add(parameter)

            parameter = New DbParameter
            parameter.ParameterName = String.Format("@{0}", "EndDate")
            parameter.value = Now.ToString("yyyyMMdd")
            parameters.Add(parameter)

            '同じ開始日が複数存在することはあり得ないので 1件のみ取得
            dt = Me.m_dbBase.GetDataSet(sql.ToString, 0, 1, parameters).Tables("dtPostHistory")

            ' A return of Nothing, not an empty row, means no history row covers today, so callers
            ' must check for Nothing.
            If 0 < dt.Rows.Count() Then
                Return dt.Rows(0)
            End If

            Return Nothing

        Catch ex As Exception

            Throw

        Finally

            If Not (dt Is Nothing) Then
                dt.Dispose()
                dt = Nothing
            End If

            parameters = Nothing
            parameter = Nothing
            sql = Nothing

        End Try

    End Function

#End Region

#Region "全ての情報を取得する"

    ''' <summary>
    ''' 全ての情報を取得する
    ''' </summary>
    ''' <param name="employeeID">対象の従業員ID</param>
    ''' <returns>全ての情報</returns>
    Public Function SelectList(ByVal employeeID As Decimal) As DataTable

        Dim dt As DataTable = Nothing
        Dim sql As StringBuilder = Nothing
        Dim parameters As Smart.Common.DbManipulate.DbParameterCollection = Nothing
        Dim parameter As Smart.Common.DbManipulate.DbParameter = Nothing

        Try

            sql = New StringBuilder

            ' Unlike SelectNowInfo there is no date filter: every history row of the employee is
            ' returned, with PostName from the same LEFT OUTER JOIN.
            sql.Append(String.Format("SELECT {0}.*, {1}.{2} ", "dtPostHistory", "mtPost", "PostName"))
            sql.Append(String.Format("FROM {0} LEFT OUTER JOIN {1} ", "dtPostHistory", "mtPost"))
            sql.Append(String.Format("ON {0}.{2} = {1}.{3} ", "dtPostHistory", "mtPost", "PostID", "PostID"))
            sql.Append(String.Format("WHERE {0} = @{0} ", "EmployeeID"))
            ' Rows are sorted by latest EndDate first, so the period that ends last comes first.
            sql.Append(String.Format("ORDER BY {0} DESC", "EndDate"))

            parameter = New DbParameter
            parameter.ParameterName = String.Format("@{0}", "EmployeeID")
            parameter.value = employeeID

            parameters = New Smart.Common.DbManipulate.DbParameterCollection
            parameters.Add(parameter)

            Return Me.m_dbBase.GetDataSet(sql.ToString, parameters).Tables("dtPostHistory")

        Catch ex As Exception

            '例外発生時の処理
            Throw

        Finally

            If Not (dt Is Nothing) Then
                dt.Dispose()
                dt = Nothing
            End If

            parameters = Nothing
            parameter = Nothing
            sql = Nothing

        End Try

    End Function

#End Region

#Region "指定日の部課情報を取得する"

    ''' <summary>
    ''' 指定日の部課情報を取得する
    ''' </summary>
    ''' <param name="employeeID">対象の従業員ID</param>
    ''' <param name="postDate">指定日(yyyyMMdd形式)</param>
    ''' <returns>指定日の部課情報</returns>
    Public Function SelectList(ByVal employeeID As Decimal, _
                               ByVal postDate As String) As DataTable

        Dim sql As StringBuilder = Nothing
        Dim parameters As Smart.Common.DbManipulate.DbParameterCollection = Nothing
        Dim parameter As Smart.Common.DbManipulate.DbParameter = Nothing

        Try

            sql = New StringBuilder

            ' Only PostName is selected, and the INNER JOIN drops history rows whose PostID has no
            ' mtPost row. The table can therefore be empty even when the employee has a period
            ' covering the day.
            sql.Append(String.Format("SELECT {0}.{1} ", "mtPost", "PostName"))
            sql.Append(String.Format("FROM {0} INNER JOIN {1} ", "dtPostHistory", "mtPost"))
            sql.Append(String.Format("ON {0}.{2} = {1}.{3} ", "dtPostHistory", "mtPost", "PostID", "PostID"))
            sql.Append(String.Format("WHERE {0}.{1} = @{1} ", "dtPostHistory", "EmployeeID"))
            ' BETWEEN includes both ends, so a postDate equal to StartDate or EndDate matches.
            ' postDate is bound as given, with no check of its yyyyMMdd form.
            sql.Append(String.Format("AND @{1} BETWEEN {0}.{2} AND {0}.{3}", "dtPostHistory", "TheDayPost", "StartDate", "EndDate"))

            parameters = New DbParameterCollection

            parameter = New DbParameter
            parameter.ParameterName = String.Format("@{0}", "EmployeeID")
            parameter.value = employeeID
            parameters.Add(parameter)

            parameter = New DbParameter
            parameter.ParameterName = String.Format("@{0}", "TheDayPost")
            parameter.value = postDate
            parameters.Add(parameter)

            ' Assigning to the function name sets the return value, which is returned once Finally
            ' has run.
            SelectList = Me.m_dbBase.GetDataSet(sql.ToString, parameters).Tables("dtPostHistory")

        Catch ex As Exception
            Throw
        Finally
            parameters = Nothing
            parameter = Nothing
            sql = Nothing
        End Try

    End Function

#End Region

#Region "従業員情報を削除する"

    ''' <summary>
    ''' 従業員情報を削除する
    ''' </summary>
    ''' <param name="employeeID">対象の従業員ID</param>
    ''' <returns>処理件数</returns>
    Public Function DeleteInfo(ByVal employeeID As Decimal) As Integer

        Dim sql As StringBuilder = Nothing
        Dim parameters As Smart.Common.DbManipulate.DbParameterCollection = Nothing
        Dim parameter As Smart.Common.DbManipulate.DbParameter = Nothing

        Try

            'SQL文の設定
            sql = New StringBuilder

            ' Removes every history row of the employee at once, regardless of keys or dates, and
            ' returns Execute's count. An ID with no rows affects nothing.
            sql.Append(String.Format("DELETE FROM {0} ", "dtPostHistory"))
            sql.Append(String.Format("WHERE {0} = @{0}", "EmployeeID"))

            'パラメータの設定
            parameter = New DbParameter
            parameter.ParameterName = String.Format("@{0}", "EmployeeID")
            parameter.value = employeeID

            parameters = New DbParameterCollection
            parameters.Add(parameter)

            Return Me.m_dbBase.Execute(sql.ToString, parameters)

        Catch ex As Exception
            Throw
        Finally
            parameters = Nothing
            parameter = Nothing
            sql = Nothing
        End Try

    End Function

#End Region


End Class
