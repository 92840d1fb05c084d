' Wraps mtDutyPlaceDA so that each read or write of duty place records runs on its own connection
' through the shared m_dbBase. Every public method connects through m_dbAccess, delegates to
' m_dataAccess, and disconnects in a Finally block. Excute applies a whole table of rows in one
' transaction and picks insert, update or delete from a text RowState column that callers must add
' to the table. Initialize uses GetInfo, GetTableSchema and Excute together to seed a placeholder
' record with ID 0 when none exists.
Imports Smart.Common.DbManipulate
Imports TellaNex.DataAccess

Public Class mtDutyPlaceB

#Region "クラス変数"
    ''' <summary>
    ''' Passed to both m_dbAccess and m_dataAccess, so connect, transaction and query calls all act
    ''' on the same object.
    ''' </summary>
    Private m_dbBase As DbBase   'データベースベースクラス
    Private m_dbAccess As DataBaseDA   '業務用ベースクラス
    Private m_dataAccess As mtDutyPlaceDA
#End Region

#Region " コンストラクタ "
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Me.m_dbAccess = New DataBaseDA(Me.m_dbBase)
        Me.m_dataAccess = New mtDutyPlaceDA(m_dbBase)
    End Sub

    ''' <summary>
    ''' Uses the caller's DbBase and DataBaseDA, so business objects built from the same pair share
    ''' one connection and transaction context, and the data-access object is built on that same
    ''' DbBase.
    ''' </summary>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        Me.m_dbBase = dbBase
        Me.m_dbAccess = dbAccess
        Me.m_dataAccess = New mtDutyPlaceDA(m_dbBase)
    End Sub
#End Region

#Region "SELECT文"
    ''' <summary>
    ''' The Return value is computed before Finally runs, so the query finishes before the
    ''' disconnect, on success and on failure alike. The Catch only rethrows, which keeps the
    ''' original exception and stack trace.
    ''' </summary>
    Public Function [Select]() As DataTable
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Return m_dataAccess.Select()

        Catch ex As Exception
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function
#End Region

#Region "SELECT文"
    ''' <summary>
    ''' Select Table
    ''' </summary>
    ''' <param name="columns">select columns</param>
    ''' <returns>datatable</returns>
    ''' <remarks></remarks>
    Public Function [Select](ByVal columns As String()) As DataTable
        ' Follows the same connect, delegate and disconnect order as the parameterless Select and
        ' passes the column names through unchanged.
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Return m_dataAccess.Select(columns)

        Catch ex As Exception
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)

        End Try
    End Function
#End Region

#Region "スキーマー"
    ''' <summary>
    ''' Returns the table's column layout, which Initialize uses to build rows that match what
    ''' Insert expects.
    ''' </summary>
    Public Function GetTableSchema() As DataTable
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)

            Return m_dataAccess.GetTableSchema()

        Catch ex As Exception
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function
#End Region

#Region "単行を更新"
    ''' <summary>
    ''' データベース更新
    ''' </summary>
    ''' <param name="row">row</param>
    ''' <returns>更新件数</returns>
    ''' <remarks></remarks>
    Public Function Insert(ByVal row As DataRow) As Integer
        ' Writes one row on its own connection with no transaction. Excute calls m_dataAccess
        ' directly rather than this method; going through here would run this Disconnect after
        ' every row of a batch.
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Return m_dataAccess.Insert(row)

        Catch ex As Exception
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' データベース更新
    ''' </summary>
    ''' <param name="row">row</param>
    ''' <returns>更新件数</returns>
    ''' <remarks></remarks>
    Public Function Update(ByVal row As DataRow) As Integer
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Return m_dataAccess.Update(row)

        Catch ex As Exception
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' データベース更新
    ''' </summary>
    ''' <param name="row">row</param>
    ''' <returns>更新件数</returns>
    ''' <remarks></remarks>
    Public Function Delete(ByVal row As DataRow) As Integer
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Return m_dataAccess.Delete(row)

        Catch ex As Exception
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function

#End Region

