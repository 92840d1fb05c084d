' Reads and writes the examinee test table through a DbBase supplied at construction. Each method
' builds its SQL statement as text and passes values as named DbParameter objects. Column and key
' lists come from DataBaseDefine.dtExamineeTest: IsContains filters a DataRow's columns to those
' defined for the table, and IsPrimaryKey separates out the key columns, so Insert, Update and the
' column-list Select ignore columns the definition does not know. Update and Delete match a row by
' every defined key column. The named Select*, SelectRows and DeleteInfo methods filter by employ
' test, test or examinee number, and some of them join the test master or the employ test table.
' Dispose disposes the shared DbBase.
Imports Smart.Common.DbManipulate
Imports TellaNex.Define

''' <summary>
''' 被検者試験データ(dtExamineeTest)
''' </summary>
Public Class dtExamineeTestDA

	Public Const ClassFullName As String = "TellaNex.DataAccess.dtExamineeTestDA"
       ''' <summary>
       ''' Database object used by every query here; it is set once in the constructor and disposed
       ''' by Dispose, so the instance cannot run queries after Dispose.
       ''' </summary>
       Private m_dbBase As DbBase

	''' <summary>
	''' コンストラクタ
	''' </summary>
	''' <param name="dbBase">データベースのインスタンス</param>
	Public Sub New(ByVal dbBase As DbBase)
		' The argument is stored as given, with no null check, so a Nothing argument fails only at
		' the first query.
		m_dbBase = dbBase
	End Sub

	''' <summary>
	''' 被検者試験データ(dtExamineeTest) テーブル全件検索
	''' </summary>
	Public Function [Select]() As DataTable
		Dim table As DataTable = Nothing
		Dim stbSQL As System.Text.StringBuilder

		' Builds SELECT * with the table name from DataBaseDefine and takes the DataTable that the
		' DataSet holds under that same name; if GetDataSet names its table differently, the
		' Tables lookup yields Nothing.
		Try
			'SQL文構築用文字列
			stbSQL = New System.Text.StringBuilder()

			'SQL文構築
			stbSQL.Append(String.Format("SELECT * FROM {0}", DataBaseDefine.dtExamineeTest.TABLE_NAME))

			'SQL文実行
			table = m_dbBase.GetDataSet(stbSQL.ToString()).Tables(DataBaseDefine.dtExamineeTest.TABLE_NAME)

			'テーブルを返す
			Return table

		Catch ex As Exception
			' A bare Throw rethrows with the original stack trace; nothing is logged or wrapped
			' here or in the other methods' identical Catch blocks.
			Throw
		Finally
			If (Not (table) Is Nothing) Then
				table.Dispose()
				table = Nothing
			End If

			If (Not (stbSQL) Is Nothing) Then
				stbSQL = Nothing
			End If
		End Try

	End Function

	''' <summary>
	''' 被検者試験データ(dtExamineeTest) 項目別検索
	''' </summary>
	Public Function [Select](ByVal columns() As String) As DataTable
		Dim table As DataTable = Nothing
		Dim stbSQL As System.Text.StringBuilder

		Try
			Dim column As String
			'SQL文構築用文字列
			stbSQL = New System.Text.StringBuilder("SELECT ")

			'SQL文構築
			For Each column In columns
				' Names missing from the table definition are dropped without error, so only known
				' columns reach the SQL text. Example: {"X", "Y", "Q"} with Q undefined builds
				' "SELECT X, Y, " here. The array itself must not be Nothing, since For Each over
				' Nothing throws.
				If (IsContains(column)) Then
					stbSQL.Append(String.Format("{0}, ", column))
				End If
			Next
			If (stbSQL.ToString().EndsWith(", ")) Then
				' Removes only the comma and keeps the trailing space that separates the list from
				' FROM: "SELECT X, Y, " becomes "SELECT X, Y ". Insert and Update remove two
				' characters instead, because they add their own spacing afterwards.
				stbSQL.Remove((stbSQL.Length - 2), 1)
			End If
			' No leading space before FROM; the step relies on the space left by the trimming
			' above.
			stbSQL.Append(String.Format("FROM {0}", DataBaseDefine.dtExamineeTest.TABLE_NAME))

			'SQL文実行
			table = m_dbBase.GetDataSet(stbSQL.ToString()).Tables(DataBaseDefine.dtExamineeTest.TABLE_NAME)

			'テーブルを返す
			Return table

		Catch ex As Exception
			Throw
		Finally
			If (Not (table) Is Nothing) Then
				table.Dispose()
				table = Nothing
			End If

			If (Not (stbSQL) Is Nothing) Then
				stbSQL = Nothing
			End If
		End Try

	End Function

	''' <summary>
	''' 被検者試験データ(dtExamineeTest) 挿入処理
	''' </summary>
	''' <param name="row">行データ</param>
	Public Function Insert(ByVal row As DataRow) As Integer
           Dim column As DataColumn = Nothing
           Dim stbColumn As System.Text.StringBuilder = Nothing
           Dim param As DbParameter = Nothing
           Dim params As DbParameterCollection = Nothing
           Dim stbValue As System.Text.StringBuilder = Nothing
           Dim stbSQL As System.Text.StringBuilder = Nothing

		Try
               stbColumn = New System.Text.StringBuilder()
               stbValue = New System.Text.StringBuilder()
			params = New DbParameterCollection()

               ' Every column of the row's table that the definition knows is written, keys and
               ' null cells included; a null cell goes through as DBNull in its parameter. Columns
               ' present in the row but absent from the definition are skipped.
               For Each column In row.Table.Columns
                   If (IsContains(column.ColumnName)) Then
                       stbColumn.Append(String.Format("{0}, ", column.ColumnName))
                       stbValue.Append(String.Format("@{0}, ", column.ColumnName))

                       ' One DbParameter per column, named with the same @ prefix as its VALUES
                       ' placeholder, so each placeholder has a matching parameter.
                       param = New DbParameter()
                       param.ParameterName = String.Format("@{0}", column.ColumnName)
                       ' The Current version is read, so the row must not be in the Deleted state,
                       ' or the DataRow indexer throws.
                       param.value = row(column.ColumnName, DataRowVersion.Current)
                       params.Add(param)
                   End If
               Next

               If (stbColumn.ToString().EndsWith(", ")) Then
                   ' With columns A and B, the lists are built as "A, B, " and "@A, @B, ".
                   ' Trimming two characters gives "A, B" and "@A, @B", so the statement reads
                   ' INSERT INTO table (A, B) VALUES (@A, @B).
                   stbColumn.Remove((stbColumn.Length - 2), 2)
               End If
               If (stbValue.ToString().EndsWith(", ")) Then
                   stbValue.Remove((stbValue.Length - 2), 2)
               End If

               stbSQL = New System.Text.StringBuilder()

               stbSQL.Append(String.Format("INSERT INTO {0} ", DataBaseDefine.dtExamineeTest.TABLE_NAME))
               stbSQL.Append(String.Format("({0}) VALUES ({1}) ", stbColumn.ToString, stbValue.ToString))

               ' Returns the Integer that Execute reports for the statement.
               Return m_dbBase.Execute(stbSQL.ToString(), params)

           Catch ex As Exception
               Throw
           Finally
               param = Nothing
               params = Nothing
               column = Nothing

               stbColumn = Nothing
               stbValue = Nothing
               stbSQL = Nothing
           End Try

       End Function

	''' <summary>
	''' 被検者試験データ(dtExamineeTest) 更新処理
	''' </summary>
	''' <param name="row">行データ</param>
	Public Function Update(ByVal row As DataRow) As Integer
           Dim column As DataColumn = Nothing
           Dim keys As ArrayList = Nothing
           Dim param As DbParameter = Nothing
           Dim params As DbParameterCollection
           Dim stbSQL As System.Text.StringBuilder

		Try
               Dim i As Integer

               stbSQL = New System.Text.StringBuilder()
               params = New DbParameterCollection()
               ' The key names are copied into an ArrayList that drives the WHERE clause below;
               ' IsPrimaryKey reads the same definition again for each column.
               keys = New ArrayList(DataBaseDefine.dtExamineeTest.GetKeyColumnNameArray())

               stbSQL.Append(String.Format("UPDATE {0} SET ", DataBaseDefine.dtExamineeTest.TABLE_NAME))

               For Each column In row.Table.Columns
                   If (IsContains(column.ColumnName)) Then
                       ' Key columns never enter the SET list, so this method cannot change a key
                       ' value; keys are used only to find the row.
                       If (IsPrimaryKey(column.ColumnName) = False) Then
                           ' Null cells are skipped, so this method cannot set a column to NULL;
                           ' the stored value of such a column stays unchanged.
                           If (Not (row.IsNull(column.ColumnName))) Then
                               stbSQL.Append(String.Format("{0} = @{0}, ", column.ColumnName))

                               param = New DbParameter()
                               param.ParameterName = String.Format("@{0}", column.ColumnName)
                               param.value = row(column.ColumnName, DataRowVersion.Current)
                               params.Add(param)
                           End If
                       End If
                   End If
               Next
               ' If no known non-key column holds a value, the text still ends with " SET ". The
               ' method then returns 0 without calling the database.
               If (stbSQL.ToString().EndsWith(" SET ")) Then
                   Return 0
               End If
               If (stbSQL.ToString().EndsWith(", ")) Then
                   ' Example: "UPDATE table SET A = @A, B = @B, " is trimmed to "UPDATE table SET
                   ' A = @A, B = @B" before the WHERE clause is added.
                   stbSQL.Remove((stbSQL.Length - 2), 2)
               End If

               ' The keys come from the table definition, so the row's table must hold every key
               ' column, or the DataRow indexer throws.
               For i = 0 To keys.Count - 1
                   ' Key parameters use an @Key prefix, which keeps their names apart from the SET
                   ' parameters. With keys K1 and K2 the clause reads " WHERE K1 = @KeyK1 AND K2 =
                   ' @KeyK2 ".
                   If (i = 0) Then
                       stbSQL.Append(String.Format(" WHERE {0} = @Key{0} ", keys(i)))
                   Else
                       stbSQL.Append(String.Format("AND {0} = @Key{0} ", keys(i)))
                   End If

                   param = New DbParameter()
                   param.ParameterName = String.Format("@Key{0}", keys(i))
                   ' Key values are read at the version that TableDataAccess.KeyVersion chooses
                   ' for the row, which can differ from the Current version used for the SET
                   ' values; Delete reads its keys at Current.
                   param.value = row(keys(i).ToString(), TableDataAccess.KeyVersion(row))
                   params.Add(param)
               Next

               Return m_dbBase.Execute(stbSQL.ToString(), params)

		Catch ex As Exception
			Throw
		Finally
               column = Nothing
               param = Nothing
               params = Nothing
               stbSQL = Nothing
               keys = Nothing
           End Try

       End Function

	''' <summary>
	''' 被検者試験データ(dtExamineeTest) 削除処理
	''' </summary>
	''' <param name="row">行データ</param>
	Public Function Delete(ByVal row As DataRow) As Integer
           Dim keys() As String
           Dim param As DbParameter = Nothing
           Dim params As DbParameterCollection
           Dim stbSQL As System.Text.StringBuilder

           Try
               Dim i As Integer

               stbSQL = New System.Text.StringBuilder()
               params = New DbParameterCollection()

               stbSQL.Append(String.Format("DELETE FROM {0} ", DataBaseDefine.dtExamineeTest.TABLE_NAME))

               ' Every key column comes from the definition, not from the row, so the row's table
               ' must contain each of them.
               keys = DataBaseDefine.dtExamineeTest.GetKeyColumnNameArray()

               For i = 0 To keys.Length - 1
                   If (i = 0) Then
                       stbSQL.Append(String.Format(" WHERE {0} = @Key{0} ", keys(i)))
                   Else
                       stbSQL.Append(String.Format("AND {0} = @Key{0} ", keys(i)))
                   End If

                   param = New DbParameter()
                   param.ParameterName = String.Format("@Key{0}", keys(i))
                   ' The Current version is read, so a row already in the Deleted state throws
                   ' here; the row must still be readable when it is passed in.
                   param.value = row(keys(i).ToString(), DataRowVersion.Current)
                   params.Add(param)
               Next

               ' The WHERE clause lists every defined key column, so at most the row with that
               ' full key is matched.
               Return m_dbBase.Execute(stbSQL.ToString(), params)

		Catch ex As Exception
			Throw
		Finally
               param = Nothing
               params = Nothing
               keys = Nothing
               stbSQL = Nothing
           End Try

       End Function

	''' <summary>
	''' テーブルスキーマ取得
	''' </summary>
	''' <returns>テーブルスキーマ</returns>
	Public Function GetTableSchema() As DataTable
		' Delegates to DbBase with this table's name; the shape of the returned schema table is
		' decided by DbBase.
		Return m_dbBase.GetTableSchema(DataBaseDefine.dtExamineeTest.TABLE_NAME)
	End Function

	''' <summary>
	''' プライマリーキー判定
	''' </summary>
	''' <param name="columnName">列名称</param>
	''' <returns>True = プライマリキー / False = プライマリキーでない</returns>
	Public Function IsPrimaryKey(ByVal columnName As String) As Boolean
           Dim keyColumnNameArr() As String = Nothing

           Try
               Dim retValue As Boolean

               keyColumnNameArr = DataBaseDefine.dtExamineeTest.GetKeyColumnNameArray()
               ' Array.IndexOf compares with String.Equals, so the match is exact and
               ' case-sensitive: a name that differs only in case is not treated as a key.
               retValue = If(-1 < Array.IndexOf(keyColumnNameArr, columnName), True, False)

               Return retValue

           Catch ex As Exception
               Throw
           Finally
               keyColumnNameArr = Nothing
           End Try

       End Function

	''' <summary>
	''' テーブルの列名を保持しているか判定
	''' </summary>
	''' <param name="columnName">列名称</param>
	''' <returns>True = 保持している / False = 保持していない</returns>
	Public Function IsContains(ByVal columnName As String) As Boolean
           Dim columnNameArr() As String = Nothing

           Try
               columnNameArr = DataBaseDefine.dtExamineeTest.GetColumnNameArray()
               ' Uses the same exact, case-sensitive match against the full column list. Insert,
               ' Update and Select(columns) rely on it to decide which names reach the SQL.
               Return If(-1 < Array.IndexOf(columnNameArr, columnName), True, False)

           Catch ex As Exception
               Throw
           Finally
               columnNameArr = Nothing
           End Try

       End Function

	''' <summary>
	''' 被検者試験データ(dtExamineeTest)  リソースの解放
	''' </summary>
	Public Sub Dispose()

		Try
               ' Disposes the DbBase passed to the constructor, so any other object holding that
               ' same DbBase is affected as well. Exceptions raised during disposal are caught and
               ' discarded.
               If (Not (m_dbBase) Is Nothing) Then
                   m_dbBase.Dispose()
               End If
           Catch ex As Exception
           End Try

	End Sub

