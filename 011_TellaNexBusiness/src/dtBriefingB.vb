' Wraps dtBriefingDA for briefing records. Each call connects through DataBaseDA on a shared
' DbBase, delegates, and disconnects in Finally. Besides the single-row Insert, Update and Delete
' and the batch Excute, it adds lookups by ID, date text and neighbouring ID, plus a placeholder
' row with ID "0" that Initialize inserts and GetEmptyBriefingData reads back. Initialize and
' ExcuteBriefingData wrap Excute in an outer transaction, and DeleteBriefingData runs its delete
' inside one too.
Imports System
Imports System.Data
Imports TellaNex.DataAccess
Imports Smart.Common.DbManipulate

Public Class dtBriefingB
    Private m_dbBase As DbBase
    Private m_dbAccess As DataBaseDA
    Private m_dataAccess As dtBriefingDA

    Public Sub New()
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New dtBriefingDA(m_dbBase)
    End Sub

    ''' <summary>
    ''' Shares the caller's DbBase and DataBaseDA; the DA is built on that same DbBase, so every
    ''' lookup here goes through the caller's connection object.
    ''' </summary>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        m_dbBase = dbBase
        m_dbAccess = dbAccess
        m_dataAccess = New dtBriefingDA(m_dbBase)
    End Sub

    Public Function [Select]() As DataTable
        Dim dat As DataTable
        Try
            ' Connect must precede the DA call, and Finally disconnects on success and after the
            ' rethrow alike.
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
    ''' Reads each row's caller-set "RowState" text, parses it into a DataRowState, and sends Added
    ''' rows to Insert, Deleted rows to Delete and Modified rows to Update. The result is the sum of
    ''' the affected counts; for example, two rows each reporting 1 give 2. Unchanged or Detached
    ''' rows are skipped, and unparsable text throws and rolls back the batch.
    ''' </summary>
    Public Function Excute(ByVal dt As DataTable) As Integer
        Dim result As Integer = 0
        Dim status As String

        Try
            m_dbAccess.Connect(m_dbBase)
            m_dbAccess.BeginTransaction(m_dbBase)

            For Each row As DataRow In dt.Rows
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
            m_dbAccess.RoolbackTransaction(m_dbBase)
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' Inserts one placeholder briefing with ID "0" and empty text fields, and returns the count
    ''' Excute reports. GetTableSchema connects and disconnects on its own, so the schema is read
    ''' before this method's outer connection opens.
    ''' </summary>
    Public Function Initialize() As Integer
        Dim dat As DataTable = Nothing
        Dim row As DataRow = Nothing
        Dim result As Integer = 0

        Try
            dat = GetTableSchema()
            ' Columns.Add with only a name creates a String column. It carries the flag that
            ' Excute parses, and the row reaches the DA with this column present.
            dat.Columns.Add("RowState")
            row = dat.NewRow
            With row
                ' ID 0 is the same value GetEmptyBriefingData passes to SelectInfo, so the row
                ' written here is the one that method reads back.
                .Item("BriefingID") = "0"
                .Item("BriefingName") = String.Empty
                .Item("BriefingDate") = String.Empty
                .Item("BriefingTime") = String.Empty
                .Item("BriefingSite") = String.Empty
                .Item("ZipCode") = String.Empty
                .Item("Prefecture") = String.Empty
                .Item("City") = String.Empty
                .Item("AddressNO") = String.Empty
                .Item("AddressOther") = String.Empty
                ' The enum is stored as text in the String column; Excute's Enum.Parse turns that
                ' text back into Added, so the row goes to Insert.
                .Item("RowState") = DataRowState.Added
            End With
            dat.Rows.Add(row)

            ' Excute itself connects, begins, commits and disconnects, so this outer Connect and
            ' BeginTransaction wrap that sequence on the same m_dbBase. Any change must keep the
            ' outer Commit and Rollback paired with them.
            m_dbAccess.Connect(m_dbBase)
            m_dbAccess.BeginTransaction(m_dbBase)
            Try
                ' With a single Added row, the result is whatever Insert reports for it, for
                ' example 1.
                result = Excute(dat)
                m_dbAccess.CommitTransaction(m_dbBase)
            Catch ex As Exception
                m_dbAccess.RoolbackTransaction(m_dbBase)
                Throw
            End Try
            Return result
        Catch ex As Exception
            Throw
        Finally
            ' Closes the outer connection and disposes the schema table whether or not the insert
            ' succeeded.
            m_dbAccess.Disconnect(m_dbBase)
            If Not dat Is Nothing Then
                dat.Dispose()
                dat = Nothing
            End If
            row = Nothing
        End Try
    End Function

    Public Function Containts(ByVal briefingName As String) As Boolean
        Try
            m_dbAccess.Connect(m_dbBase)
            ' A count of 0 gives False; any positive count, including duplicates of the same name,
            ' gives True.
            Return m_dataAccess.SelectRows(briefingName) > 0
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function GetMaxBriefingID() As Decimal
        Try
            m_dbAccess.Connect(m_dbBase)
            ' Returns the DA's maximum ID as a Decimal, read over a short-lived connection with no
            ' transaction.
            Return m_dataAccess.SelectMaxID()
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function GetBriefingInfo(ByVal briefingID As Decimal) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.SelectInfo(briefingID)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' The date arrives as text and is forwarded unchanged, so its format is whatever SelectList
    ''' expects.
    ''' </summary>
    Public Function GetBriefingList(ByVal nowDate As String) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.SelectList(nowDate)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function GetBriefingCandidate(ByVal nowDate As String, ByVal detail As Boolean) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            ' The detail flag is forwarded unchanged; the table's shape under either value is
            ' decided by SelectCandidate.
            Return m_dataAccess.SelectCandidate(nowDate, detail)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function GetLastBriefingData() As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.SelectLastInfo()
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function GetBriefingData(ByVal briefingID As Decimal) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            ' Makes the same DA call as GetBriefingInfo, so for one ID both methods return the
            ' same data.
            Return m_dataAccess.SelectInfo(briefingID)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function GetPreviousBriefingData(ByVal briefingID As Decimal) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            ' Passes the current ID to the DA; which row counts as previous, and what comes back
            ' at the first row, are decided there. GetNextBriefingData mirrors this.
            Return m_dataAccess.SelectPreviousInfo(briefingID)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function GetNextBriefingData(ByVal briefingID As Decimal) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.SelectNextInfo(briefingID)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function GetEmptyBriefingData() As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            ' The literal 0D matches the "0" ID that Initialize writes, so this reads the
            ' placeholder row.
            Return m_dataAccess.SelectInfo(0D)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function


    ''' <summary>
    ''' Discards Excute's count. Any failure inside is rolled back at the outer level and then
    ''' rethrown to the caller after disconnecting.
    ''' </summary>
    Public Sub ExcuteBriefingData(ByVal dt As DataTable)
        Try
            m_dbAccess.Connect(m_dbBase)
            Try
                m_dbAccess.BeginTransaction(m_dbBase)
                Excute(dt)
                m_dbAccess.CommitTransaction(m_dbBase)
            Catch ex As Exception
                m_dbAccess.RoolbackTransaction(m_dbBase)
                Throw
            End Try
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Sub

    Public Sub DeleteBriefingData(ByVal briefingID As Decimal)
        Try
            m_dbAccess.Connect(m_dbBase)
            Try
                Dim rowCount As Integer
                ' The delete runs inside a transaction, so a failure in DeleteInfo rolls back
                ' before the exception propagates.
                m_dbAccess.BeginTransaction(m_dbBase)
                rowCount = m_dataAccess.DeleteInfo(briefingID)
                m_dbAccess.CommitTransaction(m_dbBase)
            Catch ex As Exception
                m_dbAccess.RoolbackTransaction(m_dbBase)
                Throw
            End Try
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Sub

End Class
