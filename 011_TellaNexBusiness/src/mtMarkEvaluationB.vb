' Business layer for mark evaluation rows, with its own connect and disconnect around each
' mtMarkEvaluationDA call. Excute writes a batch in one transaction, picking the operation from a
' RowState text column. Initialize seeds ten evaluations, with IDs 1 to 10 and the letters Ａ to Ｊ,
' all under MarkStandard "1". GetMarkEvaluationCandidate returns what the data access selects for
' a given standard.
Imports TellaNex.DataAccess
Imports Smart.Common.DbManipulate

Public Class mtMarkEvaluationB
#Region " DbOpようメンバー"
	Private m_dbBase As Smart.Common.DbManipulate.DbBase
	Private m_dbAccess As DataBaseDA
	Private m_dataAccess As mtMarkEvaluationDA
#End Region

	Public Sub New()
		m_dbAccess = New DataBaseDA(m_dbBase)
		m_dataAccess = New mtMarkEvaluationDA(m_dbBase)
	End Sub
	''' <summary>
	''' The data access object shares the caller's DbBase, the same one each method connects and
	''' disconnects.
	''' </summary>
	Public Sub New(ByVal dbBase As Smart.Common.DbManipulate.DbBase, ByVal dbAccess As DataBaseDA)
		m_dbBase = dbBase
		m_dbAccess = dbAccess
		m_dataAccess = New mtMarkEvaluationDA(m_dbBase)
	End Sub

#Region " 検索処理 "
	''' <summary>
	''' Each query opens and closes its own connection, so callers make no Connect call of their
	''' own.
	''' </summary>
	Public Function [Select]() As DataTable
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.[Select]()
		Catch ex As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	Public Function [Select](ByVal columns As String()) As DataTable
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.[Select](columns)
		Catch ex As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function
#End Region
	Public Function GetTableSchema() As DataTable
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.GetTableSchema()
		Catch ex As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	Public Function Insert(ByVal row As DataRow) As Integer
		Dim result As Integer = 0
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.Insert(row)
		Catch ex As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function
	Public Function Update(ByVal row As DataRow) As Integer
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.Update(row)
		Catch ex As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

	Public Function Delete(ByVal row As DataRow) As Integer
		Try
			m_dbAccess.Connect(m_dbBase)
			Return m_dataAccess.Delete(row)
		Catch ex As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function
	''' <summary>
	''' Insert、Update、Delete処理をこのメソッドで実行する
	''' </summary>
	''' <param name="dt">Insert、Update、Delete対象のＤａｔａｔＡｂｌｅ</param>
	''' <remarks>Insert、Update、DeleteをDatatableのRowStateで計測</remarks>
	Public Function Excute(ByVal dt As DataTable) As Integer
		Dim result As Integer = 0

		Try
			m_dbAccess.Connect(m_dbBase)
			m_dbAccess.BeginTransaction(m_dbBase)

			For Each row As DataRow In dt.Rows
				' A DBNull state becomes an empty string, which Enum.Parse rejects; the Catch then
				' rolls the whole batch back.
				Dim strState As String = row("RowState").ToString
				' Only Added, Deleted and Modified act. For example, a row marked Unchanged is
				' passed over and its count is not added.
				Select Case CType([Enum].Parse(GetType(DataRowState), strState), DataRowState)
					Case DataRowState.Added
						result += m_dataAccess.Insert(row)
					Case DataRowState.Deleted
						result += m_dataAccess.Delete(row)
					Case DataRowState.Modified
						result += m_dataAccess.Update(row)
				End Select
			Next

			m_dbAccess.CommitTransaction(m_dbBase)
			Return result
		Catch ex As Exception
			m_dbAccess.RoolbackTransaction(m_dbBase)
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

    Public Function Initialize() As Integer
		Dim dt As DataTable = Nothing
		Dim row As DataRow = Nothing
		Dim mark_evaluation_id As Integer = 0
		Dim result As Integer = 0

        Try
			dt = GetTableSchema()
			' Untyped, so it is a String column: DataRowState.Added is stored as text and parsed
			' back in Excute.
			dt.Columns.Add("RowState")

			For mark_evaluation_id = 1 To 10
	            row = dt.NewRow()

				With row
					' Matches the MarkStandard value "1" that mtMarkStandardB.Initialize seeds.
					.Item("MarkStandard") = "1"
					.Item("MarkEvaluationID") = mark_evaluation_id
					Select Case mark_evaluation_id
						Case 1
							.Item("Evaluation") = "Ａ"
						Case 2
							.Item("Evaluation") = "Ｂ"
						Case 3
							.Item("Evaluation") = "Ｃ"
						Case 4
							.Item("Evaluation") = "Ｄ"
						Case 5
							.Item("Evaluation") = "Ｅ"
						Case 6
							.Item("Evaluation") = "Ｆ"
						Case 7
							.Item("Evaluation") = "Ｇ"
						Case 8
							.Item("Evaluation") = "Ｈ"
						Case 9
							.Item("Evaluation") = "Ｉ"
						Case 10
							.Item("Evaluation") = "Ｊ"
					End Select
					.Item("RowState") = DataRowState.Added
				End With

				dt.Rows.Add(row)
			Next

			m_dbAccess.Connect(m_dbBase)
           	m_dbAccess.BeginTransaction(m_dbBase)

			Try
				' With ten Added rows, result is the sum of ten Insert counts, for example 10 when
				' each insert reports one row.
				result = Me.Excute(dt)
				m_dbAccess.CommitTransaction(m_dbBase)
				Return result
			Catch ex As Exception
				m_dbAccess.RoolbackTransaction(m_dbBase)
				Throw
			End Try

        Catch ex As Exception
            Throw
        Finally
			m_dbAccess.Disconnect(m_dbBase)
			If (Not dt Is Nothing) Then dt.Dispose() : dt = Nothing
        End Try
	End Function

	Public Function GetMarkEvaluationCandidate(ByVal markStandard As String) As DataTable
		Try
			m_dbAccess.Connect(m_dbBase)
			' markStandard goes straight to SelectCandidate with no check, so an empty or Nothing
			' value reaches the data access layer as given.
			Return m_dataAccess.SelectCandidate(markStandard)
		Catch ex As Exception
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function
End Class
