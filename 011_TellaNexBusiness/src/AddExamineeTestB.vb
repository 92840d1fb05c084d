' Three business-logic classes pass work for their tables to matching data-access objects, opening
' a connection before each call and closing it afterwards. Each public method calls
' m_dbAccess.Connect with the shared m_dbBase, delegates to m_dataAccess, and calls Disconnect in
' a Finally block, so the close runs whether the call returns or throws. Each Excute method writes
' a batch of rows inside a transaction, choosing insert, update or delete from each row's
' "RowState" column. dtEmployTestB builds dtEnforcementTestB from its own m_dbBase and m_dbAccess.
' Its combined read, save and delete methods therefore drive both tables through the same
' connection objects, and the save and delete methods wrap the work in an outer transaction.
Imports Smart.Common.DbManipulate
Imports TellaNex.DataAccess
Imports System.Data
Imports System.Data.SqlClient
Imports Smart.Common.Define
Imports Smart.Common.Utility

''' <summary>
''' データロジッククラス
''' </summary>
''' <remarks></remarks>
Public Class dtEmployTestB
	''' <summary>
	''' Connection state object handed to every Connect, Disconnect and transaction call on
	''' m_dbAccess, and to the data-access object built in the constructor.
	''' </summary>
	Private m_dbBase As DbBase
	''' <summary>
	''' Opens and closes the connection and begins, commits and rolls back transactions for
	''' m_dbBase; a dtEnforcementTestB built by this class receives this same instance.
	''' </summary>
	Private m_dbAccess As DataBaseDA
	''' <summary>
	''' Runs the queries for this class's table; every public method delegates its database work
	''' here.
	''' </summary>
	Private m_dataAccess As dtEmployTestDA

	''' <summary>
	''' m_dbBase has not been assigned when this runs, so both objects are constructed with Nothing
	''' and the field stays Nothing for the lifetime of the instance.
	''' </summary>
	Public Sub New()
		m_dbAccess = New DataBaseDA(m_dbBase)
		m_dataAccess = New dtEmployTestDA(m_dbBase)
	End Sub
	''' <summary>
	''' Reuses the caller's DbBase and DataBaseDA, so this instance opens, closes and transacts on
	''' the same objects as the code that created it.
	''' </summary>
	Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
		m_dbBase = dbBase
		m_dbAccess = dbAccess
		m_dataAccess = New dtEmployTestDA(m_dbBase)
	End Sub

	''' <summary>
	''' 全てのレコードを取得する
	''' </summary>
	''' <returns>DataTable</returns>
	''' <remarks></remarks>
	Public Function [Select]() As DataTable
		' Connect must come before the delegated query. The Return value is computed first, then
		' Finally disconnects, so the caller gets the table only after the connection is closed.
		Try
			m_dbAccess.Connect(m_dbBase)

			Return m_dataAccess.Select()
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' 指定した列名のレコードを取得する
	''' </summary>
	''' <param name="columns">列名の配列</param>
	''' <returns>DataTable</returns>
	''' <remarks></remarks>
	Public Function [Select](ByVal columns As String()) As DataTable
		' The column names go to the data-access Select unchanged; this method adds only the
		' connect and disconnect around the call.
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.Select(columns)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' スキーマーを取得する
	''' </summary>
	''' <returns>DataTable</returns>
	''' <remarks></remarks>
	Public Function GetTableSchema() As DataTable
		' Same connect, delegate and disconnect pattern, returning the table schema as a
		' DataTable.
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.GetTableSchema()
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' データベースへインサートする
	''' </summary>
	''' <param name="row">追加する行</param>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Function Insert(ByVal row As DataRow) As Integer
		Dim result As Integer = 0

		' Returns the count reported by the data-access Insert. The result variable above is not
		' involved in the returned value.
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.Insert(row)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' データベースへアップデートする
	''' </summary>
	''' <param name="row">更新する行</param>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Function Update(ByVal row As DataRow) As Integer
		' Returns the update count from the data-access layer; an exception is rethrown unchanged
		' after Finally disconnects.
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.Update(row)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' データベースから削除する
	''' </summary>
	''' <param name="row">削除する行</param>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Function Delete(ByVal row As DataRow) As Integer
		' Deletes through the data-access layer using the values in row; no transaction is opened
		' here, unlike Excute.
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.Delete(row)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' データベースに実行する
	''' </summary>
	''' <param name="dt">引数データ</param>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Function Excute(ByVal dt As DataTable) As Integer
		Dim effectedRows As Integer = 0

		' Every statement for the table runs between BeginTransaction and CommitTransaction, so a
		' failure on any row rolls back the rows already written in this call.
		Try
			m_dbAccess.Connect(m_dbBase)
			m_dbAccess.BeginTransaction(m_dbBase)

			For Each row As DataRow In dt.Rows
				' The action comes from a column named "RowState", not from the DataRow.RowState
				' property. Reading a column of a row whose own state is Deleted throws, so
				' deletions must be marked through this column on a row that is not itself
				' deleted.
				Dim rstatus As String = row("RowState").ToString()
				' Enum.Parse accepts a DataRowState name or its number, so "Added" and "4" both
				' select Insert. "Unchanged" (2) or "Detached" (1) match no Case and the row is
				' skipped, and an unknown text throws ArgumentException, which leads to the
				' rollback. For example, rows marked Added, Modified and Unchanged, with each call
				' returning 1, give 2.
				Select Case CType([Enum].Parse(GetType(DataRowState), rstatus), DataRowState)
					Case DataRowState.Added
						effectedRows += m_dataAccess.Insert(row)
					Case DataRowState.Deleted
						effectedRows += m_dataAccess.Delete(row)
					Case DataRowState.Modified
						effectedRows += m_dataAccess.Update(row)
				End Select
			Next

			' The commit runs only after every row succeeds; the summed count is returned
			' afterwards.
			m_dbAccess.CommitTransaction(m_dbBase)

			Return effectedRows
		Catch e As Exception
			' Any failure during connect, row parsing or a row write rolls back the transaction
			' and is rethrown to the caller unchanged.
			m_dbAccess.RoolbackTransaction(m_dbBase)
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try

	End Function
	''' <summary>
	''' 指定された項目は存在するかどうか
	''' </summary>
	''' <param name="employTestName">検査名</param>
	''' <returns>Boolean</returns>
	''' <remarks></remarks>
	Public Function Containts(ByVal employTestName As String) As Boolean
		Try
			m_dbAccess.Connect(m_dbBase)
			' True only when the row count for the name is above zero; a count of 0 gives False.
			Return 0 < m_dataAccess.SelectRows(employTestName)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' 検査IDの最大値を取得する
	''' </summary>
	''' <returns>Decimal</returns>
	''' <remarks></remarks>
	Public Function GetMaxEmployTestID() As Decimal
		Try
			m_dbAccess.Connect(m_dbBase)
			' Returns whatever maximum ID the data-access query yields, as a Decimal.
			Return m_dataAccess.SelectMaxID()
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try

	End Function


	''' <summary>
	''' 特定の検査の情報を取得する
	''' </summary>
	''' <param name="employTestID">検査ID</param>
	''' <returns>DataTable</returns>
	''' <remarks></remarks>
	Public Function GetEmployTestInfo(ByVal employTestID As Decimal) As DataTable
		Try
			m_dbAccess.Connect(m_dbBase)
			' Returns the detail rows for one ID as a DataTable; the companion enforcement rows
			' are not included here, unlike GetEmployTestData.
			Return m_dataAccess.SelectInfo(employTestID)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' 特定の検査のデータを取得する
	''' </summary>
	''' <param name="employTestID">検査ID</param>
	''' <returns>DataSet</returns>
	''' <remarks></remarks>
	Public Overloads Function GetEmployTestData(ByVal employTestID As Decimal) As DataSet
		Dim employTest As DataTable = Nothing
		Dim enforcementTest As DataTable = Nothing
		Dim enforcementTestB As dtEnforcementTestB

		Try
			m_dbAccess.Connect(m_dbBase)
			' Builds the enforcement object from this instance's m_dbBase and m_dbAccess, so its
			' GetEnforcementTestList runs on the same connection objects opened by the Connect
			' above.
			enforcementTestB = New dtEnforcementTestB(m_dbBase, m_dbAccess)
			' Using disposes resultSet as the Return leaves the block; the caller receives that
			' same reference.
			Using resultSet As DataSet = New DataSet()
				employTest = m_dataAccess.SelectInfo(employTestID)
				enforcementTest = enforcementTestB.GetEnforcementTestList(employTestID)
				' The test-info table is merged first, then the enforcement list for the same ID,
				' so both end up as tables of one DataSet.
				resultSet.Merge(employTest)
				resultSet.Merge(enforcementTest)
				Return resultSet
			End Using
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
			' The Finally disposes the two source tables after they have been merged into
			' resultSet, and also runs when either query threw before assigning them.
			If Not enforcementTest Is Nothing Then
				enforcementTest.Dispose()
				enforcementTest = Nothing
			End If
			If Not employTest Is Nothing Then
				employTest.Dispose()
				employTest = Nothing
			End If
			enforcementTestB = Nothing
		End Try

	End Function

	''' <summary>
	''' 検査一覧を取得する
	''' </summary>
	''' <param name="nowDate">作成日時</param>
	''' <returns>検査一覧(DataTable)</returns>
	''' <remarks></remarks>
	Public Function GetEmployTestList(ByVal nowDate As String) As DataTable
		' Passes the date string to SelectList unchanged; no parsing or validation happens in this
		' class.
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.SelectList(nowDate)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' 検査候補一覧を取得する
	''' </summary>
	''' <param name="nowDate">作成日時</param>
	''' <param name="detail">詳細区分</param>
	''' <returns>検査一覧(DataTable)</returns>
	''' <remarks></remarks>
	Public Function GetEmployTestCandidate(ByVal nowDate As String, ByVal detail As Boolean) As DataTable
		Try
			m_dbAccess.Connect(m_dbBase)
			' The detail flag goes straight to the data-access SelectCandidate; this method only
			' wraps the connection around it.
			Return m_dataAccess.SelectCandidate(nowDate, detail)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' 最新の検査データを取得する
	''' </summary>
	''' <returns>DataSet</returns>
	''' <remarks></remarks>
	Public Function GetLastEmployTestData() As DataSet
		Dim employTest As DataTable = Nothing
		Dim enforcementTest As DataTable = Nothing
		Dim employTestID As Decimal = 0D
		Dim enforcementTestB As dtEnforcementTestB

		Try
			m_dbAccess.Connect(m_dbBase)
			enforcementTestB = New dtEnforcementTestB(m_dbBase, m_dbAccess)
			Using resultSet As DataSet = New DataSet()
				employTest = m_dataAccess.SelectLastInfo()
				' When no latest row exists, employTestID stays 0. The enforcement list is then
				' fetched for ID 0, the same ID GetEmptyEmployTestData uses, and the returned
				' DataSet holds the empty info table.
				If (0 < employTest.Rows.Count) Then
					' CDec needs a non-null EmployTestID value in the first row; a DBNull there
					' throws InvalidCastException.
					employTestID = CDec(employTest.Rows(0)("EmployTestID"))
				End If
				enforcementTest = enforcementTestB.GetEnforcementTestList(employTestID)
				resultSet.Merge(employTest)
				resultSet.Merge(enforcementTest)
				Return resultSet
			End Using
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
			If Not enforcementTest Is Nothing Then
				enforcementTest.Dispose()
				enforcementTest = Nothing
			End If
			If Not employTest Is Nothing Then
				employTest.Dispose()
				employTest = Nothing
			End If
			enforcementTestB = Nothing
		End Try
	End Function
	''' <summary>
	''' 前の検査データを取得する
	''' </summary>
	''' <returns>DataSet</returns>
	''' <remarks></remarks>
	Public Function GetPreviousEmployTestData(ByVal employTestID As Decimal) As DataSet
		Dim employTest As DataTable = Nothing
		Dim enforcementTest As DataTable = Nothing
		Dim enforcementTestB As dtEnforcementTestB
		Dim nextEmployTestID As Decimal = 0D

		Try
			m_dbAccess.Connect(m_dbBase)
			enforcementTestB = New dtEnforcementTestB(m_dbBase, m_dbAccess)
			Using resultSet As DataSet = New DataSet()
				' Looks up the record before employTestID and takes the enforcement list for the
				' ID found in that row, not for the ID passed in.
				employTest = m_dataAccess.SelectPreviousInfo(employTestID)
				If (0 < employTest.Rows.Count) Then
					nextEmployTestID = CDec(employTest.Rows(0)("EmployTestID"))
				End If
				' If no earlier record exists, nextEmployTestID is still 0, so the enforcement
				' list for 0 is returned with an empty info table.
				enforcementTest = enforcementTestB.GetEnforcementTestList(nextEmployTestID)
				resultSet.Merge(employTest)
				resultSet.Merge(enforcementTest)
				Return resultSet
			End Using
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
			If Not enforcementTest Is Nothing Then
				enforcementTest.Dispose()
				enforcementTest = Nothing
			End If
			If Not employTest Is Nothing Then
				employTest.Dispose()
				employTest = Nothing
			End If
			enforcementTestB = Nothing
		End Try
	End Function

	''' <summary>
	''' 次の記録を取得する
	''' </summary>
	''' <returns>DataSet</returns>
	''' <remarks></remarks>
	Public Function GetNextEmployTestData(ByVal employTestID As Decimal) As DataSet
		Dim employTest As DataTable = Nothing
		Dim enforcementTest As DataTable = Nothing
		Dim enforcementTestB As dtEnforcementTestB
		Dim nextEmployTestID As Decimal = 0D

		Try
			m_dbAccess.Connect(m_dbBase)
			enforcementTestB = New dtEnforcementTestB(m_dbBase, m_dbAccess)
			Using resultSet As DataSet = New DataSet()
				' Mirrors GetPreviousEmployTestData but uses SelectNextInfo. The enforcement list
				' follows the ID of the row found, or 0 when there is no next record.
				employTest = m_dataAccess.SelectNextInfo(employTestID)
				If (0 < employTest.Rows.Count) Then
					nextEmployTestID = CDec(employTest.Rows(0)("EmployTestID"))
				End If
				enforcementTest = enforcementTestB.GetEnforcementTestList(nextEmployTestID)
				resultSet.Merge(employTest)
				resultSet.Merge(enforcementTest)
				Return resultSet
			End Using
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
			If Not enforcementTest Is Nothing Then
				enforcementTest.Dispose()
				enforcementTest = Nothing
			End If
			If Not employTest Is Nothing Then
				employTest.Dispose()
				employTest = Nothing
			End If
			enforcementTestB = Nothing
		End Try
	End Function

	''' <summary>
	''' 空の検査データを取得する
	''' </summary>
	''' <returns>DataSet</returns>
	''' <remarks></remarks>
	Public Function GetEmptyEmployTestData() As DataSet
		Dim employTest As DataTable = Nothing
		Dim enforcementTest As DataTable = Nothing
		Dim enforcementTestB As dtEnforcementTestB

		Try
			m_dbAccess.Connect(m_dbBase)
			enforcementTestB = New dtEnforcementTestB(m_dbBase, m_dbAccess)
			Using resultSet As DataSet = New DataSet()
				' ID 0 is passed to both queries. The result carries the two table layouts with
				' whatever rows the data-access layer returns for 0.
				employTest = m_dataAccess.SelectInfo(0)
				enforcementTest = enforcementTestB.GetEnforcementTestList(0)
				resultSet.Merge(employTest)
				resultSet.Merge(enforcementTest)
				Return resultSet
			End Using
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
			If Not enforcementTest Is Nothing Then
				enforcementTest.Dispose()
				enforcementTest = Nothing
			End If
			If Not employTest Is Nothing Then
				employTest.Dispose()
				employTest = Nothing
			End If
			enforcementTestB = Nothing
		End Try
	End Function

	''' <summary>
	''' 検査データを登録する
	''' </summary>
	''' <param name="ds">登録するデータセット</param>
	''' <remarks></remarks>
	Public Sub ExcuteEmployTestData(ByVal ds As DataSet)
		Dim enforcementTestB As dtEnforcementTestB
		Dim dt As DataTable

		Try
			m_dbAccess.Connect(m_dbBase)
			' The outer transaction is begun before the per-table Excute calls. Each of those
			' calls also runs its own Connect, BeginTransaction, CommitTransaction and Disconnect
			' on the same m_dbAccess and m_dbBase.
			m_dbAccess.BeginTransaction(m_dbBase)
			Try
				enforcementTestB = New dtEnforcementTestB(m_dbBase, m_dbAccess)
				' Tables are handled in the order they appear in ds.Tables, so whether test info
				' or enforcement rows are written first depends on the order the DataSet was
				' built.
				For Each dt In ds.Tables
					' Only tables named exactly "dtEmployTest" and "dtEnforcementTest" are
					' written; any other table in the DataSet is ignored.
					Select Case dt.TableName
						Case "dtEmployTest"
							'検査情報
							Me.Excute(dt)
						Case "dtEnforcementTest"
							'実施検査情報
							enforcementTestB.Excute(dt)
					End Select
				Next
				m_dbAccess.CommitTransaction(m_dbBase)
			Catch ex As Exception
				' The inner Catch rolls back the outer transaction and rethrows. The outer Catch
				' only rethrows, and Finally disconnects in every case.
				m_dbAccess.RoolbackTransaction(m_dbBase)
				Throw
			End Try
		Catch ex As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
			enforcementTestB = Nothing
		End Try
	End Sub

	''' <summary>
	''' 検査情報を削除する
	''' </summary>
	''' <param name="employTestID">検査ID</param>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Function DeleteEmployTestInfo(ByVal employTestID As Decimal) As Integer
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.DeleteInfo(employTestID)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' 検査データを削除する
	''' </summary>
	''' <param name="employTestID">検査ID</param>
	''' <remarks></remarks>
	Public Sub DeleteEmployTestData(ByVal employTestID As Decimal)
		Dim effectedRows As Integer
		Dim enforcementTestB As dtEnforcementTestB

		Try
			m_dbAccess.Connect(m_dbBase)
			' Both deletes run after this BeginTransaction; an exception from either one reaches
			' the rollback below.
			m_dbAccess.BeginTransaction(m_dbBase)
			Try
				' Enforcement rows for the ID are deleted before the test info itself.
				' DeleteEmployTestInfo then opens and closes the connection again through the same
				' shared objects.
				enforcementTestB = New dtEnforcementTestB(m_dbBase, m_dbAccess)
				'実施検査情報
				effectedRows = enforcementTestB.DeleteEnforcementTestInfo(employTestID)
				'検査情報
				effectedRows = Me.DeleteEmployTestInfo(employTestID)
				' The commit runs only after both deletes finish without an exception.
				m_dbAccess.CommitTransaction(m_dbBase)
			Catch ex As Exception
				m_dbAccess.RoolbackTransaction(m_dbBase)
				Throw
			End Try
		Catch ex As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
			enforcementTestB = Nothing
		End Try
	End Sub

