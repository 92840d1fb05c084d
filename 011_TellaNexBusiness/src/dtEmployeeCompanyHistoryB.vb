' Wraps dtEmployeeCompanyHistoryDA with connection handling. Every public method calls Connect
' through DataBaseDA, makes one data-access call, and calls Disconnect in a Finally block whether
' that call returned or threw. DataBaseDA and the data-access object are built around the same
' DbBase, which every connection and transaction call receives. Only Excute opens a transaction,
' applying a whole table of pending changes as one unit.
Option Strict On
Option Explicit On 

Imports Smart.Common.DbManipulate
Imports TellaNex.DataAccess

Public Class dtEmployeeCompanyHistoryB
#Region "-- 定数・変数宣言 --"

    Dim m_dbBase As DbBase
    Dim m_dbAccess As DataBaseDA
    Dim m_dataAccess As dtEmployeeCompanyHistoryDA

#End Region

#Region "-- コンストラクタ --"

    Public Sub New()
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New dtEmployeeCompanyHistoryDA(m_dbBase)
    End Sub

    ''' <summary>
    ''' Lets another business object pass in its own DbBase and DataBaseDA, as
    ''' dtEmployeeDutyHistoryB does, so that both work on the same connection objects.
    ''' </summary>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        m_dbBase = dbBase
        m_dbAccess = dbAccess
        m_dataAccess = New dtEmployeeCompanyHistoryDA(m_dbBase)
    End Sub

#End Region

#Region "-- Select --"
    Public Function [Select]() As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.Select()
        Catch ex As Exception
            ' Throw without an operand rethrows the original exception unchanged, and the Finally
            ' block still disconnects.
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function [Select](ByVal columns As String()) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.Select(columns)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

#End Region

#Region "-- GetTableSchema --"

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

#End Region

#Region "-- Insert --"
    Public Function Insert(ByVal row As DataRow) As Integer
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.Insert(row)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function
#End Region

#Region "-- Update --"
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
#End Region

#Region "-- Delete --"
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
#End Region

#Region "-- Execute --"

    ''' <summary>
    ''' Each row carries its state as text in a column named RowState rather than in
    ''' DataRow.RowState. The result is the sum of the counts from the data layer, so one Added row
    ''' and one Modified row that each return 1 give 2.
    ''' </summary>
    Public Function Excute(ByVal dt As DataTable) As Integer
        Dim intNum As Integer = 0
        Try
            m_dbAccess.Connect(m_dbBase)
            m_dbAccess.BeginTransaction(m_dbBase)

            For Each objRow As DataRow In dt.Rows
                Dim strState As String = objRow("RowState").ToString
                ' Enum.Parse maps the text to DataRowState, for example Modified to 16 and so to
                ' Update. Unchanged or Detached match no Case and are skipped without being
                ' counted, and text that names no member throws and rolls back.
                Select Case CInt([Enum].Parse(GetType(DataRowState), strState))
                    Case DataRowState.Added
                        ' Goes to the data layer directly, since this class's own Insert, Update
                        ' and Delete would call Disconnect after each row inside the open
                        ' transaction.
                        intNum += m_dataAccess.Insert(objRow)
                    Case DataRowState.Deleted
                        intNum += m_dataAccess.Delete(objRow)
                    Case DataRowState.Modified
                        intNum += m_dataAccess.Update(objRow)
                End Select
            Next

            m_dbAccess.CommitTransaction(m_dbBase)
            Return intNum

        Catch ex As Exception
            ' A failing row undoes all rows already written in this call before the exception is
            ' rethrown.
            m_dbAccess.RoolbackTransaction(m_dbBase)
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

#End Region

#Region "-- GetList --"
    Public Function GetList(ByVal employeeID As Decimal) As DataTable
        Dim dtResult As DataTable = Nothing
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.SelectList(employeeID)
        Catch ex As Exception
            Throw
        Finally
            dtResult = Nothing
            m_dbAccess.Disconnect(m_dbBase)
            If dtResult IsNot Nothing Then
                dtResult.Dispose()
            End If
        End Try
    End Function
#End Region

#Region "-- DeleteInfo --"
    Public Function DeleteInfo(ByVal employeeID As Decimal) As Integer
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.DeleteInfo(employeeID)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function
#End Region

End Class
