' Handles employee duty-history rows through dtEmployeeDutyHistoryDA and assembles per-employee
' DataSets for stepping through employees. Single-table methods wrap one data-access call between
' Connect and a Finally-guarded Disconnect on a DbBase shared with DataBaseDA, and Excute applies
' a table of changes in one transaction. The Get…Data methods first settle on an employee ID: the
' maximum, the given one, the previous, the next, or 0. They then build dtEmployeeB and
' dtEmployeeCompanyHistoryB over this object's own DbBase and DataBaseDA, and merge the employee,
' company-history and duty-history tables for that ID into one DataSet.
Option Strict On
Option Explicit On 

Imports Smart.Common.DbManipulate
Imports TellaNex.DataAccess

Public Class dtEmployeeDutyHistoryB
#Region "-- 定数・変数宣言 --"

    Dim m_dbBase As DbBase
    Dim m_dbAccess As DataBaseDA
    Dim m_dataAccess As dtEmployeeDutyHistoryDA

#End Region

#Region "-- コンストラクタ --"

    Public Sub New()
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New dtEmployeeDutyHistoryDA(m_dbBase)
    End Sub

    ''' <summary>
    ''' Lets a caller hand over its DbBase and DataBaseDA so this object shares its connection
    ''' objects, the same way this class's Get…Data methods hand theirs to dtEmployeeB and
    ''' dtEmployeeCompanyHistoryB.
    ''' </summary>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        m_dbBase = dbBase
        m_dbAccess = dbAccess
        m_dataAccess = New dtEmployeeDutyHistoryDA(m_dbBase)
    End Sub

#End Region

#Region "-- Select --"
    Public Function [Select]() As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.Select()
        Catch ex As Exception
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
    ''' Dispatches on the text in each row's RowState column rather than on DataRow.RowState, and
    ''' returns the sum of the counts reported by the data layer. An empty table commits immediately
    ''' and yields 0.
    ''' </summary>
    Public Function Excute(ByVal dt As DataTable) As Integer
        Dim intNum As Integer = 0
        Try
            m_dbAccess.Connect(m_dbBase)
            m_dbAccess.BeginTransaction(m_dbBase)

            For Each objRow As DataRow In dt.Rows
                Dim strState As String = objRow("RowState").ToString
                ' Enum.Parse turns Added into 4, Deleted into 8 and Modified into 16. Unchanged
                ' and Detached fall through every Case without being counted, and unrecognised
                ' text throws and triggers the rollback.
                Select Case CInt([Enum].Parse(GetType(DataRowState), strState))
                    Case DataRowState.Added
                        ' Uses the data layer directly because this class's Insert, Update and
                        ' Delete each call Disconnect in Finally, which would run between rows of
                        ' the open transaction.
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
            ' Undoes every row already applied in this call before rethrowing, so the batch is
            ' kept whole or not at all.
            m_dbAccess.RoolbackTransaction(m_dbBase)
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

#End Region

#Region "-- GetMaxID --"
    ''' <summary>
    ''' Returns whatever maximum ID dtEmployeeDutyHistoryDA.SelectMaxID reports for this table.
    ''' GetLastData does not use it and asks dtEmployeeB for the employee maximum instead.
    ''' </summary>
    Public Function GetMaxID() As Decimal
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.SelectMaxID()
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function
#End Region

#Region "-- Function --"
    ''' <summary>
    ''' Loads the employee with the highest ID as reported by dtEmployeeB.GetMaxID, together with
    ''' that employee's company and duty history, as one DataSet.
    ''' </summary>
    Public Function GetLastData() As DataSet
        Dim dtEmployee As DataTable = Nothing
        Dim dtCompanyHistory As DataTable = Nothing
        Dim dtDutyHistory As DataTable = Nothing
        Dim dtbEmployee As dtEmployeeB = Nothing
        Dim dtbCompanyHistory As dtEmployeeCompanyHistoryB = Nothing
        Dim empID As Decimal = 0
        Try
            ' The helpers built next receive this same DbBase and DataBaseDA.
            ' dtEmployeeCompanyHistoryB.GetList therefore runs its own Connect and Disconnect on
            ' this DbBase while this method's Connect is in effect.
            m_dbAccess.Connect(m_dbBase)
            dtbEmployee = New dtEmployeeB(m_dbBase, m_dbAccess)
            dtbCompanyHistory = New dtEmployeeCompanyHistoryB(m_dbBase, m_dbAccess)
            Using dsLstEmp As New DataSet
                ' The ID must be known before any table is fetched, since all three lookups use
                ' it.
                empID = dtbEmployee.GetMaxID()
                dtEmployee = dtbEmployee.GetInfo(empID)
                dtCompanyHistory = dtbCompanyHistory.GetList(empID)
                ' Duty history comes straight from this class's data-access object without a
                ' wrapper call, so no extra Connect or Disconnect runs for it.
                dtDutyHistory = m_dataAccess.SelectList(empID)
                ' DataSet.Merge brings each table's schema and rows into the set, matching by
                ' table name. The tables go in as employee, then company history, then duty
                ' history.
                dsLstEmp.Merge(dtEmployee)
                dsLstEmp.Merge(dtCompanyHistory)
                dsLstEmp.Merge(dtDutyHistory)

                Return dsLstEmp
            End Using
        Catch ex As Exception
            Throw
        Finally
            ' On the success path this runs after the return value is set, and the source tables
            ' disposed below have already been merged into the returned DataSet. Any table that
            ' was never fetched is still Nothing and is skipped.
            m_dbAccess.Disconnect(m_dbBase)
            If dtEmployee IsNot Nothing Then
                dtEmployee.Dispose()
                dtEmployee = Nothing
            End If
            If dtCompanyHistory IsNot Nothing Then
                dtCompanyHistory.Dispose()
                dtCompanyHistory = Nothing
            End If
            If dtDutyHistory IsNot Nothing Then
                dtDutyHistory.Dispose()
                dtDutyHistory = Nothing
            End If
            dtbEmployee = Nothing
            dtbCompanyHistory = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same assembly as GetLastData, but for the caller's employee ID and with no ID lookup first.
    ''' </summary>
    Public Function GetNowData(ByVal employeeID As Decimal) As DataSet
        Dim dtEmployee As DataTable = Nothing
        Dim dtCompanyHistory As DataTable = Nothing
        Dim dtDutyHistory As DataTable = Nothing
        Dim dtbEmployee As dtEmployeeB = Nothing
        Dim dtbCompanyHistory As dtEmployeeCompanyHistoryB = Nothing
        Try
            m_dbAccess.Connect(m_dbBase)
            dtbEmployee = New dtEmployeeB(m_dbBase, m_dbAccess)
            dtbCompanyHistory = New dtEmployeeCompanyHistoryB(m_dbBase, m_dbAccess)
            ' A new DataSet is created per call, so tables from earlier calls never mix into the
            ' result.
            Using dsLstEmp As New DataSet
                dtEmployee = dtbEmployee.GetInfo(employeeID)
                dtCompanyHistory = dtbCompanyHistory.GetList(employeeID)
                dtDutyHistory = m_dataAccess.SelectList(employeeID)
                dsLstEmp.Merge(dtEmployee)
                dsLstEmp.Merge(dtCompanyHistory)
                ' Merging in the same order as GetLastData keeps the table order identical across
                ' the navigation methods.
                dsLstEmp.Merge(dtDutyHistory)

                Return dsLstEmp
            End Using
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
            If dtEmployee IsNot Nothing Then
                dtEmployee.Dispose()
                dtEmployee = Nothing
            End If
            If dtCompanyHistory IsNot Nothing Then
                dtCompanyHistory.Dispose()
                dtCompanyHistory = Nothing
            End If
            If dtDutyHistory IsNot Nothing Then
                dtDutyHistory.Dispose()
                dtDutyHistory = Nothing
            End If
            dtbEmployee = Nothing
            dtbCompanyHistory = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Resolves the neighbouring ID through dtEmployeeB.GetPreviousID before loading anything, then
    ''' merges that employee's three tables. Which ID counts as previous, and what comes back at the
    ''' first employee, is decided there.
    ''' </summary>
    Public Function GetPreviousData(ByVal employeeID As Decimal) As DataSet
        Dim dtEmployee As DataTable = Nothing
        Dim dtCompanyHistory As DataTable = Nothing
        Dim dtDutyHistory As DataTable = Nothing
        Dim dtbEmployee As dtEmployeeB = Nothing
        Dim dtbCompanyHistory As dtEmployeeCompanyHistoryB = Nothing
        Try
            m_dbAccess.Connect(m_dbBase)
            dtbEmployee = New dtEmployeeB(m_dbBase, m_dbAccess)
            dtbCompanyHistory = New dtEmployeeCompanyHistoryB(m_dbBase, m_dbAccess)
            Using dsLstEmp As New DataSet
                Dim empID As Decimal = dtbEmployee.GetPreviousID(employeeID)
                dtEmployee = dtbEmployee.GetInfo(empID)
                dtCompanyHistory = dtbCompanyHistory.GetList(empID)
                dtDutyHistory = m_dataAccess.SelectList(empID)
                dsLstEmp.Merge(dtEmployee)
                dsLstEmp.Merge(dtCompanyHistory)
                dsLstEmp.Merge(dtDutyHistory)

                Return dsLstEmp
            End Using
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
            If dtEmployee IsNot Nothing Then
                dtEmployee.Dispose()
                dtEmployee = Nothing
            End If
            If dtCompanyHistory IsNot Nothing Then
                dtCompanyHistory.Dispose()
                dtCompanyHistory = Nothing
            End If
            If dtDutyHistory IsNot Nothing Then
                dtDutyHistory.Dispose()
                dtDutyHistory = Nothing
            End If
            dtbEmployee = Nothing
            dtbCompanyHistory = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Mirror of GetPreviousData, using dtEmployeeB.GetNextID to pick the employee whose data is
    ''' merged.
    ''' </summary>
    Public Function GetNextData(ByVal employeeID As Decimal) As DataSet
        Dim dtEmployee As DataTable = Nothing
        Dim dtCompanyHistory As DataTable = Nothing
        Dim dtDutyHistory As DataTable = Nothing
        Dim dtbEmployee As dtEmployeeB = Nothing
        Dim dtbCompanyHistory As dtEmployeeCompanyHistoryB = Nothing
        Dim empID As Decimal = 0
        Try
            m_dbAccess.Connect(m_dbBase)
            dtbEmployee = New dtEmployeeB(m_dbBase, m_dbAccess)
            dtbCompanyHistory = New dtEmployeeCompanyHistoryB(m_dbBase, m_dbAccess)
            Using dsLstEmp As New DataSet
                empID = dtbEmployee.GetNextID(employeeID)
                dtEmployee = dtbEmployee.GetInfo(empID)
                dtCompanyHistory = dtbCompanyHistory.GetList(empID)
                dtDutyHistory = m_dataAccess.SelectList(empID)
                dsLstEmp.Merge(dtEmployee)
                dsLstEmp.Merge(dtCompanyHistory)
                dsLstEmp.Merge(dtDutyHistory)

                Return dsLstEmp
            End Using
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
            If dtEmployee IsNot Nothing Then
                dtEmployee.Dispose()
                dtEmployee = Nothing
            End If
            If dtCompanyHistory IsNot Nothing Then
                dtCompanyHistory.Dispose()
                dtCompanyHistory = Nothing
            End If
            If dtDutyHistory IsNot Nothing Then
                dtDutyHistory.Dispose()
                dtDutyHistory = Nothing
            End If
            dtbEmployee = Nothing
            dtbCompanyHistory = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs the same three lookups as the other Get…Data methods but with the ID fixed at 0,
    ''' merging whatever tables they return.
    ''' </summary>
    Public Function GetEmptyData() As DataSet
        Dim dtEmployee As DataTable = Nothing
        Dim dtCompanyHistory As DataTable = Nothing
        Dim dtDutyHistory As DataTable = Nothing
        Dim dtbEmployee As dtEmployeeB = Nothing
        Dim dtbCompanyHistory As dtEmployeeCompanyHistoryB = Nothing
        Try
            m_dbAccess.Connect(m_dbBase)
            dtbEmployee = New dtEmployeeB(m_dbBase, m_dbAccess)
            dtbCompanyHistory = New dtEmployeeCompanyHistoryB(m_dbBase, m_dbAccess)
            Using dsLstEmp As New DataSet
                dtEmployee = dtbEmployee.GetInfo(0)
                dtCompanyHistory = dtbCompanyHistory.GetList(0)
                dtDutyHistory = m_dataAccess.SelectList(0)
                dsLstEmp.Merge(dtEmployee)
                dsLstEmp.Merge(dtCompanyHistory)
                dsLstEmp.Merge(dtDutyHistory)

                Return dsLstEmp
            End Using
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
            If dtEmployee IsNot Nothing Then
                dtEmployee.Dispose()
                dtEmployee = Nothing
            End If
            If dtCompanyHistory IsNot Nothing Then
                dtCompanyHistory.Dispose()
                dtCompanyHistory = Nothing
            End If
            If dtDutyHistory IsNot Nothing Then
                dtDutyHistory.Dispose()
                dtDutyHistory = Nothing
            End If
            dtbEmployee = Nothing
            dtbCompanyHistory = Nothing
        End Try
    End Function
#End Region

#Region "-- DeleteInfo --"
    ''' <summary>
    ''' Passes the employee ID to the data layer's DeleteInfo and returns its count. No transaction
    ''' is opened here.
    ''' </summary>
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
