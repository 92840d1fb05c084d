' Stores environment settings, one record per numbered item, through mtEnvironmentDA. Every public
' method connects through m_dbAccess on the shared m_dbBase, delegates, and disconnects in
' Finally. Excute runs a table of row changes in one transaction and picks the statement from a
' RowState text column. Initialize uses GetAccountInfo on ID 1 to decide whether to seed anything.
' If ID 1 is missing, it builds rows for IDs 1 to 12 and 20 on a schema from GetTableSchema and
' writes them all through Excute.
Imports Smart.Common.DbManipulate
Imports TellaNex.DataAccess

Public Class mtEnvironmentB

#Region "クラス変数"
    ''' <summary>
    ''' Shared connection context given to both helpers, so their calls act on the same object.
    ''' </summary>
    Private m_dbBase As DbBase            'データベースベースクラス
    Private m_dbAccess As DataBaseDA      '業務用ベースクラス
    Private m_dataAccess As mtEnvironmentDA
#End Region

#Region " コンストラクタ "
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Me.m_dbAccess = New DataBaseDA(Me.m_dbBase)
        Me.m_dataAccess = New mtEnvironmentDA(Me.m_dbBase)
    End Sub

    ''' <summary>
    ''' Uses the caller's DbBase and DataBaseDA, so this object can share one connection and
    ''' transaction context with others built from the same pair.
    ''' </summary>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        Me.m_dbBase = dbBase
        Me.m_dbAccess = dbAccess
        Me.m_dataAccess = New mtEnvironmentDA(Me.m_dbBase)
    End Sub
#End Region

#Region "SELECT文"
    ''' <summary>
    ''' The value is computed before Finally disconnects, so the query runs on an open connection,
    ''' and the connection is closed on both success and failure. The Catch only rethrows.
    ''' </summary>
    Public Function [Select]() As DataTable
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Return m_dataAccess.Select()

        Catch ex As Exception
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function
#End Region

#Region "SELECT文"
    ''' <summary>
    ''' Select Table
    ''' </summary>
    ''' <param name="columns">select columns</param>
    ''' <returns>datatable</returns>
    ''' <remarks></remarks>
    Public Function [Select](ByVal columns As String()) As DataTable
        ' Same steps as the parameterless Select, passing the requested column names through.
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Return m_dataAccess.Select(columns)

        Catch ex As Exception
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)

        End Try
    End Function
#End Region

#Region "スキーマー"
    ''' <summary>
    ''' Returns an empty table shaped like the environment table. Initialize adds its seed rows to
    ''' it.
    ''' </summary>
    Public Function GetTableSchema() As DataTable
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)

            Return m_dataAccess.GetTableSchema()

        Catch ex As Exception
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function
#End Region

#Region "単行を更新"
    ''' <summary>
    ''' データベース更新
    ''' </summary>
    ''' <param name="row">row</param>
    ''' <returns>更新件数</returns>
    ''' <remarks></remarks>
    Public Function Insert(ByVal row As DataRow) As Integer
        ' Returns the count reported by mtEnvironmentDA.Insert. The local declared here is not
        ' read.
        Dim intReturnValue As Integer = 0

        ' Opens a connection for this one row only. Excute calls m_dataAccess directly, because
        ' this Finally would disconnect after each row of a batch.
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Return m_dataAccess.Insert(row)

        Catch ex As Exception
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' データベース更新
    ''' </summary>
    ''' <param name="row">row</param>
    ''' <returns>更新件数</returns>
    ''' <remarks></remarks>
    Public Function Update(ByVal row As DataRow) As Integer
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Return m_dataAccess.Update(row)

        Catch ex As Exception
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' データベース更新
    ''' </summary>
    ''' <param name="row">row</param>
    ''' <returns>更新件数</returns>
    ''' <remarks></remarks>
    Public Function Delete(ByVal row As DataRow) As Integer
        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Return m_dataAccess.Delete(row)

        Catch ex As Exception
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function

#End Region

#Region "複行更新する"
    ''' <summary>
    ''' 複行更新する
    ''' </summary>
    ''' <param name="dt">dataTable</param>
    ''' <returns>更新件数</returns>
    ''' <remarks></remarks>
    Public Function Excute(ByVal dt As DataTable) As Integer
        ' Totals the counts reported per row. For example, the 13 rows built by Initialize, each
        ' reporting 1, give 13.
        Dim Num As Integer = 0

        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)
            Me.m_dbAccess.BeginTransaction(Me.m_dbBase)
            Dim mRow As DataRow
            For Each mRow In dt.Rows
                Dim _status As String
                _status = mRow("RowState").ToString()
                ' Enum.Parse accepts a DataRowState name or number, so "Added" and "4" both lead
                ' to Insert. Other text, or the empty string from a DBNull, throws and rolls back
                ' every row.
                Select Case CInt([Enum].Parse(GetType(DataRowState), _status))
                    Case DataRowState.Added
                        Num += Me.m_dataAccess.Insert(mRow)
                    Case DataRowState.Deleted
                        Num += Me.m_dataAccess.Delete(mRow)
                    Case DataRowState.Modified
                        Num += Me.m_dataAccess.Update(mRow)
                    ' Unchanged and Detached rows are passed over and do not count.
                    Case Else
                End Select
            Next
            ' Committed only once all rows have been applied, so a failure in the middle leaves
            ' none of the batch stored.
            Me.m_dbAccess.CommitTransaction(Me.m_dbBase)
            Return Num

        Catch ex As Exception
            Me.m_dbAccess.RoolbackTransaction(Me.m_dbBase)
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)

        End Try

    End Function
#End Region

#Region "初期化する"
    ''' <summary>
    ''' データベースを初期化する
    ''' </summary>
    ''' <returns>挿入件数</returns>
    ''' <remarks></remarks>
    Public Function Initialize() As Integer
        Dim datatable As DataTable = Nothing
        Dim datarow As DataRow = Nothing
        Dim num As Integer = 0
        Try
            ' Only ID 1 is checked. If it exists, no item is added, even when others are missing,
            ' and the Function ends without Return, so it yields 0.
            If Me.GetAccountInfo(1) Is Nothing Then
                datatable = Me.GetTableSchema()
                datatable.Columns.Add("RowState")

                ' The loop runs 1 to 20, but the condition keeps only 1 to 12 and 20. That gives
                ' 13 rows, and IDs 13 to 19 are never created.
                For i As Integer = 1 To 20
                    If i <= 12 Or i = 20 Then
                        datarow = datatable.NewRow()
                        With datarow
                            .Item("EnvironmentID") = i
                            ' Gives each kept ID its item label. The Case labels match exactly the
                            ' IDs the If lets through.
                            Select Case i
                                Case 1
                                    .Item("EnvironmentItem") = "会社名"
                                Case 2
                                    .Item("EnvironmentItem") = "会社ロゴ"
                                Case 3
                                    .Item("EnvironmentItem") = "郵便番号"
                                Case 4
                                    .Item("EnvironmentItem") = "都道府県"
                                Case 5
                                    .Item("EnvironmentItem") = "市町村"
                                Case 6
                                    .Item("EnvironmentItem") = "番地"
                                Case 7
                                    .Item("EnvironmentItem") = "その他"
                                Case 8
                                    .Item("EnvironmentItem") = "電話番号"
                                Case 9
                                    .Item("EnvironmentItem") = "ＦＡＸ番号"
                                Case 10
                                    .Item("EnvironmentItem") = "代表取締役役職"
                                Case 11
                                    .Item("EnvironmentItem") = "代表取締役氏名"
                                Case 12
                                    .Item("EnvironmentItem") = "ＵＲＬ"
                                Case 20
                                    .Item("EnvironmentItem") = "お知らせ"
                            End Select

                            ' ID 1 gets a fixed prompt value, IDs 2 to 12 start empty, and ID 20
                            ' holds a notice text.
                            Select Case i
                                Case 1
                                    .Item("EnvironmentSet") = "（正式な会社名を入れてください）"
                                Case 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12
                                    .Item("EnvironmentSet") = String.Empty
                                Case 20
                                    .Item("EnvironmentSet") = "この度はダウンロード頂きまして有難うございます。初回ログインの場合はユーザID=administrator、パスワード=smartにてログインして環境設定及び操作者の追加削除をして下さい。"
                            End Select

                            ' Puts the enum into the String column. Because Enum.Parse in Excute
                            ' accepts the name or the number, either stored form leads to Insert.
                            .Item("RowState") = DataRowState.Added
                        End With
                        datatable.Rows.Add(datarow)
                    End If
                Next

                ' Opens a connection and transaction on m_dbBase, and Excute then connects and
                ' begins again on the same object. The inner Try commits only after Excute
                ' returns.
                Me.m_dbAccess.Connect(Me.m_dbBase)
                Me.m_dbAccess.BeginTransaction(Me.m_dbBase)

                Try
                    num = Me.Excute(datatable)
                    Me.m_dbAccess.CommitTransaction(Me.m_dbBase)
                    Return num
                Catch ex As Exception
                    ' Rolls back before rethrowing, so the outer Catch and Finally still see the
                    ' original exception and disconnect.
                    Me.m_dbAccess.RoolbackTransaction(Me.m_dbBase)
                    Throw
                End Try
            End If

        Catch ex As Exception
            Throw
        Finally
            ' Runs on all paths, including when ID 1 already exists. The schema table is disposed
            ' only if it was fetched.
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
            If Not datatable Is Nothing Then
                datatable.Dispose()
                datatable = Nothing
            End If
        End Try
    End Function
#End Region

#Region " 返してレコードが一件"
    ''' <summary>
    ''' Fetches one environment item by ID. Initialize uses a Nothing result for ID 1 to decide
    ''' whether to seed.
    ''' </summary>
    Public Function GetAccountInfo(ByVal environmentID As Decimal) As DataRow

        Try
            Me.m_dbAccess.Connect(Me.m_dbBase)

            Return m_dataAccess.SelectInfo(environmentID)

        Catch ex As Exception
            Throw
        Finally
            Me.m_dbAccess.Disconnect(Me.m_dbBase)
        End Try
    End Function

#End Region
End Class
