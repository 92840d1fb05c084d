' Wraps dtApplicantQualificationDA so that each call runs between a Connect and a Disconnect on
' one DbBase handle that the DataBaseDA helper opens and closes. Single-row Insert, Update and
' Delete each run on their own connection with no transaction. Excute applies a whole DataTable of
' pending changes inside one transaction, choosing the action for each row from its "RowState"
' column. The query helpers return the DA's DataTable or an existence flag, and every method
' rethrows failures unchanged after the connection is closed.
Imports System
Imports System.Data
Imports TellaNex.DataAccess
Imports Smart.Common.DbManipulate

Public Class dtApplicantQualificationB
    ''' <summary>
    ''' This handle goes to every Connect, Disconnect and transaction call and to the DA
    ''' constructor, so the helper and the DA act on the same connection object.
    ''' </summary>
    Private m_dbBase As DbBase
    Private m_dbAccess As DataBaseDA
    Private m_dataAccess As dtApplicantQualificationDA

    Public Sub New()
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New dtApplicantQualificationDA(m_dbBase)
    End Sub

    ''' <summary>
    ''' Lets a caller pass in its own DbBase and DataBaseDA. The DA is built on that same DbBase, so
    ''' calls made here use the caller's connection object.
    ''' </summary>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        m_dbBase = dbBase
        m_dbAccess = dbAccess
        m_dataAccess = New dtApplicantQualificationDA(m_dbBase)
    End Sub

    Public Function [Select]() As DataTable
        Dim dat As DataTable
        Try
            ' Each method follows the same pattern: connect, delegate, return. The bare Throw
            ' rethrows with the original stack trace, and Finally disconnects on success and on
            ' failure alike.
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
    ''' Returns the sum of the counts each DA call reports. For example, two rows flagged Added and
    ''' one flagged Modified, each reporting 1, give 3. Any failure rolls back the whole batch.
    ''' </summary>
    Public Function Excute(ByVal dt As DataTable) As Integer
        Dim result As Integer = 0
        Dim status As String

        Try
            m_dbAccess.Connect(m_dbBase)
            m_dbAccess.BeginTransaction(m_dbBase)

            For Each row As DataRow In dt.Rows
                ' The action comes from a "RowState" column the caller supplies, not from
                ' DataRow.RowState. Enum.Parse accepts a name such as "Added" or its numeric text
                ' "4"; empty or unknown text throws, which triggers the rollback. Rows must stay
                ' undeleted in the table, because reading a column of a row removed with
                ' DataRow.Delete raises an exception.
                status = row("RowState").ToString
                ' Unchanged and Detached values match no case, so those rows are skipped and add
                ' nothing to the result.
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
            m_dbAccess.RoolbackTransaction(m_dbBase)
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function Containts(ByVal applicantNo As Decimal, ByVal qualificationID As Decimal) As Boolean
        Dim result As Boolean

        Try
            m_dbAccess.Connect(m_dbBase)
            ' True when at least one row matches the applicant and qualification pair, so
            ' duplicate matches still give True; a count of 0 gives False.
            result = m_dataAccess.SelectRows(applicantNo, qualificationID) > 0
            Return result
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function GetApplicantQualificationList(ByVal applicantNo As Decimal) As DataTable
        Dim dat As DataTable = Nothing

        Try
            m_dbAccess.Connect(m_dbBase)
            dat = m_dataAccess.SelectList(applicantNo)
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

    Public Function DeleteApplicantQualificationInfo(ByVal applicantoNo As Decimal) As Integer
        Dim result As Integer

        Try
            m_dbAccess.Connect(m_dbBase)

            result = m_dataAccess.DeleteInfo(applicantoNo)

            Return result
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

End Class
