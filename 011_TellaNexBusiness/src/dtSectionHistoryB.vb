' Gives callers section-history reads and writes, each opening the connection through m_dbAccess,
' delegating to dtSectionHistoryDA, and closing it again in Finally. Writes come in three forms:
' single-row Insert, Update and Delete with no transaction; Excute, which replays a table of rows
' inside a transaction according to the state name in each row's RowState column; and
' UpdateSectionHistoryInfo, which deletes an employee's section rows through DeleteInfo and then
' runs Excute on the replacement table within one outer transaction. Besides per-employee lists,
' it can count rows for a given section.
Option Strict On
Option Explicit On 

Imports System.Data
Imports System.Data.SqlClient
Imports TellaNex.DataAccess
Imports TellaNex.Define
Imports Smart.Common.Utility
Imports Smart.Common.DbManipulate
Public Class dtSectionHistoryB
#Region " データメンバ(プロパティ) "
    ''' <summary>DB操作基盤</summary>
    Private m_dbBase As DbBase

    ''' <summary>DBアクセス(独自採番)。</summary>
    Private m_dbAccess As DataBaseDA

    ''' <summary>DBアクセス。</summary>
    Private m_dataAccess As dtSectionHistoryDA

#End Region

#Region " コンストラクタ "
    ''' <summary>デフォルトコンストラクタ。</summary>
    Public Sub New()
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New dtSectionHistoryDA(m_dbBase)
    End Sub

    ''' <summary>コンストラクタ。</summary>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        ' The caller's DbBase is stored first because dtSectionHistoryDA is constructed from
        ' m_dbBase two lines down; dtTransferApplicationB uses this constructor so section writes
        ' share its connection objects.
        m_dbBase = dbBase
        m_dbAccess = dbAccess
        m_dataAccess = New dtSectionHistoryDA(m_dbBase)
    End Sub
#End Region

#Region " 取得 "

    ''' <summary>全件取得</summary>
    Public Function [Select]() As DataTable
        ' The Catch blocks throughout only rethrow unchanged; Disconnect in Finally runs whether
        ' the delegated call returns or throws.
        Try
            m_dbAccess.Connect(m_dbBase)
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
            ' The columns array is forwarded untouched; choosing which columns come back is left
            ' to the data-access layer.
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
#End Region

#Region " 操作 "
    ''' <summary>INSERT</summary>
    Public Function Insert(ByVal row As DataRow) As Integer
        Try
            m_dbAccess.Connect(m_dbBase)
            ' A lone Insert, Update or Delete opens no transaction, so a batch built from these
            ' calls is not atomic; Excute wraps a batch in one transaction.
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

            ' The state comes from a RowState column in the data, parsed by name or numeric value,
            ' so a row DataRow itself tracks as Unchanged still writes if that column says Added,
            ' Modified or Deleted.
            For Each row In dt.Rows
                rowState = row("RowState").ToString()

                ' Example: a column value of "Deleted" or "8" goes to Delete; "Unchanged" matches
                ' no Case and is skipped; text that is neither a member name nor a number throws
                ' and triggers the rollback below.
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

            ' Reached only when all rows succeeded; total is the sum of the counts reported by
            ' each Insert, Delete and Update.
            m_dbAccess.CommitTransaction(m_dbBase)
            Return total
        Catch ex As Exception
            m_dbAccess.RoolbackTransaction(m_dbBase)
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function
#End Region

#Region " 単一レコード"
    ''' <summary>所属課内人数を取得する</summary>
    Public Function GetSectionRows(ByVal sectionID As Decimal) As Integer
        Try
            m_dbAccess.Connect(m_dbBase)
            ' Returns the integer from SelectSectionRows for the given section ID as is.
            Return m_dataAccess.SelectSectionRows(sectionID)
        Catch ex As Exception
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
#End Region

#Region " 一括取得"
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
            dt = m_dataAccess.SelectList(employeeID)
            ' Only row 0 of the employee's full history list is returned, so which entry counts as
            ' the last one is fixed by SelectList's ordering; an empty list gives Nothing.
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

#End Region

#Region " 変動操作（一括更新） "
    ''' <summary>課情報を更新する</summary>
    ''' <returns>処理件数</returns>
    Public Function UpdateSectionHistoryInfo(ByVal employeeID As Decimal, _
            ByVal updateTable As DataTable) As Integer

        Try
            m_dbAccess.Connect(m_dbBase)
            ' This transaction wraps both the delete and Excute, which itself connects, begins,
            ' commits and disconnects on the same shared objects.
            m_dbAccess.BeginTransaction(m_dbBase)

            Dim totalCount As Integer

            ' まずは全件削除
            totalCount = m_dataAccess.DeleteInfo(employeeID)

            ' 削除した後に件数が１件以上であれば更新処理実行
            If (0 < updateTable.Rows.Count) Then
                ' Assignment replaces the delete count: deleting 4 rows and then applying 1
                ' Modified and 1 Deleted row returns 2. With an empty updateTable the employee's
                ' rows are only deleted and the delete count is returned.
                totalCount = Excute(updateTable)
            End If

            m_dbAccess.CommitTransaction(m_dbBase)
            Return totalCount
        Catch ex As Exception
            ' Any failure, including a bad RowState value inside Excute, lands here and rolls back
            ' before rethrowing.
            m_dbAccess.RoolbackTransaction(m_dbBase)
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '/*----------------------------------------------------------------------------------------*/
    '/*　機能：課履歴情報を削除する                                                        */
    '/*──────────────────────────────────────*/
    Public Function DeleteInfo(ByVal employeeID As Decimal) As Integer

        Try
            m_dbAccess.Connect(m_dbBase)

            ' Runs without a transaction of its own, unlike UpdateSectionHistoryInfo.
            Return (m_dataAccess.DeleteInfo(employeeID))

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)

        End Try

    End Function
#End Region
End Class
