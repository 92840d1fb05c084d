' Business-layer access to the post table: DataBaseDA opens and closes the connection around each
' call, and mtPostDA runs the query over the shared DbBase. Each public method connects inside a
' Try and disconnects in a Finally. Excute applies a table of pending changes in one transaction,
' using a RowState column to choose the operation. Initialize probes post IDs 0 to 12 with
' GetInfo, queues a named row for each ID not found, and hands the batch to Excute, so a rerun
' adds only the missing posts.
Imports TellaNex.DataAccess
Imports Smart.Common.DbManipulate

Public Class mtPostB

    ''' <summary>
    ''' Connection context used by both helpers; only the two-argument constructor assigns it.
    ''' </summary>
    Private m_dbBase As DbBase          'データアクセス用
    Private m_dbAccess As DataBaseDA    'データアクセス用
    Private m_dataAccess As mtPostDA    'データアクセス用


    Public Sub New()
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New mtPostDA(m_dbBase)
    End Sub

    ''' <summary>
    ''' Reuses the caller's DbBase and DataBaseDA so this object joins the caller's connection
    ''' handling.
    ''' </summary>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        m_dbBase = dbBase
        m_dbAccess = dbAccess
        m_dataAccess = New mtPostDA(m_dbBase)
    End Sub

    '概要      ： 一覧データテーブルを返す
    Public Function [Select]() As DataTable
        ' Opens the connection for this query alone; Finally closes it on success or failure.
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.Select
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '概要      ： 一覧データテーブルを指定列数分返す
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

    '概要      ： テーブルスキーマを返す
    Public Function GetTableSchema() As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.GetTableSchema
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '概要      ： 挿入データをテーブルに格納する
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

    '概要      ： 更新行データをテーブルに格納する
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

    '概要      ： 削除行データをテーブルから削除する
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

    '概要      ： データ操作を実行する
    Public Function Excute(ByVal dt As DataTable) As Integer
        ' Accumulates the counts each per-row call reports.
        Dim execRows As Integer = 0
        Dim rowState As String

        Try
            m_dbAccess.Connect(m_dbBase)
            ' One transaction spans the batch, so a failure on any row undoes earlier rows too.
            m_dbAccess.BeginTransaction(m_dbBase)
            For Each row As DataRow In dt.Rows
                ' Reads the added "RowState" text column; DBNull becomes an empty string, which
                ' Enum.Parse rejects.
                rowState = row("RowState").ToString
                ' Parses names such as "Added"; Unchanged and Detached rows are skipped. Example:
                ' eight Added rows each reporting 1 return 8.
                Select Case CType([Enum].Parse(GetType(DataRowState), rowState), DataRowState)
                    Case DataRowState.Added
                        execRows = execRows + m_dataAccess.Insert(row)
                    Case DataRowState.Deleted
                        execRows = execRows + m_dataAccess.Delete(row)
                    Case DataRowState.Modified
                        execRows = execRows + m_dataAccess.Update(row)
                End Select
            Next
            m_dbAccess.CommitTransaction(m_dbBase)
            Return execRows
        Catch ex As Exception
            ' Any failure rolls back before being rethrown.
            m_dbAccess.RoolbackTransaction(m_dbBase)
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '概要      ： テーブルを初期化する
    Public Function Initialize() As Integer
        Dim dt As DataTable = Nothing           'テーブル情報
        Dim row As DataRow = Nothing            '行データ情報
        Dim execRows As Integer = 0             '実行行数

        Try
            'テーブルスキーマの取得
            dt = Me.GetTableSchema

            '操作タイプカラムの追加
            dt.Columns.Add("RowState")
            ' Each of the 13 IDs is checked separately, and GetInfo opens and closes its own
            ' connection every time.
            For i As Integer = 0 To 12
                ' Only IDs with no existing row are queued. If 0 to 4 exist, rows 5 to 12 (eight
                ' rows) are added; if all 13 exist, the table stays empty and Excute commits zero
                ' rows.
                If Me.GetInfo(i) Is Nothing Then

                    row = dt.NewRow
                    ' The Integer i is stored as PostID; when passed to GetInfo it widens to
                    ' Decimal.
                    row.Item("PostID") = i
                    ' There is no Case Else; the loop bounds keep i within the listed IDs.
                    Select Case i
                        Case 0
                            row.Item("PostName") = "社員"
                        Case 1
                            row.Item("PostName") = "会長"
                        Case 2
                            row.Item("PostName") = "社長"
                        Case 3
                            row.Item("PostName") = "専務"
                        Case 4
                            row.Item("PostName") = "常務"
                        Case 5
                            row.Item("PostName") = "本部長"
                        Case 6
                            row.Item("PostName") = "部長"
                        Case 7
                            row.Item("PostName") = "次長"
                        Case 8
                            row.Item("PostName") = "課長"
                        Case 9
                            row.Item("PostName") = "係長"
                        Case 10
                            row.Item("PostName") = "幹事"
                        Case 11
                            row.Item("PostName") = "主任"
                        Case 12
                            row.Item("PostName") = "リーダー"
                    End Select
                    ' Stored as the text "Added", which Excute parses back into
                    ' DataRowState.Added.
                    row.Item("RowState") = DataRowState.Added.ToString
                    dt.Rows.Add(row)
                End If
            Next

            m_dbAccess.Connect(m_dbBase)
            ' Outer transaction: committed after Excute returns, rolled back if it throws.
            m_dbAccess.BeginTransaction(m_dbBase)

            Try
                execRows = Me.Excute(dt)
                m_dbAccess.CommitTransaction(m_dbBase)
                Return execRows
            Catch ex As Exception
                m_dbAccess.RoolbackTransaction(m_dbBase)
                Throw
            End Try
        Catch ex As Exception
            Throw
        Finally
            ' Runs on every path; the working table is disposed because it is not returned.
            m_dbAccess.Disconnect(m_dbBase)
            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns the row from SelectInfo for one PostID; Initialize takes Nothing to mean the post is
    ''' absent.
    ''' </summary>
    Public Function GetInfo(ByVal postID As Decimal) As DataRow
        Try
            'データベース接続
            m_dbAccess.Connect(m_dbBase)

            Return m_dataAccess.SelectInfo(postID)

        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

End Class
