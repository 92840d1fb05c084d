' Business-layer access to the operator table: each call is handed to mtOperator1DA, while
' DataBaseDA opens and closes the connection around it. Both objects work through the same DbBase,
' so connect, transaction and disconnect calls on DataBaseDA govern the queries that mtOperator1DA
' runs. Each public method connects inside a Try and disconnects in a Finally, so no connection is
' left open between calls. Excute applies a whole table of rows in one transaction, choosing
' insert, update or delete from a RowState column. Initialize builds such a table from the schema
' to seed one default operator row.
Imports Smart.Common.DbManipulate
Imports TellaNex.DataAccess

Public Class mtOperator1B

    ''' <summary>
    ''' Connection context shared by the two helpers below; only the two-argument constructor
    ''' assigns it.
    ''' </summary>
    Private m_dbBase As DbBase              'データアクセス用
    ''' <summary>
    ''' Performs Connect, Disconnect and the transaction calls, each given m_dbBase.
    ''' </summary>
    Private m_dbAccess As DataBaseDA        'データアクセス用
    ''' <summary>
    ''' Runs the operator table's selects, inserts, updates, deletes and lookup queries over
    ''' m_dbBase.
    ''' </summary>
    Private m_dataAccess As mtOperator1DA   'データアクセス用

    Public Sub New()
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New mtOperator1DA(m_dbBase)
    End Sub

    ''' <summary>
    ''' Takes the caller's DbBase and DataBaseDA so that several business objects can share them;
    ''' the data-access object is built over the same DbBase.
    ''' </summary>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        m_dbBase = dbBase
        m_dbAccess = dbAccess
        m_dataAccess = New mtOperator1DA(m_dbBase)
    End Sub

    '概要      ： 一覧データテーブルを返す
    Public Function [Select]() As DataTable
        ' The connection is opened only for this query, and the Finally closes it whether the
        ' query returns or throws.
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
            ' columns is passed through unchanged; how it limits the result is decided in
            ' mtOperator1DA.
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
            ' Initialize uses this table as the column layout for its seed row.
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
            ' Returns the row count that mtOperator1DA reports; unlike Excute, no transaction is
            ' opened here.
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
        ' Running total of the counts reported by each Insert, Delete or Update call.
        Dim execRows As Integer = 0
        Dim rowState As String

        Try
            m_dbAccess.Connect(m_dbBase)
            ' One transaction covers the whole table, so a failure on any row undoes the rows
            ' already written.
            m_dbAccess.BeginTransaction(m_dbBase)
            For Each row As DataRow In dt.Rows
                ' Reads the caller-added "RowState" column, not DataRow.RowState; a DBNull here
                ' becomes an empty string, which Enum.Parse rejects with an exception.
                rowState = row("RowState").ToString
                ' Enum.Parse turns a member name such as "Added" into DataRowState.Added;
                ' Unchanged and Detached match no Case and are skipped without counting. Example:
                ' two Added rows and one Modified row that each report 1 give a total of 3.
                Select Case CType([Enum].Parse(GetType(DataRowState), rowState), DataRowState)
                    Case DataRowState.Added
                        execRows = execRows + m_dataAccess.Insert(row)
                    Case DataRowState.Deleted
                        execRows = execRows + m_dataAccess.Delete(row)
                    Case DataRowState.Modified
                        execRows = execRows + m_dataAccess.Update(row)
                End Select
            Next
            ' Commit only after every row has been handled.
            m_dbAccess.CommitTransaction(m_dbBase)
            Return execRows
        Catch ex As Exception
            ' Any failure, including an unparsable RowState value, is rolled back before the
            ' exception is rethrown.
            m_dbAccess.RoolbackTransaction(m_dbBase)
            Throw
        Finally
            ' Disconnect runs after either commit or rollback.
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '概要      ： テーブルを初期化する
    Public Function Initialize() As Integer
        Dim dt As DataTable = Nothing           'テーブル情報
        Dim row As DataRow = Nothing            '行データ情報
        Dim execRows As Integer = 0             '実行行数

        ' The schema is read through GetTableSchema, which opens and closes its own connection
        ' before the one opened below.
        Try
            'テーブルスキーマの取得
            dt = Me.GetTableSchema

            '操作タイプカラムの追加
            dt.Columns.Add("RowState")

            ' Values are set by column name, so the schema must contain OperatorID, OperatorName,
            ' AccountID, AccountPassword and Authority, or the assignment throws.
            row = dt.NewRow
            With row
                .Item("OperatorID") = 1
                .Item("OperatorName") = "管理者"
                .Item("AccountID") = "administrator"
                .Item("AccountPassword") = "smart"
                .Item("Authority") = "9"
                ' Steers the row into the Added branch of Excute, so it is inserted.
                .Item("RowState") = DataRowState.Added
            End With
            ' Unlike mtPostB.Initialize, nothing checks whether OperatorID 1 already exists before
            ' the row is queued.
            dt.Rows.Add(row)

            m_dbAccess.Connect(m_dbBase)
            ' This outer transaction is committed after Excute returns, or rolled back if Excute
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
            ' Runs even if the schema read or Excute failed; the schema table is disposed because
            ' it is not returned.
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
        ' The count is whatever mtOperator1DA.SelectRows returns.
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
        ' Returned as Decimal, the same type the ID-based lookups below take.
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
        ' Both the account ID and the password are passed to SelectInfo as lookup keys, and the
        ' single DataRow it returns is handed straight back.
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
        ' The ID is passed through unchanged; the name comes from SelectOperatorName.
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
        ' Holds the result so the Finally can dispose it after Return has captured the reference.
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
        ' The current operatorID is passed on; which neighbouring record comes back is decided in
        ' SelectPreviousInfo.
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
        ' Mirror of GetPreviousOperatorData, using SelectNextInfo for the record after operatorID.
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
        ' Calls the Decimal overload of SelectInfo, which returns a DataTable rather than the
        ' DataRow from the account lookup.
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
            ' The inner Try rolls back while the connection is still open; the outer Finally
            ' disconnects only afterwards.
            Try
                'トランザクション開始
                m_dbAccess.BeginTransaction(m_dbBase)

                'データを削除する
                Dim delRows As Integer = m_dataAccess.DeleteInfo(operatorID)

                'トランザクション確定
                m_dbAccess.CommitTransaction(m_dbBase)
            Catch ex As Exception
                ' Undoes the delete if it or the commit fails, then rethrows.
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
