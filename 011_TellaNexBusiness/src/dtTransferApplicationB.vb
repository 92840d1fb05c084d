Option Strict On
Option Explicit On 

Imports System.Data
Imports TellaNex.DataAccess
Imports Smart.Common.DbManipulate
''' <summary>
''' Business object for transfer applications. ExcuteTransferData saves an application together with
''' its section and position history rows.
''' </summary>
Public Class dtTransferApplicationB
#Region " データメンバ(プロパティ) "
    ''' <summary>DB操作基盤</summary>
    Private m_dbBase As DbBase

    ''' <summary>DBアクセス(独自採番)。</summary>
    Private m_dbAccess As DataBaseDA

    ''' <summary>DBアクセス。</summary>
    Private m_dataAccess As dtTransferApplicationDA

#End Region

#Region " コンストラクタ "
    ''' <summary>デフォルトコンストラクタ。</summary>
    Public Sub New()
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New dtTransferApplicationDA(m_dbBase)
    End Sub

    ''' <summary>コンストラクタ。</summary>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        m_dbBase = dbBase
        m_dbAccess = dbAccess
        m_dataAccess = New dtTransferApplicationDA(m_dbBase)
    End Sub
#End Region

#Region " 取得 "

    ''' <summary>全件取得</summary>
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
#End Region

#Region " 操作 "
    ''' <summary>INSERT</summary>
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

            For Each row In dt.Rows
                ' The table must carry a "RowState" column with a DataRowState name or number.
                ' Rows whose own state is Deleted cannot be read, so the state is kept as text.
                rowState = row("RowState").ToString()

                ' Case-sensitive parse: "Modified" and "16" both give Modified. Empty or unknown
                ' text throws and rolls the transaction back.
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
    ''' <summary>課内異動件数を取得する</summary>
    Public Function GetSectionRows(ByVal sectionID As Decimal) As Integer
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.SelectApplicationRows(sectionID)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>対象申請書の異動件数を返す</summary>
    Public Function GetApplicationRows(ByVal applicationID As Decimal) As Integer
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.SelectApplicationRows(applicationID)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>異動申請IDの最大値を返す</summary>
    Public Function GetMaxTransferApplicationID() As Decimal
        Try
            m_dbAccess.Connect(m_dbBase)
            ' The connection closes before the value returns, so nothing here holds the maximum
            ' fixed until the caller uses it.
            Return m_dataAccess.SelectMaxID()
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

#End Region

