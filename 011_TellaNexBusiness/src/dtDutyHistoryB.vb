' Wraps dtDutyHistoryDA for duty-history rows keyed by examinee number, opening the DataBaseDA
' connection on a shared DbBase before each delegate call and closing it in Finally. Single-row
' Insert, Update and Delete run without a transaction. Excute replays a DataTable of flagged rows
' as one transaction. Containts, GetDutyHistoryList and DeleteDutyHistoryInfo take the examinee
' number and return a flag, a table or a count.
Imports System
Imports System.Data
Imports TellaNex.DataAccess
Imports Smart.Common.DbManipulate

Public Class dtDutyHistoryB
    ''' <summary>
    ''' Passed to the DA constructor as well as to each connection call, so opening it here gives
    ''' the DA its live connection.
    ''' </summary>
    Private m_dbBase As DbBase
    Private m_dbAccess As DataBaseDA
    Private m_dataAccess As dtDutyHistoryDA

    Public Sub New()
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New dtDutyHistoryDA(m_dbBase)
    End Sub

    ''' <summary>
    ''' Lets several business objects share one caller-owned DbBase and DataBaseDA instead of
    ''' creating their own.
    ''' </summary>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        m_dbBase = dbBase
        m_dbAccess = dbAccess
        m_dataAccess = New dtDutyHistoryDA(m_dbBase)
    End Sub

    Public Function [Select]() As DataTable
        Dim dat As DataTable
        Try
            ' Connect precedes the delegate call, and the Finally disconnect runs on both the
            ' return path and the rethrow path.
            m_dbAccess.Connect(m_dbBase)
            dat = m_dataAccess.Select()
            Return dat
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function [Select](ByVal columns() As String) As DataTable
        Dim dat As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            dat = m_dataAccess.Select(columns)
            Return dat
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function GetTableSchema() As DataTable
        Dim dat As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            dat = m_dataAccess.GetTableSchema()
            Return dat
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
            result = m_dataAccess.Insert(row)
            Return result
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
    ''' Dispatches each row by its caller-written "RowState" text and returns the summed affected
    ''' counts; for example, rows flagged Added, Deleted and Modified, each reporting 1, give 3.
    ''' </summary>
    Public Function Excute(ByVal dt As DataTable) As Integer
        Dim result As Integer = 0
        Dim status As String

        Try
            m_dbAccess.Connect(m_dbBase)
            m_dbAccess.BeginTransaction(m_dbBase)

            For Each row As DataRow In dt.Rows
                ' Enum.Parse accepts names like "Deleted" or numeric text such as "8"; anything
                ' else throws and rolls back. Rows must not have been removed with DataRow.Delete,
                ' since reading their columns raises an exception.
                status = row("RowState").ToString
                ' Unchanged and Detached values reach no case, so those rows are skipped without
                ' counting.
                Select Case CType([Enum].Parse(GetType(DataRowState), status), DataRowState)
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
            ' Rollback undoes every row already applied in this batch before the exception
            ' propagates.
            m_dbAccess.RoolbackTransaction(m_dbBase)
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function Containts(ByVal examineeNo As Decimal, ByVal dutyHistoryID As Decimal) As Boolean
        Dim result As Boolean

        Try
            m_dbAccess.Connect(m_dbBase)
            ' True for one or more matching rows for the examinee and history ID; 0 rows gives
            ' False.
            result = m_dataAccess.SelectRows(examineeNo, dutyHistoryID) > 0
            Return result
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function GetDutyHistoryList(ByVal examineeNo As Decimal) As DataTable
        Dim dat As DataTable = Nothing

        Try
            m_dbAccess.Connect(m_dbBase)
            ' The DA's table is returned after the connection closes in Finally.
            dat = m_dataAccess.SelectList(examineeNo)
            Return dat
        Catch ex As Exception
            Throw
        Finally
            dat = Nothing
            m_dbAccess.Disconnect(m_dbBase)
            If Not dat Is Nothing Then
                dat.Dispose()
            End If
        End Try
    End Function

    Public Function DeleteDutyHistoryInfo(ByVal examineeNo As Decimal) As Integer
        Dim result As Integer

        Try
            m_dbAccess.Connect(m_dbBase)

            ' Returns the DA's affected count for the examinee; it runs on its own connection with
            ' no transaction.
            result = m_dataAccess.DeleteInfo(examineeNo)

            Return result
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

End Class
