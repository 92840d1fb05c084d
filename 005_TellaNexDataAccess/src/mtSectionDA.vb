' Reads and writes the section master table (mtSection) through the DbBase handed to the
' constructor; the query methods use it and Dispose releases it. SQL text is built from
' mtSection's table and column name constants, while row values go in as DbParameter objects named
' after their columns, with "@Key" prefixed for key columns in WHERE clauses. Insert, Update and
' Delete take a DataRow and keep only the columns that IsContains finds in
' mtSection.GetColumnNameArray, and IsPrimaryKey keeps key columns out of Update's SET list. The
' SelectInfo family joins the employee table twice to show the names behind MainID and SubID, and
' DeleteInfo builds a one-key row from GetTableSchema and passes it to Delete.
Option Strict On
Option Explicit On
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Data
Imports System.Text
Imports Smart.Common.DbManipulate
Imports TellaNex.Define.DataBaseDefine

''' -----------------------------------------------------------------------------
''' <summary>
''' SectionマスタのDAクラス
''' </summary>
''' -----------------------------------------------------------------------------
Public Class mtSectionDA

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' クラス名取得
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Const ClassFullName As String = "TellaNex.DataAccess.mtSectionDA"

#Region " Field Declaration "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' DBマネージャを表すフィールド
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private m_dbBase As DbBase
#End Region

#Region " Function & Sub Procedure "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbBase"></param>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal dbBase As DbBase)
        ' The instance takes ownership of this DbBase: Dispose below disposes it, so a DbBase
        ' shared with other objects is unusable for them after this object is disposed.
        m_dbBase = dbBase
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 選択クエリの実行
    ''' </summary>
    ''' <returns>全レコード</returns>
    ''' -----------------------------------------------------------------------------
    Public Function [Select]() As DataTable
        ' Declared outside the Try so the Finally block can see it.
        Dim dt As DataTable = Nothing
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder
            ' No column list or filter, so every column of every row in the section table is
            ' requested.
            sql.Append(String.Format("SELECT * FROM {0}", mtSection.TableName))

            ' The result table is looked up by the name mtSection.TableName; if the returned
            ' DataSet names its table differently, the DataTableCollection indexer yields Nothing
            ' instead of throwing.
            dt = m_dbBase.GetDataSet(sql.ToString).Tables(mtSection.TableName)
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

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 選択クエリの実行
    ''' </summary>
    ''' <param name="columns">取得するカラム名</param>
    ''' <returns>全レコード</returns>
    ''' -----------------------------------------------------------------------------
    Public Function [Select](ByVal columns As String()) As DataTable
        Dim dt As DataTable = Nothing
        Dim sql As StringBuilder

        Try
            ' Starts the statement; each accepted column then adds "name, ", and the trailing
            ' comma is trimmed before FROM is appended.
            sql = New StringBuilder("SELECT ")

            '-----------------------------
            '存在するカラムの生成
            '-----------------------------
            Dim column As String
            ' Names are checked one by one against mtSection.GetColumnNameArray; unknown names are
            ' dropped silently rather than raising an error, and their order in the array is kept.
            For Each column In columns
                'カラム存在チェック
                If Me.IsContains(column) Then
                    ' The trailing ", " is needed as a separator between columns; the last one is
                    ' handled after the loop.
                    sql.Append(String.Format("{0}, ", column))
                End If
            Next
            'カラムが無かった場合の対応
            If sql.ToString.EndsWith(", ") Then
                ' Only the comma is removed (length 1), leaving the space so FROM does not touch
                ' the last column name. Example: {"SectionID", "Bogus", "SectionName1"} gives
                ' "SELECT SectionID, SectionName1, ", which becomes "SELECT SectionID,
                ' SectionName1 " and then "SELECT SectionID, SectionName1 FROM " plus the table
                ' name.
                sql.Remove(sql.Length - 2, 1)
            End If

            'テーブル名
            sql.Append(String.Format("FROM {0}", mtSection.TableName))

            ' Same table lookup by mtSection.TableName as the parameterless Select.
            dt = m_dbBase.GetDataSet(sql.ToString).Tables(mtSection.TableName)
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

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' DataRowをもとに挿入クエリの実行
    ''' </summary>
    ''' <param name="row">挿入対象の行（データセットのテーブルのスキーマを持つ）</param>
    ''' <returns>影響を行数</returns>
    ''' -----------------------------------------------------------------------------
    Public Function Insert(ByVal row As DataRow) As Integer

        ' All working objects are declared before the Try so the Finally block can clear them
        ' whatever path the method leaves by.
        Dim col As DataColumn = Nothing
        Dim sqlColumns As StringBuilder = Nothing
        Dim sqlParams As StringBuilder = Nothing
        Dim param As DbParameter = Nothing
        Dim params As DbParameterCollection = Nothing
        Dim sql As StringBuilder = Nothing
        Dim result As Integer

        Try
            '--------------------------------
            'insert文の作成
            '--------------------------------
            sqlColumns = New StringBuilder
            ' Column list and placeholder list are built in step so the Nth column always lines up
            ' with the Nth "@name" placeholder.
            sqlParams = New StringBuilder
            ' One parameter per inserted column is collected here and handed to Execute together
            ' with the SQL.
            params = New DbParameterCollection

            ' Iterates the row's own table schema, so the set of inserted columns follows the
            ' DataRow passed in, not the full table definition.
            For Each col In row.Table.Columns

                'カラム存在チェック
                If IsContains(col.ColumnName) Then

                    'sql: カラム
                    sqlColumns.Append(String.Format("{0}, ", col.ColumnName))

                    'sql: パラメータプレースホルダ
                    sqlParams.Append(String.Format("@{0}, ", col.ColumnName))

                    'パラメータ
                    param = New DbParameter
                    ' The parameter name must match the placeholder text appended to sqlParams
                    ' exactly, including the "@" prefix.
                    param.ParameterName = String.Format("@{0}", col.ColumnName)
                    ' The Current version is read, so edits made to the row are inserted; null
                    ' values are not skipped here, unlike Update, and go in as the row's DBNull.
                    param.value = row(col.ColumnName, DataRowVersion.Current)
                    params.Add(param)
                End If
            Next

            'カラムが無かった場合の対応
            If sqlColumns.ToString.EndsWith(", ") Then
                ' Two characters are removed here because the list is closed by ")" rather than
                ' followed by a keyword. Example: "SectionID, SectionName1, " becomes "SectionID,
                ' SectionName1".
                sqlColumns.Remove(sqlColumns.Length - 2, 2)
            End If
            If sqlParams.ToString.EndsWith(", ") Then
                ' Same trim for the placeholder list so both parenthesised lists end without a
                ' separator.
                sqlParams.Remove(sqlParams.Length - 2, 2)
            End If

            'SQL生成
            sql = New StringBuilder
            ' Produces e.g. "INSERT INTO <table> (SectionID, SectionName1) VALUES (@SectionID,
            ' @SectionName1) ".
            sql.Append(String.Format("INSERT INTO {0} ", mtSection.TableName))
            sql.Append(String.Format("({0}) VALUES ({1}) ", sqlColumns.ToString, sqlParams.ToString))

            ' The return value is whatever row count DbBase.Execute reports for the statement.
            result = m_dbBase.Execute(sql.ToString, params)
            Return result

        Catch ex As Exception
            Throw
        Finally
            col = Nothing
            param = Nothing
            params = Nothing

            sqlColumns = Nothing
            sqlParams = Nothing
            sql = Nothing
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' DataRowをもとに更新クエリの実行
    ''' </summary>
    ''' <param name="row">更新対象の行（データセットのテーブルのスキーマを持つ）</param>
    ''' <returns>影響を行数</returns>
    ''' -----------------------------------------------------------------------------
    Public Function Update(ByVal row As DataRow) As Integer

        ' Declared before the Try so the Finally block can clear them.
        Dim col As DataColumn = Nothing
        Dim keyColl As ArrayList
        Dim param As DbParameter = Nothing
        Dim params As DbParameterCollection
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder
            ' Holds SET parameters first and then the "@Key" parameters appended for the WHERE
            ' clause.
            params = New DbParameterCollection

            '--------------------------------
            '主キーの配列生成とupdate文の作成
            '--------------------------------
            keyColl = New ArrayList(mtSection.GetKeyColumnNameArray)
            sql.Append(String.Format("UPDATE {0} SET ", mtSection.TableName))

            ' Walks the row's table schema; columns missing from mtSection's column list are never
            ' sent.
            For Each col In row.Table.Columns

                'カラム存在チェック
                If IsContains(col.ColumnName) Then

                    ' Key columns never appear in SET. The WHERE clause below takes its keys
                    ' from the table definition, so the row must hold every key column.
                    If Not Me.IsPrimaryKey(col.ColumnName) Then

                        '値が無いものは省いていい
                        If Not row.IsNull(col.ColumnName) Then

                            'sql: カラムパラメータプレースホルダ
                            sql.Append(String.Format("{0} = @{0}, ", col.ColumnName))

                            'パラメータ
                            param = New DbParameter
                            ' Named after the column without a prefix; key parameters use "@Key"
                            ' so a key column name can never collide with a SET parameter.
                            param.ParameterName = String.Format("@{0}", col.ColumnName)
                            ' Only non-null values reach this point, so Update can change a
                            ' column's value but never sets it to NULL.
                            param.value = row(col.ColumnName, DataRowVersion.Current)
                            params.Add(param)
                        End If

                    End If
                End If
            Next

            ' Nothing was added after "SET ", meaning every eligible column was a key or null; 0
            ' is returned without calling the database.
            If sql.ToString.EndsWith(" SET ") Then
                ' Returning 0 here looks to the caller the same as an update that matched no rows.
                Return 0
            End If

            'カラムが無かった場合の対応
            If sql.ToString.EndsWith(", ") Then
                ' Strips the final ", " so the WHERE clause, which begins with its own space,
                ' follows the last assignment directly.
                sql.Remove(sql.Length - 2, 2)
            End If

            '--------------------------------
            '主キーのキー項目数に応じてwhere文を追記
            '--------------------------------
            For i As Integer = 0 To keyColl.Count - 1

                'and or where
                If i = 0 Then
                    ' The leading space is required because the preceding text ends with a column
                    ' name after the trim.
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", keyColl(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", keyColl(i)))
                End If
                ' A fresh DbParameter per key so each entry in the collection is a separate
                ' object.
                param = New DbParameter
                param.ParameterName = String.Format("@Key{0}", keyColl(i))
                ' The key value is read using the row version returned by
                ' TableDataAccess.KeyVersion for this row, not necessarily the Current version
                ' used for the SET values.
                param.value = row(keyColl(i).ToString, TableDataAccess.KeyVersion(row))
                params.Add(param)
            Next

            ' Returns the affected-row count reported by Execute; 0 means no row carried the given
            ' key values.
            Dim result As Integer = m_dbBase.Execute(sql.ToString, params)
            Return result
        Catch ex As Exception
            Throw
        Finally
            col = Nothing
            param = Nothing
            params = Nothing
            sql = Nothing
            keyColl = Nothing
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' DataRowをもとに削除クエリの実行
    ''' </summary>
    ''' <param name="row">削除対象の行（データセットのテーブルのスキーマを持つ）</param>
    ''' <returns>影響を行数</returns>
    ''' -----------------------------------------------------------------------------
    Public Function Delete(ByVal row As DataRow) As Integer

        ' Key names come straight from the table definition, so every key column must exist in the
        ' row or the row indexer throws.
        Dim keyColl As String()
        Dim param As DbParameter = Nothing
        Dim params As DbParameterCollection
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder
            params = New DbParameterCollection

            ' The trailing space here and the leading space in " WHERE" give a double space, which
            ' SQL ignores.
            sql.Append(String.Format("DELETE FROM {0} ", mtSection.TableName))

            '--------------------------------
            '主キーのキー項目数を元にwhere文を追記
            '--------------------------------
            keyColl = mtSection.GetKeyColumnNameArray
            ' Builds "WHERE k1 = @Keyk1 AND k2 = @Keyk2 ..." with one parameter per key column.
            For i As Integer = 0 To keyColl.Length - 1

                'and or where
                If i = 0 Then
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", keyColl(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", keyColl(i)))
                End If

                param = New DbParameter
                param.ParameterName = String.Format("@Key{0}", keyColl(i))
                ' Unlike Update, the key value is always taken from the Current version, so the
                ' row must have one (for example, it must be attached to a table).
                param.value = row(keyColl(i).ToString, DataRowVersion.Current)
                params.Add(param)
            Next

            ' Returns the count reported by Execute; 0 means no row matched the keys.
            Dim result As Integer = m_dbBase.Execute(sql.ToString, params)
            Return result

        Catch ex As Exception
            Throw
        Finally
            param = Nothing
            params = Nothing
            keyColl = Nothing
            sql = Nothing
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' スキーマの取得
    ''' </summary>
    ''' <returns>スキーマ情報だけのテーブル</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetTableSchema() As DataTable
        ' Used by DeleteInfo to obtain an empty table whose columns match the section table, so
        ' NewRow gives a row with the right schema.
        Return m_dbBase.GetTableSchema(mtSection.TableName)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 指定カラムがPK（主キー）かチェック
    ''' </summary>
    ''' <param name="columnName">カラム名</param>
    ''' <returns>PKならTrue</returns>
    ''' -----------------------------------------------------------------------------
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean
        ' Initialised so the Finally block can clear it even if the key list call throws.
        Dim columns As String() = Nothing
        Try
            columns = mtSection.GetKeyColumnNameArray
            ' Array.IndexOf with String uses ordinal comparison, so the match is case-sensitive:
            ' "sectionid" does not match "SectionID"; -1 means not found.
            Return 0 <= Array.IndexOf(Of String)(columns, columnName)
        Catch ex As Exception
            Throw
        Finally
            columns = Nothing
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 指定カラムが存在するかチェック
    ''' </summary>
    ''' <param name="columnName">カラム名</param>
    ''' <returns>あったらTrue</returns>
    ''' -----------------------------------------------------------------------------
    Public Function IsContains(ByVal columnName As String) As Boolean
        ' Initialised so the Finally block can clear it even if the column list call throws.
        Dim columns As String() = Nothing
        Try
            columns = mtSection.GetColumnNameArray
            ' Case-sensitive ordinal match against mtSection's column names; this is the filter
            ' that decides which DataRow columns Select, Insert and Update send.
            Return 0 <= Array.IndexOf(Of String)(columns, columnName)
        Catch ex As Exception
            Throw
        Finally
            columns = Nothing
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' オブジェクトの解放
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub Dispose()
        ' Safe to call when no DbBase was supplied.
        Try
            If Not m_dbBase Is Nothing Then
                ' Any exception from disposing the DbBase is swallowed, so Dispose never throws to
                ' the caller.
                m_dbBase.Dispose()
            End If
        Catch ex As Exception
            '無視
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' SectionID（係ID）の最大値取得
    ''' </summary>
    ''' <returns>検索結果の最大値</returns>
    ''' -----------------------------------------------------------------------------
    Public Function SelectMaxID() As Decimal

        ' Declared as Object because GetScalar's result may be DBNull as well as a number.
        Dim sectionID As Object = CObj(-1)
        Dim sql As StringBuilder

        Try

            sql = New StringBuilder()
            ' Produces "SELECT MAX(<SectionID column>) FROM <table>".
            sql.Append(String.Format("SELECT MAX({0}) ", mtSection.MainColumns.SectionID))
            sql.Append(String.Format("FROM {0}", mtSection.TableName))

            ' GetScalar's result replaces the initial value before it is ever returned.
            sectionID = m_dbBase.GetScalar(sql.ToString())

            ' MAX over an empty table yields SQL NULL, which arrives as DBNull.Value and is turned
            ' into 0. Example: IDs 3 and 7 give 7; no rows give 0.
            If sectionID.Equals(DBNull.Value) Then
                sectionID = Decimal.Zero
            End If

            ' CDec accepts any numeric type the provider returns for the MAX column.
            Return CDec(sectionID)
        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' PK項目以外の情報が存在するかを返す
    ''' </summary>
    ''' <returns>存在するレコードの数</returns>
    ''' -----------------------------------------------------------------------------
    Public Function SelectRows(ByVal sectonName1 As String, _
                               ByVal sectonName2 As String, _
                               ByVal sectonName3 As String, _
                               ByVal sectonName4 As String, _
                               ByVal sectonName5 As String) As Integer

        ' Declared before the Try so the Finally block can test and clear them.
        Dim dr As DataRow = Nothing
        Dim ds As DataSet = Nothing
        Dim exists As Boolean = True
        Dim prm As DbParameter
        Dim params As DbParameterCollection
        Dim sql As StringBuilder

        Try

            sql = New StringBuilder
            ' Counts rows whose five name columns all equal the given values; the key column
            ' itself is not filtered on.
            sql.Append(String.Format("SELECT COUNT({0}) ", mtSection.MainColumns.SectionID))
            sql.Append(String.Format("FROM {0} ", mtSection.TableName))
            ' Each condition uses a parameter named after its column, matching the names set
            ' below.
            sql.Append(String.Format("WHERE {0} = @{0} ", mtSection.MainColumns.SectionName1))
            sql.Append(String.Format("AND {0} = @{0} ", mtSection.MainColumns.SectionName2))
            sql.Append(String.Format("AND {0} = @{0} ", mtSection.MainColumns.SectionName3))
            sql.Append(String.Format("AND {0} = @{0} ", mtSection.MainColumns.SectionName4))
            sql.Append(String.Format("AND {0} = @{0} ", mtSection.MainColumns.SectionName5))

            params = New DbParameterCollection

            ' Parameters are added in the same order as the conditions: name 1 through name 5.
            prm = New DbParameter
            prm.ParameterName = String.Format("@{0}", mtSection.MainColumns.SectionName1)
            prm.value = sectonName1
            params.Add(prm)

            prm = New DbParameter
            prm.ParameterName = String.Format("@{0}", mtSection.MainColumns.SectionName2)
            prm.value = sectonName2
            params.Add(prm)

            prm = New DbParameter
            prm.ParameterName = String.Format("@{0}", mtSection.MainColumns.SectionName3)
            prm.value = sectonName3
            params.Add(prm)

            prm = New DbParameter
            prm.ParameterName = String.Format("@{0}", mtSection.MainColumns.SectionName4)
            prm.value = sectonName4
            params.Add(prm)

            prm = New DbParameter
            prm.ParameterName = String.Format("@{0}", mtSection.MainColumns.SectionName5)
            prm.value = sectonName5
            params.Add(prm)

            ' COUNT returns a single number; 0 means no row has this exact combination of five
            ' names, and 1 or more means at least one does.
            Return CType(m_dbBase.GetScalar(sql.ToString, params), Integer)
        Catch ex As Exception
            Throw
        Finally
            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If
            dr = Nothing

            params = Nothing
            prm = Nothing
            sql = Nothing
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 指定されたSectionIDの情報を返す
    ''' </summary>
    ''' <param name="sectionID">対象のSectionID</param>
    ''' <returns>検索結果</returns>
    ''' -----------------------------------------------------------------------------
    Public Function SelectInfo(ByVal sectionID As Decimal) As DataTable

        ' Declared before the Try so the Finally block can test and clear them.
        Dim dr As DataRow = Nothing
        Dim ds As DataSet = Nothing
        Dim param As DbParameter
        Dim params As DbParameterCollection
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder
            sql.Append(String.Format("SELECT * FROM {0} ", mtSection.TableName))
            ' Filters on the section ID column with a parameter of the same name.
            sql.Append(String.Format("WHERE {0} = @{0}", mtSection.MainColumns.SectionID))

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", mtSection.MainColumns.SectionID)
            param.value = sectionID
            params = New DbParameterCollection
            params.Add(param)

            ' The two numeric arguments are passed through to DbBase.GetDataSet along with the SQL
            ' and parameters.
            ds = m_dbBase.GetDataSet(sql.ToString, 0, 1, params)
            ' The table is fetched by mtSection.TableName; if the data set names it otherwise,
            ' Nothing is returned.
            Return ds.Tables(mtSection.TableName)
        Catch ex As Exception
            Throw
        Finally
            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If
            dr = Nothing
            params = Nothing
            param = Nothing
            sql = Nothing
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 全情報を取得する
    ''' </summary>
    ''' <returns>検索結果</returns>
    ''' -----------------------------------------------------------------------------
    Public Function SelectInfo() As DataTable

        ' Declared before the Try so the Finally block can test and clear them.
        Dim dr As DataRow = Nothing
        Dim ds As DataSet = Nothing
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder

            ' All section columns plus the name fields of two employees, aliased with "Main" and
            ' "Sub" prefixes so the two joins do not produce clashing column names.
            sql.Append(String.Format("SELECT {0}.*, ", mtSection.TableName))
            sql.Append(String.Format("{0}.{1} AS Main{1}, {0}.{2} AS Main{2}, ", dtEmployee.TableName, dtEmployee.MainColumns.FamilyName, dtEmployee.MainColumns.FirstName))
            ' The second copy of the employee table is referred to as "<table>_1", the alias given
            ' in the second join.
            sql.Append(String.Format("{0}_1.{1} AS Sub{1}, {0}_1.{2} AS Sub{2} ", dtEmployee.TableName, dtEmployee.MainColumns.FamilyName, dtEmployee.MainColumns.FirstName))
            sql.Append(String.Format("FROM {0} ", mtSection.TableName))
            ' LEFT OUTER JOIN keeps sections whose MainID has no matching employee; their Main
            ' name columns come back null.
            sql.Append(String.Format("LEFT OUTER JOIN {0} ON {1}.{2} = {0}.{3} ", _
                                     dtEmployee.TableName, mtSection.TableName, mtSection.MainColumns.MainID, dtEmployee.MainColumns.EmployeeID))
            ' The employee table is joined a second time under the "_1" alias to resolve SubID
            ' independently of MainID.
            sql.Append(String.Format("LEFT OUTER JOIN {0} AS {0}_1 ON {1}.{2} = {0}_1.{3} ", _
                                     dtEmployee.TableName, mtSection.TableName, mtSection.MainColumns.SubID, dtEmployee.MainColumns.EmployeeID))

            ' No filter, so every section row is returned with its two employees' names.
            ds = m_dbBase.GetDataSet(sql.ToString)
            Return ds.Tables(mtSection.TableName)
        Catch ex As Exception
            Throw
        Finally
            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If
            dr = Nothing
            sql = Nothing
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' ただ一件を選択し、選択された項目に表示フラグを立てる。
    ''' </summary>
    ''' <param name="sectionID">表示項目と設定されるsectionID</param>
    ''' <returns>検索結果</returns>
    ''' -----------------------------------------------------------------------------
    Public Function SelectNowInfo(ByVal sectionID As Decimal) As DataTable

        ' Declared before the Try so the Finally block can test and clear them.
        Dim dr As DataRow = Nothing
        Dim ds As DataSet = Nothing
        Dim param As DbParameter
        Dim params As DbParameterCollection
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder

            ' Adds a constant text column holding DataRowState.Unchanged's name ("Unchanged")
            ' under the alias RowState.ColumnName, so each returned row carries that value in an
            ' ordinary column.
            sql.Append(String.Format("SELECT {0}.*, '{1}' AS {2}, ", mtSection.TableName, _
                                     DataRowState.Unchanged.ToString, RowState.ColumnName))
            ' Same Main/Sub name aliases as SelectInfo, so results from both can share one table
            ' layout.
            sql.Append(String.Format("{0}.{1} AS Main{1}, {0}.{2} AS Main{2}, ", dtEmployee.TableName, dtEmployee.MainColumns.FamilyName, dtEmployee.MainColumns.FirstName))
            sql.Append(String.Format("{0}_1.{1} AS Sub{1}, {0}_1.{2} AS Sub{2} ", dtEmployee.TableName, dtEmployee.MainColumns.FamilyName, dtEmployee.MainColumns.FirstName))
            sql.Append(String.Format("FROM {0} ", mtSection.TableName))
            sql.Append(String.Format("LEFT OUTER JOIN {0} ON {1}.{2} = {0}.{3} ", _
                                     dtEmployee.TableName, mtSection.TableName, mtSection.MainColumns.MainID, dtEmployee.MainColumns.EmployeeID))
            ' Second join under the "_1" alias resolves SubID separately from MainID.
            sql.Append(String.Format("LEFT OUTER JOIN {0} AS {0}_1 ON {1}.{2} = {0}_1.{3} ", _
                                     dtEmployee.TableName, mtSection.TableName, mtSection.MainColumns.SubID, dtEmployee.MainColumns.EmployeeID))
            ' The section ID is qualified with the table name because the joined employee tables
            ' could otherwise make the column reference ambiguous.
            sql.Append(String.Format("WHERE {0}.{1} = @{1}", mtSection.TableName, mtSection.MainColumns.SectionID))

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", mtSection.MainColumns.SectionID)
            param.value = sectionID
            params = New DbParameterCollection
            params.Add(param)

            ' Same GetDataSet overload and numeric arguments as SelectInfo(sectionID).
            ds = m_dbBase.GetDataSet(sql.ToString, 0, 1, params)
            Return ds.Tables(mtSection.TableName)
        Catch ex As Exception
            Throw
        Finally
            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If
            dr = Nothing
            params = Nothing
            param = Nothing
            sql = Nothing
        End Try

    End Function


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' ただ一件を選択し、選択された項目に表示フラグを立てる。
    ''' </summary>
    ''' <param name="sectionID">表示項目と設定されているsectionID</param>
    ''' <returns>検索結果</returns>
    ''' -----------------------------------------------------------------------------
    Public Function SelectPreviousInfo(ByVal sectionID As Decimal) As DataTable

        ' Declared before the Try so the Finally block can test and clear them.
        Dim dr As DataRow = Nothing
        Dim ds As DataSet = Nothing
        Dim param As DbParameter
        Dim params As DbParameterCollection
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder

            ' Same constant "Unchanged" column as SelectNowInfo.
            sql.Append(String.Format("SELECT {0}.*, '{1}' AS {2}, ", mtSection.TableName, _
                                     DataRowState.Unchanged.ToString, RowState.ColumnName))
            sql.Append(String.Format("{0}.{1} AS Main{1}, {0}.{2} AS Main{2}, ", dtEmployee.TableName, dtEmployee.MainColumns.FamilyName, dtEmployee.MainColumns.FirstName))
            sql.Append(String.Format("{0}_1.{1} AS Sub{1}, {0}_1.{2} AS Sub{2} ", dtEmployee.TableName, dtEmployee.MainColumns.FamilyName, dtEmployee.MainColumns.FirstName))
            sql.Append(String.Format("FROM {0} ", mtSection.TableName))
            sql.Append(String.Format("LEFT OUTER JOIN {0} ON {1}.{2} = {0}.{3} ", _
                                     dtEmployee.TableName, mtSection.TableName, mtSection.MainColumns.MainID, dtEmployee.MainColumns.EmployeeID))
            sql.Append(String.Format("LEFT OUTER JOIN {0} AS {0}_1 ON {1}.{2} = {0}_1.{3} ", _
                                     dtEmployee.TableName, mtSection.TableName, mtSection.MainColumns.SubID, dtEmployee.MainColumns.EmployeeID))
            ' Keeps only IDs lower than the given one.
            sql.Append(String.Format("WHERE {0}.{1} < @{1} ", mtSection.TableName, mtSection.MainColumns.SectionID))
            ' A second parameter fixed at 0 excludes IDs of 0 and below from the search.
            sql.Append(String.Format("AND {0}.{1} > @{1}Default ", mtSection.TableName, mtSection.MainColumns.SectionID))
            ' Descending order puts the nearest lower ID first. Example: IDs 1, 3, 5 with
            ' sectionID 5 give 3 first, then 1; with sectionID 1 nothing qualifies and the table
            ' is empty.
            sql.Append(String.Format("ORDER BY {0}.{1} DESC", mtSection.TableName, mtSection.MainColumns.SectionID))

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", mtSection.MainColumns.SectionID)
            param.value = sectionID
            params = New DbParameterCollection
            params.Add(param)

            param = New DbParameter
            ' The "Default" suffix keeps this parameter distinct from the one holding the current
            ' ID.
            param.ParameterName = String.Format("@{0}Default", mtSection.MainColumns.SectionID)
            param.value = Decimal.Zero
            params.Add(param)

            ' Same GetDataSet overload and numeric arguments as SelectNowInfo.
            ds = m_dbBase.GetDataSet(sql.ToString, 0, 1, params)
            Return ds.Tables(mtSection.TableName)
        Catch ex As Exception
            Throw
        Finally
            If Not ds Is Nothing Then
                ds.Dispose()
            End If
            ds = Nothing
            sql = Nothing
            params = Nothing
            param = Nothing
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' ただ一件を選択し、選択された項目に表示フラグを立てる。
    ''' </summary>
    ''' <param name="sectionID">表示項目と設定されるsectionID</param>
    ''' <returns>検索結果</returns>
    ''' -----------------------------------------------------------------------------
    Public Function SelectNextInfo(ByVal sectionID As Decimal) As DataTable

        ' Declared before the Try so the Finally block can test and clear them.
        Dim dr As DataRow = Nothing
        Dim ds As DataSet = Nothing
        Dim param As DbParameter
        Dim params As DbParameterCollection
        Dim sql As StringBuilder

        Try
            sql = New StringBuilder

            ' Same constant "Unchanged" column as SelectNowInfo.
            sql.Append(String.Format("SELECT {0}.*, '{1}' AS {2}, ", mtSection.TableName, _
                                     DataRowState.Unchanged.ToString, RowState.ColumnName))
            sql.Append(String.Format("{0}.{1} AS Main{1}, {0}.{2} AS Main{2}, ", dtEmployee.TableName, dtEmployee.MainColumns.FamilyName, dtEmployee.MainColumns.FirstName))
            sql.Append(String.Format("{0}_1.{1} AS Sub{1}, {0}_1.{2} AS Sub{2} ", dtEmployee.TableName, dtEmployee.MainColumns.FamilyName, dtEmployee.MainColumns.FirstName))
            sql.Append(String.Format("FROM {0} ", mtSection.TableName))
            sql.Append(String.Format("LEFT OUTER JOIN {0} ON {1}.{2} = {0}.{3} ", _
                                     dtEmployee.TableName, mtSection.TableName, mtSection.MainColumns.MainID, dtEmployee.MainColumns.EmployeeID))
            sql.Append(String.Format("LEFT OUTER JOIN {0} AS {0}_1 ON {1}.{2} = {0}_1.{3} ", _
                                     dtEmployee.TableName, mtSection.TableName, mtSection.MainColumns.SubID, dtEmployee.MainColumns.EmployeeID))
            ' Written parameter-first but equivalent to "<ID column> > @ID": keeps only IDs higher
            ' than the given one.
            sql.Append(String.Format("WHERE @{1} < {0}.{1} ", mtSection.TableName, mtSection.MainColumns.SectionID))
            ' As in SelectPreviousInfo, IDs of 0 and below are excluded.
            sql.Append(String.Format("AND {0}.{1} > @{1}Default ", mtSection.TableName, mtSection.MainColumns.SectionID))
            ' Ascending order puts the nearest higher ID first. Example: IDs 1, 3, 5 with
            ' sectionID 3 give 5 first; with sectionID 5 the table is empty.
            sql.Append(String.Format("ORDER BY {0}.{1} ASC", mtSection.TableName, mtSection.MainColumns.SectionID))

            param = New DbParameter
            param.ParameterName = String.Format("@{0}", mtSection.MainColumns.SectionID)
            param.value = sectionID
            params = New DbParameterCollection
            params.Add(param)

            param = New DbParameter
            param.ParameterName = String.Format("@{0}Default", mtSection.MainColumns.SectionID)
            param.value = Decimal.Zero
            params.Add(param)

            ' Same GetDataSet overload and numeric arguments as SelectNowInfo.
            ds = m_dbBase.GetDataSet(sql.ToString, 0, 1, params)
            Return ds.Tables(mtSection.TableName)
        Catch ex As Exception
            Throw
        Finally
            If Not ds Is Nothing Then
                ds.Dispose()
            End If
            ds = Nothing
            sql = Nothing
            params = Nothing
            param = Nothing
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 指定された係を削除する
    ''' </summary>
    ''' <param name="sectionID">対象の係ID</param>
    ''' <returns>影響を行数</returns>
    ''' -----------------------------------------------------------------------------
    Public Function DeleteInfo(ByVal sectionID As Decimal) As Integer

        ' Declared before the Try so the Finally block can clear them.
        Dim dr As DataRow
        Dim dt As DataTable = Nothing

        Try
            ' An empty table with the section table's columns, so the row built below has every
            ' column Delete may look up.
            dt = GetTableSchema()
            dr = dt.NewRow()

            ' Only SectionID is filled in; Delete reads nothing from the row but the key columns
            ' named by mtSection.GetKeyColumnNameArray.
            dr.Item(mtSection.MainColumns.SectionID) = sectionID

            ' Adding the row gives it a Current version; a detached row from NewRow has none, and
            ' Delete reads the key with DataRowVersion.Current.
            dt.Rows.Add(dr)

            ' Returns Delete's affected-row count; 0 means no section had this ID.
            Return Delete(dr)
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

#End Region

End Class