End Class

''' <summary>
''' データロジッククラス
''' </summary>
''' <remarks></remarks>
Public Class dtEnforcementTestB
	''' <summary>
	''' Same roles as in dtEmployTestB: connection state, connection manager, and a data-access
	''' object for the enforcement table.
	''' </summary>
	Private m_dbBase As DbBase
	Private m_dbAccess As DataBaseDA
	Private m_dataAccess As dtEnforcementTestDA

	''' <summary>
	''' m_dbBase is still Nothing here, so both objects are created with Nothing.
	''' </summary>
	Public Sub New()
		m_dbAccess = New DataBaseDA(m_dbBase)
		m_dataAccess = New dtEnforcementTestDA(m_dbBase)
	End Sub
	''' <summary>
	''' This is the constructor dtEmployTestB uses, so the methods below then share that class's
	''' connection objects.
	''' </summary>
	Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
		m_dbBase = dbBase
		m_dbAccess = dbAccess
		m_dataAccess = New dtEnforcementTestDA(m_dbBase)
	End Sub

	''' <summary>
	''' 全てのレコードを取得する
	''' </summary>
	''' <returns>DataTable</returns>
	''' <remarks></remarks>
	Public Function [Select]() As DataTable
		' Each method in this class follows the same order: Connect, delegate to m_dataAccess,
		' then Disconnect in Finally.
		Try
			m_dbAccess.Connect(m_dbBase)

			Return m_dataAccess.Select()
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' 指定した列名のレコードを取得する
	''' </summary>
	''' <param name="columns">列名の配列</param>
	''' <returns>DataTable</returns>
	''' <remarks></remarks>
	Public Function [Select](ByVal columns As String()) As DataTable
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.Select(columns)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' スキーマーを取得する
	''' </summary>
	''' <returns>DataTable</returns>
	''' <remarks></remarks>
	Public Function GetTableSchema() As DataTable
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.GetTableSchema()
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' データベースへインサートする
	''' </summary>
	''' <param name="row">追加する行</param>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Function Insert(ByVal row As DataRow) As Integer
		Dim result As Integer = 0

		Try
			m_dbAccess.Connect(m_dbBase)
			' Returns the data-access insert count directly; no transaction is opened for a single
			' row.
			Return m_dataAccess.Insert(row)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' データベースへアップデートする
	''' </summary>
	''' <param name="row">更新する行</param>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Function Update(ByVal row As DataRow) As Integer
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.Update(row)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' データベースから削除する
	''' </summary>
	''' <param name="row">削除する行</param>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Function Delete(ByVal row As DataRow) As Integer
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.Delete(row)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' データベースに実行する
	''' </summary>
	''' <param name="dt">引数データ</param>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Function Excute(ByVal dt As DataTable) As Integer
		Dim effectedRows As Integer = 0

		Try
			m_dbAccess.Connect(m_dbBase)
			' Transaction scope covers the whole table. When called from ExcuteEmployTestData,
			' this begin and commit run inside that method's outer transaction on the same
			' m_dbAccess.
			m_dbAccess.BeginTransaction(m_dbBase)

			For Each row As DataRow In dt.Rows
				' The action is read from the "RowState" column text, as in dtEmployTestB.Excute;
				' rows whose own state is Deleted cannot be read this way.
				Dim rstatus As String = row("RowState").ToString()
				' Names or numbers of DataRowState are accepted. Unchanged and Detached rows are
				' skipped, and unparsable text throws and is rolled back.
				Select Case CType([Enum].Parse(GetType(DataRowState), rstatus), DataRowState)
					Case DataRowState.Added
						effectedRows += m_dataAccess.Insert(row)
					Case DataRowState.Deleted
						effectedRows += m_dataAccess.Delete(row)
					Case DataRowState.Modified
						effectedRows += m_dataAccess.Update(row)
				End Select
			Next

			m_dbAccess.CommitTransaction(m_dbBase)

			Return effectedRows
		Catch e As Exception
			' Rolls back whatever rows of this table were written, then rethrows to the caller,
			' which in ExcuteEmployTestData triggers its own rollback.
			m_dbAccess.RoolbackTransaction(m_dbBase)
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try

	End Function
	''' <summary>
	''' 指定された項目は存在するかどうか
	''' </summary>
	''' <param name="employTestID">検査ID</param>
	''' <param name="testID">科目ID</param>
	''' <returns>Boolean</returns>
	''' <remarks></remarks>
	Public Function Containts(ByVal employTestID As Decimal, ByVal testID As Decimal) As Boolean
		Try
			m_dbAccess.Connect(m_dbBase)
			' True when at least one row matches both the test ID and the subject ID; a count of 0
			' gives False.
			Return 0 < m_dataAccess.SelectRows(employTestID, testID)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' 検査項目一覧を取得する
	''' </summary>
	''' <param name="employTestID">検査ID</param>
	''' <returns>DataTable</returns>
	''' <remarks></remarks>
	Public Function GetEnforcementTestList(ByVal employTestID As Decimal) As DataTable
		Dim dt As DataTable = Nothing
		Try
			m_dbAccess.Connect(m_dbBase)
			' The list for the given ID is returned to the caller. dtEmployTestB merges this table
			' into its DataSet and disposes it afterwards.
			Return m_dataAccess.SelectList(employTestID)
		Catch e As Exception
			Throw
		Finally
			dt = Nothing
			m_dbAccess.Disconnect(m_dbBase)
			If Not dt Is Nothing Then
				dt.Dispose()
				dt = Nothing
			End If
		End Try
	End Function

	''' <summary>
	''' 検査候補を取得する
	''' </summary>
	''' <param name="employTestID">検査ID</param>
	''' <returns>DataTable</returns>
	''' <remarks></remarks>
	Public Function GetEnforcementTestCandidate(ByVal employTestID As Decimal) As DataTable
		Dim dt As DataTable = Nothing
		Try
			m_dbAccess.Connect(m_dbBase)
			' Candidate rows for the given ID come straight from the data-access SelectCandidate.
			Return m_dataAccess.SelectCandidate(employTestID)
		Catch e As Exception
			Throw
		Finally
			dt = Nothing
			m_dbAccess.Disconnect(m_dbBase)
			If Not dt Is Nothing Then
				dt.Dispose()
				dt = Nothing
			End If
		End Try
	End Function

	''' <summary>
	''' 実施検査情報を削除する
	''' </summary>
	''' <param name="employTestID">検査ID</param>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Function DeleteEnforcementTestInfo(ByVal employTestID As Decimal) As Integer
		Try
			m_dbAccess.Connect(m_dbBase)
			' Deletes all enforcement rows tied to the ID and returns the reported count;
			' DeleteEmployTestData calls this before removing the test info.
			Return m_dataAccess.DeleteInfo(employTestID)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function


