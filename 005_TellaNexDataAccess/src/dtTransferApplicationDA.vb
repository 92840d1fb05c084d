' Reads and writes rows of the transfer-application table through the DbBase handed to the
' constructor. It builds SQL text from table and column names held in DataBaseDefine and sends
' every caller value as a named DbParameter. Insert and Update take their column lists from a
' DataRow's table, and Select with an array takes names from the caller; every such name must pass
' IsContains, and Update and Delete take key columns from the key-name array, so only defined
' names enter the statement text. The other queries count rows, return the highest ID, step to the
' neighbouring record by ID, look up source and destination sections and posts, search by ranges,
' and delete by ID or by employee. Dispose disposes the shared DbBase, so no method of the
' instance may be called after it.
#Region "Imports"

Option Strict On
Option Explicit On

Imports Smart.Common.DbManipulate
Imports System.Text
Imports TellaNex.Define
#End Region

Public Class dtTransferApplicationDA

    ''' <summary>
    ''' Every query method goes through this one object; it is assigned only in the constructor and
    ''' disposed by Dispose, so its lifetime is bound to this instance.
    ''' </summary>
    Private m_dbBase As DbBase

#Region "Constracters"
    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <param name="dbBase"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dbBase As DbBase)
        ' The reference is stored without a check; a Nothing argument shows up only as a
        ' NullReferenceException in the first query that uses it.
        m_dbBase = dbBase
    End Sub
#End Region

#Region "Define Class Constant"
    ' FullName
    Public Const ClassFullName As String = _
                 "TellaNex.DataAccess.dtTransferApplicationDA"
#End Region

#Region "Methods"

