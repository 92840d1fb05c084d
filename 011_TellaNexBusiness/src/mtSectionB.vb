' Exposes section records through mtSectionDA. Each operation connects, delegates and disconnects
' in a Finally block, so the connection is released even when a call throws. Single reads and
' writes use no transaction. Excute applies a whole table of rows inside one transaction, driven
' by a text RowState column, and DeleteData wraps a single ID-based delete in its own transaction.
' Initialize seeds section 0 only when GetInfo finds no row for it, reusing GetTableSchema and
' Excute. The remaining lookups return tables or single rows by section ID, check five name fields
' for duplicates, and give the current maximum ID for numbering.
Imports TellaNex.Common
Imports TellaNex.DataAccess
Imports Smart.Common.DbManipulate

Public Class mtSectionB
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
    Private m_dataAccess As mtSectionDA
#End Region

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' m_dbBase is still unassigned here, so both objects are constructed from its default
        ' value, Nothing.
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New mtSectionDA(m_dbBase)
    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbBase">DbBase</param>
    ''' <param name="dbAccess">DataBaseDA</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        ' m_dbBase must be assigned before mtSectionDA is created two lines below, or the
        ' data-access object would receive Nothing instead of the caller's DbBase.
        m_dbBase = dbBase
        m_dbAccess = dbAccess
        m_dataAccess = New mtSectionDA(m_dbBase)
    End Sub

#Region "メソッド"
    ''' <summary>
    ''' Select
    ''' </summary>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function [Select]() As DataTable
        ' A Return inside Try still passes through Finally, so the data is read before Disconnect;
        ' the bare Throw rethrows without resetting the stack trace.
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
        ' Same connect, delegate and disconnect sequence as the parameterless overload; the column
        ' array is passed through unchanged.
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
        ' Initialize calls this and then adds a RowState column to the returned table, so the
        ' schema itself does not need that column.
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
        ' No transaction is begun here, so several Insert, Update or Delete calls are not grouped
        ' together; Excute is the path that applies a set of rows in one transaction.
        Try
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
            ' The commit happens only after every row has been dispatched. Any exception,
            ' including an unparsable RowState value, rolls back the batch before it is rethrown,
            ' and Disconnect runs in all cases.
            Call m_dbAccess.Connect(m_dbBase)
            Call m_dbAccess.BeginTransaction(m_dbBase)

            For Each row As DataRow In dt.Rows
                ' The action comes from the extra RowState text column, not from DataRow.RowState;
                ' Initialize stores DataRowState.Added.ToString there, which is "Added". A row
                ' whose own state is Deleted cannot be read this way, because DataRow throws on
                ' field access for deleted rows.
                status = row.Item("RowState").ToString
                ' Names and numeric text both parse, so "Modified" and "16" select Update.
                ' Unchanged and Detached fall through every Case and are ignored.
                Select Case CInt([Enum].Parse(GetType(DataRowState), status))
                    Case DataRowState.Added
                        ' ret sums the affected-row counts: for example, two single-row inserts
                        ' plus one single-row update give 3.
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
    ''' 組織の初期データを登録する(テスト用)
    ''' </summary>
    ''' <returns>影響行数</returns>
    ''' <remarks></remarks>
    Public Function Initialize() As Integer
        ' When a section with ID 0 already exists, nothing is written and no Return is reached, so
        ' the function returns the Integer default, 0.
        Dim ret As Integer
        Dim dataTable As DataTable = Nothing
        Dim dataRow As DataRow = Nothing

        ret = 0
        Try
            ' GetInfo opens and closes its own connection, so this check finishes before the
            ' connection below is opened.
            If GetInfo(0) Is Nothing Then
                dataTable = GetTableSchema()
                ' The schema table has no RowState column of its own; it is added here so that
                ' Excute routes the row to Insert.
                dataTable.Columns.Add("RowState")
                dataRow = dataTable.NewRow()

                ' 0D keeps the value Decimal, the same type this class uses for section IDs in
                ' GetInfo and the other lookups.
                dataRow.Item("SectionID") = 0D
                dataRow.Item("SectionName1") = "本部"
                ' The four remaining name fields are set to empty strings rather than being left
                ' as DBNull.
                dataRow.Item("SectionName2") = String.Empty
                dataRow.Item("SectionName3") = String.Empty
                dataRow.Item("SectionName4") = String.Empty
                dataRow.Item("SectionName5") = String.Empty
                dataRow.Item("RowState") = DataRowState.Added.ToString

                dataTable.Rows.Add(dataRow)

                Call m_dbAccess.Connect(m_dbBase)
                Call m_dbAccess.BeginTransaction(m_dbBase)
                Try
                    ' Excute itself connects, begins a transaction, commits and disconnects; here
                    ' it is called after the Connect and BeginTransaction issued just above.
                    ret = Excute(dataTable)
                    Call m_dbAccess.CommitTransaction(m_dbBase)

                    Return ret
                Catch ex As Exception
                    Call m_dbAccess.RoolbackTransaction(m_dbBase)
                    Throw
                End Try
            End If
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
            ' The table is disposed whether seeding ran or failed; when the row already existed,
            ' dataTable is still Nothing and is skipped.
            If dataTable IsNot Nothing Then
                dataTable.Dispose()
                dataTable = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' 組織IDの連番用の最大値を取得する
    ''' </summary>
    ''' <returns>組織IDの最大値</returns>
    ''' <remarks></remarks>
    Public Function GetMaxID() As Decimal
        Try
            Call m_dbAccess.Connect(m_dbBase)

            ' This is the current maximum, not the next free ID. A caller numbering a new section
            ' adds 1 itself, as the Insert(name, ByRef id) overloads of the qualification and test
            ' classes do; for example, a maximum of 12 leads to ID 13.
            Return m_dataAccess.SelectMaxID()
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' 指定された組織名称が既に存在するかどうか
    ''' </summary>
    ''' <param name="sectonName1">組織名称1</param>
    ''' <param name="sectonName2">組織名称2</param>
    ''' <param name="sectonName3">組織名称3</param>
    ''' <param name="sectonName4">組織名称4</param>
    ''' <param name="sectonName5">組織名称5</param>
    ''' <returns>名称が存在するか(True:存在する、False:存在しない)</returns>
    ''' <remarks></remarks>
    Public Function IsSameValue(ByVal sectonName1 As String, ByVal sectonName2 As String, _
                                ByVal sectonName3 As String, ByVal sectonName4 As String, _
                                ByVal sectonName5 As String) As Boolean
        Try
            Call m_dbAccess.Connect(m_dbBase)

            ' All five names go to one SelectRows call. True means at least one existing row
            ' matched, and a count of 0 gives False; how the values are compared is decided in
            ' mtSectionDA.
            Return (0 < m_dataAccess.SelectRows(sectonName1, sectonName2, sectonName3, sectonName4, sectonName5))
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try

    End Function

    ''' <summary>
    ''' データを1件取得する
    ''' </summary>
    ''' <param name="sectionID">組織ID</param>
    ''' <returns>組織情報1件(取得できない場合はNothing)</returns>
    ''' <remarks></remarks>
    Public Function GetInfo(ByVal sectionID As Decimal) As DataRow
        Dim dataTable As DataTable = Nothing

        Try
            Call m_dbAccess.Connect(m_dbBase)

            ' SelectInfo with an ID returns a table, and only its first row is handed back. An
            ' empty table yields Nothing, which Initialize uses to detect a missing section.
            dataTable = m_dataAccess.SelectInfo(sectionID)

            If 0 < dataTable.Rows.Count Then
                Return dataTable.Rows(0)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)

            If dataTable IsNot Nothing Then
                dataTable.Dispose()
                dataTable = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' すべてのデータを取得する
    ''' </summary>
    ''' <returns>組織一覧</returns>
    ''' <remarks></remarks>
    Public Function GetList() As DataTable
        Try
            Call m_dbAccess.Connect(m_dbBase)

            ' The parameterless SelectInfo overload is used here, so every section is returned
            ' rather than a single ID.
            Return m_dataAccess.SelectInfo()
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' データを1件取得する(現在)
    ''' </summary>
    ''' <param name="sectionID">組織ID</param>
    ''' <returns>組織情報(現在)1件</returns>
    ''' <remarks></remarks>
    Public Function GetNowData(ByVal sectionID As Decimal) As DataTable
        Try
            Call m_dbAccess.Connect(m_dbBase)

            ' The table from SelectNowInfo is returned without its row count being checked, so
            ' callers must handle an empty result themselves.
            Return m_dataAccess.SelectNowInfo(sectionID)
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' データを1件取得する(1世代前)
    ''' </summary>
    ''' <param name="sectionID">組織ID</param>
    ''' <returns>組織情報(1世代前)1件</returns>
    ''' <remarks></remarks>
    Public Function GetLastData(ByVal sectionID As Decimal) As DataTable
        Try
            Call m_dbAccess.Connect(m_dbBase)

            Return m_dataAccess.SelectNowInfo(sectionID)
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' 追加データの初期構造を返す
    ''' </summary>
    ''' <returns>組織情報1件の空データ</returns>
    ''' <remarks></remarks>
    Public Function GetEmptyData() As DataTable
        Try
            Call m_dbAccess.Connect(m_dbBase)

            ' Section ID 0 is passed to SelectNowInfo and the resulting table is returned
            ' unchanged; 0 is also the ID that Initialize seeds.
            Return m_dataAccess.SelectNowInfo(0)
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' データを1件取得する(前)
    ''' </summary>
    ''' <param name="sectionID">組織ID</param>
    ''' <returns>組織情報1件</returns>
    ''' <remarks></remarks>
    Public Function GetPreviousData(ByVal sectionID As Decimal) As DataTable
        Try
            Call m_dbAccess.Connect(m_dbBase)

            Return m_dataAccess.SelectPreviousInfo(sectionID)
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' データを1件取得する(次)
    ''' </summary>
    ''' <param name="sectionID">組織ID</param>
    ''' <returns>組織情報1件</returns>
    ''' <remarks></remarks>
    Public Function GetNextData(ByVal sectionID As Decimal) As DataTable
        Try
            Call m_dbAccess.Connect(m_dbBase)

            Return m_dataAccess.SelectNextInfo(sectionID)
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' データの削除
    ''' </summary>
    ''' <param name="sectionID">組織ID</param>
    ''' <remarks></remarks>
    Public Sub DeleteData(ByVal sectionID As Decimal)
        Try
            Call m_dbAccess.Connect(m_dbBase)

            ' The delete runs in its own transaction inside the open connection. A failure rolls
            ' back and rethrows, and the outer Finally disconnects in both cases.
            Try
                Call m_dbAccess.BeginTransaction(m_dbBase)
                Dim result1 As Integer = m_dataAccess.DeleteInfo(sectionID)
                Call m_dbAccess.CommitTransaction(m_dbBase)

                ' Return exits the Sub right after the commit; Finally still runs Disconnect.
                Return
            Catch ex As Exception
                Call m_dbAccess.RoolbackTransaction(m_dbBase)
                Throw
            End Try

        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Sub

#End Region

End Class
