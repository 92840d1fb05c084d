' Wraps dtBeginWorkHistoryDA: each call connects through DataBaseDA on a shared DbBase, delegates,
' and disconnects in Finally. Single-row Insert, Update and Delete each get their own connection
' with no transaction. Excute replays a DataTable of flagged rows as one transaction. GetInfo
' returns one DataRow chosen by employee and history ID, GetList returns a table for an employee,
' and DeleteInfo forwards an employee ID to the DA.
Imports System
Imports System.Data
Imports TellaNex.DataAccess
Imports Smart.Common.DbManipulate

Public Class dtBeginWorkHistoryB
    ''' <summary>
    ''' This handle is shared with the DA through its constructor, so opening it here is what gives
    ''' the DA a live connection.
    ''' </summary>
    Private m_dbBase As DbBase
    Private m_dbAccess As DataBaseDA
    Private m_dataAccess As dtBeginWorkHistoryDA

    Public Sub New()
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New dtBeginWorkHistoryDA(m_dbBase)
    End Sub

    ''' <summary>
    ''' Reuses the caller's connection objects. Without this overload, calls would use the DbBase
    ''' the DataBaseDA constructor was given.
    ''' </summary>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        m_dbBase = dbBase
        m_dbAccess = dbAccess
        m_dataAccess = New dtBeginWorkHistoryDA(m_dbBase)
    End Sub

    Public Function [Select]() As DataTable
        Dim dat As DataTable
        Try
            ' Connect must come before the DA call because the DA works through the same DbBase.
            ' Disconnect in Finally runs whether the call returns or the rethrow fires.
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
    ''' Applies inserts, deletes and updates in table order and returns their summed affected
    ''' counts; for example, three rows each reporting 1 give 3.
    ''' </summary>
    Public Function Excute(ByVal dt As DataTable) As Integer
        Dim result As Integer = 0
        Dim status As String

        Try
            m_dbAccess.Connect(m_dbBase)
            m_dbAccess.BeginTransaction(m_dbBase)

            For Each row As DataRow In dt.Rows
                ' Enum.Parse turns the caller-written text, a name like "Modified" or its numeric
                ' text "16", into a DataRowState. Unparsable text throws, and Unchanged or
                ' Detached rows fall through the Select Case untouched.
                status = row("RowState").ToString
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
            ' Rolling back discards every row already applied in this call, so a failure on the
            ' third row also undoes the first two before the exception propagates.
            m_dbAccess.RoolbackTransaction(m_dbBase)
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function GetInfo(ByVal employeeID As Decimal, ByVal beginWorkHistoryID As Decimal) As DataRow
        Dim dat As DataTable = Nothing

        Try
            m_dbAccess.Connect(m_dbBase)
            ' The DataRow comes straight from the DA; it is not copied into a table of this
            ' method's own.
            Return m_dataAccess.SelectInfo(employeeID, beginWorkHistoryID)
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

    Public Function GetList(ByVal employeeID As Decimal) As DataTable

        Dim dat As DataTable = Nothing

        Try
            m_dbAccess.Connect(m_dbBase)
            ' The table is returned as the DA built it, after the connection closes.
            Return m_dataAccess.SelectList(employeeID)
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

    Public Function DeleteInfo(ByVal employeeID As Decimal) As Integer
        Try
            m_dbAccess.Connect(m_dbBase)

            ' Returns the DA's affected count for the given employee ID, with no transaction
            ' around it.
            Return m_dataAccess.DeleteInfo(employeeID)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

End Class
