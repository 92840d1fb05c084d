' Manages test records through mtTestDA. Each operation connects, delegates and disconnects in a
' Finally block, so the connection is released even when a call throws. Excute applies a table of
' rows in one transaction, choosing insert, delete or update from a text RowState column, and
' Initialize feeds it ten fixed test rows built on the schema table. Name-based helpers check
' whether a test name exists and look up its ID, returning -1 when that ID is DBNull. They also
' create a test whose ID is the current maximum plus one and report that ID back to the caller.
Imports TellaNex.Common
Imports TellaNex.DataAccess
Imports Smart.Common.DbManipulate

Public Class mtTestB
#Region "パラメーター"
    ''' <summary>
    ''' データベース接続用変数
    ''' </summary>
    ''' <remarks></remarks>
    Private m_dbBase As DbBase

    ''' <summary>
    ''' データベース操作用クラス
    ''' </summary>
    ''' <remarks></remarks>
    Private m_dbAccess As DataBaseDA

    ''' <summary>
    ''' データアクセスクラス
    ''' </summary>
    ''' <remarks></remarks>
    Private m_dataAccess As mtTestDA
#End Region

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' m_dbBase has not been assigned at this point, so both objects are created from its
        ' default value, Nothing.
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New mtTestDA(m_dbBase)
    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbBase">DbBase</param>
    ''' <param name="dbAccess">DataBaseDA</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        ' m_dbBase is assigned before mtTestDA is constructed, so the data-access object receives
        ' the caller's DbBase.
        m_dbBase = dbBase
        m_dbAccess = dbAccess
        m_dataAccess = New mtTestDA(m_dbBase)
    End Sub

#Region "メソッド"
    ''' <summary>
    ''' Select
    ''' </summary>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function [Select]() As DataTable
        ' The value is computed inside Try and handed back only after Finally has disconnected;
        ' the Catch rethrows unchanged.
        Try
            Call m_dbAccess.Connect(m_dbBase)

            Return m_dataAccess.Select()
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' Select
    ''' </summary>
    ''' <param name="columns">カラム名の配列</param>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function [Select](ByVal columns As String()) As DataTable
        Try
            Call m_dbAccess.Connect(m_dbBase)

            Return m_dataAccess.Select(columns)
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' GetTableSchema
    ''' </summary>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function GetTableSchema() As DataTable
        ' Initialize builds its rows on the table returned here, after adding a RowState column to
        ' it.
        Try
            Call m_dbAccess.Connect(m_dbBase)

            Return m_dataAccess.GetTableSchema()
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' Insert
    ''' </summary>
    ''' <param name="row"></param>
    ''' <returns>影響行数</returns>
    ''' <remarks></remarks>
    Public Function Insert(ByVal row As DataRow) As Integer
        Dim ret As Integer = 0

        Try
            ' No transaction is begun, so separate single-row calls are not grouped; Excute is the
            ' transactional path for several rows.
            Call m_dbAccess.Connect(m_dbBase)

            Return m_dataAccess.Insert(row)
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' Update
    ''' </summary>
    ''' <param name="row"></param>
    ''' <returns>影響行数</returns>
    ''' <remarks></remarks>
    Public Function Update(ByVal row As DataRow) As Integer
        Try
            Call m_dbAccess.Connect(m_dbBase)

            Return m_dataAccess.Update(row)
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' Delete
    ''' </summary>
    ''' <param name="row"></param>
    ''' <returns>影響行数</returns>
    ''' <remarks></remarks>
    Public Function Delete(ByVal row As DataRow) As Integer
        Try
            Call m_dbAccess.Connect(m_dbBase)

            Return m_dataAccess.Delete(row)
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' Excute
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <returns>影響行数</returns>
    ''' <remarks></remarks>
    Public Function Excute(ByVal dt As DataTable) As Integer
        Dim status As String
        Dim ret As Integer = 0

        Try
            ' Either all rows are applied and committed, or the first exception rolls back the
            ' batch and is rethrown; Disconnect runs in every case.
            Call m_dbAccess.Connect(m_dbBase)
            Call m_dbAccess.BeginTransaction(m_dbBase)

            For Each row As DataRow In dt.Rows
                ' The operation is read from the extra RowState text column, not DataRow.RowState.
                ' A DBNull value becomes an empty string, which Enum.Parse rejects, so the whole
                ' batch rolls back.
                status = row.Item("RowState").ToString
                ' Initialize assigns DataRowState.Added itself rather than its name. Either form
                ' parses, because Enum.Parse accepts both "Added" and the numeric text "4";
                ' Unchanged and Detached match no Case and are skipped.
                Select Case CInt([Enum].Parse(GetType(DataRowState), status))
                    Case DataRowState.Added
                        ' ret sums the affected-row counts; for example, ten single-row inserts
                        ' give 10.
                        ret += m_dataAccess.Insert(row)
                    Case DataRowState.Deleted
                        ret += m_dataAccess.Delete(row)
                    Case DataRowState.Modified
                        ret += m_dataAccess.Update(row)
                End Select
            Next

            Call m_dbAccess.CommitTransaction(m_dbBase)

            Return ret
        Catch ex As Exception
            Call m_dbAccess.RoolbackTransaction(m_dbBase)
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' チェックテーブルの初期データを登録する(テスト用)
    ''' </summary>
    ''' <returns>影響行数</returns>
    ''' <remarks></remarks>
    Public Function Initialize() As Integer
        Dim ret As Integer
        Dim dataTable As DataTable = Nothing
        Dim dataRow As DataRow = Nothing
        Dim id As Integer = 0

        ret = 0

        Try
            ' GetTableSchema connects and disconnects on its own, so the schema is fetched before
            ' the connection further down is opened.
            dataTable = GetTableSchema()
            dataTable.Columns.Add("RowState")

            ' The loop variable itself becomes TestID, so the IDs are fixed at 1 through 10
            ' whatever the table already holds.
            For id = 1 To 10
                dataRow = dataTable.NewRow()

                With dataRow
                    .Item("TestID") = id
                    ' TestClass groups the rows: ID 1 gets "1", IDs 2–3 get "2", IDs 4–6 get "3",
                    ' and IDs 7–10 get "4".
                    Select Case id
                        Case 1
                            .Item("TestName") = "書類選考"
                            .Item("TestShortName") = "書類"
                            .Item("TestClass") = "1"
                        Case 2
                            .Item("TestName") = "一般常識"
                            .Item("TestShortName") = "一般"
                            .Item("TestClass") = "2"
                        Case 3
                            .Item("TestName") = "作文"
                            .Item("TestShortName") = "作文"
                            .Item("TestClass") = "2"
                        Case 4
                            .Item("TestName") = "ＧＡＢ検査"
                            .Item("TestShortName") = "GAB"
                            .Item("TestClass") = "3"
                        Case 5
                            .Item("TestName") = "ＣＡＢ検査"
                            .Item("TestShortName") = "CAB"
                            .Item("TestClass") = "3"
                        Case 6
                            .Item("TestName") = "ＳＰＩ２試験"
                            .Item("TestShortName") = "SPI2"
                            .Item("TestClass") = "3"
                        Case 7
                            .Item("TestName") = "個人面接"
                            .Item("TestShortName") = "個面"
                            .Item("TestClass") = "4"
                        Case 8
                            .Item("TestName") = "集団面接"
                            .Item("TestShortName") = "集面"
                            .Item("TestClass") = "4"
                        Case 9
                            .Item("TestName") = "グループディスカッション"
                            .Item("TestShortName") = "GD"
                            .Item("TestClass") = "4"
                        Case 10
                            .Item("TestName") = "プレゼンテーション"
                            .Item("TestShortName") = "ﾌﾟﾚ"
                            .Item("TestClass") = "4"
                    End Select

                    ' Every seeded row gets MarkStandard "1", whereas the name-based Insert below
                    ' uses 0.
                    .Item("MarkStandard") = "1"

                    ' Marks the row so that Excute sends it to Insert; the column exists only
                    ' because it was added to the schema table above.
                    .Item("RowState") = DataRowState.Added
                End With

                dataTable.Rows.Add(dataRow)
            Next

            Call m_dbAccess.Connect(m_dbBase)
            Call m_dbAccess.BeginTransaction(m_dbBase)
            Try
                ' Excute itself connects, begins a transaction, commits and disconnects, and here
                ' it runs after the Connect and BeginTransaction issued just above. With each
                ' insert affecting one row, ret is 10.
                ret = Excute(dataTable)
                Call m_dbAccess.CommitTransaction(m_dbBase)

                Return ret
            Catch ex As Exception
                Call m_dbAccess.RoolbackTransaction(m_dbBase)
                Throw
            End Try
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
            ' The table is disposed whether or not seeding succeeded; it stays Nothing only if
            ' GetTableSchema threw.
            If dataTable IsNot Nothing Then
                dataTable.Dispose()
                dataTable = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' 指定されたテスト名に対して存在チェックを行う
    ''' </summary>
    ''' <param name="testName">テスト名</param>
    ''' <returns>True: 存在する、False: 存在しない</returns>
    ''' <remarks></remarks>
    Public Function Containts(ByVal testName As String) As Boolean

        Try
            Call m_dbAccess.Connect(m_dbBase)

            ' Gives True when SelectRows reports at least one row for the name, and False when the
            ' count is 0.
            Return (0 < m_dataAccess.SelectRows(testName))
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' テスト名を指定してテストIDを取得する
    ''' </summary>
    ''' <param name="testName">テスト名</param>
    ''' <returns>テストID(-1: 取得できなかった)</returns>
    ''' <remarks></remarks>
    Public Function GetTestID(ByVal testName As String) As Decimal
        ' -1 is kept when the row's TestID is DBNull, so callers must treat a negative result as
        ' not found.
        Dim id As Decimal = -1

        Try
            Call m_dbAccess.Connect(m_dbBase)

            Dim result As DataRow
            result = m_dataAccess.SelectInfo(testName)

            If Not result.IsNull("TestID") Then
                id = CDec(result("TestID"))
            End If

            Return id
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' 指定されたテスト名に対してデータベースに登録するデータを作成
    ''' </summary>
    ''' <param name="testName">テスト名</param>
    ''' <param name="insertTestID">insert時に設定されたテストID</param>
    ''' <returns>影響行数</returns>
    ''' <remarks></remarks>
    Public Function Insert(ByVal testName As String, ByRef insertTestID As Decimal) As Integer
        Dim dataTable As DataTable = Nothing
        Dim dataRow As DataRow = Nothing
        Dim ret As Integer = 0
        Dim currentID As Decimal = 0

        Try
            Call m_dbAccess.Connect(m_dbBase)

            'テストIDを取得、連番で設定
            currentID = m_dataAccess.SelectMaxID()
            ' For example, a maximum of 10 gives 11. Because the argument is ByRef and set before
            ' the insert, the caller already holds the new ID even if the insert then throws.
            insertTestID = currentID + 1

            dataTable = m_dataAccess.GetTableSchema()
            dataRow = dataTable.NewRow()

            dataRow.Item("TestID") = insertTestID
            dataRow.Item("TestName") = testName
            ' The short name is left empty, and TestClass and MarkStandard are set to 0; a caller
            ' needing other values must update the row afterwards.
            dataRow.Item("TestShortName") = String.Empty
            dataRow.Item("TestClass") = 0
            dataRow.Item("MarkStandard") = 0

            ' Attaching the row to the schema table sets its DataRow.RowState to Added before it
            ' is passed on.
            dataTable.Rows.Add(dataRow)
            ' Goes through the row overload of Insert, which performs its own Connect and
            ' Disconnect around the data-access call.
            Return Insert(dataRow)
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)

            ' The schema table is disposed after Insert has returned, on both the success and the
            ' failure path.
            If dataTable IsNot Nothing Then
                dataTable.Dispose()
            End If
            dataTable = Nothing
            dataRow = Nothing
        End Try
    End Function

#End Region

End Class
