' Provides the business layer for employee records. Each public method opens the connection
' described by m_dbBase through m_dbAccess, hands the query or change to the employee data-access
' object, and closes the connection in a Finally block, so the connection is released whether the
' call succeeds or fails. The composite methods build sibling business objects for qualification,
' school, company, begin-work, duty, transfer, section and post history, passing them this
' object's m_dbBase and m_dbAccess. GetLastData, GetNowData, GetPreviousData, GetNextData and
' GetEmptyData each pick one employee ID and merge the employee table with the history tables into
' one DataSet. Excute, ExcuteData and DeleteData write under BeginTransaction, commit at the end,
' and roll back and rethrow on any exception. Every Catch rethrows with a bare Throw, so callers
' see the original database exception with its stack trace.
Imports Smart.Common.DbManipulate
Imports TellaNex.DataAccess
Imports TellaNex.Define
''' <Summary>
''' Employee
''' </Summary>
Public Class dtEmployeeB

#Region "=== Variable ==="
    ''' <summary>
    ''' Connection descriptor passed to every Connect, Disconnect and transaction call and to each
    ''' sibling business object; only the two-argument constructor assigns it.
    ''' </summary>
    Private m_dbBase As DbBase
    ''' <summary>
    ''' Opens and closes the connection and begins, commits and rolls back transactions; the
    ''' composite methods pass this same instance to every history business object they create.
    ''' </summary>
    Private m_dbAccess As DataBaseDA
    ''' <summary>
    ''' Runs the employee table's own queries and writes; both constructors build it from m_dbBase,
    ''' so it always uses this object's connection descriptor.
    ''' </summary>
    Private m_dataAccess As dtEmployeeDA
#End Region

#Region "=== Constructor ==="

    ''' <Summary>
    ''' constructor
    ''' </Summary>
    Public Sub New()
        ' Creates its own accessor and employee data access; the two-argument constructor is the
        ' one to use when the object must share a caller's descriptor and accessor.
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New dtEmployeeDA(m_dbBase)
    End Sub

    ''' <Summary>
    ''' constructor 
    ''' </Summary>
    ''' <param name="dbBase">DB connector</param>
    ''' <param name="dbAccess">DB Accesser</param>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        ' Keeps the caller's descriptor and accessor instead of creating new ones; the composite
        ' methods below create every history business object through this constructor, handing
        ' over their own pair.
        m_dbBase = dbBase
        m_dbAccess = dbAccess
        ' Built only after m_dbBase is assigned, so the employee data access receives the caller's
        ' descriptor rather than an unset field.
        m_dataAccess = New dtEmployeeDA(m_dbBase)
    End Sub
#End Region

#Region "=== Select ==="
    ''' <Summary>
    ''' Select table
    ''' </Summary>
    Public Function [Select]() As DataTable
        ' Connect, delegate, then Disconnect in Finally; the Catch only rethrows, so the exception
        ' reaches the caller unchanged while the connection is still closed, and most single-call
        ' methods below share this shape.
        Try
            m_dbAccess.Connect(m_dbBase)
            ' A Return inside Try still runs the Finally, so the table is fully read before
            ' Disconnect is called.
            Return m_dataAccess.Select()
        Catch err As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)

        End Try
    End Function

    ''' <Summary>
    ''' Select table with columns
    ''' </Summary>
    ''' <param name="columns">array of column name</param>
    Public Function [Select](ByVal columns() As String) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            ' The column name array is passed straight through; which names are accepted and how
            ' an empty array is handled is decided by the data access.
            Return m_dataAccess.Select(columns)
        Catch err As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)

        End Try
    End Function
#End Region