#Region "複行更新する"
    ''' <summary>
    ''' 複行更新する
    ''' </summary>
    ''' <param name="dt">dataTable</param>
    ''' <returns>更新件数</returns>
    ''' <remarks></remarks>
    Public Function Excute(ByVal dt As DataTable) As Integer
        ' Sums the counts returned by each insert, delete and update. For example, two rows marked
        ' Added and one marked Modified, each reporting 1, give 3.
        Dim Num As Integer = 0

        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Me.m_dbAccess.BeginTransaction(Me.m_dbBase)
            Dim mRow As DataRow
            ' The action comes from the RowState column's text, not from DataRow.RowState. A row
            ' made with NewRow and Rows.Add is handled according to this column, whatever its own
            ' state is.
            For Each mRow In dt.Rows
                Dim _status As String
                _status = mRow("RowState").ToString()
                ' Enum.Parse accepts a member name or its number, so "Modified" and "16" both lead
                ' to Update. Any other text, including the empty string a DBNull turns into,
                ' throws and goes to the rollback.
                Select Case CInt([Enum].Parse(GetType(DataRowState), _status))
                    Case DataRowState.Added
                        Num += Me.m_dataAccess.Insert(mRow)
                    Case DataRowState.Deleted
                        Num += Me.m_dataAccess.Delete(mRow)
                    Case DataRowState.Modified
                        Num += Me.m_dataAccess.Update(mRow)
                    ' Unchanged and Detached rows are skipped and add nothing to Num.
                    Case Else
                End Select
            Next
            ' The commit comes only after every row has gone through. One failing row rolls back
            ' all of them.
            Me.m_dbAccess.CommitTransaction(Me.m_dbBase)
            Return Num

        Catch ex As Exception
            ' The rollback runs before the rethrow, and Finally then disconnects, so the
            ' connection is released on both paths.
            Me.m_dbAccess.RoolbackTransaction(Me.m_dbBase)
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)

        End Try

    End Function
#End Region

#Region "初期化する"
    ''' <summary>
    ''' データベースを初期化する
    ''' </summary>
    ''' <returns>挿入件数</returns>
    ''' <remarks></remarks>
    Public Function Initialize() As Integer
        Dim datatable As DataTable = Nothing
        Dim datarow As DataRow = Nothing
        Dim num As Integer = 0
        Try

            ' Seeds only when no record with ID 0 exists. If one does, nothing is inserted, and
            ' the Function ends without Return, so it yields 0.
            If Me.GetInfo(0D) Is Nothing Then
                datatable = Me.GetTableSchema()
                ' Columns.Add with only a name creates a String column, and Excute reads the row's
                ' action from it.
                datatable.Columns.Add("RowState")
                datarow = datatable.NewRow()
                datarow("DutyPlaceID") = 0D
                datarow("ZipCode") = String.Empty
                datarow("Prefecture") = String.Empty
                datarow("City") = String.Empty
                ' Stored as the name "Added", which Excute parses back to DataRowState.Added and
                ' inserts.
                datarow("RowState") = DataRowState.Added.ToString()
                datatable.Rows.Add(datarow)
                ' This method calls Connect and BeginTransaction here, and Excute then connects
                ' and begins again on the same m_dbBase. The inner Try commits after Excute
                ' returns, or rolls back and rethrows if it fails.
                Me.m_dbAccess.Connect(Me.m_dbBase)
                Me.m_dbAccess.BeginTransaction(Me.m_dbBase)
                Try
                    num = Me.Excute(datatable)
                    Me.m_dbAccess.CommitTransaction(Me.m_dbBase)
                    Return num
                Catch ex As Exception
                    Me.m_dbAccess.RoolbackTransaction(Me.m_dbBase)
                    Throw
                End Try
            End If

        Catch ex As Exception
            Throw
        Finally
            ' Runs on every path, including when ID 0 already exists. The schema table is disposed
            ' only if it was fetched.
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
            If Not datatable Is Nothing Then
                datatable.Dispose()
                datatable = Nothing
            End If
        End Try
    End Function
#End Region

#Region " 返してレコードが一件"
    ''' <summary>
    ''' Looks up one duty place by ID. Initialize treats a Nothing result as a missing record.
    ''' </summary>
    Public Function GetInfo(ByVal dutyPlaceID As Decimal) As DataRow

        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)

            Return m_dataAccess.SelectInfo(dutyPlaceID)

        Catch ex As Exception
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function

#End Region

End Class
