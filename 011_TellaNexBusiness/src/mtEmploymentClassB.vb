' Gives access to employment class records through mtEmploymentClassDA. It opens a connection on
' the shared m_dbBase before each call and closes it in a Finally block. Excute writes a table of
' pending changes in one transaction and routes each row by the text in its RowState column.
' Initialize checks IDs 1 to 4 one at a time with GetInfo, builds rows on a schema from
' GetTableSchema only for IDs that are missing, and passes them to Excute.
Imports Smart.Common.DbManipulate
Imports TellaNex.DataAccess

Public Class mtEmploymentClassB
    '雇用区分
#Region "クラス変数"
    ''' <summary>
    ''' Shared by m_dbAccess and m_dataAccess so both work against the same connection object.
    ''' </summary>
    Private m_dbBase As DbBase    'データベースベースクラス
    Private m_dbAccess As DataBaseDA   '業務用ベースクラス
    Private m_dataAccess As mtEmploymentClassDA
#End Region

#Region " コンストラクタ "
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Me.m_dbAccess = New DataBaseDA(Me.m_dbBase)
        Me.m_dataAccess = New mtEmploymentClassDA(Me.m_dbBase)
    End Sub

    ''' <summary>
    ''' Shares the caller's connection context, so this object can take part in connections and
    ''' transactions managed with the same DbBase and DataBaseDA.
    ''' </summary>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        Me.m_dbBase = dbBase
        Me.m_dbAccess = dbAccess
        Me.m_dataAccess = New mtEmploymentClassDA(Me.m_dbBase)
    End Sub
#End Region

#Region "SELECT文"
    ''' <summary>
    ''' The query result is returned before Finally disconnects. The Catch only rethrows, so callers
    ''' see the original exception after the connection is closed.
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
        ' Same sequence as the parameterless Select, with the column names handed through
        ' unchanged.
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
    ''' Gives back an empty table with the class table's columns. Initialize fills it with new rows.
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
        ' Single-row insert on its own connection. Excute calls m_dataAccess directly instead,
        ' because this method's Finally would disconnect after every row of a batch.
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
        ' Running total of the counts reported by each data-access call. For example, three Added
        ' rows each reporting 1 give 3.
        Dim Num As Integer = 0

        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Me.m_dbAccess.BeginTransaction(Me.m_dbBase)
            Dim mRow As DataRow
            For Each mRow In dt.Rows
                Dim _status As String
                _status = mRow("RowState").ToString()
                ' The value must name a DataRowState member or give its number. Enum.Parse accepts
                ' both, so "Added" and "4" both lead to Insert. Anything else throws, and the
                ' whole batch is rolled back.
                Select Case CInt([Enum].Parse(GetType(DataRowState), _status))
                    Case DataRowState.Added
                        Num += Me.m_dataAccess.Insert(mRow)
                    Case DataRowState.Deleted
                        Num += Me.m_dataAccess.Delete(mRow)
                    Case DataRowState.Modified
                        Num += Me.m_dataAccess.Update(mRow)
                    ' Unchanged and Detached rows are ignored and do not change Num.
                    Case Else
                End Select
            Next
            ' Reached only if every row succeeded, so the rows are stored all together or not at
            ' all.
            Me.m_dbAccess.CommitTransaction(Me.m_dbBase)
            Return Num

        Catch ex As Exception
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
            ' Fetched once before the loop, so every missing ID becomes a row in one table and all
            ' of them are written by a single Excute call.
            datatable = Me.GetTableSchema()
            datatable.Columns.Add("RowState")

            ' IDs 1 to 4 are fixed and checked one by one, so only absent ones are added. For
            ' example, if 1 and 3 exist, rows for 2 and 4 are built and the result is the sum of
            ' their two insert counts.
            For i As Integer = 1 To 4
                ' The Integer i widens to GetInfo's Decimal parameter. Each check opens and closes
                ' its own connection.
                If Me.GetInfo(i) Is Nothing Then
                    datarow = datatable.NewRow()
                    With datarow
                        .Item("EmploymentClassID") = i
                        ' The Case labels cover exactly the loop range 1 to 4, so every row built
                        ' gets a name.
                        Select Case i
                            Case 1
                                .Item("EmploymentClassName") = "正社員"
                            Case 2
                                .Item("EmploymentClassName") = "契約社員"
                            Case 3
                                .Item("EmploymentClassName") = "パート"
                            Case 4
                                .Item("EmploymentClassName") = "アルバイト"
                        End Select

                        ' Puts the enum into the String column. Excute reads it back with ToString
                        ' and Enum.Parse, and since that accepts either the name or the number,
                        ' the row goes to Insert.
                        .Item("RowState") = DataRowState.Added
                    End With
                    datatable.Rows.Add(datarow)
                End If
            Next
            ' Reached even when all four IDs exist. The table then has no rows, Excute loops over
            ' nothing and commits, and the method returns 0.
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Me.m_dbAccess.BeginTransaction(Me.m_dbBase)
            Try
                num = Me.Excute(datatable)
                Me.m_dbAccess.CommitTransaction(Me.m_dbBase)
                Return num
            Catch ex As Exception
                ' Rolls back this method's transaction before the outer Catch rethrows and Finally
                ' disconnects.
                Me.m_dbAccess.RoolbackTransaction(Me.m_dbBase)
                Throw
            End Try

        Catch ex As Exception
            Throw
        Finally
            ' Runs on success and on failure. It disconnects, disposes the schema table if it was
            ' fetched, and clears both locals.
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
            If Not datatable Is Nothing Then
                datatable.Dispose()
                datatable = Nothing
            End If
            datarow = Nothing
        End Try
    End Function
#End Region

#Region " 返してレコードが一件"
    ''' <summary>
    ''' Fetches one employment class by ID. Initialize reads a Nothing result as "not yet present"
    ''' for that ID.
    ''' </summary>
    Public Function GetInfo(ByVal employmentClassID As Decimal) As DataRow

        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)

            Return m_dataAccess.SelectInfo(employmentClassID)

        Catch ex As Exception
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function

#End Region

End Class
