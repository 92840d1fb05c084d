' Handles school-history records through a dtExamineeSchoolHistoryDA, opening a connection via a
' DataBaseDA around every call. Each method connects, delegates, lets exceptions propagate after
' cleanup, and disconnects in Finally, so one call equals one connection. Excute is the only path
' with a transaction: it reads each row's "RowState" column to decide between insert, delete and
' update, then commits or rolls back the whole set. GetSchoolHistoryList and
' DeleteSchoolHistoryInfo work by examinee number.
Option Explicit On

Imports System
Imports Smart.Common.DbManipulate
Imports TellaNex
Imports TellaNex.DataAccess
Imports System.Data.SqlClient

Public Class dtExamineeSchoolHistoryB
	Private m_dbBase As DbBase
	Private m_dbAccess As DataBaseDA
	''' <summary>
	''' Constructed with the same m_dbBase that m_dbAccess connects, so its commands run on that
	''' open connection.
	''' </summary>
	Private m_dataAccess As dtExamineeSchoolHistoryDA

	Public Sub New()
		Me.m_dbAccess = New DataBaseDA(Me.m_dbBase)
		Me.m_dataAccess = New dtExamineeSchoolHistoryDA(Me.m_dbBase)
	End Sub

	''' <summary>
	''' Use this constructor to share an existing DbBase and DataBaseDA with other business objects.
	''' </summary>
	Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
		Me.m_dbBase = dbBase
		Me.m_dbAccess = dbAccess
		Me.m_dataAccess = New dtExamineeSchoolHistoryDA(Me.m_dbBase)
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
	''' Row counts from Insert, Delete and Update are summed. One deleted row reporting 1 plus one
	''' added row reporting 1 returns 2.
	''' </summary>
	Public Function Excute(ByVal dt As DataTable) As Integer

		Dim hasEffectsRowCount As Integer = 0

		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)
			Me.m_dbAccess.BeginTransaction(Me.m_dbBase)

			For Each row As DataRow In dt.Rows
				' Parsing is case-sensitive; "added" fails and causes a rollback, while
				' "Unchanged" is parsed but ignored.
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
			' Undoes every row already applied in this batch before the exception continues to the
			' caller.
			Me.m_dbAccess.RoolbackTransaction(Me.m_dbBase)
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
		End Try

	End Function

	Public Function GetSchoolHistoryList(ByVal ExamineeNo As Decimal) As DataTable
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
	''' <summary>
	''' Returns the number of rows DeleteInfo reports for this examinee, 0 when none match.
	''' </summary>
	Public Function DeleteSchoolHistoryInfo(ByVal ExamineeoNo As Decimal) As Integer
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