#Region "=== TableSchema ==="
    ''' <Summary>
    ''' Get table schema
    ''' </Summary>
    Public Function GetTableSchema() As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            ' Reading the schema also needs an open connection, hence the same Connect/Disconnect
            ' pair as the selects.
            Return m_dataAccess.GetTableSchema()
        Catch err As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)

        End Try
    End Function
#End Region

#Region "=== Function ==="
    ''' <Summary>
    ''' Insert one record with a given row.
    ''' </Summary>
    ''' <param name="row">inserting row</param>
    Public Function Insert(ByVal row As DataRow) As Integer
        Try
            m_dbAccess.Connect(m_dbBase)

            ' Writes one row on its own connection with no transaction; use Excute to apply
            ' several rows all together or not at all.
            Return m_dataAccess.Insert(row)
        Catch err As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <Summary>
    ''' Update one record with a given row.
    ''' </Summary>
    ''' <param name="row">updating row</param>
    Public Function Update(ByVal row As DataRow) As Integer
        Try
            m_dbAccess.Connect(m_dbBase)

            ' Same single-row shape as Insert, returning whatever affected-row count the data
            ' access reports.
            Return m_dataAccess.Update(row)
        Catch err As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <Summary>
    ''' Delete one record with a given row.
    ''' </Summary>
    ''' <param name="row">deleting row</param>
    Public Function Delete(ByVal row As DataRow) As Integer
        Try
            m_dbAccess.Connect(m_dbBase)

            ' Same single-row shape as Insert; no transaction, so it cannot be undone together
            ' with other rows.
            Return m_dataAccess.Delete(row)
        Catch err As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <Summary>
    ''' Execute all data in table
    ''' </Summary>
    ''' <param name="dt">table which executing</param>
    Public Function Excute(ByVal dt As DataTable) As Integer
        ' Running total of the counts returned per row; for example, two Added rows and one
        ' Modified row each reporting 1 give a result of 3.
        Dim rowsAffected As Integer = 0
        Try
            m_dbAccess.Connect(m_dbBase)
            ' Every row write in this call shares one transaction, so a failure on any row also
            ' undoes the rows already written in the same call.
            m_dbAccess.BeginTransaction(m_dbBase)

            Dim rowState As String
            For Each rowExe As DataRow In dt.Rows
                ' The action comes from a column named RowState holding a DataRowState name as
                ' text, not from the DataRow.RowState property, so the caller must fill that
                ' column for each row.
                rowState = rowExe("RowState").ToString()

                ' Enum.Parse turns text such as Modified into DataRowState.Modified and throws for
                ' text that is no DataRowState name, which leads to the Catch and a rollback;
                ' Unchanged and Detached match no Case, so those rows are skipped and add nothing
                ' to the count.
                Select Case CType(System.Enum.Parse(GetType(DataRowState), rowState), DataRowState)
                    Case DataRowState.Added
                        rowsAffected += m_dataAccess.Insert(rowExe)
                    Case DataRowState.Deleted
                        rowsAffected += m_dataAccess.Delete(rowExe)
                    Case DataRowState.Modified
                        rowsAffected += m_dataAccess.Update(rowExe)
                End Select
            Next

            ' Commit comes only after the loop completed for every row, so the returned total
            ' counts only writes that were committed.
            m_dbAccess.CommitTransaction(m_dbBase)

            Return rowsAffected
        Catch err As Exception
            ' Undoes every write made in this call, then rethrows the original exception;
            ' Disconnect still runs in the Finally after the rollback.
            m_dbAccess.RoolbackTransaction(m_dbBase)
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <Summary>
    ''' Get total number of table
    ''' </Summary>
    Public Function GetRows() As Integer
        Try
            m_dbAccess.Connect(m_dbBase)

            ' The row count comes from SelectRows over its own short-lived connection.
            Return m_dataAccess.SelectRows()
        Catch err As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <Summary>
    ''' Get maximum ID of table
    ''' </Summary>
    Public Function GetMaxID() As Decimal
        Try
            m_dbAccess.Connect(m_dbBase)

            ' Returned as Decimal, the same type taken by the ID-based navigation and read methods
            ' below.
            Return m_dataAccess.SelectMaxID
        Catch err As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <Summary>
    ''' Get previous ID
    ''' </Summary>
    ''' <param name="employeeID">Employee ID</param>
    Public Function GetPreviousID(ByVal employeeID As Decimal) As Decimal
        Try
            m_dbAccess.Connect(m_dbBase)

            ' Gives only the neighbouring ID as decided by SelectPreviousID; GetPreviousData makes
            ' a similar lookup and also loads that employee's history tables.
            Return m_dataAccess.SelectPreviousID(employeeID)
        Catch err As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <Summary>
    ''' Get next ID
    ''' </Summary>
    ''' <param name="employeeID">Employee ID</param>
    Public Function GetNextID(ByVal employeeID As Decimal) As Decimal
        Try
            m_dbAccess.Connect(m_dbBase)

            ' Gives only the following ID as decided by SelectNextID; GetNextData makes a similar
            ' lookup and also loads the history tables.
            Return m_dataAccess.SelectNextID(employeeID)
        Catch err As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <Summary>
    ''' Get employee information
    ''' </Summary>
    ''' <param name="employeeNo">Employee No</param>
    Public Function GetInfo(ByVal employeeNo As String) As DataRow
        Try
            m_dbAccess.Connect(m_dbBase)
            ' This overload looks up by employee number text and returns a single DataRow; the
            ' Decimal overload below looks up by ID and returns a DataTable, so the argument type
            ' decides the result shape.
            Return m_dataAccess.SelectInfo(employeeNo)
        Catch err As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <Summary>
    ''' Get employee information
    ''' </Summary>
    ''' <param name="employeeID">employee id</param>
    Public Function GetInfo(ByVal employeeID As Decimal) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            ' Same SelectInfo(Decimal) call that GetNowData uses for its main employee table, but
            ' without the history tables.
            Return m_dataAccess.SelectInfo(employeeID)
        Catch err As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try

    End Function

    ''' <Summary>
    ''' Get infor of last employee
    ''' </Summary>
    Public Function GetLastData() As DataSet
        ' Each table local starts as Nothing so the Finally can tell which tables were actually
        ' created before an error.
        Dim dtEmployee As DataTable = Nothing
        Dim dtEmployeeCompanyHistory As DataTable = Nothing
        Dim dtEmployeeDutyHistory As DataTable = Nothing
        Dim dtEmployeeQualification As DataTable = Nothing
        Dim dtEmployeeSchoolHistory As DataTable = Nothing
        Dim dtSectionHistory As DataTable = Nothing
        Dim dtPostHistory As DataTable = Nothing
        Dim newEmployeeID As Decimal
        Dim dtBeginWorkBus As dtBeginWorkHistoryB
        Dim dtSectionBus As dtSectionHistoryB
        Dim dtPostBus As dtPostHistoryB
        Dim dtEmployeeCompanyBus As dtEmployeeCompanyHistoryB
        Dim dtEmployeeQualificationBus As dtEmployeeQualificationB
        Dim dtEmployeeSchoolHistoryBus As dtEmployeeSchoolHistoryB
        Try
            ' One connection is opened here, and every history business object built below is
            ' given this object's descriptor and accessor.
            m_dbAccess.Connect(m_dbBase)

            ' Zero is the fallback ID: when no employee row comes back, all history queries below
            ' run with ID 0.
            newEmployeeID = 0

            dtEmployeeQualificationBus = New dtEmployeeQualificationB(m_dbBase, m_dbAccess)
            dtEmployeeSchoolHistoryBus = New dtEmployeeSchoolHistoryB(m_dbBase, m_dbAccess)
            dtEmployeeCompanyBus = New dtEmployeeCompanyHistoryB(m_dbBase, m_dbAccess)
            dtBeginWorkBus = New dtBeginWorkHistoryB(m_dbBase, m_dbAccess)
            dtSectionBus = New dtSectionHistoryB(m_dbBase, m_dbAccess)
            dtPostBus = New dtPostHistoryB(m_dbBase, m_dbAccess)

            Using ds As New DataSet
                ' Only the first row of the table returned by SelectLastInfo supplies the ID; any
                ' further rows are still merged into the result.
                dtEmployee = m_dataAccess.SelectLastInfo()
                If 0 < dtEmployee.Rows.Count Then
                    ' Item returns Object and the assignment converts it to Decimal; for example,
                    ' a cell holding 42 makes every history query below use 42, while a null cell
                    ' would fail the conversion and go to the Catch.
                    newEmployeeID = dtEmployee.Rows(0).Item("EmployeeID")
                End If

                dtEmployeeQualification = dtEmployeeQualificationBus.GetList(newEmployeeID)
                dtEmployeeSchoolHistory = dtEmployeeSchoolHistoryBus.GetList(newEmployeeID)
                dtEmployeeCompanyHistory = dtEmployeeCompanyBus.GetList(newEmployeeID)

                ' Duty history in the result comes from the begin-work business object; the read
                ' methods create no duty-history object.
                dtEmployeeDutyHistory = dtBeginWorkBus.GetList(newEmployeeID)

                ' Section and post history also take today's date as an eight-digit yyyyMMdd
                ' string, formatted separately for each of the two calls.
                dtSectionHistory = dtSectionBus.GetList(newEmployeeID, Now.ToString("yyyyMMdd"))
                dtPostHistory = dtPostBus.GetList(newEmployeeID, Now.ToString("yyyyMMdd"))
                ' Merge adds each table to the DataSet under its own TableName, in this order,
                ' which fixes the table order callers see in ds.Tables; tables sharing a name
                ' would be combined into one.
                ds.Merge(dtEmployee)
                ds.Merge(dtEmployeeQualification)
                ds.Merge(dtEmployeeSchoolHistory)
                ds.Merge(dtEmployeeCompanyHistory)
                ds.Merge(dtEmployeeDutyHistory)
                ds.Merge(dtSectionHistory)
                ds.Merge(dtPostHistory)

                Return ds
            End Using
        Catch ex As Exception
            Throw
        Finally

            ' Disconnect runs first; each table that was created is then disposed and cleared, and
            ' the Nothing checks cover a failure that happened before that table was assigned.
            m_dbAccess.Disconnect(m_dbBase)

            If dtEmployee IsNot Nothing Then
                dtEmployee.Dispose()
                dtEmployee = Nothing
            End If
            If dtEmployeeQualification IsNot Nothing Then
                dtEmployeeQualification.Dispose()
                dtEmployeeQualification = Nothing
            End If
            If dtEmployeeSchoolHistory IsNot Nothing Then
                dtEmployeeSchoolHistory.Dispose()
                dtEmployeeSchoolHistory = Nothing
            End If
            If dtEmployeeCompanyHistory IsNot Nothing Then
                dtEmployeeCompanyHistory.Dispose()
                dtEmployeeCompanyHistory = Nothing
            End If
            If dtEmployeeDutyHistory IsNot Nothing Then
                dtEmployeeDutyHistory.Dispose()
                dtEmployeeDutyHistory = Nothing
            End If
            If dtSectionHistory IsNot Nothing Then
                dtSectionHistory.Dispose()
                dtSectionHistory = Nothing
            End If
            If dtPostHistory IsNot Nothing Then
                dtPostHistory.Dispose()
                dtPostHistory = Nothing
            End If
            
            ' Clearing the references only drops them; no cleanup method is called on these
            ' business objects.
            dtEmployeeQualificationBus = Nothing
            dtEmployeeSchoolHistoryBus = Nothing
            dtEmployeeCompanyBus = Nothing
            dtBeginWorkBus = Nothing
            dtSectionBus = Nothing
            dtPostBus = Nothing
        End Try

    End Function

    ''' <Summary>
    ''' Get information of now
    ''' </Summary>
    ''' <param name="employeeID">employee id</param>
    Public Function GetNowData(ByVal employeeID As Decimal) As DataSet
        Dim dtEmployee As DataTable = Nothing
        Dim dtEmployeeCompanyHistory As DataTable = Nothing
        Dim dtEmployeeDutyHistory As DataTable = Nothing
        Dim dtEmployeeQualification As DataTable = Nothing
        Dim dtEmployeeSchoolHistory As DataTable = Nothing
        Dim dtSectionHistory As DataTable = Nothing
        Dim dtPostHistory As DataTable = Nothing

        Dim dtBeginWorkBus As dtBeginWorkHistoryB
        Dim dtSectionBus As dtSectionHistoryB
        Dim dtPostBus As dtPostHistoryB
        Dim dtEmployeeCompanyBus As dtEmployeeCompanyHistoryB
        Dim dtEmployeeQualificationBus As dtEmployeeQualificationB
        Dim dtEmployeeSchoolHistoryBus As dtEmployeeSchoolHistoryB
        Try
            ' Opens the single connection whose descriptor and accessor the history objects below
            ' receive.
            m_dbAccess.Connect(m_dbBase)

            dtEmployeeQualificationBus = New dtEmployeeQualificationB(m_dbBase, m_dbAccess)
            dtEmployeeSchoolHistoryBus = New dtEmployeeSchoolHistoryB(m_dbBase, m_dbAccess)
            dtEmployeeCompanyBus = New dtEmployeeCompanyHistoryB(m_dbBase, m_dbAccess)
            dtBeginWorkBus = New dtBeginWorkHistoryB(m_dbBase, m_dbAccess)
            dtSectionBus = New dtSectionHistoryB(m_dbBase, m_dbAccess)
            dtPostBus = New dtPostHistoryB(m_dbBase, m_dbAccess)

            Using ds As New DataSet
                ' The caller's ID is used as given, with no neighbour lookup, so every table in
                ' the result is filtered by that same employeeID.
                dtEmployee = m_dataAccess.SelectInfo(employeeID)

                dtEmployeeQualification = dtEmployeeQualificationBus.GetList(employeeID)
                dtEmployeeSchoolHistory = dtEmployeeSchoolHistoryBus.GetList(employeeID)
                dtEmployeeCompanyHistory = dtEmployeeCompanyBus.GetList(employeeID)

                dtEmployeeDutyHistory = dtBeginWorkBus.GetList(employeeID)

                ' Section and post history are restricted with today's date as a yyyyMMdd string,
                ' as in GetLastData.
                dtSectionHistory = dtSectionBus.GetList(employeeID, Now.ToString("yyyyMMdd"))
                dtPostHistory = dtPostBus.GetList(employeeID, Now.ToString("yyyyMMdd"))

                ' Same merge order as the other read methods, so callers can read all of their
                ' results the same way.
                ds.Merge(dtEmployee)
                ds.Merge(dtEmployeeQualification)
                ds.Merge(dtEmployeeSchoolHistory)
                ds.Merge(dtEmployeeCompanyHistory)
                ds.Merge(dtEmployeeDutyHistory)
                ds.Merge(dtSectionHistory)
                ds.Merge(dtPostHistory)

                Return ds
            End Using
        Catch ex As Exception
            Throw
        Finally
            ' Disconnects, then disposes the history tables that were created and clears the
            ' business-object references.
            m_dbAccess.Disconnect(m_dbBase)
            If dtEmployeeQualification IsNot Nothing Then
                dtEmployeeQualification.Dispose()
                dtEmployeeQualification = Nothing
            End If
            If dtEmployeeSchoolHistory IsNot Nothing Then
                dtEmployeeSchoolHistory.Dispose()
                dtEmployeeSchoolHistory = Nothing
            End If
            If dtEmployeeCompanyHistory IsNot Nothing Then
                dtEmployeeCompanyHistory.Dispose()
                dtEmployeeCompanyHistory = Nothing
            End If
            If dtEmployeeDutyHistory IsNot Nothing Then
                dtEmployeeDutyHistory.Dispose()
                dtEmployeeDutyHistory = Nothing
            End If
            If dtSectionHistory IsNot Nothing Then
                dtSectionHistory.Dispose()
                dtSectionHistory = Nothing
            End If
            If dtPostHistory IsNot Nothing Then
                dtPostHistory.Dispose()
                dtPostHistory = Nothing
            End If
            dtEmployeeQualificationBus = Nothing
            dtEmployeeSchoolHistoryBus = Nothing
            dtEmployeeCompanyBus = Nothing
            dtBeginWorkBus = Nothing
            dtSectionBus = Nothing
            dtPostBus = Nothing
        End Try

    End Function

    ''' <Summary>
    ''' Get information of Previous employee
    ''' </Summary>
    ''' <param name="EmployeeID">employee id</param>
    Public Function GetPreviousData(ByVal EmployeeID As Decimal) As DataSet
        Dim dtEmployee As DataTable = Nothing
        Dim dtEmployeeCompanyHistory As DataTable = Nothing
        Dim dtEmployeeDutyHistory As DataTable = Nothing
        Dim dtEmployeeQualification As DataTable = Nothing
        Dim dtEmployeeSchoolHistory As DataTable = Nothing
        Dim dtSectionHistory As DataTable = Nothing
        Dim dtPostHistory As DataTable = Nothing

        Dim previousEmployeeID As Decimal
        Dim dtBeginWorkBus As dtBeginWorkHistoryB
        Dim dtSectionBus As dtSectionHistoryB
        Dim dtPostBus As dtPostHistoryB
        Dim dtEmployeeCompanyBus As dtEmployeeCompanyHistoryB
        Dim dtEmployeeQualificationBus As dtEmployeeQualificationB
        Dim dtEmployeeSchoolHistoryBus As dtEmployeeSchoolHistoryB
        Try
            m_dbAccess.Connect(m_dbBase)

            dtEmployeeQualificationBus = New dtEmployeeQualificationB(m_dbBase, m_dbAccess)
            dtEmployeeSchoolHistoryBus = New dtEmployeeSchoolHistoryB(m_dbBase, m_dbAccess)
            dtEmployeeCompanyBus = New dtEmployeeCompanyHistoryB(m_dbBase, m_dbAccess)
            dtBeginWorkBus = New dtBeginWorkHistoryB(m_dbBase, m_dbAccess)
            dtSectionBus = New dtSectionHistoryB(m_dbBase, m_dbAccess)
            dtPostBus = New dtPostHistoryB(m_dbBase, m_dbAccess)

            Using ds As New DataSet
                ' SelectPreviousInfo chooses the employee relative to EmployeeID; if none exists
                ' the table is empty, previousEmployeeID stays 0, and the history tables are
                ' loaded for ID 0.
                dtEmployee = m_dataAccess.SelectPreviousInfo(EmployeeID)
                previousEmployeeID = 0
                If 0 < dtEmployee.Rows.Count Then
                    ' For example, with EmployeeID 10 and a returned row whose EmployeeID is 7,
                    ' every history list below is queried with 7, not with 10.
                    previousEmployeeID = dtEmployee.Rows(0).Item("EmployeeID")
                End If

                dtEmployeeQualification = dtEmployeeQualificationBus.GetList(previousEmployeeID)
                dtEmployeeSchoolHistory = dtEmployeeSchoolHistoryBus.GetList(previousEmployeeID)
                dtEmployeeCompanyHistory = dtEmployeeCompanyBus.GetList(previousEmployeeID)

                dtEmployeeDutyHistory = dtBeginWorkBus.GetList(previousEmployeeID)

                ' Section and post history use today's yyyyMMdd string together with the resolved
                ' neighbour ID.
                dtSectionHistory = dtSectionBus.GetList(previousEmployeeID, Now.ToString("yyyyMMdd"))
                dtPostHistory = dtPostBus.GetList(previousEmployeeID, Now.ToString("yyyyMMdd"))

                ' The returned employee table is merged first, followed by the history tables in
                ' the same order as the other read methods.
                ds.Merge(dtEmployee)
                ds.Merge(dtEmployeeQualification)
                ds.Merge(dtEmployeeSchoolHistory)
                ds.Merge(dtEmployeeCompanyHistory)
                ds.Merge(dtEmployeeDutyHistory)
                ds.Merge(dtSectionHistory)
                ds.Merge(dtPostHistory)

                Return ds
            End Using
        Catch ex As Exception
            Throw
        Finally
            ' Disconnects, then disposes each history table that was created and clears the
            ' business-object references.
            m_dbAccess.Disconnect(m_dbBase)

            If dtEmployeeQualification IsNot Nothing Then
                dtEmployeeQualification.Dispose()
                dtEmployeeQualification = Nothing
            End If
            If dtEmployeeSchoolHistory IsNot Nothing Then
                dtEmployeeSchoolHistory.Dispose()
                dtEmployeeSchoolHistory = Nothing
            End If
            If dtEmployeeCompanyHistory IsNot Nothing Then
                dtEmployeeCompanyHistory.Dispose()
                dtEmployeeCompanyHistory = Nothing
            End If
            If dtEmployeeDutyHistory IsNot Nothing Then
                dtEmployeeDutyHistory.Dispose()
                dtEmployeeDutyHistory = Nothing
            End If
            If dtSectionHistory IsNot Nothing Then
                dtSectionHistory.Dispose()
                dtSectionHistory = Nothing
            End If
            If dtPostHistory IsNot Nothing Then
                dtPostHistory.Dispose()
                dtPostHistory = Nothing
            End If
          
            dtEmployeeQualificationBus = Nothing
            dtEmployeeSchoolHistoryBus = Nothing
            dtEmployeeCompanyBus = Nothing
            dtBeginWorkBus = Nothing
            dtSectionBus = Nothing
            dtPostBus = Nothing
        End Try

    End Function

    ''' <Summary>
    ''' Get information of next employee
    ''' </Summary>
    ''' <param name="employeeID">employee id</param>
    Public Function GetNextData(ByVal employeeID As Decimal) As DataSet
        Dim dtEmployee As DataTable = Nothing
        Dim dtEmployeeCompanyHistory As DataTable = Nothing
        Dim dtEmployeeDutyHistory As DataTable = Nothing
        Dim dtEmployeeQualification As DataTable = Nothing
        Dim dtEmployeeSchoolHistory As DataTable = Nothing
        Dim dtSectionHistory As DataTable = Nothing
        Dim dtPostHistory As DataTable = Nothing

        Dim nextEmployeeID As Decimal
        Dim dtBeginWorkBus As dtBeginWorkHistoryB
        Dim dtSectionBus As dtSectionHistoryB
        Dim dtPostBus As dtPostHistoryB
        Dim dtEmployeeCompanyBus As dtEmployeeCompanyHistoryB
        Dim dtEmployeeQualificationBus As dtEmployeeQualificationB
        Dim dtEmployeeSchoolHistoryBus As dtEmployeeSchoolHistoryB
        Try
            m_dbAccess.Connect(m_dbBase)

            dtEmployeeQualificationBus = New dtEmployeeQualificationB(m_dbBase, m_dbAccess)
            dtEmployeeSchoolHistoryBus = New dtEmployeeSchoolHistoryB(m_dbBase, m_dbAccess)
            dtEmployeeCompanyBus = New dtEmployeeCompanyHistoryB(m_dbBase, m_dbAccess)
            dtBeginWorkBus = New dtBeginWorkHistoryB(m_dbBase, m_dbAccess)
            dtSectionBus = New dtSectionHistoryB(m_dbBase, m_dbAccess)
            dtPostBus = New dtPostHistoryB(m_dbBase, m_dbAccess)

            Using ds As New DataSet
                ' SelectNextInfo chooses the employee relative to employeeID; an empty result
                ' leaves nextEmployeeID at 0, so the history lists are loaded for ID 0.
                dtEmployee = m_dataAccess.SelectNextInfo(employeeID)
                nextEmployeeID = 0
                If 0 < dtEmployee.Rows.Count Then
                    ' The first returned row decides the ID used by all six history queries below;
                    ' the argument itself is not used again.
                    nextEmployeeID = dtEmployee.Rows(0).Item("EmployeeID")
                End If
                dtEmployeeQualification = dtEmployeeQualificationBus.GetList(nextEmployeeID)
                dtEmployeeSchoolHistory = dtEmployeeSchoolHistoryBus.GetList(nextEmployeeID)
                dtEmployeeCompanyHistory = dtEmployeeCompanyBus.GetList(nextEmployeeID)

                dtEmployeeDutyHistory = dtBeginWorkBus.GetList(nextEmployeeID)

                ' Section and post history use today's yyyyMMdd string together with the resolved
                ' next ID.
                dtSectionHistory = dtSectionBus.GetList(nextEmployeeID, Now.ToString("yyyyMMdd"))
                dtPostHistory = dtPostBus.GetList(nextEmployeeID, Now.ToString("yyyyMMdd"))

                ds.Merge(dtEmployee)
                ds.Merge(dtEmployeeQualification)
                ds.Merge(dtEmployeeSchoolHistory)
                ds.Merge(dtEmployeeCompanyHistory)
                ds.Merge(dtEmployeeDutyHistory)
                ds.Merge(dtSectionHistory)
                ds.Merge(dtPostHistory)

                Return ds
            End Using
        Catch ex As Exception
            Throw
        Finally
            ' Disconnects, then disposes each history table that was created and clears the
            ' business-object references.
            m_dbAccess.Disconnect(m_dbBase)
            If dtEmployeeQualification IsNot Nothing Then
                dtEmployeeQualification.Dispose()
                dtEmployeeQualification = Nothing
            End If
            If dtEmployeeSchoolHistory IsNot Nothing Then
                dtEmployeeSchoolHistory.Dispose()
                dtEmployeeSchoolHistory = Nothing
            End If
            If dtEmployeeCompanyHistory IsNot Nothing Then
                dtEmployeeCompanyHistory.Dispose()
                dtEmployeeCompanyHistory = Nothing
            End If
            If dtEmployeeDutyHistory IsNot Nothing Then
                dtEmployeeDutyHistory.Dispose()
                dtEmployeeDutyHistory = Nothing
            End If
            If dtSectionHistory IsNot Nothing Then
                dtSectionHistory.Dispose()
                dtSectionHistory = Nothing
            End If
            If dtPostHistory IsNot Nothing Then
                dtPostHistory.Dispose()
                dtPostHistory = Nothing
            End If
           
            dtEmployeeQualificationBus = Nothing
            dtEmployeeSchoolHistoryBus = Nothing
            dtEmployeeCompanyBus = Nothing
            dtBeginWorkBus = Nothing
            dtSectionBus = Nothing
            dtPostBus = Nothing
        End Try

    End Function

    ''' <Summary>
    ''' Get empty data
    ''' </Summary>
    Public Function GetEmptyData() As DataSet
        Dim dtEmployee As DataTable = Nothing
        Dim dtEmployeeCompanyHistory As DataTable = Nothing
        Dim dtEmployeeDutyHistory As DataTable = Nothing
        Dim dtEmployeeQualification As DataTable = Nothing
        Dim dtEmployeeSchoolHistory As DataTable = Nothing
        Dim dtSectionHistory As DataTable = Nothing
        Dim dtPostHistory As DataTable = Nothing

        Dim dtBeginWorkBus As dtBeginWorkHistoryB
        Dim dtSectionBus As dtSectionHistoryB
        Dim dtPostBus As dtPostHistoryB
        Dim dtEmployeeCompanyBus As dtEmployeeCompanyHistoryB
        Dim dtEmployeeQualificationBus As dtEmployeeQualificationB
        Dim dtEmployeeSchoolHistoryBus As dtEmployeeSchoolHistoryB
        Try
            m_dbAccess.Connect(m_dbBase)

            dtEmployeeQualificationBus = New dtEmployeeQualificationB(m_dbBase, m_dbAccess)
            dtEmployeeSchoolHistoryBus = New dtEmployeeSchoolHistoryB(m_dbBase, m_dbAccess)
            dtEmployeeCompanyBus = New dtEmployeeCompanyHistoryB(m_dbBase, m_dbAccess)
            dtBeginWorkBus = New dtBeginWorkHistoryB(m_dbBase, m_dbAccess)
            dtSectionBus = New dtSectionHistoryB(m_dbBase, m_dbAccess)
            dtPostBus = New dtPostHistoryB(m_dbBase, m_dbAccess)

            Using ds As New DataSet
                ' 0D is passed as the ID to every query, the same value the navigation methods
                ' fall back to when no employee row is found, so the result has the same table set
                ' and names as the other read methods, filtered by ID 0.
                dtEmployee = m_dataAccess.SelectInfo(0D)

                dtEmployeeQualification = dtEmployeeQualificationBus.GetList(0D)
                dtEmployeeSchoolHistory = dtEmployeeSchoolHistoryBus.GetList(0D)
                dtEmployeeCompanyHistory = dtEmployeeCompanyBus.GetList(0D)

                dtEmployeeDutyHistory = dtBeginWorkBus.GetList(0D)

                dtSectionHistory = dtSectionBus.GetList(0D, Now.ToString("yyyyMMdd"))
                dtPostHistory = dtPostBus.GetList(0D, Now.ToString("yyyyMMdd"))

                ' Merged in the same order as the other read methods, so callers can fill and bind
                ' it in the same way as a loaded employee.
                ds.Merge(dtEmployee)
                ds.Merge(dtEmployeeQualification)
                ds.Merge(dtEmployeeSchoolHistory)
                ds.Merge(dtEmployeeCompanyHistory)
                ds.Merge(dtEmployeeDutyHistory)

                ds.Merge(dtSectionHistory)
                ds.Merge(dtPostHistory)

                Return ds
            End Using
        Catch ex As Exception
            Throw
        Finally
            ' Same cleanup as the other read methods: disconnect, then dispose the created history
            ' tables and clear the references.
            m_dbAccess.Disconnect(m_dbBase)
            If dtEmployeeQualification IsNot Nothing Then
                dtEmployeeQualification.Dispose()
                dtEmployeeQualification = Nothing
            End If
            If dtEmployeeSchoolHistory IsNot Nothing Then
                dtEmployeeSchoolHistory.Dispose()
                dtEmployeeSchoolHistory = Nothing
            End If
            If dtEmployeeCompanyHistory IsNot Nothing Then
                dtEmployeeCompanyHistory.Dispose()
                dtEmployeeCompanyHistory = Nothing
            End If
            If dtEmployeeDutyHistory IsNot Nothing Then
                dtEmployeeDutyHistory.Dispose()
                dtEmployeeDutyHistory = Nothing
            End If
            If dtSectionHistory IsNot Nothing Then
                dtSectionHistory.Dispose()
                dtSectionHistory = Nothing
            End If
            If dtPostHistory IsNot Nothing Then
                dtPostHistory.Dispose()
                dtPostHistory = Nothing
            End If
            dtEmployeeQualificationBus = Nothing
            dtEmployeeSchoolHistoryBus = Nothing
            dtEmployeeCompanyBus = Nothing
            dtBeginWorkBus = Nothing
            dtSectionBus = Nothing
            dtPostBus = Nothing
        End Try

    End Function

    ''' <Summary>
    ''' Delete all data of employee
    ''' </Summary>
    ''' <param name="employeeID">employee id</param>
    Public Sub DeleteData(ByVal employeeID As Decimal)
        Dim intResult As Integer

        Dim dtBeginWorkBus As dtBeginWorkHistoryB
        Dim dtEmployeeCompanyBus As dtEmployeeCompanyHistoryB
        Dim dtEmployeeDutyHistoryBus As dtEmployeeDutyHistoryB
        Dim dtEmployeeQualificationBus As dtEmployeeQualificationB
        Dim dtEmployeeSchoolHistoryBus As dtEmployeeSchoolHistoryB
        Dim dtPostHistoryBus As dtPostHistoryB
        Dim dtSectionHistoryBus As dtSectionHistoryB
        Dim dtTransferApplicationBus As dtTransferApplicationB
        Try
            m_dbAccess.Connect(m_dbBase)
            ' Everything below runs in one transaction, so the employee and all of its history
            ' records are removed together or not at all.
            m_dbAccess.BeginTransaction(m_dbBase)
            ' The inner Try makes sure rollback is attempted only after BeginTransaction
            ' succeeded; a failure in Connect or BeginTransaction goes straight to the outer Catch
            ' without a rollback.
            Try

                dtEmployeeQualificationBus = New dtEmployeeQualificationB(m_dbBase, m_dbAccess)
                dtEmployeeSchoolHistoryBus = New dtEmployeeSchoolHistoryB(m_dbBase, m_dbAccess)
                dtEmployeeCompanyBus = New dtEmployeeCompanyHistoryB(m_dbBase, m_dbAccess)
                dtBeginWorkBus = New dtBeginWorkHistoryB(m_dbBase, m_dbAccess)
                ' Unlike the read methods, deletion also creates duty-history and
                ' transfer-application business objects, so those records are cleared as well.
                dtEmployeeDutyHistoryBus = New dtEmployeeDutyHistoryB(m_dbBase, m_dbAccess)
                dtTransferApplicationBus = New dtTransferApplicationB(m_dbBase, m_dbAccess)
                dtPostHistoryBus = New dtPostHistoryB(m_dbBase, m_dbAccess)
                dtSectionHistoryBus = New dtSectionHistoryB(m_dbBase, m_dbAccess)

                ' Dependent records are deleted in this fixed order: qualification, school,
                ' company, begin-work, duty, transfer, post and then section history.
                intResult = dtEmployeeQualificationBus.DeleteInfo(employeeID)
                intResult = dtEmployeeSchoolHistoryBus.DeleteInfo(employeeID)
                intResult = dtEmployeeCompanyBus.DeleteInfo(employeeID)
                intResult = dtBeginWorkBus.DeleteInfo(employeeID)

                intResult = dtEmployeeDutyHistoryBus.DeleteInfo(employeeID)
                intResult = dtTransferApplicationBus.DeleteInfo(employeeID)
                intResult = dtPostHistoryBus.DeleteInfo(employeeID)
                intResult = dtSectionHistoryBus.DeleteInfo(employeeID)
                ' The employee row itself is deleted last, through this class's DeleteInfo, after
                ' every history table for the ID has been cleared.
                intResult = DeleteInfo(employeeID)

                ' Commits once all nine deletes have returned without an exception; a count of
                ' zero from any of them does not stop the commit.
                m_dbAccess.CommitTransaction(m_dbBase)
            Catch ex As Exception
                ' Undoes every delete made in this call and rethrows to the outer Catch, which
                ' rethrows again, so the caller receives the original exception.
                m_dbAccess.RoolbackTransaction(m_dbBase)
                Throw
            End Try
        Catch ex As Exception
            Throw
        Finally
            ' Runs on every path, after the commit or the rollback, and then clears the
            ' business-object references.
            m_dbAccess.Disconnect(m_dbBase)
            dtEmployeeQualificationBus = Nothing
            dtEmployeeSchoolHistoryBus = Nothing
            dtEmployeeCompanyBus = Nothing
            dtBeginWorkBus = Nothing
            dtEmployeeDutyHistoryBus = Nothing
            dtTransferApplicationBus = Nothing
            dtPostHistoryBus = Nothing
            dtSectionHistoryBus = Nothing
        End Try

    End Sub

    ''' <Summary>
    ''' Search Employee information
    ''' </Summary>
    ''' <param name="employeeNoFrom">employee no from</param>
    ''' <param name="employeeNoTo">employee no to</param>
    ''' <param name="birthdayFrom">birthday from</param>
    ''' <param name="birthdayTo">birthday to</param>
    ''' <param name="entranceDateFrom">entrance date from</param>
    ''' <param name="entranceDateTo">entrance date to</param>
    ''' <param name="familyNameKana">family name kana</param>
    ''' <param name="firstNameKana">first name kana</param>
    ''' <param name="employmentClassName">employment class name</param>
    ''' <param name="address">address</param>
    ''' <param name="schoolName">school name</param>
    ''' <param name="qualificationName">qualification name</param>
    ''' <param name="sectionName">sectioin name</param>
    ''' <param name="postName">post name</param>
    Public Function SearchEmployeeInfo(ByVal employeeNoFrom As String, ByVal employeeNoTo As String, _
                                        ByVal birthdayFrom As String, _
                                        ByVal birthdayTo As String, _
                                        ByVal entranceDateFrom As String, _
                                        ByVal entranceDateTo As String, _
                                        ByVal familyNameKana As String, ByVal firstNameKana As String, _
                                        ByVal employmentClassName As String, ByVal address As String, _
                                        ByVal schoolName As String, ByVal qualificationName As String, _
                                        ByVal sectionName As String, ByVal postName As String) As DataTable

        Try
            m_dbAccess.Connect(m_dbBase)
            ' All fourteen filter strings are passed through unchanged and in the same order; how
            ' empty values or a From later than its To are handled is up to SelectInfo.
            Return m_dataAccess.SelectInfo(employeeNoFrom, employeeNoTo, birthdayFrom, birthdayTo, _
                                           entranceDateFrom, entranceDateTo, _
                                           familyNameKana, firstNameKana, _
                                           employmentClassName, address, _
                                           schoolName, qualificationName, sectionName, postName)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)

        End Try
    End Function

    ''' <Summary>
    ''' Search Employee information
    ''' </Summary>
    ''' <param name="employeeNoFrom">employee no from</param>
    ''' <param name="employeeNoTo">employee no to</param>
    ''' <param name="birthdayFrom">birthday from</param>
    ''' <param name="birthdayTo">birthday to</param>
    ''' <param name="entranceDateFrom">entrance date from</param>
    ''' <param name="entranceDateTo">entrance date to</param>
    ''' <param name="familyNameKana">family name kana</param>
    ''' <param name="firstNameKana">first name kana</param>
    ''' <param name="employmentClassName">employment class name</param>
    ''' <param name="address">address</param>
    ''' <param name="schoolName">school name</param>
    ''' <param name="qualificationName">qualification name</param>
    Public Function SearchEmployeeInfo(ByVal employeeNoFrom As String, ByVal employeeNoTo As String, _
                                        ByVal birthdayFrom As String, _
                                        ByVal birthdayTo As String, _
                                        ByVal entranceDateFrom As String, _
                                        ByVal entranceDateTo As String, _
                                        ByVal familyNameKana As String, ByVal firstNameKana As String, _
                                        ByVal employmentClassName As String, ByVal address As String, _
                                        ByVal schoolName As String, ByVal qualificationName As String) As DataTable

        Try
            m_dbAccess.Connect(m_dbBase)
            ' This overload has no section or post filter and calls the twelve-argument
            ' SelectInfo; otherwise it behaves like the fourteen-argument version.
            Return m_dataAccess.SelectInfo(employeeNoFrom, employeeNoTo, birthdayFrom, birthdayTo, _
                                           entranceDateFrom, entranceDateTo, _
                                           familyNameKana, firstNameKana, _
                                           employmentClassName, address, _
                                           schoolName, qualificationName)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)

        End Try
    End Function

    ''' <Summary>
    ''' Delete data of employee which is having EmployeeID = employeeID
    ''' </Summary>
    ''' <param name="employeeID">EmployeeID</param>
    Public Function DeleteInfo(ByVal employeeID As Decimal) As Integer
        Try
            m_dbAccess.Connect(m_dbBase)

            ' Removes the employee record for employeeID through the data access and returns its
            ' count; DeleteData calls this last, after the history deletes.
            Return m_dataAccess.DeleteInfo(employeeID)
        Catch err As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' Insert, update or delete data
    ''' </summary>
    ''' <param name="ds">dataset</param>
    Public Sub ExcuteData(ByVal ds As DataSet)
        Dim dtBeginWorkBus As dtBeginWorkHistoryB
        Dim dtEmployeeCompanyBus As dtEmployeeCompanyHistoryB

        ' Starts at 0 and is replaced by the ID read from the first employee row before any table
        ' is processed.
        Dim employeeID As Decimal = 0
        Dim dtEmployeeQualificationBus As dtEmployeeQualificationB
        Dim dtEmployeeSchoolHistoryBus As dtEmployeeSchoolHistoryB
        Try
            m_dbAccess.Connect(m_dbBase)
            ' One transaction covers every table in the DataSet, so a failure in any table also
            ' undoes changes already applied to the others.
            m_dbAccess.BeginTransaction(m_dbBase)
            ' The inner Try lets rollback happen only after BeginTransaction succeeded; failures
            ' in Connect or BeginTransaction reach the outer Catch directly.
            Try

                ' The DataSet must contain a table named dtEmployee with at least one row, or this
                ' lookup throws and the transaction is rolled back; the value goes to text and
                ' back through CDec, so a cell holding 15 becomes the text 15 and then 15D.
                employeeID = CDec(ds.Tables("dtEmployee").Rows(0).Item("EmployeeID").ToString())
                ' Tables are handled in the DataSet's own order; a table whose name matches no
                ' Case, such as section or post history, is ignored.
                For Each dt As DataTable In ds.Tables
                    Select Case dt.TableName
                        Case "dtEmployee"
                            ' The employee table goes through this class's Excute, which picks
                            ' insert, delete or update for each row from its RowState column.
                            Excute(dt)
                        Case "dtEmployeeQualification"
                            dtEmployeeQualificationBus = New dtEmployeeQualificationB(m_dbBase, m_dbAccess)
                            ' Qualification rows are applied through Excute alone, with no
                            ' DeleteInfo call beforehand, unlike the three history tables below.
                            dtEmployeeQualificationBus.Excute(dt)
                        Case "dtEmployeeSchoolHistory"
                            dtEmployeeSchoolHistoryBus = New dtEmployeeSchoolHistoryB(m_dbBase, m_dbAccess)
                            ' School history is replaced: all stored rows for employeeID are
                            ' deleted first, and then dt is applied through Excute.
                            dtEmployeeSchoolHistoryBus.DeleteInfo(employeeID)
                            dtEmployeeSchoolHistoryBus.Excute(dt)
                        Case "dtEmployeeCompanyHistory"
                            dtEmployeeCompanyBus = New dtEmployeeCompanyHistoryB(m_dbBase, m_dbAccess)
                            ' Company history uses the same delete-then-apply sequence as school
                            ' history, for the same employeeID.
                            dtEmployeeCompanyBus.DeleteInfo(employeeID)
                            dtEmployeeCompanyBus.Excute(dt)
                        Case "dtBeginWorkHistory"
                            dtBeginWorkBus = New dtBeginWorkHistoryB(m_dbBase, m_dbAccess)
                            ' Begin-work history also deletes every stored row for employeeID
                            ' before applying dt.
                            dtBeginWorkBus.DeleteInfo(employeeID)
                            dtBeginWorkBus.Excute(dt)
                    End Select
                Next

                ' Commits only after every recognised table was processed without an exception.
                m_dbAccess.CommitTransaction(m_dbBase)
            Catch ex As Exception

                ' Undoes all table changes made in this call, then rethrows so the outer Catch can
                ' pass the original exception on.
                m_dbAccess.RoolbackTransaction(m_dbBase)
                Throw
            End Try
        Catch ex As Exception
            Throw
        Finally
            ' Disconnect runs on every path, after the commit or the rollback, before the
            ' business-object references are cleared.
            m_dbAccess.Disconnect(m_dbBase)
            dtEmployeeQualificationBus = Nothing
            dtEmployeeSchoolHistoryBus = Nothing
            dtEmployeeCompanyBus = Nothing
            dtBeginWorkBus = Nothing
        End Try
    End Sub

#End Region

End Class
