' Business layer for mark standards, wrapping each mtMarkStandardDA call in its own connect and
' disconnect. Excute applies a batch in one transaction, choosing insert, delete or update from
' each row's RowState text column, and rolls everything back on any error. Initialize seeds a
' single standard, key "1" with mode "1", through that same Excute path.
Imports TellaNex.DataAccess
Imports Smart.Common.DbManipulate
Public Class mtMarkStandardB
#Region " DbOpようメンバー"
	Private m_dbBase As Smart.Common.DbManipulate.DbBase
	Private m_dbAccess As DataBaseDA
	Private m_dataAccess As mtMarkStandardDA
#End Region

	Public Sub New()
		m_dbAccess = New DataBaseDA(m_dbBase)
		m_dataAccess = New mtMarkStandardDA(m_dbBase)
	End Sub
	''' <summary>
	''' The DbBase given here is handed to mtMarkStandardDA and passed to every Connect and
	''' Disconnect call below.
	''' </summary>
	Public Sub New(ByVal dbBase As Smart.Common.DbManipulate.DbBase, ByVal dbAccess As DataBaseDA)
		m_dbBase = dbBase
		m_dbAccess = dbAccess
		m_dataAccess = New mtMarkStandardDA(m_dbBase)
	End Sub

#Region " 検索処理 "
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
	''' <summary>
	''' Supplies the column layout that Initialize fills; the connection is closed before any rows
	''' are added.
	''' </summary>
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

	''' <summary>
	''' Single-row delete with no transaction opened here; Excute groups several changes.
	''' </summary>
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
				' The state comes from the RowState column, so rows must carry that column. A
				' missing column throws and triggers the rollback.
				Dim strState As String = row("RowState").ToString
				Select Case CType([Enum].Parse(GetType(DataRowState), strState), DataRowState)
					Case DataRowState.Added
						result += m_dataAccess.Insert(row)
					Case DataRowState.Deleted
						result += m_dataAccess.Delete(row)
					Case DataRowState.Modified
						result += m_dataAccess.Update(row)
				End Select
			Next

			' Commit runs only after every row succeeded; with no rows it commits and returns 0.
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
		Dim mark_standard As Integer = 0
		Dim result As Integer = 0

        Try
			dt = GetTableSchema()
			dt.Columns.Add("RowState")

			' The loop runs once, for key 1. Extra standards need a larger bound and matching
			' cases in both Select Case blocks below.
			For mark_standard = 1 To 1
	            row = dt.NewRow()

				With row
					' Stored as the text "1", matching the MarkStandard value that
					' mtMarkEvaluationB.Initialize writes on its ten rows.
					.Item("MarkStandard") = mark_standard.ToString
					Select Case mark_standard
						Case 1
							.Item("MarkStandardName") = "１０段階"
					End Select
					Select Case mark_standard
						Case 1
							.Item("MarkMode") = "1"
					End Select
					.Item("RowState") = DataRowState.Added
				End With

				dt.Rows.Add(row)
			Next

			m_dbAccess.Connect(m_dbBase)
           	m_dbAccess.BeginTransaction(m_dbBase)

			Try
                   ' One Added row, so result is that single Insert's count.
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
			' Disposes the seed table after the connection is released, on success or failure.
			If (Not dt Is Nothing) Then dt.Dispose() : dt = Nothing
        End Try
	End Function
End Class
