' Wraps a post-history data-access object so that each public call connects through m_dbAccess
' with the shared m_dbBase, delegates one query or write, and disconnects in a Finally block
' whether or not it failed. Excute adds a transaction around a batch of rows, choosing insert,
' update or delete from a state name each row carries in its RowState column.
' UpdatePostHistoryInfo builds on it: inside its own transaction it deletes an employee's history
' rows, then replays the replacement table through Excute. The two-argument constructor lets
' another business object hand over its DbBase and DataBaseDA, so this class connects, begins and
' commits through the caller's objects.
Option Strict On
Option Explicit On 

Imports System.Data
Imports System.Data.SqlClient
Imports TellaNex.DataAccess
Imports TellaNex.Define
Imports Smart.Common.Utility
Imports Smart.Common.DbManipulate
Public Class dtPostHistoryB
    ''' <summary>DB操作基盤</summary>
    Private m_dbBase As DbBase

    ''' <summary>DBアクセス(独自採番)。</summary>
    Private m_dbAccess As DataBaseDA

    ''' <summary>DBアクセス。</summary>
    Private m_dataAccess As dtPostHistoryDA

    ''' <summary>デフォルトコンストラクタ。</summary>
    Public Sub New()
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New dtPostHistoryDA(m_dbBase)
    End Sub

    ''' <summary>コンストラクタ。</summary>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        ' m_dbBase must be assigned before dtPostHistoryDA is built from it; moving this line
        ' below would give the data-access object Nothing instead of the caller's DbBase.
        m_dbBase = dbBase
        m_dbAccess = dbAccess
        m_dataAccess = New dtPostHistoryDA(m_dbBase)
    End Sub

    ''' <summary>全件取得</summary>
    Public Function [Select]() As DataTable
        ' Every method here uses the same shape: the Catch only rethrows the exception unchanged,
        ' and the Finally makes Disconnect run after success or failure.
        Try
            m_dbAccess.Connect(m_dbBase)
            ' The Return expression is evaluated before Finally runs, so the query completes while
            ' the connection is still open.
            Return m_dataAccess.Select()
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>指定カラムのみ取得</summary>
    Public Function [Select](ByVal columns() As String) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.Select(columns)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>スキーマ情報を返す</summary>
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

    ''' <summary>INSERT</summary>
    Public Function Insert(ByVal row As DataRow) As Integer
        Try
            m_dbAccess.Connect(m_dbBase)
            ' Runs outside any transaction begun here; the returned count comes straight from the
            ' data-access Insert.
            Return m_dataAccess.Insert(row)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>UPDATE</summary>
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

    ''' <summary>DELETE</summary>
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

    ''' <summary>保存する</summary>
    Public Function Excute(ByVal dt As DataTable) As Integer
        Dim total As Integer = 0

        Dim row As DataRow
        Dim rowState As String
        Try
            m_dbAccess.Connect(m_dbBase)
            m_dbAccess.BeginTransaction(m_dbBase)

            ' Each row must carry a RowState column holding a DataRowState name or number;
            ' Enum.Parse accepts either, so "Modified" and "16" both route to Update. Any other
            ' text makes Parse throw, which rolls back every row written earlier in this call.
            For Each row In dt.Rows
                rowState = row("RowState").ToString()

                ' Rows marked Unchanged or Detached match no Case and add nothing to total.
                Select Case CType([Enum].Parse(GetType(DataRowState), rowState), DataRowState)
                    ' 新規追加・コピー
                    Case DataRowState.Added
                        total += m_dataAccess.Insert(row)

                        ' 削除
                    Case DataRowState.Deleted
                        total += m_dataAccess.Delete(row)

                        ' 更新
                    Case DataRowState.Modified
                        total += m_dataAccess.Update(row)
                End Select
            Next

            ' Commit happens only after every row succeeded, and total is returned after it, so
            ' the count reflects committed work.
            m_dbAccess.CommitTransaction(m_dbBase)
            Return total
        Catch ex As Exception
            m_dbAccess.RoolbackTransaction(m_dbBase)
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>該当従業員の現在所属情報を取得する</summary>
    Public Function GetNowInfo(ByVal employeeID As Decimal) As DataRow
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.SelectNowInfo(employeeID)

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>該当従業員の所属履歴一覧を取得する</summary>
    Public Function GetList(ByVal employeeID As Decimal) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.SelectList(employeeID)

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>該当従業員の指定日時点の所属履歴一覧を取得する</summary>
    Public Function GetList(ByVal employeeID As Decimal, ByVal postDate As String) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)

            Return m_dataAccess.SelectList(employeeID, postDate)

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>該当従業員の所属履歴の先頭行を取得する</summary>
    Public Function GetLastInfo(ByVal employeeID As Decimal) As DataRow
        Try
            m_dbAccess.Connect(m_dbBase)
            Dim dt As DataTable
            ' The first row is whatever SelectList puts first; an employee with no history yields
            ' Nothing rather than an exception.
            dt = m_dataAccess.SelectList(employeeID)
            If 0 < dt.Rows.Count Then
                Return dt.Rows(0)
            End If
            Return Nothing
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>人事部門共通情報を更新する</summary>
    ''' <returns>処理件数</returns>
    Public Function UpdatePostHistoryInfo(ByVal employeeID As Decimal, _
            ByVal updateTable As DataTable) As Integer

        Try
            m_dbAccess.Connect(m_dbBase)
            ' Excute below also connects, begins, commits and disconnects through the same
            ' m_dbAccess and m_dbBase while this transaction is open.
            m_dbAccess.BeginTransaction(m_dbBase)

            Dim totalCount As Integer

            ' まずは全件削除
            totalCount = m_dataAccess.DeleteInfo(employeeID)

            ' 削除した後に件数が１件以上であれば更新処理実行
            If (0 < updateTable.Rows.Count) Then
                ' totalCount is overwritten, not added to: with 3 rows deleted and a table of 2
                ' Added rows inserting one each, the method returns 2; the delete count is
                ' returned only when updateTable is empty.
                totalCount = Excute(updateTable)
            End If

            m_dbAccess.CommitTransaction(m_dbBase)

            Return totalCount
        Catch ex As Exception
            ' A failure in the delete or in Excute rolls back here before the exception is
            ' rethrown.
            m_dbAccess.RoolbackTransaction(m_dbBase)
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '/*----------------------------------------------------------------------------------------*/
    '/*　機能：人事部門履歴情報を削除する                                                        */
    '/*──────────────────────────────────────*/
    Public Function DeleteInfo(ByVal employeeID As Decimal) As Integer

        Try
            m_dbAccess.Connect(m_dbBase)

            ' Unlike UpdatePostHistoryInfo, this opens no transaction of its own before deleting.
            Return (m_dataAccess.DeleteInfo(employeeID))

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)

        End Try

    End Function

End Class
