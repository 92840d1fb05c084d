''' <summary>
''' 1 テーブルの定型データアクセス（全列取得・列指定取得・挿入・更新・削除・スキーマ取得）と、
''' 1 列の値による一覧・削除、2 列の値による件数
''' </summary>
''' <remarks>
''' 派生クラスはテーブル定義（DataBaseDefine）のテーブル名・列名・キー列名を渡す
''' </remarks>
Public MustInherit Class TableDataAccess

#Region "コンストラクタ"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbBase">データベース操作オブジェクト</param>
    ''' <param name="tableName">テーブル名</param>
    ''' <param name="columnNames">テーブルの列名</param>
    ''' <param name="keyColumnNames">キー列名</param>
    Protected Sub New(ByVal dbBase As Smart.Common.DbManipulate.DbBase, ByVal tableName As String, ByVal columnNames() As String, ByVal keyColumnNames() As String)
        ' The column and key name arrays decide which DataRow columns Insert, Update and Delete
        ' write, and which columns go into WHERE.
        m_dbBase = dbBase
        m_tableName = tableName
        m_columnNames = columnNames
        m_keyColumnNames = keyColumnNames
    End Sub

#End Region

#Region "インターフェース実装"

    ''' <summary>
    ''' データ取得（全列）
    ''' </summary>
    Public Function [Select]() As DataTable
        ' The result is taken from the returned DataSet by the table name.
        Return m_dbBase.GetDataSet(String.Format("SELECT * FROM {0}", m_tableName)).Tables(m_tableName)
    End Function

    ''' <summary>
    ''' データ取得（列指定。テーブルに無い列名は除く）
    ''' </summary>
    Public Function [Select](ByVal columns() As String) As DataTable
        Dim sqlStatement As New System.Text.StringBuilder("SELECT ")
        ' Names not in the definition are dropped. For example, columns {A, X, B} with X unknown
        ' build "SELECT A, B, " and then end as "SELECT A, B FROM T".
        For Each column As String In columns
            If IsContains(column) Then
                sqlStatement.Append(String.Format("{0}, ", column))
            End If
        Next
        ' 末尾のカンマのみ除き、空白は FROM の前の区切りとして残す
        If sqlStatement.ToString.EndsWith(", ") Then
            ' Removing one character at Length-2 deletes only the comma, so "A, B, " becomes "A, B
            ' ".
            sqlStatement.Remove(sqlStatement.Length - 2, 1)
        End If
        sqlStatement.Append(String.Format("FROM {0}", m_tableName))
        Return m_dbBase.GetDataSet(sqlStatement.ToString).Tables(m_tableName)
    End Function

    ''' <summary>
    ''' データ挿入（テーブルに無い列は書き込まない。コミットは行われない）
    ''' </summary>
    Public Function Insert(ByVal row As DataRow) As Integer
        Dim columnList As New List(Of String)
        Dim parameterList As New List(Of String)
        Dim parameterCollection As New Smart.Common.DbManipulate.DbParameterCollection
        ' Columns of row.Table that are not in the definition, such as an added RowState helper
        ' column, are skipped. Column names and parameter names are collected in the same order.
        For Each column As DataColumn In row.Table.Columns
            If IsContains(column.ColumnName) Then
                columnList.Add(column.ColumnName)
                parameterList.Add("@" & column.ColumnName)
                parameterCollection.Add(New Smart.Common.DbManipulate.DbParameter("@" & column.ColumnName, row.Item(column.ColumnName, DataRowVersion.Current)))
            End If
        Next
        ' For example, columns A and B give "INSERT INTO T (A, B) VALUES (@A, @B) ".
        Return m_dbBase.Execute(String.Format("INSERT INTO {0} ({1}) VALUES ({2}) ", m_tableName, String.Join(", ", columnList), String.Join(", ", parameterList)), parameterCollection)
    End Function

    ''' <summary>
    ''' データ更新（キー列以外の値のある列を SET、キー列を WHERE に置く。コミットは行われない）
    ''' </summary>
    Public Overridable Function Update(ByVal row As DataRow) As Integer
        Dim setList As New List(Of String)
        Dim parameterCollection As New Smart.Common.DbManipulate.DbParameterCollection
        For Each column As DataColumn In row.Table.Columns
            If IsContains(column.ColumnName) Then
                ' Key columns never go into SET. Null values are skipped, so a null in the row
                ' leaves the stored value unchanged instead of clearing it.
                If Not IsPrimaryKey(column.ColumnName) AndAlso Not row.IsNull(column.ColumnName) Then
                    setList.Add(String.Format("{0} = @{0}", column.ColumnName))
                    parameterCollection.Add(New Smart.Common.DbManipulate.DbParameter("@" & column.ColumnName, row.Item(column.ColumnName, DataRowVersion.Current)))
                End If
            End If
        Next
        ' When nothing is left to set, no statement is sent and 0 is returned.
        If setList.Count = 0 Then
            Return 0
        End If
        Dim sqlStatement As String = String.Format("UPDATE {0} SET {1}", m_tableName, String.Join(", ", setList))
        ' Key parameters are named @Key plus the column name, so they never clash with SET
        ' parameters of the same column. KeyVersion makes an edited key still target the row that
        ' was read.
        Return m_dbBase.Execute(sqlStatement & WhereKeys(m_keyColumnNames, row, parameterCollection, KeyVersion(row)), parameterCollection)
    End Function

    ''' <summary>
    ''' データ削除（キー列はテーブル定義から取る。コミットは行われない）
    ''' </summary>
    Public Function Delete(ByVal row As DataRow) As Integer
        Dim parameterCollection As New Smart.Common.DbManipulate.DbParameterCollection
        Dim sqlStatement As String = String.Format("DELETE FROM {0} ", m_tableName)
        ' Delete uses the Current key values, so a row whose key was edited is deleted by the
        ' edited value.
        Return m_dbBase.Execute(sqlStatement & WhereKeys(m_keyColumnNames, row, parameterCollection, DataRowVersion.Current), parameterCollection)
    End Function

    ''' <summary>
    ''' テーブルスキーマ情報取得
    ''' </summary>
    Public Function GetTableSchema() As DataTable
        Return m_dbBase.GetTableSchema(m_tableName)
    End Function