#Region " Extend Function "

#End Region

#Region " Select Function "

       ''' <summary>
       ''' Counts the rows of one employ test with COUNT over EmployTestID, so the result is 0 when
       ''' nothing matches. The scalar is converted with CInt.
       ''' </summary>
       Public Function SelectRows(ByVal employTestID As Decimal) As Integer
           Dim stbSQL As System.Text.StringBuilder
           Dim param As DbParameter
           Dim params As DbParameterCollection
           Dim rtnValue As Integer = 0

           Try
               stbSQL = New System.Text.StringBuilder()

               '取得するデータ列の設定
               stbSQL.Append(String.Format("SELECT COUNT({0}) ", DataBaseDefine.dtExamineeTest.EmployTestID))

               '取得テーブル名
               stbSQL.Append(String.Format("FROM {0} ", DataBaseDefine.dtExamineeTest.TABLE_NAME))

               '検索条件
               stbSQL.Append(String.Format("WHERE {0} = @{0}", DataBaseDefine.dtExamineeTest.EmployTestID))

               '検索条件にバインドする値の作成
               param = New DBParameter()
               param.ParameterName = String.Format("@{0}", DataBaseDefine.dtExamineeTest.EmployTestID)
               param.value = employTestID

               params = New DBParameterCollection()
               params.Add(param)

               'SQL文実行
               rtnValue = CInt(m_dbBase.GetScalar(stbSQL.ToString(), params))

               Return rtnValue

           Catch ex As Exception
               Throw
           Finally
               params = Nothing
               param = Nothing
               stbSQL = Nothing
           End Try

       End Function

       ''' <summary>
       ''' Same count narrowed to one test within the employ test. Both values are bound to
       ''' parameters named "@" plus each column name, matching the placeholders in the WHERE
       ''' clause.
       ''' </summary>
       Public Function SelectRows(ByVal employTestID As Decimal, ByVal testID As Decimal) As Integer
           Dim stbSQL As System.Text.StringBuilder
           Dim param As DbParameter
           Dim params As DbParameterCollection
           Dim rtnValue As Integer = 0

           Try
               stbSQL = New System.Text.StringBuilder()

               '取得するデータ列の設定
               stbSQL.Append(String.Format("SELECT COUNT({0}) ", DataBaseDefine.dtExamineeTest.EmployTestID))

               '取得テーブル名
               stbSQL.Append(String.Format("FROM {0} ", DataBaseDefine.dtExamineeTest.TABLE_NAME))

               '検索条件
               stbSQL.Append(String.Format("WHERE {0} = @{0} ", DataBaseDefine.dtExamineeTest.EmployTestID))
               stbSQL.Append(String.Format("AND {0} = @{0}", DataBaseDefine.dtExamineeTest.TestID))

               '検索条件にバインドする値の作成
               params = New DBParameterCollection()

               param = New DBParameter()
               param.ParameterName = String.Format("@{0}", DataBaseDefine.dtExamineeTest.EmployTestID)
               param.value = employTestID
               params.Add(param)

               param = New DBParameter()
               param.ParameterName = String.Format("@{0}", DataBaseDefine.dtExamineeTest.TestID)
               param.value = testID
               params.Add(param)

               'SQL文実行
               rtnValue = CInt(m_dbBase.GetScalar(stbSQL.ToString(), params))

               Return rtnValue

           Catch ex As Exception
               Throw
           Finally
               params = Nothing
               param = Nothing
               stbSQL = Nothing
           End Try

       End Function

       ''' <summary>
       ''' Returns one row per distinct examinee number within the employ test; grouping by both
       ''' selected columns with no aggregate works as a DISTINCT.
       ''' </summary>
       Public Function SelectInfo(ByVal employTestID As Decimal) As DataTable
           Dim stbSQL As System.Text.StringBuilder
           Dim dtExamineeTest As DataSet = Nothing
           Dim param As DbParameter
           Dim params As DbParameterCollection
           Dim table As DataTable

           Try
               stbSQL = New System.Text.StringBuilder()

               stbSQL.Append(String.Format("SELECT {0}, {1} ", DataBaseDefine.dtExamineeTest.EmployTestID, DataBaseDefine.dtExamineeTest.ExamineeNO))

               stbSQL.Append(String.Format("FROM {0} ", DataBaseDefine.dtExamineeTest.TABLE_NAME))

               stbSQL.Append(String.Format("WHERE {0} = @{0} ", DataBaseDefine.dtExamineeTest.EmployTestID))

               stbSQL.Append(String.Format("GROUP BY {0}, {1} ", DataBaseDefine.dtExamineeTest.EmployTestID, DataBaseDefine.dtExamineeTest.ExamineeNO))

               '検索条件にバインドする値の作成
               param = New DBParameter()
               param.ParameterName = String.Format("@{0}", DataBaseDefine.dtExamineeTest.EmployTestID)
               param.value = employTestID

               params = New DBParameterCollection()
               params.Add(param)

               'DataSet取得
               dtExamineeTest = Me.m_dbBase.GetDataSet(stbSQL.ToString(), params)

               '戻り値
               table = dtExamineeTest.Tables(DataBaseDefine.dtExamineeTest.TABLE_NAME)

               Return table

           Catch ex As Exception
               Throw
           Finally
               params = Nothing
               param = Nothing
               stbSQL = Nothing
           End Try

       End Function

       ''' <summary>
       ''' Joins the test master to add the test name and filters on one test. Because of the inner
       ''' join, only examinee rows whose TestID has a master entry come back.
       ''' </summary>
       Public Function SelectInfo(ByVal employTestID As Decimal, ByVal TestID As Decimal) As DataTable
           Dim stbSQL As System.Text.StringBuilder
           Dim dtExamineeTest As DataSet = Nothing
           Dim param As DbParameter
           Dim params As DbParameterCollection
           Dim table As DataTable

           Try
               stbSQL = New System.Text.StringBuilder()

               stbSQL.Append(String.Format("SELECT {0}.{2}, {0}.{3}, {0}.{4}, {0}.{5}, {0}.{6}, {0}.{7}, {1}.{8} ", DataBaseDefine.dtExamineeTest.TABLE_NAME _
                                                                                                                , DataBaseDefine.mtTest.TABLE_NAME _
                                                                                                                , DataBaseDefine.dtExamineeTest.EmployTestID _
                                                                                                                , DataBaseDefine.dtExamineeTest.TestID _
                                                                                                                , DataBaseDefine.dtExamineeTest.ExamineeNO _
                                                                                                                , DataBaseDefine.dtExamineeTest.Score _
                                                                                                                , DataBaseDefine.dtExamineeTest.Evaluation _
                                                                                                                , DataBaseDefine.dtExamineeTest.PassCheck _
                                                                                                                , DataBaseDefine.mtTest.TestName))

               stbSQL.Append(String.Format("FROM {0} ", DataBaseDefine.dtExamineeTest.TABLE_NAME))
               stbSQL.Append(String.Format("INNER JOIN {0} ", DataBaseDefine.mtTest.TABLE_NAME))
               stbSQL.Append(String.Format("ON {0}.{1} = {2}.{3} ", DataBaseDefine.dtExamineeTest.TABLE_NAME, DataBaseDefine.dtExamineeTest.TestID _
                                                                  , DataBaseDefine.mtTest.TABLE_NAME, DataBaseDefine.mtTest.TestID))

               stbSQL.Append(String.Format("WHERE {0} = @{0} ", DataBaseDefine.dtExamineeTest.EmployTestID))
               ' The placeholder here is "@" plus the master's TestID column name, while the
               ' parameter added below is named after the examinee table's TestID. The two
               ' constants must hold the same column name for the binding to line up.
               stbSQL.Append(String.Format("AND {0}.{1} = @{1} ", DataBaseDefine.mtTest.TABLE_NAME, DataBaseDefine.mtTest.TestID))

               ' GROUP BY lists all seven selected columns, so identical result rows collapse into
               ' one.
               stbSQL.Append(String.Format("GROUP BY {0}.{2}, {0}.{3}, {0}.{4}, {0}.{5}, {0}.{6}, {0}.{7}, {1}.{8} ", DataBaseDefine.dtExamineeTest.TABLE_NAME _
                                                                                                                    , DataBaseDefine.mtTest.TABLE_NAME _
                                                                                                                    , DataBaseDefine.dtExamineeTest.EmployTestID _
                                                                                                                    , DataBaseDefine.dtExamineeTest.TestID _
                                                                                                                    , DataBaseDefine.dtExamineeTest.ExamineeNO _
                                                                                                                    , DataBaseDefine.dtExamineeTest.Score _
                                                                                                                    , DataBaseDefine.dtExamineeTest.Evaluation _
                                                                                                                    , DataBaseDefine.dtExamineeTest.PassCheck _
                                                                                                                    , DataBaseDefine.mtTest.TestName))

               '検索条件にバインドする値の作成
               param = New DBParameter()
               param.ParameterName = String.Format("@{0}", DataBaseDefine.dtExamineeTest.EmployTestID)
               param.value = employTestID

               params = New DBParameterCollection()
               params.Add(param)

               param = New DBParameter()
               param.ParameterName = String.Format("@{0}", DataBaseDefine.dtExamineeTest.TestID)
               param.value = TestID
               params.Add(param)

               'DataSet取得
               dtExamineeTest = Me.m_dbBase.GetDataSet(stbSQL.ToString(), params)

               '戻り値
               table = dtExamineeTest.Tables(DataBaseDefine.dtExamineeTest.TABLE_NAME)

               Return table

           Catch ex As Exception
               Throw
           Finally
               params = Nothing
               param = Nothing
               stbSQL = Nothing
           End Try

       End Function

       ''' <summary>
       ''' 受験者が採用試験で受ける試験の一覧 (試験ID順、試験名つき)
       ''' </summary>
       Public Function SelectList(ByVal employTestID As Decimal, ByVal examineeNo As Decimal) As DataTable
           ' Unlike the other queries, this method has no Try block; the others only rethrow, so
           ' exceptions reach the caller the same way.
           Dim stbSQL As New System.Text.StringBuilder()
           Dim params As New DbParameterCollection()
           Dim param As DbParameter

           ' Selects every examinee-test column plus the master's test name, and orders the rows
           ' by TestID ascending.
           stbSQL.Append(String.Format("SELECT {0}.*, {1}.{2} ", DataBaseDefine.dtExamineeTest.TABLE_NAME, DataBaseDefine.mtTest.TABLE_NAME, DataBaseDefine.mtTest.TestName))
           stbSQL.Append(String.Format("FROM {0} INNER JOIN {1} ", DataBaseDefine.dtExamineeTest.TABLE_NAME, DataBaseDefine.mtTest.TABLE_NAME))
           stbSQL.Append(String.Format("ON {0}.{1} = {2}.{3} ", DataBaseDefine.dtExamineeTest.TABLE_NAME, DataBaseDefine.dtExamineeTest.TestID _
                                                              , DataBaseDefine.mtTest.TABLE_NAME, DataBaseDefine.mtTest.TestID))
           ' Both filter columns are qualified with the examinee table's name, which keeps them
           ' unambiguous in the join.
           stbSQL.Append(String.Format("WHERE {0}.{1} = @{1} ", DataBaseDefine.dtExamineeTest.TABLE_NAME, DataBaseDefine.dtExamineeTest.EmployTestID))
           stbSQL.Append(String.Format("AND {0}.{1} = @{1} ", DataBaseDefine.dtExamineeTest.TABLE_NAME, DataBaseDefine.dtExamineeTest.ExamineeNO))
           stbSQL.Append(String.Format("ORDER BY {0}.{1}", DataBaseDefine.dtExamineeTest.TABLE_NAME, DataBaseDefine.dtExamineeTest.TestID))

           param = New DbParameter()
           param.ParameterName = String.Format("@{0}", DataBaseDefine.dtExamineeTest.EmployTestID)
           param.value = employTestID
           params.Add(param)

           param = New DbParameter()
           param.ParameterName = String.Format("@{0}", DataBaseDefine.dtExamineeTest.ExamineeNO)
           param.value = examineeNo
           params.Add(param)

           ' The result is read from the DataSet under the examinee table's name, even though it
           ' includes a column from the joined table.
           Return Me.m_dbBase.GetDataSet(stbSQL.ToString(), params).Tables(DataBaseDefine.dtExamineeTest.TABLE_NAME)
       End Function

       ''' <summary>
       ''' Finds the earliest employ test dated after the given date in which the examinee also has
       ''' a row. The join supplies the employ test date, rows are sorted ascending by it, and TOP 1
       ''' keeps the first, so the table holds at most one EmployTestID.
       ''' </summary>
       Public Function SelectNextInfo(ByVal employTestID As Decimal, ByVal ExamineeNo As Decimal, ByVal EmployTestDate As String) As DataTable
           Dim stbSQL As System.Text.StringBuilder
           Dim dtExamineeTest As DataSet = Nothing
           Dim param As DbParameter
           Dim params As DbParameterCollection
           Dim table As DataTable

           Try
               stbSQL = New System.Text.StringBuilder()

               stbSQL.Append(String.Format("SELECT TOP 1 {0}.{1} ", DataBaseDefine.dtExamineeTest.TABLE_NAME, DataBaseDefine.dtExamineeTest.EmployTestID))

               stbSQL.Append(String.Format("FROM {0} ", DataBaseDefine.dtExamineeTest.TABLE_NAME))
               stbSQL.Append(String.Format("INNER JOIN {0} ", DataBaseDefine.dtEmployTest.TABLE_NAME))
               stbSQL.Append(String.Format("ON {0}.{2} = {1}.{3} ", DataBaseDefine.dtExamineeTest.TABLE_NAME _
                                                                  , DataBaseDefine.dtEmployTest.TABLE_NAME _
                                                                  , DataBaseDefine.dtExamineeTest.EmployTestID _
                                                                  , DataBaseDefine.dtEmployTest.EmployTestID))

               '検索条件
               stbSQL.Append(String.Format("WHERE ({0}.{1} > @{1}) ", DataBaseDefine.dtEmployTest.TABLE_NAME _
                                                                    , DataBaseDefine.dtEmployTest.EmployTestDate))

               stbSQL.Append(String.Format("AND ({0}.{1} = @{1}) ", DataBaseDefine.dtExamineeTest.TABLE_NAME _
                                                                    , DataBaseDefine.dtExamineeTest.ExamineeNO))

               stbSQL.Append(String.Format("ORDER BY {0}.{1}", DataBaseDefine.dtEmployTest.TABLE_NAME, DataBaseDefine.dtEmployTest.EmployTestDate))

               '検索条件にバインドする値の作成
               param = New DBParameter()
               param.ParameterName = String.Format("@{0}", DataBaseDefine.dtEmployTest.EmployTestDate)
               ' The date is bound as the String given, so the comparison with the date column
               ' follows the database's conversion rules.
               param.value = EmployTestDate

               params = New DBParameterCollection()
               params.Add(param)

               param = New DBParameter()
               param.ParameterName = String.Format("@{0}", DataBaseDefine.dtExamineeTest.ExamineeNO)
               param.value = ExamineeNo
               params.Add(param)

               'DataSet取得
               dtExamineeTest = Me.m_dbBase.GetDataSet(stbSQL.ToString(), params)

               '戻り値
               table = dtExamineeTest.Tables(DataBaseDefine.dtExamineeTest.TABLE_NAME)

               Return table

           Catch ex As Exception
               Throw
           Finally
               params = Nothing
               param = Nothing
               stbSQL = Nothing
           End Try

       End Function

       ''' <summary>
       ''' Deletes every row of the examinee across all employ tests and tests, because only
       ''' ExamineeNO is matched; it returns the result of Execute.
       ''' </summary>
       Public Function DeleteInfo(ByVal examineeNo As Decimal) As Integer
           Dim stbSQL As System.Text.StringBuilder
           Dim param As DbParameter
           Dim params As DbParameterCollection
           Dim rtnValue As Integer = 0

           Try
               stbSQL = New System.Text.StringBuilder()

               '削除テーブル名
               stbSQL.Append(String.Format("DELETE FROM {0} ", DataBaseDefine.dtExamineeTest.TABLE_NAME))

               '検索条件
               stbSQL.Append(String.Format("WHERE {0} = @{0}", DataBaseDefine.dtExamineeTest.ExamineeNO))

               '検索条件にバインドする値の作成
               param = New DBParameter()
               param.ParameterName = String.Format("@{0}", DataBaseDefine.dtExamineeTest.ExamineeNO)
               param.value = examineeNo

               params = New DBParameterCollection()
               params.Add(param)

               'SQL文実行
               rtnValue = Me.m_dbBase.Execute(stbSQL.ToString(), params)

               Return rtnValue

           Catch ex As Exception
               Throw
           Finally
               param = Nothing
               params = Nothing
               stbSQL = Nothing
           End Try

       End Function

#End Region

   End Class
