' Manages company-history records by wrapping each call on a dtExamineeCompanyHistoryDA in a
' connect/disconnect pair on a DataBaseDA. Every public method follows the same path: connect
' through m_dbAccess, delegate to m_dataAccess, rethrow any exception unchanged, and disconnect in
' Finally, so the connection is released on success and on failure. Only Excute opens a
' transaction, applying a batch of added, deleted and modified rows as one unit.
Option Explicit On

Imports System
Imports Smart.Common.DbManipulate
Imports TellaNex
Imports TellaNex.DataAccess
Imports System.Data.SqlClient

Public Class dtExamineeCompanyHistoryB
	''' <summary>
	''' Passed to both the connection helper and the data-access object, so connect, transaction and
	''' query calls all act on the same database context.
	''' </summary>
	Private m_dbBase As DbBase
	Private m_dbAccess As DataBaseDA
	Private m_dataAccess As dtExamineeCompanyHistoryDA

	Public Sub New()
		' m_dbBase is never assigned in this constructor, so both helpers receive Nothing as their
		' DbBase.
		Me.m_dbAccess = New DataBaseDA(Me.m_dbBase)
		Me.m_dataAccess = New dtExamineeCompanyHistoryDA(Me.m_dbBase)
	End Sub

	''' <summary>
	''' Lets several business objects share one DbBase and DataBaseDA, so their calls run over the
	''' same connection state.
	''' </summary>
	Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
		Me.m_dbBase = dbBase
		Me.m_dbAccess = dbAccess
		Me.m_dataAccess = New dtExamineeCompanyHistoryDA(Me.m_dbBase)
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
	''' Returns the sum of rows each data-access call reports, e.g. two added rows and one modified
	''' row, each reporting 1, give 3.
	''' </summary>
	Public Function Excute(ByVal dt As DataTable) As Integer

		Dim hasEffectsRowCount As Integer = 0

		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)
			Me.m_dbAccess.BeginTransaction(Me.m_dbBase)

			For Each row As DataRow In dt.Rows
				' The action comes from the text in a column named "RowState", not from
				' DataRow.RowState. Enum.Parse needs a DataRowState name such as "Added"; any
				' other text throws, which rolls back the whole batch.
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
			' Rolls back before rethrowing so none of the batch's earlier rows are committed;
			' Disconnect in Finally runs afterwards.
			Me.m_dbAccess.RoolbackTransaction(Me.m_dbBase)
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
		End Try

	End Function

	Public Function GetCompanyHistoryList(ByVal ExamineeNo As Decimal) As DataTable
		Dim datas As DataTable = Nothing

		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			Return Me.m_dataAccess.SelectList(ExamineeNo)
		Catch ex As Exception
			Throw
		Finally
			datas = Nothing
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
			If Not datas Is Nothing Then datas.Dispose()
		End Try

	End Function
	Public Function DeleteCompanyHistoryInfo(ByVal ExamineeoNo As Decimal) As Integer
		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			Return Me.m_dataAccess.DeleteInfo(ExamineeoNo)
		Catch ex As Exception
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
		End Try
	End Function
End Class