#End Region

#Region "派生クラス用メソッド"

    ''' <summary>
    ''' 1 列の値で一覧を取得する（各行の RowState 列は "Unchanged"、orderColumnName 順）
    ''' </summary>
    Protected Function SelectListBy(ByVal columnName As String, ByVal value As Decimal, ByVal orderColumnName As String) As DataTable
        Dim sqlStatement As New System.Text.StringBuilder()
        ' テーブル名は FROM 句のテーブル名になる
        sqlStatement.Append(String.Format("SELECT {0}.*, '{1}' AS {2} ", m_tableName, DataRowState.Unchanged.ToString, "RowState"))
        sqlStatement.Append(String.Format("FROM {0} ", m_tableName))
        sqlStatement.Append(String.Format("WHERE {0}.{1} = @{1} ", m_tableName, columnName))
        sqlStatement.Append(String.Format("ORDER BY {0}.{1}", m_tableName, orderColumnName))
        ' Rows are filtered by one parameter named after the column and ordered by the given
        ' column. The table is taken by index 0.
        Return m_dbBase.GetDataSet(sqlStatement.ToString(), ParameterOf(columnName, value)).Tables(0)
    End Function

    ''' <summary>
    ''' 1 列の値の行を削除する（コミットは行われない）
    ''' </summary>
    Protected Function DeleteBy(ByVal columnName As String, ByVal value As Decimal) As Integer
        ' Every row with the value is deleted. For example, all history rows of one employee are
        ' removed in one statement.
        Dim sqlStatement As String = String.Format("DELETE FROM {0} WHERE {1} = @{1}", m_tableName, columnName)
        Return m_dbBase.Execute(sqlStatement, ParameterOf(columnName, value))
    End Function

    ''' <summary>
    ''' 2 列の値がともに一致する行の件数
    ''' </summary>
    Protected Function CountBy(ByVal columnName1 As String, ByVal value1 As Decimal, ByVal columnName2 As String, ByVal value2 As Decimal) As Integer
        ' For example, columns A and B give "SELECT COUNT(A) FROM T WHERE A = @A AND B = @B".
        Dim sqlStatement As String = String.Format("SELECT COUNT({0}) FROM {1} WHERE {0} = @{0} AND {2} = @{2}", columnName1, m_tableName, columnName2)
        Dim parameterCollection As Smart.Common.DbManipulate.DbParameterCollection = ParameterOf(columnName1, value1)
        parameterCollection.Add(New Smart.Common.DbManipulate.DbParameter("@" & columnName2, value2))
        Return CInt(m_dbBase.GetScalar(sqlStatement, parameterCollection))
    End Function

    ''' <summary>
    ''' 列名 @列名 の値 1 つのパラメータ
    ''' </summary>
    Protected Shared Function ParameterOf(ByVal columnName As String, ByVal value As Decimal) As Smart.Common.DbManipulate.DbParameterCollection
        Dim parameterCollection As New Smart.Common.DbManipulate.DbParameterCollection
        ' The parameter name is "@" plus the column name, which matches the placeholder the
        ' callers put in their SQL.
        parameterCollection.Add(New Smart.Common.DbManipulate.DbParameter("@" & columnName, value))
        Return parameterCollection
    End Function

