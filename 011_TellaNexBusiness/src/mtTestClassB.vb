' Provides read, write and batch access to a test-class master table by opening a connection on
' m_dbBase, delegating the actual query to mtTestClassDA, and disconnecting in a Finally block.
' Excute applies a whole DataTable of rows inside one transaction, choosing insert, delete or
' update from a "RowState" column. Initialize builds four seed rows from the table schema and
' sends them through Excute. The same m_dbBase object is passed to every Connect, transaction and
' Disconnect call and to the mtTestClassDA constructor.
Imports System.Data
Imports Smart.Common.DbManipulate
Imports TellaNex.DataAccess
''' <summary>
'''  定数マスタ Business
''' </summary>
''' <remarks></remarks>
Public Class mtTestClassB
#Region "メンバー"
    ''' <summary>
    '''  DB操作用クラス
    ''' </summary>
    ''' <remarks></remarks>
    Private m_dbBase As DbBase
    ''' <summary>
    '''  DB操作用クラス
    ''' </summary>
    Private m_dbAccess As DataBaseDA
    ''' <summary>
    '''  DataAccessのインスタンス　
    ''' </summary>
    Private m_dataAccess As mtTestClassDA
#End Region

#Region "デフォルト コンストラクタ"
    ''' <summary>
    '''  コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Me.m_dbAccess = New DataBaseDA(Me.m_dbBase)
        Me.m_dataAccess = New mtTestClassDA(Me.m_dbBase)
    End Sub
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbBase"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        ' The data-access object is built from the caller's DbBase, the same object the supplied
        ' DataBaseDA connects, so both work on one DbBase.
        Me.m_dbBase = dbBase
        Me.m_dbAccess = dbAccess
        Me.m_dataAccess = New mtTestClassDA(Me.m_dbBase)
    End Sub
#End Region

#Region "SELECT"

    ''' <summary>
    '''  全件検索
    ''' </summary>
    ''' <remarks></remarks>
    Public Function [Select]() As DataTable
        Try
            ' The connection is opened before delegating, and the Finally block disconnects even
            ' when the query throws or after the return value has been produced.
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Return Me.m_dataAccess.Select()
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact.
            Throw

        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function
    ''' <summary>
    '''  指定列検索
    ''' </summary>
    ''' <remarks></remarks>
    Public Function [Select](ByVal columns As String()) As DataTable
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Return Me.m_dataAccess.[Select](columns)
        Catch ex As Exception
            Throw

        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function

    ''' <summary>
    '''  スキーマ取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetTableSchema() As DataTable
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Return Me.m_dataAccess.GetTableSchema()
        Catch ex As Exception
            Throw

        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function
#End Region

#Region "INSERT"
    ''' <summary>
    '''  INSERT処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Insert(ByVal row As DataRow) As Integer
        Dim cnt As Integer = 0
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            ' The count returned by the data-access Insert is passed back unchanged.
            Return Me.m_dataAccess.Insert(row)
        Catch ex As Exception
            Throw

        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function
#End Region

#Region "UPDATE"
    ''' <summary>
    '''  UPDATE処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Update(ByVal row As DataRow) As Integer
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Return Me.m_dataAccess.Update(row)
        Catch ex As Exception
            Throw

        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function

#End Region

#Region "DELETE"
    ''' <summary>
    '''  DELETE処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Delete(ByVal row As DataRow) As Integer
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Return Me.m_dataAccess.Delete(row)
        Catch ex As Exception
            Throw

        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function
#End Region

#Region "EXCUTE"
    ''' <summary>
    ''' 実行処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Excute(ByVal dt As DataTable) As Integer
        Dim rtn As Integer = 0
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)

            ' トランザクション開始
            Me.m_dbAccess.BeginTransaction(Me.m_dbBase)

            ' 行[Insert/Delete/Update]処理
            For Each row As DataRow In dt.Rows
                ' Enum.Parse accepts either a member name or a numeric string, so "Added" and "4"
                ' both map to DataRowState.Added (4). Deleted is 8 and Modified is 16. Unchanged
                ' or Detached rows match no case, are skipped, and add nothing to rtn. A value
                ' that is neither a name nor a number throws, which leads to the rollback below.
                Dim rowState As String = row("RowState").ToString()
                Select Case CInt([Enum].Parse(GetType(DataRowState), rowState))
                    Case DataRowState.Added
                        ' rtn sums the per-row counts. For example, two inserts and one update
                        ' that each report 1 give a total of 3.
                        rtn = rtn + Me.m_dataAccess.Insert(row)
                    Case DataRowState.Deleted
                        rtn = rtn + Me.m_dataAccess.Delete(row)
                    Case DataRowState.Modified
                        rtn = rtn + Me.m_dataAccess.Update(row)
                End Select
            Next

            ' コミット
            Me.m_dbAccess.CommitTransaction(Me.m_dbBase)

            Return rtn
        Catch ex As Exception
            ' Any failure undoes every row applied in this batch before the exception is rethrown.
            ' The Finally block still disconnects afterward.
            Me.m_dbAccess.RoolbackTransaction(Me.m_dbBase)
            Throw

        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function
#End Region

    ''' <summary>
    '''  定数マスタに初期データを設定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Initialize() As Integer
        Dim dt As DataTable = Nothing
        Dim row As DataRow = Nothing
        Dim i As Integer = 0
        Dim rtn As Integer = 0
        Try
            ' GetTableSchema connects and disconnects on its own, so the empty schema table is
            ' fetched before this method opens its connection.
            dt = Me.GetTableSchema()
            ' This column is added only so Excute can route each row. It is not part of the
            ' fetched schema.
            dt.Columns.Add("RowState")
            For i = 1 To 4
                row = dt.NewRow
                With row
                    ' The keys are the strings "1" to "4", each paired with a fixed name below.
                    .Item("TestClass") = i.ToString
                    Select Case i
                        Case 1
                            .Item("TestClassName") = "書類選考"
                        Case 2
                            .Item("TestClassName") = "筆記試験"
                        Case 3
                            .Item("TestClassName") = "適性検査"
                        Case 4
                            .Item("TestClassName") = "面接試験"
                    End Select
                    ' Every seed row is marked as an insert, so Excute sends all four rows to
                    ' Insert.
                    .Item("RowState") = DataRowState.Added
                End With
                dt.Rows.Add(row)

            Next
            ' Excute will connect, begin, commit and disconnect again on this same m_dbBase. How
            ' this outer transaction behaves around that depends on how DataBaseDA handles a
            ' repeated Connect and BeginTransaction.
            Me.m_dbAccess.Connect(Me.m_dbBase)
            ' トランザクション開始
            Me.m_dbAccess.BeginTransaction(Me.m_dbBase)
            Try
                ' If each insert reports one row, rtn is 4.
                rtn = Excute(dt)
                ' コミット
                Me.m_dbAccess.CommitTransaction(Me.m_dbBase)
                Return rtn
            Catch ex As Exception
                Me.m_dbAccess.RoolbackTransaction(Me.m_dbBase)
                Throw
            End Try
        Catch ex As Exception
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
            ' The Nothing check covers a failure in GetTableSchema before dt is assigned.
            If Not dt Is Nothing Then dt.Dispose() : dt = Nothing
        End Try
    End Function

End Class