#Region " 一括取得"
    ''' <summary>対象情報を取得する</summary>
    Public Function GetInfoData(ByVal transferApplicationID As Decimal) As DataRow

        Dim dt As DataTable = Nothing

        Try
            m_dbAccess.Connect(m_dbBase)

            Return m_dataAccess.SelectInfoData(transferApplicationID)

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>対象異動申請書情報の異動情報を取得する</summary>
    ''' <remarks>対象が無い場合、スキーマのみが取得できる</remarks>
    Public Function GetLastTransferData(ByVal transferApplicationID As Decimal) As DataTable

        Dim dt As DataTable = Nothing

        Try
            m_dbAccess.Connect(m_dbBase)

            Return m_dataAccess.SelectInfo(transferApplicationID)

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>対象異動申請書情報の異動情報を取得する</summary>
    ''' <remarks>対象が新規の場合、スキーマのみが取得できる</remarks>
    Public Function GetEmptyTransferData() As DataTable

        Try
            m_dbAccess.Connect(m_dbBase)

            ' ID zero is passed so that, per the remark, only the schema comes back. This gives an
            ' empty table to fill for a new application.
            Return m_dataAccess.SelectInfo(Decimal.Zero)

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>直前の異動情報を取得する</summary>
    Public Function GetPreviousTransferData(ByVal transferApplicationID As Decimal) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.SelectPreviousInfo(transferApplicationID)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>直後の異動情報を取得する</summary>
    Public Function GetNextTransferData(ByVal transferApplicationID As Decimal) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.SelectNextInfo(transferApplicationID)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>普通異動者に設定可能な異動Fromのデータを取得する</summary>
    Public Function GetTransferFromData(ByVal employeeID As Decimal, _
                                        ByVal applicationDate As String) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.SelectTransferFrom(employeeID, applicationDate)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>普通異動者に設定する異動Toのデータを取得する</summary>
    Public Function GetTransferToData(ByVal employeeID As Decimal, _
                                      ByVal applicationDate As String, _
                                      ByVal startDate As String) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.SelectTransferTo(employeeID, applicationDate, startDate)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>検索条件に該当する異動申請情報を返す</summary>
    Public Function SearchApplicationInfo( _
            ByVal employeeNoFrom As String, _
            ByVal employeeNoTo As String, _
            ByVal transferApplicationDateFrom As String, _
            ByVal transferApplicationDateTo As String, _
            ByVal startDateFrom As String, _
            ByVal startDateTo As String, _
            ByVal transferDecisionClass As String) As DataTable

        Try
            m_dbAccess.Connect(m_dbBase)
            ' All seven conditions are passed through as strings unchanged. Their format and how
            ' empty values are treated are decided by SelectInfo.
            Return m_dataAccess.SelectInfo( _
                        employeeNoFrom, _
                        employeeNoTo, _
                        transferApplicationDateFrom, _
                        transferApplicationDateTo, _
                        startDateFrom, _
                        startDateTo, _
                        transferDecisionClass)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

#End Region

#Region " 異動単位操作"
    ''' <summary>異動情報を削除する（親子関連テーブル全て）</summary>
    Public Sub DeleteTransferData(ByVal applicationID As Decimal)
        ' Connect sits outside the inner Try, so a failed connect does not attempt a rollback of a
        ' transaction that never began.
        Try
            m_dbAccess.Connect(m_dbBase)

            ' The inner Try rolls back and rethrows. The outer Try only ensures Disconnect runs.
            Try
                m_dbAccess.BeginTransaction(m_dbBase)
                Dim result As Integer = m_dataAccess.DeleteInfo(applicationID)

                m_dbAccess.CommitTransaction(m_dbBase)

            Catch ex As Exception
                m_dbAccess.RoolbackTransaction(m_dbBase)
                Throw
            End Try


        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Sub

    ''' <summary>異動情報を反映する</summary>
    Public Function ExcuteTransferData(ByVal ds As DataSet) As Integer
        Dim total As Integer = 0
        Try

            Dim postHistoryBusi As dtPostHistoryB
            Dim sectionHistoryBusi As dtSectionHistoryB
            Dim dt As DataTable

            Try
                ' Both helpers share this object's m_dbBase and m_dbAccess, so the history rows
                ' are written on this connection and inside the transaction begun below.
                sectionHistoryBusi = New dtSectionHistoryB(m_dbBase, m_dbAccess)
                postHistoryBusi = New dtPostHistoryB(m_dbBase, m_dbAccess)

                ' The helpers are created before the transaction begins, so a failure while
                ' constructing them reaches only the Finally block.
                m_dbAccess.Connect(m_dbBase)
                m_dbAccess.BeginTransaction(m_dbBase)

                ' Tables are handled in the order they appear in ds. Empty tables are skipped, so
                ' they add nothing to total.
                For Each dt In ds.Tables
                    If 0 < dt.Rows.Count Then
                        ' Table names are compared case-sensitively. A table with any other name
                        ' is ignored and its rows are not saved.
                        Select Case dt.TableName
                            Case "dtTransferApplication"
                                total += Excute(dt)
                            Case "dtSectionHistory"
                                total += sectionHistoryBusi.Excute(dt)
                            Case "dtPostHistory"
                                total += postHistoryBusi.Excute(dt)
                        End Select
                    End If
                Next

                ' Commit runs only after every table has been processed. An exception from any
                ' table rolls back before it is rethrown.
                m_dbAccess.CommitTransaction(m_dbBase)
                Return total
            Catch ex As Exception
                m_dbAccess.RoolbackTransaction(m_dbBase)
                Throw
            End Try

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function DeleteInfo(ByVal transferID As Decimal) As Integer
        ' Deletes through DeleteInfoEmployee without beginning a transaction, unlike
        ' DeleteTransferData, and returns the count the data layer reports.
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.DeleteInfoEmployee(transferID)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function
#End Region
End Class