#End Region

#Region "共有メソッド"

    ''' <summary>
    ''' 更新の WHERE に使うキー値の版。行が読み込み時の値 (Original) を持てばそれ、なければ Current。
    ''' 行でキー列を書き換えても、更新する行は変わらない。
    ''' </summary>
    Friend Shared Function KeyVersion(ByVal row As DataRow) As DataRowVersion
        ' Added rows have no Original version and use Current. Rows read from the database keep
        ' their Original values until AcceptChanges.
        Return If(row.HasVersion(DataRowVersion.Original), DataRowVersion.Original, DataRowVersion.Current)
    End Function

    ''' <summary>
    ''' キー列の WHERE 句（@Key列名 のパラメータを加える）
    ''' </summary>
    Private Shared Function WhereKeys(ByVal keyColumnNames As IList(Of String), ByVal row As DataRow, ByVal parameterCollection As Smart.Common.DbManipulate.DbParameterCollection, ByVal keyVersion As DataRowVersion) As String
        Dim whereClause As New System.Text.StringBuilder
        For i As Integer = 0 To keyColumnNames.Count - 1
            ' For example, keys {A, B} give " WHERE A = @KeyA AND B = @KeyB ". The leading space
            ' lets the clause follow SET text directly.
            whereClause.Append(String.Format(If(i = 0, " WHERE {0} = @Key{0} ", "AND {0} = @Key{0} "), keyColumnNames(i)))
            ' Parameters go into the caller's collection, so the SET values and the key values are
            ' passed in one Execute.
            parameterCollection.Add(New Smart.Common.DbManipulate.DbParameter("@Key" & keyColumnNames(i), row.Item(keyColumnNames(i), keyVersion)))
        Next
        Return whereClause.ToString
    End Function

    Private Function IsPrimaryKey(ByVal columnName As String) As Boolean
        ' Array.IndexOf compares whole strings with case-sensitive matching.
        Return (Array.IndexOf(m_keyColumnNames, columnName) > -1)
    End Function

    Private Function IsContains(ByVal columnName As String) As Boolean
        Return (Array.IndexOf(m_columnNames, columnName) > -1)
    End Function

#End Region

#Region "変数定義"

    ''' <summary>
    ''' データベース操作オブジェクト
    ''' </summary>
    Protected ReadOnly m_dbBase As Smart.Common.DbManipulate.DbBase
    ''' <summary>
    ''' These fields are set once in the constructor and shared by every query builder in the class.
    ''' </summary>
    Private ReadOnly m_tableName As String
    Private ReadOnly m_columnNames() As String
    Private ReadOnly m_keyColumnNames() As String

#End Region

End Class
