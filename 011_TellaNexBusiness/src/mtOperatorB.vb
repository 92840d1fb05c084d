' Business-layer access to the operator table: work is handed to mtOperatorDA, while DataBaseDA
' opens and closes the connection around each call. Both helpers use one DbBase, so transaction
' calls made through DataBaseDA cover the statements mtOperatorDA issues. Each public method
' connects inside a Try and disconnects in a Finally, leaving no connection open between calls.
' Excute applies a table of pending changes in one transaction, reading a RowState column to
' choose insert, update or delete. Initialize fills a schema-shaped table with one default
' operator row and sends it through Excute.
Imports TellaNex.DataAccess
Imports Smart.Common.DbManipulate

Public Class mtOperatorB

    ''' <summary>
    ''' Shared connection context, assigned only by the two-argument constructor and passed to every
    ''' helper call.
    ''' </summary>
    Private m_dbBase As DbBase              'データアクセス用
    ''' <summary>
    ''' Performs Connect, Disconnect and transaction control, each time on m_dbBase.
    ''' </summary>
    Private m_dbAccess As DataBaseDA        'データアクセス用
    ''' <summary>
    ''' Runs the operator table's SQL work over the same m_dbBase.
    ''' </summary>
    Private m_dataAccess As mtOperatorDA   'データアクセス用

    Public Sub New()
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New mtOperatorDA(m_dbBase)
    End Sub

    ''' <summary>
    ''' Lets a caller supply an existing DbBase and DataBaseDA; mtOperatorDA is then built over that
    ''' same DbBase.
    ''' </summary>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        m_dbBase = dbBase
        m_dbAccess = dbAccess
        m_dataAccess = New mtOperatorDA(m_dbBase)
    End Sub

    '概要      ： 一覧データテーブルを返す
    Public Function [Select]() As DataTable
        ' Connection scope is this one query; Finally closes it on both success and failure.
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
            ' columns goes to mtOperatorDA unchanged; it decides how the result is narrowed.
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
            ' Also used by Initialize to get an empty table with the right columns.
            Return m_dataAccess.GetTableSchema
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '概要      ： 挿入データをテーブルに格納する
    Public Function Insert(ByVal row As DataRow) As Integer
        Dim execRows As Integer = 0              '実行行数
        Try
            m_dbAccess.Connect(m_dbBase)
            ' The result is the row count mtOperatorDA reports for this one row; there is no
            ' transaction here.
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
            ' Single-row update on its own connection, outside any transaction opened here.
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
        ' Sum of the counts returned by the per-row data-access calls.
        Dim execRows As Integer = 0
        Dim rowState As String

        Try
            m_dbAccess.Connect(m_dbBase)
            ' All rows share this transaction, so a failure on any row also undoes the rows before
            ' it.
            m_dbAccess.BeginTransaction(m_dbBase)
            For Each row As DataRow In dt.Rows
                ' Uses the added "RowState" text column, not DataRow.RowState; DBNull gives an
                ' empty string, which Enum.Parse rejects.
                rowState = row("RowState").ToString
                ' A name such as "Modified" parses to DataRowState.Modified and goes to Update;
                ' Unchanged and Detached rows fall through and add nothing. Example: one Deleted
                ' and two Added rows each reporting 1 give 3.
                Select Case CType([Enum].Parse(GetType(DataRowState), rowState), DataRowState)
                    Case DataRowState.Added
                        execRows = execRows + m_dataAccess.Insert(row)
                    Case DataRowState.Deleted
                        execRows = execRows + m_dataAccess.Delete(row)
                    Case DataRowState.Modified
                        execRows = execRows + m_dataAccess.Update(row)
                End Select
            Next
            ' Commit only once the loop has finished without error.
            m_dbAccess.CommitTransaction(m_dbBase)
            Return execRows
        Catch ex As Exception
            ' Any exception, a parse failure included, rolls back before being rethrown.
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

        ' The schema comes from GetTableSchema, which connects and disconnects on its own before
        ' the connection opened below.
        Try
            'テーブルスキーマの取得
            dt = Me.GetTableSchema

            '操作タイプカラムの追加
            dt.Columns.Add("RowState")

            ' Columns are addressed by name, so a schema missing OperatorID, OperatorName,
            ' AccountID, AccountPassword or Authority makes these assignments throw.
            row = dt.NewRow
            With row
                .Item("OperatorID") = 1
                .Item("OperatorName") = "管理者"
                .Item("AccountID") = "administrator"
                .Item("AccountPassword") = "smart"
                .Item("Authority") = "9"
                ' Tells Excute to take the Insert branch for this row.
                .Item("RowState") = DataRowState.Added
            End With
            ' No lookup of OperatorID 1 is made first, so every run queues this insert.
            dt.Rows.Add(row)

            m_dbAccess.Connect(m_dbBase)
            ' Outer transaction around Excute: committed when it returns, rolled back when it
            ' throws.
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
            ' Runs whether or not the schema read or Excute succeeded; the working schema table is
            ' disposed because it is not returned.
            m_dbAccess.Disconnect(m_dbBase)
            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
            row = Nothing
        End Try
    End Function

    '概要      ： オペレーター数を取得する
    Public Function GetOperatorCount() As Integer
        ' The count is the value of mtOperatorDA.SelectRows.
        Try
            'データベース接続
            m_dbAccess.Connect(m_dbBase)

            'オペレーター数を返す
            Return m_dataAccess.SelectRows
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '概要      ： 現在登録されているIDの最大値を取得する
    Public Function GetMaxOperatorID() As Decimal
        ' The maximum ID comes back as Decimal, matching the lookups that take an operator ID.
        Try
            'データベース接続
            m_dbAccess.Connect(m_dbBase)

            'IDの最大値を返す
            Return m_dataAccess.SelectMaxID
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '概要      ： アカウントIDとパスワードを指定してアカウント情報を取得する
    Public Function GetAccountInfo(ByVal accountID As String, ByVal accountPassword As String) As DataRow
        ' Account ID and password both go to SelectInfo as lookup keys; its DataRow is returned as
        ' is.
        Try
            'データベース接続
            m_dbAccess.Connect(m_dbBase)

            'アカウント情報を取得する
            Return m_dataAccess.SelectInfo(accountID, accountPassword)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '概要      ： オペレーターIDを指定してオペレーター名を返す
    Public Function GetOperatorName(ByVal operaterID As Decimal) As String
        ' The name comes from SelectOperatorName for the given ID.
        Try
            'データベース接続
            m_dbAccess.Connect(m_dbBase)

            'オペレーター名を返す
            Return m_dataAccess.SelectOperatorName(operaterID)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '概要      ： ID最終データを返す
    Public Function GetLastOperatorData() As DataTable
        ' Kept in a variable so the Finally can dispose it once Return has captured the reference.
        Dim dt As DataTable = Nothing

        Try
            'データベース接続
            m_dbAccess.Connect(m_dbBase)

            'データを返す
            dt = m_dataAccess.SelectLastInfo
            Return dt
        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
        End Try
    End Function

    '概要      ： ID前データを返す
    Public Function GetPreviousOperatorData(ByVal operatorID As Decimal) As DataTable
        ' SelectPreviousInfo gets the current ID and decides which earlier record to return.
        Dim dt As DataTable = Nothing

        Try
            'データベース接続
            m_dbAccess.Connect(m_dbBase)

            'データを返す
            dt = m_dataAccess.SelectPreviousInfo(operatorID)
            Return dt
        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
        End Try
    End Function


    '概要      ： ID後データを返す
    Public Function GetNextOperatorData(ByVal operatorID As Decimal) As DataTable
        ' Same shape as GetPreviousOperatorData, but uses SelectNextInfo.
        Dim dt As DataTable = Nothing

        Try
            'データベース接続
            m_dbAccess.Connect(m_dbBase)

            'データを返す
            dt = m_dataAccess.SelectNextInfo(operatorID)
            Return dt
        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
        End Try
    End Function

    '概要      ： 対象のオペレーターデータを返す
    Public Function GetOperatorData(ByVal operatorID As Decimal) As DataTable
        ' Uses the Decimal overload of SelectInfo, which yields a DataTable, not the DataRow of
        ' the account lookup.
        Dim dt As DataTable = Nothing

        Try
            'データベース接続
            m_dbAccess.Connect(m_dbBase)

            'データを返す
            dt = m_dataAccess.SelectInfo(operatorID)
            Return dt
        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
            If Not dt Is Nothing Then
                dt.Dispose()
                dt = Nothing
            End If
        End Try
    End Function

    '概要      ： オペレーターデータを削除する
    Public Sub DeleteOperatorData(ByVal operatorID As Decimal)
        Try
            'データベース接続
            m_dbAccess.Connect(m_dbBase)
            ' The inner Try lets the rollback run before the outer Finally disconnects.
            Try
                'トランザクション開始
                m_dbAccess.BeginTransaction(m_dbBase)

                'データを削除する
                Dim delRows As Integer = m_dataAccess.DeleteInfo(operatorID)

                'トランザクション確定
                m_dbAccess.CommitTransaction(m_dbBase)
            Catch ex As Exception
                ' Reverses the delete if it or the commit throws, then rethrows.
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