#Region "CRUDメソッド"
    ''' <summary>
    ''' データ取得
    ''' </summary>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function [Select]() As DataTable

        ' 初期化
        Dim dt As DataTable = Nothing
        Dim sbCommandText As StringBuilder

        Try

            ' SELECT文設定
            sbCommandText = New StringBuilder()

            ' Builds 'SELECT * FROM <table>' with no filter and no ORDER BY, so rows come back in
            ' whatever order the database produces them.
            sbCommandText.Append(String.Format("SELECT * " + _
                                               "FROM {0}", _
                                                DataBaseDefine.dtTransferApplication.Name))

            ' DBアクセス
            dt = m_dbBase.GetDataSet(sbCommandText.ToString).Tables(DataBaseDefine.dtTransferApplication.Name)
            ' The DataTableCollection string indexer returns Nothing rather than throwing when no
            ' table carries this name, so a name mismatch reaches the caller as Nothing.
            Return dt

        Catch ex As Exception
            ' Throw with no argument rethrows the original exception with its stack trace; every
            ' method here uses the same Catch, so the Try blocks exist only for their Finally
            ' cleanup.
            Throw
        Finally
            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
            sbCommandText = Nothing

        End Try

    End Function

    ''' <summary>
    ''' データ取得
    ''' </summary>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function [Select](ByVal columns() As String) As DataTable

        ' 初期化
        Dim dt As DataTable = Nothing
        Dim sbCommandText As StringBuilder

        Try

            ' SELECT文設定
            sbCommandText = New StringBuilder("SELECT ")

            ' Only a caller name that IsContains finds in the column definition is appended, each
            ' followed by ', ', so unknown names are dropped silently and never reach the SQL
            ' text; a Nothing array makes For Each throw NullReferenceException.
            For Each li As String In columns
                If IsContains(li) Then
                    sbCommandText.Append(String.Format("{0}, ", li))
                End If
            Next

            If sbCommandText.ToString.EndsWith(", ") Then
                ' Removes only the comma of the last ', ', keeping its space as the separator
                ' before FROM. Example: {"A", "Zz", "B"} with Zz undefined gives 'SELECT A, B, ',
                ' then 'SELECT A, B ', and finally 'SELECT A, B FROM <table>'.
                sbCommandText.Remove(sbCommandText.Length - 2, 1)
            End If
            ' At least one name must pass the filter; otherwise FROM follows 'SELECT ' directly
            ' and the statement has no column list.
            sbCommandText.Append(String.Format("FROM {0}", DataBaseDefine.dtTransferApplication.Name))

            ' DBアクセス
            dt = m_dbBase.GetDataSet(sbCommandText.ToString).Tables(DataBaseDefine.dtTransferApplication.Name)
            Return dt

        Catch ex As Exception
            Throw
        Finally
            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
            sbCommandText = Nothing

        End Try

    End Function

    ''' <summary>
    ''' データ登録
    ''' </summary>
    ''' <param name="row">row</param>
    ''' <returns>影響を受けた行の数</returns>
    ''' <remarks></remarks>
    Public Function Insert(ByVal row As DataRow) As Integer
        ' Builds an INSERT over every column of the row's table that the definition also lists,
        ' key columns included, whereas Update never assigns key columns.
        Dim column As DataColumn = Nothing

        Dim sbColumns As StringBuilder = Nothing
        Dim sbValues As StringBuilder = Nothing
        Dim iRet As Integer
        Dim dbParams As DbParameterCollection = Nothing
        Dim dbParam As DbParameter = Nothing
        Dim sbCommandText As StringBuilder = Nothing

        Try

            ' カラムと値文字列の生成
            sbColumns = New StringBuilder()
            sbValues = New StringBuilder()
            ' A fresh collection per call, so parameters never carry over from one statement to
            ' the next.
            dbParams = New DbParameterCollection

            ' Columns are walked in the DataTable's order, and the name list and the placeholder
            ' list grow in the same pass, so the nth name always lines up with the nth
            ' @placeholder.
            For Each column In row.Table.Columns

                ' 追加対象の列以外は読み飛ばし
                If Not (IsContains(column.ColumnName)) Then
                    ' Columns that the row's table has but the definition lacks are skipped, so a
                    ' DataTable carrying extra columns can be passed unchanged.
                    Continue For
                End If

                sbColumns.Append(String.Format("{0}, ", column.ColumnName))
                sbValues.Append(String.Format("@{0}, ", column.ColumnName))

                ' パラメータの設定
                dbParam = New DbParameter
                ' Built with the same '@' plus column name format as the placeholder above; the
                ' two must stay identical for the value to reach its place in the statement.
                dbParam.ParameterName = String.Format("@{0}", column.ColumnName)
                ' The Current version is read, so a row whose state is Deleted throws
                ' DeletedRowInaccessibleException here; a DBNull value is passed on unchanged.
                dbParam.value = row(column.ColumnName, DataRowVersion.Current)

                ' パラメータコレクションへの追加
                dbParams.Add(dbParam)

            Next

            If sbColumns.ToString.EndsWith(", ") Then

                ' Unlike Select with an array, both characters of the final ', ' go here, because
                ' ') VALUES (' and the closing ') ' supply the separators. Example: columns ID and
                ' Name give 'ID, Name' and '@ID, @Name'.
                sbColumns.Remove(sbColumns.Length - 2, 2)

            End If

            If sbValues.ToString.EndsWith(", ") Then

                sbValues.Remove(sbValues.Length - 2, 2)

            End If

            ' コマンドテキスト設定
            sbCommandText = New StringBuilder()

            sbCommandText.Append(String.Format("INSERT INTO {0} ", DataBaseDefine.dtTransferApplication.Name))
            ' Produces 'INSERT INTO <table> (ID, Name) VALUES (@ID, @Name) ' for the example; the
            ' row's table must share at least one column name with the definition, or both lists
            ' are empty.
            sbCommandText.Append(String.Format("({0}) VALUES ({1}) ", sbColumns.ToString, sbValues.ToString))

            ' DBアクセス
            iRet = m_dbBase.Execute(sbCommandText.ToString, dbParams)
            Return iRet

        Catch ex As Exception
            Throw
        Finally

            column = Nothing

            dbParam = Nothing
            dbParams = Nothing

            sbColumns = Nothing
            sbValues = Nothing

            sbCommandText = Nothing

        End Try

    End Function

    ''' <summary>
    ''' データ更新
    ''' </summary>
    ''' <param name="row">row</param>
    ''' <returns>影響を受けた行の数</returns>
    ''' <remarks></remarks>
    Public Function Update(ByVal row As DataRow) As Integer
        ' Builds 'UPDATE <table> SET col = @col, ... WHERE key = @Keykey AND ...', assigning only
        ' non-key columns that the definition lists and that hold a value.
        Dim column As DataColumn = Nothing
        Dim dbParam As DbParameter = Nothing
        Dim pkColumns As ArrayList
        Dim sbCommandText As StringBuilder
        Dim dbParams As DbParameterCollection

        Try
            ' コマンドテキスト設定
            sbCommandText = New StringBuilder()
            dbParams = New DbParameterCollection

            ' Copied into an ArrayList so the loop below can index it by position; its items come
            ' back as Object, hence the ToString when the row is read.
            pkColumns = New ArrayList(DataBaseDefine.dtTransferApplication.GetKeyColumnNameArray)

            sbCommandText.Append(String.Format("UPDATE {0} SET ", _
                                               DataBaseDefine.dtTransferApplication.Name))

            For Each column In row.Table.Columns

                If Not IsContains(column.ColumnName) Then
                    Continue For
                End If

                ' Key columns are never placed in SET, so this method cannot change a key value;
                ' keys appear only in the WHERE clause.
                If Not (IsPrimaryKey(column.ColumnName)) Then

                    ' Columns holding DBNull are left out rather than set to NULL, so clearing a
                    ' value in the row leaves the stored value as it was.
                    If Not (row.IsNull(column.ColumnName)) Then

                        ' Example: a row with key ID, Name = 'X' and Memo = DBNull has 'UPDATE
                        ' <table> SET Name = @Name, ' at this point.
                        sbCommandText.Append(String.Format("{0} = @{0}, ", column.ColumnName))

                        ' パラメータの設定
                        dbParam = New DbParameter
                        dbParam.ParameterName = String.Format("@{0}", column.ColumnName)
                        dbParam.value = row(column.ColumnName, DataRowVersion.Current)

                        ' パラメータコレクションへの追加
                        dbParams.Add(dbParam)

                    End If

                End If

            Next

            ' When no column qualified, the text still ends with ' SET ' and the method returns 0
            ' without calling the database.
            If sbCommandText.ToString.EndsWith(" SET ") Then
                Return 0
            End If

            If sbCommandText.ToString.EndsWith(", ") Then

                ' Drops the trailing ', ', leaving 'SET Name = @Name' in the example.
                sbCommandText.Remove(sbCommandText.Length - 2, 2)

            End If

            ' Key columns here come from GetKeyColumnNameArray, so the row must carry every key
            ' column, or the DataRow indexer throws ArgumentException.
            For i As Integer = 0 To pkColumns.Count - 1

                ' The first key opens the WHERE clause with a leading space and each later key is
                ' joined with AND; with an empty key array no WHERE clause is appended at all.
                If i = 0 Then
                    sbCommandText.Append(String.Format(" WHERE {0} = @Key{0} ", pkColumns(i)))
                Else
                    sbCommandText.Append(String.Format("AND {0} = @Key{0} ", pkColumns(i)))
                End If

                ' パラメータの設定
                dbParam = New DbParameter
                ' Key parameters carry the prefix Key (for ID, '@KeyID'), which keeps them apart
                ' from the '@column' names used in SET. The example ends as 'SET Name = @Name
                ' WHERE ID = @KeyID '.
                dbParam.ParameterName = String.Format("@Key{0}", pkColumns(i))
                ' The version of each key value is chosen per row by TableDataAccess.KeyVersion,
                ' whereas Delete always reads the Current version.
                dbParam.value = row(pkColumns(i).ToString, TableDataAccess.KeyVersion(row))

                ' パラメータコレクションへの追加
                dbParams.Add(dbParam)

            Next

            ' DBアクセス
            Update = m_dbBase.Execute(sbCommandText.ToString, dbParams)

        Catch ex As Exception
            Throw
        Finally

            column = Nothing
            dbParam = Nothing
            dbParams = Nothing
            sbCommandText = Nothing
            pkColumns = Nothing

        End Try

    End Function

    ''' <summary>
    ''' データ削除
    ''' </summary>
    ''' <param name="row">row</param>
    ''' <returns>影響を受けた行の数</returns>
    ''' <remarks></remarks>
    Public Function Delete(ByVal row As DataRow) As Integer
        ' Removes the row identified by the definition's key columns, reading each key value from
        ' the given row; no other column of the row is used.
        Dim pkColumns As String()
        Dim dbParam As DbParameter = Nothing
        Dim dbParams As DbParameterCollection
        Dim sbCommandText As StringBuilder

        Try

            ' 初期化
            sbCommandText = New StringBuilder()
            dbParams = New DbParameterCollection

            ' The trailing space separates the table name from the ' WHERE' added for the first
            ' key; an empty key array leaves just 'DELETE FROM <table> '.
            sbCommandText.Append(String.Format("DELETE FROM {0} ", DataBaseDefine.dtTransferApplication.Name))

            '主キー配列取得
            pkColumns = DataBaseDefine.
                            dtTransferApplication.GetKeyColumnNameArray

            '主キー項目数分ループ
            For i As Integer = 0 To pkColumns.Length - 1

                If i = 0 Then
                    ' Same WHERE/AND layout and Key prefix as Update; for example, keys A and B
                    ' give ' WHERE A = @KeyA AND B = @KeyB '.
                    sbCommandText.Append(String.Format(" WHERE {0} = @Key{0} ", pkColumns(i)))
                Else
                    sbCommandText.Append(String.Format("AND {0} = @Key{0} ", pkColumns(i)))
                End If

                ' パラメータの設定
                dbParam = New DbParameter
                dbParam.ParameterName = String.Format("@Key{0}", pkColumns(i))
                ' Because the Current version is read, a row already marked Deleted in its
                ' DataTable throws DeletedRowInaccessibleException here, so either call this
                ' before deleting the row locally or pass a fresh row, as DeleteInfo does.
                dbParam.value = row(pkColumns(i).ToString, DataRowVersion.Current)

                ' パラメータコレクションへの追加
                dbParams.Add(dbParam)

            Next

            ' DBアクセス
            Return m_dbBase.Execute(sbCommandText.ToString, dbParams)

        Catch ex As Exception
            Throw
        Finally
            dbParam = Nothing
            dbParams = Nothing
            pkColumns = Nothing
            sbCommandText = Nothing

        End Try

    End Function

    ''' <summary>
    ''' テーブルスキーマ取得
    ''' </summary>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function GetTableSchema() As DataTable
        ' Delegates to DbBase for a DataTable describing the database table's columns; DeleteInfo
        ' uses it to obtain a row whose column names match what Delete looks up.
        Return m_dbBase.GetTableSchema(DataBaseDefine.dtTransferApplication.Name)
    End Function

    ''' <summary>
    ''' 主キー判定
    ''' </summary>
    ''' <param name="columnName"></param>
    ''' <returns>主キー=True</returns>
    ''' <remarks></remarks>
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean
        ' Re-reads the key-name array on every call, and Update calls this once per column.
        Dim columnNameArray As String() = Nothing

        Try
            columnNameArray = DataBaseDefine.
                                   dtTransferApplication.GetKeyColumnNameArray

            ' Array.IndexOf(Of String) compares with the default string equality, which is ordinal
            ' and case-sensitive, so 'id' does not match 'ID'; a negative index means not found.
            Return (0 <= Array.IndexOf(Of String)(columnNameArray, columnName))


        Catch ex As Exception
            Throw
        Finally
            columnNameArray = Nothing

        End Try

    End Function

    ''' <summary>
    ''' カラム判定
    ''' </summary>
    ''' <param name="columnName"></param>
    ''' <returns>存在する=True</returns>
    ''' <remarks></remarks>
    Public Function IsContains(ByVal columnName As String) As Boolean
        ' Serves as the column filter for Select with an array, Insert and Update, and re-reads
        ' the full column-name array on each call.
        Dim columnNameArray As String() = Nothing

        Try
            columnNameArray = DataBaseDefine.
                                   dtTransferApplication.GetColumnNameArray

            ' Same case-sensitive match as IsPrimaryKey, so a DataTable whose column names differ
            ' from the definition only in case has those columns skipped everywhere.
            Return (0 <= Array.IndexOf(Of String)(columnNameArray, columnName))

        Catch ex As Exception
            Throw
        Finally
            columnNameArray = Nothing

        End Try

    End Function

#End Region

#Region "Disposeメソッド"
    ''' <summary>
    ''' リソース解放
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose()

        ' Disposes the DbBase received in the constructor, so any other object holding that same
        ' DbBase is affected; any exception from DbBase.Dispose is discarded, so this method never
        ' throws.
        Try
            ' The field is not cleared afterwards, so a second call disposes the same DbBase
            ' again.
            If Not (m_dbBase Is Nothing) Then
                m_dbBase.Dispose()
            End If
        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "個別メソッド"
    ''' <summary>
    ''' Section行数
    ''' </summary>
    Public Function SelectSectionRows(ByVal sectionID As Decimal) As Integer

        ' 初期化
        Dim dbParam As DbParameter = Nothing
        ' Counts applications whose SectionID column equals the argument; COUNT of a column skips
        ' NULLs, but every row that passes the equality test is non-null, so the result equals the
        ' number of matching rows.
        Dim dbParams As DbParameterCollection = Nothing
        Dim sbCommandText As StringBuilder

        Try
            ' コマンドテキスト設定
            sbCommandText = New StringBuilder
            ' For section 10 the text becomes 'SELECT COUNT(<SectionID>) FROM <table> WHERE
            ' <SectionID> = @<SectionID> ' with that one parameter set to 10.
            sbCommandText.Append(String.Format("SELECT COUNT({0}) ", DataBaseDefine.dtTransferApplication.SectionID.Name))
            sbCommandText.Append(String.Format("FROM {0} ", DataBaseDefine.dtTransferApplication.Name))
            sbCommandText.Append(String.Format("WHERE {0} = @{0} ", DataBaseDefine.dtTransferApplication.SectionID.Name))

            ' パラメータの設定
            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtTransferApplication.SectionID.Name)
            dbParam.value = sectionID

            dbParams = New DbParameterCollection
            ' COUNT always returns a number, so the scalar goes straight through CType to Integer
            ' without the DBNull check that SelectMaxID needs.
            dbParams.Add(dbParam)

            ' DBアクセス
            Return CType(m_dbBase.GetScalar(sbCommandText.ToString, dbParams), Integer)

        Catch ex As Exception
            Throw
        Finally
            dbParams = Nothing
            dbParam = Nothing
            sbCommandText = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Application行数
    ''' </summary>
    Public Function SelectApplicationRows(ByVal applicationID As Decimal) As Integer

        ' 初期化
        Dim dbParam As DbParameter = Nothing
        ' Counts rows by the ApplicationID column while the COUNT itself names
        ' TransferApplicationID; the counted column and the filter column are set separately in
        ' the text.
        Dim dbParams As DbParameterCollection = Nothing
        Dim sbCommandText As StringBuilder

        Try
            ' コマンドテキスト設定
            sbCommandText = New StringBuilder
            sbCommandText.Append(String.Format("SELECT COUNT({0}) ", DataBaseDefine.dtTransferApplication.TransferApplicationID.Name))
            sbCommandText.Append(String.Format("FROM {0} ", DataBaseDefine.dtTransferApplication.Name))
            sbCommandText.Append(String.Format("WHERE {0} = @{0} ", DataBaseDefine.dtTransferApplication.ApplicationID.Name))

            ' パラメータの設定
            dbParam = New DbParameter
            ' The parameter is named after ApplicationID to match the WHERE clause, not after the
            ' counted column.
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtTransferApplication.ApplicationID.Name)
            dbParam.value = applicationID

            dbParams = New DbParameterCollection
            dbParams.Add(dbParam)

            ' DBアクセス
            Return CType(m_dbBase.GetScalar(sbCommandText.ToString, dbParams), Integer)

        Catch ex As Exception
            Throw
        Finally
            dbParams = Nothing
            dbParam = Nothing
            sbCommandText = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 統合データテーブル主キー取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SelectMaxID() As Decimal

        ' Returns the largest TransferApplicationID, or 0 when the table has no rows.
        Dim sbCommandText As StringBuilder
        ' The initial -1 is always replaced by GetScalar's result before it is read, and an
        ' exception from GetScalar is rethrown, so -1 is never returned.
        Dim result As Object = -1

        Try
            ' SELECT文設定
            sbCommandText = New StringBuilder

            sbCommandText.Append(String.Format("SELECT MAX({0}) ", DataBaseDefine.dtTransferApplication.TransferApplicationID.Name))
            sbCommandText.Append(String.Format("FROM {0}", DataBaseDefine.dtTransferApplication.Name))

            ' DBアクセス
            result = m_dbBase.GetScalar(sbCommandText.ToString())

            ' MAX over an empty table yields NULL, which arrives as DBNull and is replaced with
            ' 0D. Examples: IDs 3, 7 and 12 give 12; no rows give 0.
            If (result.Equals(DBNull.Value)) Then
                result = 0D
            End If

            ' CDec turns whatever numeric type the provider returns into Decimal.
            Return CDec(result)

        Catch ex As Exception
            Throw
        Finally
            sbCommandText = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 選択したデータ取得 
    ''' </summary>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function SelectInfo(ByVal transferApplicationID As Decimal) As DataTable

        ' 初期化
        Dim ds As DataSet = Nothing
        ' Fetches the application with this ID, adding a constant text column named after the
        ' RowState definition.
        Dim dr As DataRow = Nothing
        Dim dbParam As DbParameter = Nothing
        Dim dbParams As DbParameterCollection = Nothing
        Dim dt As DataTable
        Dim sbCommandText As StringBuilder

        Try
            ' コマンドテキスト設定
            sbCommandText = New StringBuilder

            ' DataRowState.Unchanged.ToString produces 'Unchanged', embedded as a quoted literal,
            ' so each returned row carries that text in the extra column; that column reaches
            ' Insert or Update only if IsContains accepts its name.
            sbCommandText.Append(String.Format("SELECT *, '{0}' AS {1} ", DataRowState.Unchanged.ToString, DataBaseDefine.dtTransferApplication.RowState.Name))
            sbCommandText.Append(String.Format("FROM {0} ", DataBaseDefine.dtTransferApplication.Name))
            sbCommandText.Append(String.Format("WHERE {0} = @{0}", DataBaseDefine.dtTransferApplication.TransferApplicationID.Name))

            ' パラメータの設定
            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtTransferApplication.TransferApplicationID.Name)
            dbParam.value = transferApplicationID

            dbParams = New DbParameterCollection
            dbParams.Add(dbParam)

            ' DBアクセス
            ds = m_dbBase.GetDataSet(sbCommandText.ToString, _
                                     0, _
                                     1, _
                                     dbParams)

            ' The result is looked up under the name of the table that follows FROM, the
            ' convention every query method in this class follows.
            dt = ds.Tables(DataBaseDefine.dtTransferApplication.Name)
            Return dt

        Catch ex As Exception
            Throw

        Finally
            If Not (ds Is Nothing) Then
                ds.Dispose()
                ds = Nothing
            End If

            dr = Nothing

            dbParams = Nothing
            dbParam = Nothing
            sbCommandText = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 選択した行データ取得 
    ''' </summary>
    ''' <returns>DataRow</returns>
    ''' <remarks></remarks>
    Public Function SelectInfoData(ByVal transferApplicationID As Decimal) As DataRow

        ' 初期化
        Dim ds As DataSet = Nothing
        ' Returns a single row holding every application column plus the employee's number, family
        ' and first names and the two Kana name columns.
        Dim dr As DataRow = Nothing
        Dim dbParam As DbParameter = Nothing
        Dim dbParams As DbParameterCollection = Nothing
        Dim drresult As DataRow
        Dim sbCommandText As StringBuilder

        Try
            ' コマンドテキスト設定
            sbCommandText = New StringBuilder

            sbCommandText.Append( _
                String.Format( _
                    "SELECT {0}.*, {1}.{2}, {1}.{3}, {1}.{4}, {1}.{5}, {1}.{6}  ", _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.dtEmployee.Name, _
                    DataBaseDefine.dtEmployee.EmployeeNO.Name, _
                    DataBaseDefine.dtEmployee.FamilyName.Name, _
                    DataBaseDefine.dtEmployee.FirstName.Name, _
                    DataBaseDefine.dtEmployee.FamilyNameKana.Name, _
                    DataBaseDefine.dtEmployee.FirstNameKana.Name))
            sbCommandText.Append( _
                String.Format( _
                    "FROM {0} INNER JOIN {1} ", _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.dtEmployee.Name))
            ' The join matches the application's TransferID to the employee's EmployeeID, so
            ' TransferID holds an employee ID here, as in SelectTransferTo and DeleteInfoEmployee;
            ' as an INNER JOIN it drops an application whose employee row is absent.
            sbCommandText.Append( _
                String.Format( _
                    "ON {0}.{2} = {1}.{3} ", _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.dtEmployee.Name, _
                    DataBaseDefine.dtTransferApplication.TransferID.Name, _
                    DataBaseDefine.dtEmployee.EmployeeID.Name))
            sbCommandText.Append( _
                String.Format( _
                    "WHERE {0}.{1} = @{1}", _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.dtTransferApplication.TransferApplicationID.Name))

            ' パラメータの設定
            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtTransferApplication.TransferApplicationID.Name)
            dbParam.value = transferApplicationID

            dbParams = New DbParameterCollection
            dbParams.Add(dbParam)

            ' DBアクセス
            ds = m_dbBase.GetDataSet(sbCommandText.ToString, _
                                     0, _
                                     1, _
                                     dbParams)

            ' テーブル取得
            drresult = ds.Tables(DataBaseDefine.dtTransferApplication.Name).Rows(0)
            ' Rows(0) above throws IndexOutOfRangeException when nothing matches, so the caller
            ' must know the ID exists and has an employee; only the first row is returned.
            Return drresult

        Catch ex As Exception
            Throw

        Finally
            If Not (ds Is Nothing) Then
                ds.Dispose()
                ds = Nothing
            End If

            dr = Nothing

            dbParams = Nothing
            dbParam = Nothing
            sbCommandText = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 選択した前のデータを取得 
    ''' </summary>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function SelectPreviousInfo(ByVal transferApplicationID As Decimal) As DataTable

        ' 初期化
        Dim ds As DataSet = Nothing
        ' Finds the application with the nearest smaller positive ID.
        Dim dr As DataRow = Nothing
        Dim dbParam As DbParameter = Nothing
        Dim dbParams As DbParameterCollection = Nothing
        Dim dt As DataTable
        Dim sbCommandText As StringBuilder

        Try
            ' コマンドテキスト設定
            sbCommandText = New StringBuilder

            sbCommandText.Append(String.Format("SELECT TOP 1 *, '{0}' AS {1} ", DataRowState.Unchanged.ToString, DataBaseDefine.dtTransferApplication.RowState.Name))
            sbCommandText.Append(String.Format("FROM {0} ", DataBaseDefine.dtTransferApplication.Name))
            ' Only IDs below the input qualify, and the lower bound on the next line, bound to 0D
            ' below, excludes IDs of 0 or less. Example: stored IDs 3, 7 and 12; input 7 returns
            ' the row with 3, and input 3 returns an empty table.
            sbCommandText.Append(String.Format("WHERE {0} < @{0} ", DataBaseDefine.dtTransferApplication.TransferApplicationID.Name))
            sbCommandText.Append(String.Format("AND {0} > @{0}Default ", DataBaseDefine.dtTransferApplication.TransferApplicationID.Name))
            ' Descending order together with TOP 1 keeps only the largest qualifying ID.
            sbCommandText.Append(String.Format("ORDER BY {0} DESC", DataBaseDefine.dtTransferApplication.TransferApplicationID.Name))

            ' パラメータの設定
            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtTransferApplication.TransferApplicationID.Name)
            dbParam.value = transferApplicationID

            dbParams = New DbParameterCollection
            dbParams.Add(dbParam)

            ' The variable is reused for the second parameter after the first object has been
            ' added; the collection keeps that first object, so reassigning the variable does not
            ' change it.
            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}Default", DataBaseDefine.dtTransferApplication.TransferApplicationID.Name)
            dbParam.value = 0D
            dbParams.Add(dbParam)

            ' DBアクセス
            ds = m_dbBase.GetDataSet(sbCommandText.ToString, _
                                     0, _
                                     1, _
                                     dbParams)

            dt = ds.Tables(DataBaseDefine.dtTransferApplication.Name)
            Return dt

        Catch ex As Exception
            Throw

        Finally
            If Not (ds Is Nothing) Then
                ds.Dispose()
            End If

            ds = Nothing
            sbCommandText = Nothing

            dbParams = Nothing
            dbParam = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 選択した次のデータを取得 
    ''' </summary>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function SelectNextInfo(ByVal transferApplicationID As Decimal) As DataTable

        ' 初期化
        Dim ds As DataSet = Nothing
        ' Finds the application with the nearest larger ID.
        Dim dr As DataRow = Nothing
        Dim dbParam As DbParameter = Nothing
        Dim dbParams As DbParameterCollection = Nothing
        Dim dt As DataTable
        Dim sbCommandText As StringBuilder

        Try
            ' コマンドテキスト設定
            sbCommandText = New StringBuilder

            sbCommandText.Append(String.Format("SELECT TOP 1 *, '{0}' AS {1} ", DataRowState.Unchanged.ToString, DataBaseDefine.dtTransferApplication.RowState.Name))
            sbCommandText.Append(String.Format("FROM {0} ", DataBaseDefine.dtTransferApplication.Name))
            ' With the parameter on the left this reads as ID > @ID, and ASC with TOP 1 keeps the
            ' smallest qualifying ID. Example: IDs 3, 7 and 12; input 7 returns 12, and input 12
            ' returns an empty table.
            sbCommandText.Append(String.Format("WHERE @{0} < {0} ", DataBaseDefine.dtTransferApplication.TransferApplicationID.Name))
            ' For a positive input this bound changes nothing; for an input of 0 or less, such as
            ' -5, it makes the result the first positive ID.
            sbCommandText.Append(String.Format("AND {0} > @{0}Default ", DataBaseDefine.dtTransferApplication.TransferApplicationID.Name))
            sbCommandText.Append(String.Format("ORDER BY {0} ASC", DataBaseDefine.dtTransferApplication.TransferApplicationID.Name))

            ' パラメータの設定
            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtTransferApplication.TransferApplicationID.Name)
            dbParam.value = transferApplicationID

            dbParams = New DbParameterCollection
            dbParams.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}Default", DataBaseDefine.dtTransferApplication.TransferApplicationID.Name)
            dbParam.value = 0D
            dbParams.Add(dbParam)

            ' DBアクセス
            ds = m_dbBase.GetDataSet(sbCommandText.ToString, _
                                     0, _
                                     1, _
                                     dbParams)

            dt = ds.Tables(DataBaseDefine.dtTransferApplication.Name)
            Return dt

        Catch ex As Exception
            Throw

        Finally
            If Not (ds Is Nothing) Then
                ds.Dispose()
            End If

            ds = Nothing
            sbCommandText = Nothing

            dbParams = Nothing
            dbParam = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 異動元情報を取得 
    ''' </summary>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function SelectTransferFrom(ByVal employeeID As Decimal, ByVal applicationDate As String) As DataTable

        ' 初期化
        Dim ds As DataSet = Nothing
        ' Finds the section names and post name that applied to an employee on a given date, taken
        ' from the section and post history tables.
        Dim dr As DataRow = Nothing
        Dim dbParam As DbParameter = Nothing
        Dim dbParams As DbParameterCollection = Nothing
        Dim dt As DataTable
        Dim sbCommandText As StringBuilder

        Try
            ' コマンドテキスト設定
            sbCommandText = New StringBuilder

            sbCommandText.Append( _
                String.Format( _
                    "SELECT {0}.{1},  {0}.{2}, {0}.{3}, ", _
                    DataBaseDefine.mtSection.Name, _
                    DataBaseDefine.mtSection.SectionName1.Name, _
                    DataBaseDefine.mtSection.SectionName2.Name, _
                    DataBaseDefine.mtSection.SectionName3.Name))
            sbCommandText.Append( _
                String.Format( _
                    "{0}.{1}, {0}.{2}, {3}.{4} ", _
                    DataBaseDefine.mtSection.Name, _
                    DataBaseDefine.mtSection.SectionName4.Name, _
                    DataBaseDefine.mtSection.SectionName5.Name, _
                    DataBaseDefine.mtPost.Name, _
                    DataBaseDefine.mtPost.PostName.Name))
            sbCommandText.Append( _
                String.Format( _
                    "FROM {0} ", _
                    DataBaseDefine.dtEmployee.Name))
            sbCommandText.Append( _
                String.Format( _
                    "INNER JOIN {0} ", _
                    DataBaseDefine.dtPostHistory.Name))
            ' Both histories join on the employee's ID, and each history row then joins its master
            ' table for the names.
            sbCommandText.Append( _
                String.Format( _
                    "ON {0}.{1} = {2}.{3} ", _
                    DataBaseDefine.dtEmployee.Name, _
                    DataBaseDefine.dtEmployee.EmployeeID.Name, _
                    DataBaseDefine.dtPostHistory.Name, _
                    DataBaseDefine.dtPostHistory.EmployeeID.Name))
            sbCommandText.Append( _
                String.Format( _
                    "INNER JOIN {0} ", _
                    DataBaseDefine.dtSectionHistory.Name))
            sbCommandText.Append( _
                String.Format( _
                    "ON {0}.{1} = {2}.{3} ", _
                    DataBaseDefine.dtEmployee.Name, _
                    DataBaseDefine.dtEmployee.EmployeeID.Name, _
                    DataBaseDefine.dtSectionHistory.Name, _
                    DataBaseDefine.dtSectionHistory.EmployeeID.Name))
            sbCommandText.Append( _
                String.Format( _
                    "INNER JOIN {0} ", _
                    DataBaseDefine.mtPost.Name))
            sbCommandText.Append( _
                String.Format( _
                    "ON {0}.{1} = {2}.{3} ", _
                    DataBaseDefine.dtPostHistory.Name, _
                    DataBaseDefine.dtPostHistory.PostID.Name, _
                    DataBaseDefine.mtPost.Name, _
                    DataBaseDefine.mtPost.PostID.Name))
            sbCommandText.Append( _
                String.Format( _
                    "INNER JOIN {0} ", _
                    DataBaseDefine.mtSection.Name))
            sbCommandText.Append( _
                String.Format( _
                    "ON {0}.{1} = {2}.{3} ", _
                    DataBaseDefine.dtSectionHistory.Name, _
                    DataBaseDefine.dtSectionHistory.SectionID.Name, _
                    DataBaseDefine.mtSection.Name, _
                    DataBaseDefine.mtSection.SectionID.Name))
            sbCommandText.Append( _
                String.Format( _
                    "WHERE ({0}.{1} = @{1}) ", _
                    DataBaseDefine.dtEmployee.Name, _
                    DataBaseDefine.dtEmployee.EmployeeID.Name))
            ' Each history row must start on or before the date and end on or after it, so both
            ' ends are inclusive; when several history rows cover the date, one row comes back per
            ' section and post combination.
            sbCommandText.Append( _
                String.Format( _
                    "AND ({0}.{1} <= @{2}) ", _
                    DataBaseDefine.dtSectionHistory.Name, _
                    DataBaseDefine.dtSectionHistory.StartDate.Name, _
                    DataBaseDefine.dtTransferApplication.TransferApplicationDate.Name))
            ' This fragment ends with ')' and no space, and the next starts with 'AND'; the
            ' parenthesis alone separates the tokens, so removing the parentheses requires adding
            ' a space.
            sbCommandText.Append( _
                String.Format( _
                    "AND ({0}.{1} >= @{2})", _
                    DataBaseDefine.dtSectionHistory.Name, _
                    DataBaseDefine.dtSectionHistory.EndDate.Name, _
                    DataBaseDefine.dtTransferApplication.TransferApplicationDate.Name))
            sbCommandText.Append( _
                String.Format( _
                    "AND ({0}.{1} <= @{2}) ", _
                    DataBaseDefine.dtPostHistory.Name, _
                    DataBaseDefine.dtPostHistory.StartDate.Name, _
                    DataBaseDefine.dtTransferApplication.TransferApplicationDate.Name))
            sbCommandText.Append( _
                String.Format( _
                    "AND ({0}.{1} >= @{2})", _
                    DataBaseDefine.dtPostHistory.Name, _
                    DataBaseDefine.dtPostHistory.EndDate.Name, _
                    DataBaseDefine.dtTransferApplication.TransferApplicationDate.Name))

            ' パラメータの設定
            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtEmployee.EmployeeID.Name)
            dbParam.value = employeeID
            dbParams = New DbParameterCollection
            dbParams.Add(dbParam)
            dbParam = New DbParameter
            ' Every date comparison shares this one parameter, named after TransferApplicationDate
            ' although it tests the history tables' columns; applicationDate is bound as the
            ' String received, with no conversion here.
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtTransferApplication.TransferApplicationDate.Name)
            dbParam.value = applicationDate
            dbParams.Add(dbParam)

            ' DBアクセス
            ds = m_dbBase.GetDataSet(sbCommandText.ToString, _
                                     dbParams)

            ' Looked up under the employee table's name because the FROM clause starts with that
            ' table.
            dt = ds.Tables(DataBaseDefine.dtEmployee.Name)
            Return dt

        Catch ex As Exception
            Throw

        Finally
            If Not (ds Is Nothing) Then
                ds.Dispose()
            End If
            ds = Nothing
            sbCommandText = Nothing

            dbParams = Nothing
            dbParam = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 異動先情報を取得 
    ''' </summary>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function SelectTransferTo(ByVal employeeID As Decimal, ByVal transferApplicationDate As String, ByVal startDate As String) As DataTable

        ' 初期化
        Dim ds As DataSet = Nothing
        ' Returns the destination section names, SectionID, post name and PostID recorded on an
        ' application, found by employee, application date and start date.
        Dim dr As DataRow = Nothing
        Dim dbParam As DbParameter = Nothing
        Dim dbParams As DbParameterCollection = Nothing
        Dim dt As DataTable
        Dim sbCommandText As StringBuilder

        Try
            ' コマンドテキスト設定
            sbCommandText = New StringBuilder

            sbCommandText.Append( _
                String.Format( _
                    "SELECT {0}.{1},  {0}.{2}, {0}.{3}, ", _
                    DataBaseDefine.mtSection.Name, _
                    DataBaseDefine.mtSection.SectionName1.Name, _
                    DataBaseDefine.mtSection.SectionName2.Name, _
                    DataBaseDefine.mtSection.SectionName3.Name))
            sbCommandText.Append( _
                String.Format( _
                    "{0}.{1}, {0}.{2}, {0}.{3}, {4}.{5}, {4}.{6} ", _
                    DataBaseDefine.mtSection.Name, _
                    DataBaseDefine.mtSection.SectionName4.Name, _
                    DataBaseDefine.mtSection.SectionName5.Name, _
                    DataBaseDefine.mtSection.SectionID.Name, _
                    DataBaseDefine.mtPost.Name, _
                    DataBaseDefine.mtPost.PostName.Name, _
                    DataBaseDefine.mtPost.PostID.Name))
            sbCommandText.Append( _
                String.Format( _
                    "FROM {0} ", _
                    DataBaseDefine.dtTransferApplication.Name))
            sbCommandText.Append( _
                String.Format( _
                    "INNER JOIN {0} ", _
                    DataBaseDefine.mtPost.Name))
            sbCommandText.Append( _
                String.Format( _
                    "ON {0}.{1} = {2}.{3} ", _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.dtTransferApplication.PostID.Name, _
                    DataBaseDefine.mtPost.Name, _
                    DataBaseDefine.mtPost.PostID.Name))
            sbCommandText.Append( _
                String.Format( _
                    "INNER JOIN {0} ", _
                    DataBaseDefine.mtSection.Name))
            ' The application's own PostID and SectionID select the master rows, so these are the
            ' values stored on the application, not history.
            sbCommandText.Append( _
                String.Format( _
                    "ON {0}.{1} = {2}.{3} ", _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.dtTransferApplication.SectionID.Name, _
                    DataBaseDefine.mtSection.Name, _
                    DataBaseDefine.mtSection.SectionID.Name))
            sbCommandText.Append( _
                String.Format( _
                    "WHERE ({0}.{1} = @{1}) ", _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.dtTransferApplication.TransferID.Name))
            sbCommandText.Append( _
                String.Format( _
                    "AND ({0}.{1} = @{1}) ", _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.dtTransferApplication.TransferApplicationDate.Name))
            sbCommandText.Append( _
                String.Format( _
                    "AND ({0}.{1} = @{1})", _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.dtTransferApplication.StartDate.Name))

            ' パラメータの設定
            dbParam = New DbParameter
            ' The employee ID is bound to @TransferID to match the WHERE on TransferID; both dates
            ' must equal the stored values exactly, and several applications sharing all three
            ' values return several rows.
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtTransferApplication.TransferID.Name)
            dbParam.value = employeeID
            dbParams = New DbParameterCollection
            dbParams.Add(dbParam)
            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtTransferApplication.TransferApplicationDate.Name)
            dbParam.value = transferApplicationDate
            dbParams.Add(dbParam)
            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtTransferApplication.StartDate.Name)
            dbParam.value = startDate
            dbParams.Add(dbParam)

            ' DBアクセス
            ds = m_dbBase.GetDataSet(sbCommandText.ToString, _
                                     dbParams)

            ' Looked up under the application table's name, the table that follows FROM.
            dt = ds.Tables(DataBaseDefine.dtTransferApplication.Name)
            Return dt

        Catch ex As Exception
            Throw

        Finally
            If Not (ds Is Nothing) Then
                ds.Dispose()
            End If
            ds = Nothing
            sbCommandText = Nothing

            dbParams = Nothing
            dbParam = Nothing
        End Try

    End Function

    ''' <summary>
    ''' 選択した範囲のデータを取得 
    ''' </summary>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function SelectInfo(ByVal employeeNoFrom As String, _
                               ByVal employeeNoTo As String, _
                               ByVal transferApplicationDateFrom As String, _
                               ByVal transferApplicationDateTo As String, _
                               ByVal startDateFrom As String, _
                               ByVal startDateTo As String, _
                               ByVal transferDecisionClass As String) As DataTable

        ' 初期化
        Dim ds As DataSet = Nothing
        ' Lists applications with the employee's number and names, the combined section name and
        ' the post name, filtered by three inclusive ranges and optionally by decision class.
        Dim dbParam As DbParameter = Nothing
        Dim dbParams As DbParameterCollection = Nothing
        Dim dt As DataTable
        Dim sbCommandText As StringBuilder

        Try
            ' コマンドテキスト設定
            sbCommandText = New StringBuilder

            sbCommandText.Append( _
                String.Format( _
                    "SELECT {0}.{1}, {0}.{2}, {0}.{3}, ", _
                    DataBaseDefine.dtEmployee.Name, _
                    DataBaseDefine.dtEmployee.EmployeeNO.Name, _
                    DataBaseDefine.dtEmployee.FamilyName.Name, _
                    DataBaseDefine.dtEmployee.FirstName.Name))

            ' The five section name columns are combined with '+' and aliased with the first
            ' section-name column's name, so in the result that column holds the combined name
            ' rather than only its first part.
            sbCommandText.Append( _
                String.Format( _
                    "({0}.{1} + {0}.{2} + {0}.{3} + {0}.{4} + {0}.{5}) AS {1}, ", _
                    DataBaseDefine.mtSection.Name, _
                    DataBaseDefine.mtSection.SectionName1.Name, _
                    DataBaseDefine.mtSection.SectionName2.Name, _
                    DataBaseDefine.mtSection.SectionName3.Name, _
                    DataBaseDefine.mtSection.SectionName4.Name, _
                    DataBaseDefine.mtSection.SectionName5.Name))
            sbCommandText.Append( _
                String.Format( _
                    "{0}.{2}, {1}.{3}, {1}.{4}, {1}.{5}, {1}.{6}, {1}.{7}, {1}.{8}, {1}.{9} ", _
                    DataBaseDefine.mtPost.Name, _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.mtPost.PostName.Name, _
                    DataBaseDefine.dtTransferApplication.TransferApplicationID.Name, _
                    DataBaseDefine.dtTransferApplication.TransferApplicationDate.Name, _
                    DataBaseDefine.dtTransferApplication.StartDate.Name, _
                    DataBaseDefine.dtTransferApplication.TransferDecisionClass.Name, _
                    DataBaseDefine.dtTransferApplication.TransferID.Name, _
                    DataBaseDefine.dtTransferApplication.SectionID.Name, _
                    DataBaseDefine.dtTransferApplication.PostID.Name))
            sbCommandText.Append( _
                String.Format( _
                    "FROM {0} INNER JOIN {1} ", _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.dtEmployee.Name))
            sbCommandText.Append( _
                String.Format( _
                    "ON {0}.{2} = {1}.{3} ", _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.dtEmployee.Name, _
                    DataBaseDefine.dtTransferApplication.TransferID.Name, _
                    DataBaseDefine.dtEmployee.EmployeeID.Name))
            sbCommandText.Append( _
                String.Format( _
                    "INNER JOIN {0} ", _
                    DataBaseDefine.mtSection.Name))
            sbCommandText.Append( _
                String.Format( _
                    "ON {0}.{2} = {1}.{3} ", _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.mtSection.Name, _
                    DataBaseDefine.dtTransferApplication.SectionID.Name, _
                    DataBaseDefine.mtSection.SectionID.Name))
            sbCommandText.Append( _
                String.Format( _
                    "INNER JOIN {0} ", _
                    DataBaseDefine.mtPost.Name))
            sbCommandText.Append( _
                String.Format( _
                    "ON {0}.{2} = {1}.{3} ", _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.mtPost.Name, _
                    DataBaseDefine.dtTransferApplication.PostID.Name, _
                    DataBaseDefine.mtPost.PostID.Name))

            ' BETWEEN includes both bounds, and all six bounds are always bound, so a caller that
            ' wants an open range must pass the lowest or highest value itself.
            sbCommandText.Append( _
                String.Format( _
                    "WHERE ({0}.{1} BETWEEN @{1}From AND @{1}To) ", _
                    DataBaseDefine.dtEmployee.Name, _
                    DataBaseDefine.dtEmployee.EmployeeNO.Name))
            sbCommandText.Append( _
                String.Format( _
                    "AND ({0}.{1} BETWEEN @{1}From AND @{1}To) ", _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.dtTransferApplication.TransferApplicationDate.Name))
            sbCommandText.Append( _
                String.Format( _
                    "AND ({0}.{1} BETWEEN @{1}From AND @{1}To) ", _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.dtTransferApplication.StartDate.Name))
            ' An empty transferDecisionClass omits this condition, and VB's = treats Nothing as
            ' equal to String.Empty, so Nothing omits it too; the same test at the parameter step
            ' keeps the clause and its parameter in step.
            If Not (transferDecisionClass = String.Empty) Then
                sbCommandText.Append( _
                    String.Format( _
                        "AND {0}.{1} = @{1} ", _
                        DataBaseDefine.dtTransferApplication.Name, _
                        DataBaseDefine.dtTransferApplication.TransferDecisionClass.Name))
            End If
            ' GROUP BY repeats every selected expression, as SQL requires for non-aggregated
            ' columns; since TransferApplicationID is among them, two different applications are
            ' never merged into one row, and any column added to the SELECT must be added here as
            ' well.
            sbCommandText.Append( _
                String.Format( _
                    "GROUP BY {0}.{1}, {0}.{2}, {0}.{3}, ", _
                    DataBaseDefine.dtEmployee.Name, _
                    DataBaseDefine.dtEmployee.EmployeeNO.Name, _
                    DataBaseDefine.dtEmployee.FamilyName.Name, _
                    DataBaseDefine.dtEmployee.FirstName.Name))
            ' Repeated without the alias; any change to the concatenation in the SELECT list must
            ' be copied here exactly, or the statement no longer groups by the selected
            ' expression.
            sbCommandText.Append( _
                String.Format( _
                    "{0}.{1} + {0}.{2} + {0}.{3} + {0}.{4} + {0}.{5}, ", _
                    DataBaseDefine.mtSection.Name, _
                    DataBaseDefine.mtSection.SectionName1.Name, _
                    DataBaseDefine.mtSection.SectionName2.Name, _
                    DataBaseDefine.mtSection.SectionName3.Name, _
                    DataBaseDefine.mtSection.SectionName4.Name, _
                    DataBaseDefine.mtSection.SectionName5.Name))
            sbCommandText.Append( _
                String.Format( _
                    "{0}.{2}, {1}.{3}, {1}.{4}, {1}.{5}, {1}.{6}, {1}.{7}, {1}.{8}, {1}.{9} ", _
                    DataBaseDefine.mtPost.Name, _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.mtPost.PostName.Name, _
                    DataBaseDefine.dtTransferApplication.TransferApplicationID.Name, _
                    DataBaseDefine.dtTransferApplication.TransferApplicationDate.Name, _
                    DataBaseDefine.dtTransferApplication.StartDate.Name, _
                    DataBaseDefine.dtTransferApplication.TransferDecisionClass.Name, _
                    DataBaseDefine.dtTransferApplication.TransferID.Name, _
                    DataBaseDefine.dtTransferApplication.SectionID.Name, _
                    DataBaseDefine.dtTransferApplication.PostID.Name))

            ' ソート順
            sbCommandText.Append( _
                String.Format( _
                    "ORDER BY {0}.{1} ASC, {0}.{2} ASC", _
                    DataBaseDefine.dtTransferApplication.Name, _
                    DataBaseDefine.dtTransferApplication.TransferID.Name, _
                    DataBaseDefine.dtTransferApplication.StartDate.Name))

            ' Results are ordered by TransferID and then StartDate, both ascending; the parameters
            ' below are added in a different order from where they appear in the text.
            dbParams = New DbParameterCollection

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}From", DataBaseDefine.dtTransferApplication.TransferApplicationDate.Name)
            dbParam.value = transferApplicationDateFrom
            dbParams.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}To", DataBaseDefine.dtTransferApplication.TransferApplicationDate.Name)
            dbParam.value = transferApplicationDateTo
            dbParams.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}From", DataBaseDefine.dtEmployee.EmployeeNO.Name)
            dbParam.value = employeeNoFrom
            dbParams.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}To", DataBaseDefine.dtEmployee.EmployeeNO.Name)
            dbParam.value = employeeNoTo
            dbParams.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}From", DataBaseDefine.dtTransferApplication.StartDate.Name)
            dbParam.value = startDateFrom
            dbParams.Add(dbParam)

            dbParam = New DbParameter
            dbParam.ParameterName = String.Format("@{0}To", DataBaseDefine.dtTransferApplication.StartDate.Name)
            dbParam.value = startDateTo
            dbParams.Add(dbParam)

            ' Example: with an empty class the collection holds six parameters and the WHERE has
            ' three BETWEEN tests; with a non-empty class a seventh parameter and an equality test
            ' are added.
            If Not (transferDecisionClass = String.Empty) Then
                dbParam = New DbParameter
                dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtTransferApplication.TransferDecisionClass.Name)
                dbParam.value = transferDecisionClass
                dbParams.Add(dbParam)
            End If

            ' DBアクセス
            ds = m_dbBase.GetDataSet(sbCommandText.ToString, _
                                     dbParams)

            dt = ds.Tables(DataBaseDefine.dtTransferApplication.Name)
            Return dt

        Catch ex As Exception
            Throw

        Finally
            If Not (ds Is Nothing) Then
                ds.Dispose()
                ds = Nothing
            End If
            dbParams = Nothing
            dbParam = Nothing
            sbCommandText = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 選択したデータを削除 
    ''' </summary>
    ''' <returns>影響を受けた行の数</returns>
    ''' <remarks></remarks>
    Public Function DeleteInfo(ByVal transferApplicationID As Decimal) As Integer

        ' 初期化
        Dim dt As DataTable = Nothing
        ' Deletes one application by ID by building a throwaway row and passing it to Delete,
        ' which reads the key columns from it.
        Dim dr As DataRow = Nothing

        Try
            dt = GetTableSchema()
            ' NewRow gives a row with the schema table's columns, so the names Delete looks up
            ' exist in it.
            dr = dt.NewRow()
            dr(DataBaseDefine.dtTransferApplication.TransferApplicationID.Name) = transferApplicationID
            ' TransferApplicationDate is set to 0 as well; any key column not assigned here
            ' reaches Delete with whatever value NewRow gave it.
            dr(DataBaseDefine.dtTransferApplication.TransferApplicationDate.Name) = 0
            ' Rows.Add checks the schema table's constraints, such as columns that disallow null,
            ' and leaves the row Added, so Delete can read its Current version.
            dt.Rows.Add(dr)

            ' Returns the affected count from Delete, which is 0 when no application has that ID.
            Return Delete(dr)

        Catch ex As Exception
            Throw
        Finally
            If Not (dt Is Nothing) Then
                dt.Dispose()
                dt = Nothing
            End If
            dr = Nothing
        End Try

    End Function

    ''' <summary>
    ''' 社員のデータを削除 
    ''' </summary>
    ''' <returns>影響を受けた行の数</returns>
    ''' <remarks></remarks>
    Public Function DeleteInfoEmployee(ByVal employeeID As Decimal) As Integer

        ' 初期化
        Dim dbParam As DbParameter = Nothing
        ' Deletes every application whose TransferID equals the employee ID, not just one, and
        ' returns the count that Execute reports.
        Dim dbParams As DbParameterCollection = Nothing
        Dim iRet As Integer
        Dim sbCommandText As StringBuilder

        Try
            ' コマンドテキスト設定
            sbCommandText = New StringBuilder
            sbCommandText.Append( _
                String.Format( _
                    "DELETE FROM {0} ", _
                    DataBaseDefine.dtTransferApplication.Name))
            sbCommandText.Append( _
                String.Format( _
                    "WHERE {0} = @{0}", _
                    DataBaseDefine.dtTransferApplication.TransferID.Name))

            ' パラメータの設定
            dbParam = New DbParameter
            ' The employee ID is bound under the TransferID name, matching the WHERE clause above.
            dbParam.ParameterName = String.Format("@{0}", DataBaseDefine.dtTransferApplication.TransferID.Name)
            dbParam.value = employeeID
            dbParams = New DbParameterCollection
            dbParams.Add(dbParam)

            ' DBアクセス
            iRet = m_dbBase.Execute(sbCommandText.ToString, dbParams)

            Return iRet

        Catch ex As Exception
            Throw

        Finally
            dbParam = Nothing
            dbParams = Nothing
            sbCommandText = Nothing
        End Try

    End Function

#End Region

#End Region

End Class
