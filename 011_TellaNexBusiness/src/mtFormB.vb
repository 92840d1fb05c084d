' Business layer for the form master table. Each public method connects through DataBaseDA,
' delegates to mtFormDA, and disconnects in Finally, so every call stands alone. Excute applies a
' batch of rows inside one transaction, choosing insert, delete or update for each row from a
' RowState text column rather than from the row's own DataRow.RowState. Initialize seeds 18 forms
' by building them in memory and passing them through Excute.
Imports TellaNex.DataAccess
Imports Smart.Common.DbManipulate

Public Class mtFormB
#Region " DbOpようメンバー"
	Private m_dbBase As Smart.Common.DbManipulate.DbBase
	Private m_dbAccess As DataBaseDA
	Private m_dataAccess As mtFormDA
#End Region

	Public Sub New()
		m_dbAccess = New DataBaseDA(m_dbBase)
		m_dataAccess = New mtFormDA(m_dbBase)
	End Sub
	''' <summary>
	''' mtFormDA is built on the same DbBase that every method here passes to Connect and
	''' Disconnect.
	''' </summary>
	Public Sub New(ByVal dbBase As Smart.Common.DbManipulate.DbBase, ByVal dbAccess As DataBaseDA)
		m_dbBase = dbBase
		m_dbAccess = dbAccess
		m_dataAccess = New mtFormDA(m_dbBase)
	End Sub

#Region " 検索処理 "
	''' <summary>
	''' Connect, query, then Disconnect in Finally. The Catch only rethrows, so exceptions reach the
	''' caller after the connection has already been released.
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
				' The state is read from a text column the caller added, not from row.RowState. A
				' DBNull value becomes an empty string, which Enum.Parse rejects, and that sends
				' control to the rollback.
				Dim strState As String = row("RowState").ToString
				' Enum.Parse accepts either the member name or its numeric text. States other than
				' Added, Deleted and Modified, such as Unchanged, match no case and add nothing to
				' the result.
				Select Case CType([Enum].Parse(GetType(DataRowState), strState), DataRowState)
					Case DataRowState.Added
						result += m_dataAccess.Insert(row)
					Case DataRowState.Deleted
						result += m_dataAccess.Delete(row)
					Case DataRowState.Modified
						result += m_dataAccess.Update(row)
				End Select
			Next

			' Reached only when every row succeeded; an empty table commits and returns 0.
			m_dbAccess.CommitTransaction(m_dbBase)
			Return result
		Catch ex As Exception
			' Any failure, including a parse error or a missing RowState column, rolls back the
			' whole batch before rethrowing.
			m_dbAccess.RoolbackTransaction(m_dbBase)
			Throw
		Finally
			m_dbAccess.Disconnect(m_dbBase)
		End Try
	End Function

    Public Function Initialize() As Integer
		Dim dt As DataTable = Nothing
		Dim row As DataRow = Nothing
		Dim forms_no As Integer = 0
		Dim result As Integer = 0

        Try
			dt = GetTableSchema()
			' Added without a type, so it is a String column; Excute later parses its text back
			' into DataRowState.
			dt.Columns.Add("RowState")

			' FormID runs from 1 to 18, and each number has its own FormName case, so adding a
			' form means raising the bound and adding a case together.
			For forms_no = 1 To 18
	            row = dt.NewRow()

				With row
					.Item("FormID") = forms_no
					Select Case forms_no
						Case 1
	                        .Item("FormName") = "ログイン"
						Case 2
	                        .Item("FormName") = "メニュー"
						Case 3
	                        .Item("FormName") = "要望"
						Case 4
	                        .Item("FormName") = "環境設定"
						Case 5
	                        .Item("FormName") = "操作者追加削除"
						Case 6
	                        .Item("FormName") = "郵便番号取り込み"
						Case 7
	                        .Item("FormName") = "パスワード変更"
						Case 8
	                        .Item("FormName") = "エントリー受付"
						Case 9
	                        .Item("FormName") = "エントリー一覧"
						Case 10
	                        .Item("FormName") = "会社説明会準備"
						Case 11
	                        .Item("FormName") = "採用試験受付"
						Case 12
	                        .Item("FormName") = "職務経歴"
						Case 13
	                        .Item("FormName") = "その他情報"
						Case 14
	                        .Item("FormName") = "受験者指定"
						Case 15
	                        .Item("FormName") = "採用試験準備"
						Case 16
	                        .Item("FormName") = "採用試験結果入力"
						Case 17
	                        .Item("FormName") = "合否登録"
						Case 18
	                        .Item("FormName") = "採用試験結果通知"
					End Select
					.Item("Authority") = "1"

					.Item("RowState") = DataRowState.Added
				End With

				dt.Rows.Add(row)
			Next

			m_dbAccess.Connect(m_dbBase)
			m_dbAccess.BeginTransaction(m_dbBase)

			Try
				' All 18 rows carry Added, so Excute calls Insert for each one and result is the
				' sum of those 18 counts.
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
			' The seed table is disposed whether the inserts succeed or fail.
			If (Not dt Is Nothing) Then dt.Dispose() : dt = Nothing
        End Try
	End Function
End Class
