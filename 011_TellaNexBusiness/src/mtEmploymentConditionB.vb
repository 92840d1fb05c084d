' Handles employment condition records through mtEmploymentConditionDA. Each public method
' connects through m_dbAccess on the shared m_dbBase, delegates, and disconnects in Finally.
' Excute applies a table of changes in one transaction and picks insert, update or delete from a
' RowState text column. Initialize combines GetInfo, GetTableSchema and Excute to create a
' placeholder condition with ID 0 and empty text fields when that ID is missing.
Imports Smart.Common.DbManipulate
Imports TellaNex.DataAccess

Public Class mtEmploymentConditionB

#Region "クラス変数"
    ''' <summary>
    ''' The same object is handed to m_dbAccess and m_dataAccess, so connection and transaction
    ''' calls and queries all go through it.
    ''' </summary>
    Private m_dbBase As DbBase   'データベースベースクラス
    Private m_dbAccess As DataBaseDA   '業務用ベースクラス
    Private m_dataAccess As mtEmploymentConditionDA
#End Region

#Region " コンストラクタ "
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Me.m_dbAccess = New DataBaseDA(Me.m_dbBase)
        Me.m_dataAccess = New mtEmploymentConditionDA(Me.m_dbBase)
    End Sub

    ''' <summary>
    ''' Lets several business objects share one DbBase and DataBaseDA, so their work can run on one
    ''' connection context. The data-access object is built on the supplied DbBase.
    ''' </summary>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        Me.m_dbBase = dbBase
        Me.m_dbAccess = dbAccess
        Me.m_dataAccess = New mtEmploymentConditionDA(Me.m_dbBase)
    End Sub
#End Region

#Region "SELECT文"
    ''' <summary>
    ''' The result is produced before Finally runs, so the connection stays open for the query and
    ''' is closed afterwards on both paths. The Catch only rethrows.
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
        ' Same connect, delegate and disconnect steps as the parameterless Select, with the
        ' requested column names passed straight through.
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
    ''' Supplies the column layout that Initialize fills in. Its column names must match the ones
    ''' Initialize sets, or setting a value throws.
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
        ' One row, one connection, no transaction. Excute skips this wrapper and calls
        ' m_dataAccess itself, because this Finally would disconnect after each row of a batch.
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
        ' Adds up the counts each call reports. For example, one Added, one Deleted and one
        ' Modified row, each reporting 1, give 3.
        Dim Num As Integer = 0

        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Me.m_dbAccess.BeginTransaction(Me.m_dbBase)
            Dim mRow As DataRow
            For Each mRow In dt.Rows
                Dim _status As String
                ' Reads the intended action from the RowState column, not from DataRow.RowState.
                ' The row's real state does not choose the statement.
                _status = mRow("RowState").ToString()
                ' Enum.Parse takes a member name or its number, so "Deleted" or "8" both lead to
                ' Delete. Unknown text, or the empty string from a DBNull, throws and rolls the
                ' batch back.
                Select Case CInt([Enum].Parse(GetType(DataRowState), _status))
                    Case DataRowState.Added
                        Num += Me.m_dataAccess.Insert(mRow)
                    Case DataRowState.Deleted
                        Num += Me.m_dataAccess.Delete(mRow)
                    Case DataRowState.Modified
                        Num += Me.m_dataAccess.Update(mRow)
                    ' Unchanged and Detached rows pass through without a database call.
                    Case Else
                End Select
            Next
            ' Reached only after the loop completes, so a failure on any row leaves none of the
            ' rows committed.
            Me.m_dbAccess.CommitTransaction(Me.m_dbBase)
            Return Num

        Catch ex As Exception
            ' The rollback runs before the rethrow, and Finally then disconnects whichever way the
            ' method leaves.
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

            ' Seeds only when condition 0 is absent. Otherwise nothing is written, and the
            ' Function ends without Return, so it yields 0.
            If Me.GetInfo(0D) Is Nothing Then
                datatable = Me.GetTableSchema()
                ' Adds the String column Excute reads each row's action from. The schema itself
                ' has no such column.
                datatable.Columns.Add("RowState")
                datarow = datatable.NewRow()
                ' Every text column the placeholder sets gets String.Empty rather than being left
                ' as DBNull.
                datarow("EmploymentConditionID") = 0D
                datarow("EmploymentConditionName") = String.Empty
                datarow("DutyPlace") = String.Empty '職務住所
                datarow("DutyDetails") = String.Empty '職務内容
                datarow("StartTime") = String.Empty '開始時間
                datarow("EndTime") = String.Empty '終了時間
                datarow("BreakTime") = String.Empty '休憩時間
                datarow("Holiday") = String.Empty '休日
                datarow("HolidayCondition") = String.Empty '休日条件
                datarow("ChangeCondition") = String.Empty '振替条件
                datarow("SalaryCondition") = String.Empty '給与条件
                datarow("CalcCondition") = String.Empty '年次計算条件
                datarow("SplitCondition") = String.Empty '年次分割条件
                datarow("PayCondition") = String.Empty '支払い条件
                datarow("RetireCondition") = String.Empty '定年制
                datarow("PeriodCondition") = String.Empty '契約期間
                datarow("OverWorkCondition") = String.Empty '残業依頼
                ' The name "Added" parses back to DataRowState.Added in Excute, so this row is
                ' inserted.
                datarow("RowState") = DataRowState.Added.ToString()
                datatable.Rows.Add(datarow)
                ' This method connects and begins a transaction on m_dbBase, and Excute then does
                ' the same on that object. The inner Try commits after Excute succeeds, or rolls
                ' back and rethrows.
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
            ' Runs on every exit, including when condition 0 already exists. It disconnects and
            ' disposes the schema table if one was fetched.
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
    ''' Fetches one condition by ID. Initialize treats Nothing as a missing record.
    ''' </summary>
    Public Function GetInfo(ByVal employmentConditionID As Decimal) As DataRow

        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)

            Return m_dataAccess.SelectInfo(employmentConditionID)

        Catch ex As Exception
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function

#End Region

End Class
