' Reads and writes examinee test records through a dtExamineeTestDA, with each public method
' opening its own connection through a DataBaseDA and closing it in Finally. Lookups are by
' employTestID, optionally narrowed by test ID or examinee number. Excute applies a batch of rows
' in one transaction keyed by their "RowState" column. Two Containts overloads reduce row counts
' to booleans. GetNextExamineeTestInfo reduces a query result to a single EmployTestID.
Option Explicit On

Imports System
Imports Smart.Common.DbManipulate
Imports TellaNex
Imports TellaNex.DataAccess
Imports System.Data.SqlClient

Public Class dtExamineeTestB
	Private m_dbBase As DbBase
	Private m_dbAccess As DataBaseDA
	''' <summary>
	''' Shares m_dbBase with m_dbAccess, so it works on whatever connection Connect has opened.
	''' </summary>
	Private m_dataAccess As dtExamineeTestDA

	''' <summary>
	''' Neither helper gets a DbBase here, because m_dbBase is still Nothing when they are built.
	''' </summary>
	Public Sub New()
		Me.m_dbAccess = New DataBaseDA(Me.m_dbBase)
		Me.m_dataAccess = New dtExamineeTestDA(Me.m_dbBase)
	End Sub

	''' <summary>
	''' Supplied DbBase and DataBaseDA are kept by reference, letting this object join a connection
	''' managed elsewhere.
	''' </summary>
	Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
		Me.m_dbBase = dbBase
		Me.m_dbAccess = dbAccess
		Me.m_dataAccess = New dtExamineeTestDA(Me.m_dbBase)
	End Sub

	Public Function [Select]() As DataTable
		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			Return Me.m_dataAccess.Select()
		Catch ex As Exception
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
		End Try
	End Function

	Public Function [Select](ByVal columns() As String) As DataTable
		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			Return Me.m_dataAccess.Select(columns)
		Catch ex As Exception
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
		End Try
	End Function

	Public Function GetTableSchema() As DataTable
		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			Return Me.m_dataAccess.GetTableSchema
		Catch ex As Exception
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
		End Try
	End Function

	Public Function Insert(ByVal row As DataRow) As Integer
		Dim hasEffectsRowCount As Integer = 0

		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			'テーブルデータの登録
			Return Me.m_dataAccess.Insert(row)

		Catch ex As Exception
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
		End Try
	End Function

	Public Function Update(ByVal row As DataRow) As Integer
		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			'テーブルデータの登録
			Return Me.m_dataAccess.Update(row)
		Catch ex As Exception
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
		End Try
	End Function

	Public Function Delete(ByVal row As DataRow) As Integer
		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			'テーブルデータの登録
			Return Me.m_dataAccess.Delete(row)
		Catch ex As Exception
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
		End Try
	End Function

	''' <summary>
	''' One transaction covers the whole table. A row whose "RowState" column reads Unchanged or
	''' Detached is skipped. A failure on any row rolls back all rows applied before it.
	''' </summary>
	Public Function Excute(ByVal dt As DataTable) As Integer

		Dim hasEffectsRowCount As Integer = 0

		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)
			Me.m_dbAccess.BeginTransaction(Me.m_dbBase)

			For Each row As DataRow In dt.Rows
				' The column holds the state's name as text, e.g. "Modified", which routes the row
				' to Update; text that is not a DataRowState name makes Enum.Parse throw.
				Dim rowState As String = row("RowState").ToString()

				Select Case CType([Enum].Parse(GetType(DataRowState), rowState), DataRowState)
					Case DataRowState.Added
						hasEffectsRowCount += Me.m_dataAccess.Insert(row)

					Case DataRowState.Deleted
						hasEffectsRowCount += Me.m_dataAccess.Delete(row)

					Case DataRowState.Modified
						hasEffectsRowCount += Me.m_dataAccess.Update(row)

				End Select
			Next

			Me.m_dbAccess.CommitTransaction(Me.m_dbBase)

			Return hasEffectsRowCount

		Catch ex As Exception
			' Rollback runs before Throw so the caller sees the original exception and nothing
			' from the batch is committed.
			Me.m_dbAccess.RoolbackTransaction(Me.m_dbBase)
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
		End Try

	End Function

	''' <summary>
	''' True when SelectRows finds at least one row for this employTestID; a count of 0 returns
	''' False.
	''' </summary>
	Public Function Containts(ByVal employTestID As Decimal) As Boolean

		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			Return 0 < Me.m_dataAccess.SelectRows(employTestID)
		Catch ex As Exception
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
		End Try

	End Function

	''' <summary>
	''' Narrower check than the single-argument overload: both employTestID and testID must match
	''' for a nonzero count.
	''' </summary>
	Public Function Containts(ByVal employTestID As Decimal, ByVal testID As Decimal) As Boolean

		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			Return 0 < Me.m_dataAccess.SelectRows(employTestID, testID)
		Catch ex As Exception
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
		End Try

	End Function

	''' <summary>
	''' Looks up by employTestID only, through the one-argument SelectInfo.
	''' </summary>
	Public Function GetExamineeTestInfo(ByVal employTestID As Decimal) As DataTable
		Dim datas As DataTable = Nothing

		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			datas = Me.m_dataAccess.SelectInfo(employTestID)

			Return datas
		Catch ex As Exception
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)

			If Not datas Is Nothing Then
				datas.Dispose()
				datas = Nothing
			End If
		End Try

	End Function
	''' <summary>
	''' Two-key lookup through SelectInfo with both employTestID and TestID.
	''' </summary>
	Public Function GetExamineeInfo(ByVal employTestID As Decimal, ByVal TestID As Decimal) As DataTable
		Dim datas As DataTable = Nothing

		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			datas = Me.m_dataAccess.SelectInfo(employTestID, TestID)

			Return datas
		Catch ex As Exception
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)

			If Not datas Is Nothing Then
				datas.Dispose()
				datas = Nothing
			End If
		End Try

	End Function

	''' <summary>
	''' Uses SelectList, not SelectInfo, filtering by employTestID and examinee number.
	''' </summary>
	Public Function GetExamineeTestInfo(ByVal employTestID As Decimal, ByVal examineeNo As Decimal) As DataTable
		Dim datas As DataTable = Nothing

		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			datas = Me.m_dataAccess.SelectList(employTestID, examineeNo)

			Return datas
		Catch ex As Exception
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)

			If Not datas Is Nothing Then
				datas.Dispose()
				datas = Nothing
			End If
		End Try

	End Function

	''' <summary>
	''' Returns a single ID rather than a table. EmployTestDate is passed through as a string, so
	''' its format is whatever SelectNextInfo expects.
	''' </summary>
	Public Function GetNextExamineeTestInfo(ByVal employTestID As Decimal, ByVal ExamineeNo As Decimal, ByVal EmployTestDate As String) As Decimal
		Dim datas As DataTable = Nothing

		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			datas = Me.m_dataAccess.SelectNextInfo(employTestID, ExamineeNo, EmployTestDate)

			' An empty result returns 0, which callers can read as "no matching test". Otherwise
			' the first row wins, e.g. rows with EmployTestID 12 then 15 return 12.
			If datas Is Nothing Or datas.Rows.Count = 0 Then
				Return 0
			Else
				Return CType(datas.Rows(0)("EmployTestID"), Decimal)
			End If
		Catch ex As Exception
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)

			If Not datas Is Nothing Then
				datas.Dispose()
				datas = Nothing
			End If
		End Try

	End Function
	''' <summary>
	''' Deletes by examinee number and returns the count that DeleteInfo reports.
	''' </summary>
	Public Function DeleteExamineeTestInfo(ByVal examineeNo As Decimal) As Integer
		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			Return Me.m_dataAccess.DeleteInfo(examineeNo)
		Catch ex As Exception
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
		End Try
	End Function
End Class
