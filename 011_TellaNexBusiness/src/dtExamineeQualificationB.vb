' Manages qualification records held per examinee, wrapping each dtExamineeQualificationDA call in
' its own connection opened and closed through a DataBaseDA. The public methods connect first,
' delegate to m_dataAccess, rethrow failures with Throw so the original stack trace is kept, and
' always disconnect in Finally. Single-row Insert, Update and Delete run without a transaction.
' Excute groups a batch into one transaction that commits only after every row succeeds. Containts
' turns a row count into a yes/no existence check.
Option Explicit On

Imports System
Imports Smart.Common.DbManipulate
Imports TellaNex
Imports TellaNex.DataAccess
Imports System.Data.SqlClient

Public Class dtExamineeQualificationB
	Private m_dbBase As DbBase
	Private m_dbAccess As DataBaseDA
	''' <summary>
	''' Built from the same m_dbBase as m_dbAccess, so its queries use the connection that
	''' m_dbAccess opens.
	''' </summary>
	Private m_dataAccess As dtExamineeQualificationDA

	Public Sub New()
		Me.m_dbAccess = New DataBaseDA(Me.m_dbBase)
		Me.m_dataAccess = New dtExamineeQualificationDA(Me.m_dbBase)
	End Sub

	''' <summary>
	''' The DbBase and DataBaseDA supplied by the caller are kept, not copied, so connection state
	''' is shared with the caller.
	''' </summary>
	Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
		Me.m_dbBase = dbBase
		Me.m_dbAccess = dbAccess
		Me.m_dataAccess = New dtExamineeQualificationDA(Me.m_dbBase)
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
	''' Connects, then begins the transaction. A row whose "RowState" column reads Unchanged or
	''' Detached matches no Case and is skipped without counting.
	''' </summary>
	Public Function Excute(ByVal dt As DataTable) As Integer

		Dim hasEffectsRowCount As Integer = 0

		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)
			Me.m_dbAccess.BeginTransaction(Me.m_dbBase)

			For Each row As DataRow In dt.Rows
				' The row must still be readable: a row removed with DataRow.Delete throws when
				' its values are read, and that rolls back the batch.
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
			' Rollback before rethrow keeps the batch all-or-nothing.
			Me.m_dbAccess.RoolbackTransaction(Me.m_dbBase)
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
		End Try

	End Function

	''' <summary>
	''' True when SelectRows reports any rows for this examinee and qualification: a count of 0
	''' gives False, 2 gives True.
	''' </summary>
	Public Function Containts(ByVal examineeNo As Decimal, ByVal qualificationID As Decimal) As Boolean

		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			Return 0 < Me.m_dataAccess.SelectRows(examineeNo, qualificationID)
		Catch ex As Exception
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
		End Try

	End Function

	Public Function GetExamineeQualificationList(ByVal examineeNo As Decimal) As DataTable
		Dim datas As DataTable = Nothing

		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			Return Me.m_dataAccess.SelectList(examineeNo)
		Catch ex As Exception
			Throw
		Finally
			datas = Nothing
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
			If Not datas Is Nothing Then datas.Dispose()
		End Try

	End Function

	''' <summary>
	''' Removes records by examinee number alone, so it affects every qualification of that examinee
	''' that DeleteInfo matches; returns its reported count.
	''' </summary>
	Public Function DeleteExamineeQualificationInfo(ByVal examineeoNo As Decimal) As Integer
		Try
			Me.m_dbAccess.Connect(Me.m_dbBase)

			Return Me.m_dataAccess.DeleteInfo(examineeoNo)
		Catch ex As Exception
			Throw
		Finally
			Me.m_dbAccess.Disconnect(Me.m_dbBase)
		End Try
	End Function

End Class