End Class

''' <summary>
''' データロジッククラス
''' </summary>
''' <remarks></remarks>
Public Class dtExamineeAddressB
	''' <summary>
	''' Connection state, connection manager and address data-access object, used exactly as in the
	''' two classes above.
	''' </summary>
	Private m_dbBase As DbBase
	Private m_dbAccess As DataBaseDA
	Private m_dataAccess As dtExamineeAddressDA

	''' <summary>
	''' With this constructor m_dbBase is never assigned, so Nothing is passed to both constructors.
	''' </summary>
	Public Sub New()
		m_dbAccess = New DataBaseDA(m_dbBase)
		m_dataAccess = New dtExamineeAddressDA(m_dbBase)
	End Sub
	''' <summary>
	''' Shares the caller's DbBase and DataBaseDA so address work can run on an existing connection.
	''' </summary>
	Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
		m_dbBase = dbBase
		m_dbAccess = dbAccess
		m_dataAccess = New dtExamineeAddressDA(m_dbBase)
	End Sub

	''' <summary>
	''' 全てのレコードを取得する
	''' </summary>
	''' <returns>DataTable</returns>
	''' <remarks></remarks>
	Public Function [Select]() As DataTable
		' Each address method connects, delegates to the address data-access object, and
		' disconnects in Finally.
		Try
			m_dbAccess.Connect(m_dbBase)

			Return m_dataAccess.Select()
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' 指定した列名のレコードを取得する
	''' </summary>
	''' <param name="columns">列名の配列</param>
	''' <returns>DataTable</returns>
	''' <remarks></remarks>
	Public Function [Select](ByVal columns As String()) As DataTable
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.Select(columns)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' スキーマーを取得する
	''' </summary>
	''' <returns>DataTable</returns>
	''' <remarks></remarks>
	Public Function GetTableSchema() As DataTable
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.GetTableSchema()
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' データベースへインサートする
	''' </summary>
	''' <param name="row">追加する行</param>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Function Insert(ByVal row As DataRow) As Integer
		Dim result As Integer = 0

		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.Insert(row)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' データベースへアップデートする
	''' </summary>
	''' <param name="row">更新する行</param>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Function Update(ByVal row As DataRow) As Integer
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.Update(row)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' データベースから削除する
	''' </summary>
	''' <param name="row">削除する行</param>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Function Delete(ByVal row As DataRow) As Integer
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.Delete(row)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	''' <summary>
	''' データベースに実行する
	''' </summary>
	''' <param name="dt">引数データ</param>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Function Excute(ByVal dt As DataTable) As Integer
		Dim effectedRows As Integer = 0

		Try
			m_dbAccess.Connect(m_dbBase)
			' All address rows in the table are written in one transaction; a failure on any row
			' rolls back the rest.
			m_dbAccess.BeginTransaction(m_dbBase)

			For Each row As DataRow In dt.Rows
				Dim rstatus As String = row("RowState").ToString()
				' Same "RowState" column dispatch as the other Excute methods: Added inserts,
				' Deleted deletes, Modified updates, and any other parsed state is skipped.
				Select Case CType([Enum].Parse(GetType(DataRowState), rstatus), DataRowState)
					Case DataRowState.Added
						effectedRows += m_dataAccess.Insert(row)
					Case DataRowState.Deleted
						effectedRows += m_dataAccess.Delete(row)
					Case DataRowState.Modified
						effectedRows += m_dataAccess.Update(row)
				End Select
			Next

			m_dbAccess.CommitTransaction(m_dbBase)

			Return effectedRows
		Catch e As Exception
			m_dbAccess.RoolbackTransaction(m_dbBase)
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try

	End Function

	''' <summary>
	''' 住所一覧を取得する
	''' </summary>
	''' <param name="ExamineeNo">受験者番号</param>
	''' <returns>DataTable</returns>
	''' <remarks></remarks>
	Public Function GetAddressList(ByVal ExamineeNo As Decimal) As DataTable
		Dim dt As DataTable = Nothing
		Try
			m_dbAccess.Connect(m_dbBase)
			' Returns the address rows for one examinee number as a DataTable.
			Return m_dataAccess.SelectList(ExamineeNo)
		Catch e As Exception
			Throw
		Finally
			dt = Nothing
			m_dbAccess.Disconnect(m_dbBase)
			If Not dt Is Nothing Then
				dt.Dispose()
			End If
		End Try
	End Function


	''' <summary>
	''' 住所情報を削除する
	''' </summary>
	''' <param name="ExamineeoNo">受験者番号</param>
	''' <returns>Integer</returns>
	''' <remarks></remarks>
	Public Function DeleteAddressInfo(ByVal ExamineeoNo As Decimal) As Integer
		Try
			m_dbAccess.Connect(m_dbBase)
			' Deletes the address rows for the examinee number and returns the count reported by
			' the data-access layer.
			Return m_dataAccess.DeleteInfo(ExamineeoNo)
		Catch e As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

End Class
