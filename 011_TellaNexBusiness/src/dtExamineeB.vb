' Serves examinee records: each public method opens the connection through DataBaseDA, hands the
' query or write to dtExamineeDA, and disconnects in a Finally block, rethrowing any exception
' unchanged. The composite readers (last, given, previous, next and empty) gather the main
' examinee table plus the qualification, address, school-history and company-history tables, then
' merge them into one DataSet. They gather those tables through the matching ...B classes, built
' with this object's DbBase and DataBaseDA so they share its connection. Writes that span several
' tables wrap all their calls in one BeginTransaction and Commit pair, and roll back before
' rethrowing. Excute sends each row to Insert, Update or Delete according to the text held in that
' row's RowState column.
Imports TellaNex.Define
Imports TellaNex.Common.Utility
Imports Smart.Common.DbManipulate
Imports TellaNex.DataAccess

'-------------------------------------------------------------------------------
'
'　概要：dtExamineeクラス
'
'-------------------------------------------------------------------------------
Public Class dtExamineeB
    ''' <summary>
    ''' Connection context handed to both access objects and to every child ...B object this class
    ''' creates, so all of them act on the same connection.
    ''' </summary>
    Private m_dbBase As DbBase
    ''' <summary>
    ''' Opens, closes and runs transactions on m_dbBase; every public method calls Connect first and
    ''' Disconnect in its Finally block.
    ''' </summary>
    Private m_dbAccess As DataBaseDA
    ''' <summary>
    ''' Runs the queries and writes against the examinee table itself; the related tables are
    ''' reached only through the other ...B classes.
    ''' </summary>
    Private m_dataAccess As dtExamineeDA
    ''' <summary>
    ''' Builds both access objects itself; no value is assigned to m_dbBase before they are created,
    ''' so each receives the field as it stands, its default.
    ''' </summary>
    Public Sub New()
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New dtExamineeDA(m_dbBase)
    End Sub
    ''' <summary>
    ''' Shares the caller's DbBase and DataBaseDA, so work done through this instance runs on the
    ''' caller's connection and inside any transaction the caller has begun; this class uses the
    ''' same form to build its child qualification, address, school-history and company-history
    ''' objects.
    ''' </summary>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        Me.m_dbBase = dbBase
        Me.m_dbAccess = dbAccess
        ' Only the table-level access object is created here, bound to the shared DbBase.
        m_dataAccess = New dtExamineeDA(m_dbBase)
    End Sub

    '-------------------------------------------------------------------------------
    '
    '　概要：テーブルから全件データ作成
    '  引数：なし
    ' 戻値：DataTable
    '-------------------------------------------------------------------------------
    Public Function [Select]() As DataTable

        ' The Return expression is evaluated before Finally runs, so the rows are read while
        ' connected and Disconnect follows on both the success path and the exception path.
        Try
            m_dbAccess.Connect(m_dbBase)
            Return m_dataAccess.Select()

        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace; the Catch
            ' adds no handling, and every method below repeats this shape.
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '
    '　概要：テーブルから永続クラスを作成するカラムを指定し、全件データ作成
    '  引数：columns           :取得するカラム
    ' 戻値：DataTable
    '-------------------------------------------------------------------------------
    Public Function [Select](ByVal columns() As String) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            ' The column names go to dtExamineeDA unchanged; which names are accepted is decided
            ' there.
            Return m_dataAccess.Select(columns)

        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '
    '　概要：スキーマ取得
    '  引数：
    ' 戻値：DataTable
    '-------------------------------------------------------------------------------
    Public Function GetTableSchema() As DataTable

        Try
            m_dbAccess.Connect(m_dbBase)
            ' Only the table's schema is returned, read under the same connect and disconnect
            ' cycle as the other readers.
            Return m_dataAccess.GetTableSchema()

        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '
    '　概要：テーブルに挿入時用
    '  引数：永続クラス        :挿入する永続クラス
    ' 戻値：処理件数
    '-------------------------------------------------------------------------------
    Public Function Insert(ByVal row As DataRow) As Integer
        Dim count As Integer = 0

        Try
            m_dbAccess.Connect(m_dbBase)
            ' No transaction is begun here; the returned count of affected rows comes straight
            ' from dtExamineeDA.
            Return m_dataAccess.Insert(row)

        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '
    '　概要：テーブル更新時用
    '  引数：永続クラス    :更新する永続クラス
    ' 戻値：処理件数
    '-------------------------------------------------------------------------------
    Public Function Update(ByVal row As DataRow) As Integer

        Try
            m_dbAccess.Connect(m_dbBase)
            ' Same single-row pattern as Insert: no transaction of its own, and the count is
            ' passed through.
            Return m_dataAccess.Update(row)

        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '
    '　概要：テーブル削除時用
    '  引数：永続クラス        :削除する永続クラス
    ' 戻値：処理件数
    '-------------------------------------------------------------------------------
    Public Function Delete(ByVal row As DataRow) As Integer

        Try
            m_dbAccess.Connect(m_dbBase)
            ' The row is handed to dtExamineeDA as it is; when Excute calls this, the row's
            ' RowState column reads Deleted.
            Return m_dataAccess.Delete(row)

        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '
    '　概要：テーブル更新時用。永続クラスの状態を監視し、更新を振り分ける
    '  引数：永続クラス
    ' 戻値：処理件数
    '-------------------------------------------------------------------------------
    Public Function Excute(ByVal dt As DataTable) As Integer
        ' Running total of affected rows across all inserts, deletes and updates in the table.
        Dim rowCount As Integer = 0

        Dim state As String

        Try
            ' Connect and BeginTransaction come before the loop so every row change falls inside
            ' one transaction. When ExcuteExamineeData calls this method, these calls are made
            ' again on the same m_dbBase and DataBaseDA while that method's own transaction is
            ' open.
            m_dbAccess.Connect(m_dbBase)

            m_dbAccess.BeginTransaction(m_dbBase)

            For Each row As DataRow In dt.Rows
                ' The state is read from a data column named RowState, not from the
                ' DataRow.RowState property, so callers must fill that column with a DataRowState
                ' name or number.
                state = row("RowState").ToString

                ' Enum.Parse accepts a name such as "Modified" or a numeric string such as "16"
                ' for the same member; any other text throws ArgumentException, which rolls back
                ' every change made so far. Unchanged and Detached match no Case, so those rows
                ' are skipped and add nothing to the count.
                Select Case CType([Enum].Parse(GetType(DataRowState), state), DataRowState)
                    Case DataRowState.Added
                        ' Example: a table with two rows marked Added and one marked Modified,
                        ' each reporting one affected row, ends with rowCount at 3.
                        rowCount += m_dataAccess.Insert(row)

                    Case DataRowState.Deleted
                        rowCount += m_dataAccess.Delete(row)

                    Case DataRowState.Modified
                        rowCount += m_dataAccess.Update(row)
                End Select
            Next

            ' Commit happens only after every row has succeeded, and the total is returned after
            ' the commit.
            m_dbAccess.CommitTransaction(m_dbBase)
            Return rowCount

        Catch ex As Exception
            ' Any failure, whether a bad state string or a failed statement, undoes every row of
            ' this batch before the exception is rethrown.
            m_dbAccess.RoolbackTransaction(m_dbBase)
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '
    '　概要：テーブルの件数を取得する
    '  引数：
    ' 戻値：処理件数
    '-------------------------------------------------------------------------------
    Public Function GetRows() As Integer

        Try
            m_dbAccess.Connect(m_dbBase)
            ' Returns the row count of the examinee table as reported by SelectRows.
            Return m_dataAccess.SelectRows

        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '
    '　概要：テーブルの受験者Noの最大値を取得する
    '  引数：
    ' 戻値：最大値
    '-------------------------------------------------------------------------------
    Public Function GetMaxExamineeNo() As Decimal

        Try
            m_dbAccess.Connect(m_dbBase)
            ' Returns the largest examinee number as reported by SelectMaxNo.
            Return m_dataAccess.SelectMaxNo

        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '
    '　概要：テーブルから受験者表のみ、引数の受験者Noに該当するレコードを取得
    '  引数：受験者No   :指定受験者No
    ' 戻値：DataTable
    '-------------------------------------------------------------------------------
    Public Function GetExamineeInfo(ByVal examineeNo As Decimal) As DataTable

        Try
            m_dbAccess.Connect(m_dbBase)
            ' Only the main examinee table is read here; GetExamineeData also loads the four
            ' related tables for the same number.
            Return m_dataAccess.SelectInfo(examineeNo)

        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try

    End Function


    '-------------------------------------------------------------------------------
    '
    '　概要：テーブルから既存の受験者Noの最大値に対するレコードを取得
    '  引数：なし
    ' 戻値：DataSet
    '-------------------------------------------------------------------------------
    Public Function GetLastExamineeData() As DataSet
        ' Each fetched table is held in a local declared outside Try, so Finally can dispose
        ' whichever ones were assigned, whether or not the reads succeeded.
        Dim dtExamineeDA As DataTable = Nothing
        Dim dtExamineeAddressDA As DataTable = Nothing
        Dim dtExamineeCompanyHistoryDA As DataTable = Nothing
        Dim dtExamineeQualificationDA As DataTable = Nothing
        Dim dtExamineeSchoolHistoryDA As DataTable = Nothing
        Dim dataAddress As dtExamineeAddressB = Nothing
        Dim dataCompanyHistory As dtExamineeCompanyHistoryB = Nothing
        ' A Decimal initialised from Nothing is 0, so if no examinee row comes back, every child
        ' lookup below runs for examinee number 0.
        Dim examineeNo As Decimal = Nothing
        Dim dataQualification As dtExamineeQualificationB = Nothing
        Dim dataSchoolHistory As dtExamineeSchoolHistoryB = Nothing
        Try
            m_dbAccess.Connect(m_dbBase)

            ' The child objects share this instance's DbBase and DataBaseDA, so their reads go
            ' through the connection opened just above.
            dataQualification = New dtExamineeQualificationB(m_dbBase, m_dbAccess)
            dataAddress = New dtExamineeAddressB(m_dbBase, m_dbAccess)
            dataSchoolHistory = New dtExamineeSchoolHistoryB(m_dbBase, m_dbAccess)
            dataCompanyHistory = New dtExamineeCompanyHistoryB(m_dbBase, m_dbAccess)

            Using ds As New DataSet
                ' Only the first row returned by SelectLastInfo supplies the number used for the
                ' child lookups.
                dtExamineeDA = m_dataAccess.SelectLastInfo
                If 0 < dtExamineeDA.Rows.Count Then
                    ' The cell is an Object converted implicitly to Decimal; a DBNull value here
                    ' would throw InvalidCastException.
                    examineeNo = dtExamineeDA.Rows(0).Item("ExamineeNO")
                End If
                dtExamineeQualificationDA = dataQualification.GetExamineeQualificationList(examineeNo)
                dtExamineeAddressDA = dataAddress.GetAddressList(examineeNo)
                dtExamineeSchoolHistoryDA = dataSchoolHistory.GetSchoolHistoryList(examineeNo)
                dtExamineeCompanyHistoryDA = dataCompanyHistory.GetCompanyHistoryList(examineeNo)

                ' Merge copies each table's schema and rows into ds under that table's own name,
                ' so the five tables keep separate entries only while their names differ.
                ds.Merge(dtExamineeDA)
                ds.Merge(dtExamineeQualificationDA)
                ds.Merge(dtExamineeAddressDA)
                ds.Merge(dtExamineeSchoolHistoryDA)
                ds.Merge(dtExamineeCompanyHistoryDA)

                Return ds
            End Using
        Catch ex As Exception
            Throw
        Finally
            ' Disconnect runs first, then the source tables are disposed; Merge has already copied
            ' their rows into ds, so the DataSet returned holds its own copies.
            m_dbAccess.Disconnect(m_dbBase)
            If dtExamineeDA IsNot Nothing Then
                dtExamineeDA.Dispose()
                dtExamineeDA = Nothing
            End If
            If dtExamineeQualificationDA IsNot Nothing Then
                dtExamineeQualificationDA.Dispose()
                dtExamineeQualificationDA = Nothing
            End If
            If dtExamineeAddressDA IsNot Nothing Then
                dtExamineeAddressDA.Dispose()
                dtExamineeAddressDA = Nothing
            End If
            If dtExamineeSchoolHistoryDA IsNot Nothing Then
                dtExamineeSchoolHistoryDA.Dispose()
                dtExamineeSchoolHistoryDA = Nothing
            End If
            If dtExamineeCompanyHistoryDA IsNot Nothing Then
                dtExamineeCompanyHistoryDA.Dispose()
                dtExamineeCompanyHistoryDA = Nothing
            End If
            dataQualification = Nothing
            dataAddress = Nothing
            dataSchoolHistory = Nothing
            dataCompanyHistory = Nothing
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '
    '　概要：テーブルから受験者ＮＯに該当するレコードを取得
    '  引数：受験者No   :指定受験者No
    ' 戻値：DataSet
    '-------------------------------------------------------------------------------
    Public Function GetExamineeData(ByVal examineeNo As Decimal) As DataSet
        Dim dtExamineeDA As DataTable = Nothing
        Dim dtExamineeAddressDA As DataTable = Nothing
        Dim dtExamineeCompanyHistoryDA As DataTable = Nothing
        Dim dtExamineeQualificationDA As DataTable = Nothing
        Dim dtExamineeSchoolHistoryDA As DataTable = Nothing
        Dim dataAddress As dtExamineeAddressB = Nothing
        Dim dataCompanyHistory As dtExamineeCompanyHistoryB = Nothing
        Dim dataQualification As dtExamineeQualificationB = Nothing
        Dim dataSchoolHistory As dtExamineeSchoolHistoryB = Nothing
        Try
            m_dbAccess.Connect(m_dbBase)

            dataQualification = New dtExamineeQualificationB(m_dbBase, m_dbAccess)
            dataAddress = New dtExamineeAddressB(m_dbBase, m_dbAccess)
            dataSchoolHistory = New dtExamineeSchoolHistoryB(m_dbBase, m_dbAccess)
            dataCompanyHistory = New dtExamineeCompanyHistoryB(m_dbBase, m_dbAccess)

            Using ds As New DataSet
                ' The number comes straight from the argument, so the child tables are fetched for
                ' it even when no examinee row matches.
                dtExamineeDA = m_dataAccess.SelectInfo(examineeNo)
                dtExamineeQualificationDA = dataQualification.GetExamineeQualificationList(examineeNo)
                dtExamineeAddressDA = dataAddress.GetAddressList(examineeNo)
                dtExamineeSchoolHistoryDA = dataSchoolHistory.GetSchoolHistoryList(examineeNo)
                dtExamineeCompanyHistoryDA = dataCompanyHistory.GetCompanyHistoryList(examineeNo)

                ' Tables enter ds in this Merge order: examinee, qualification, address, school
                ' history, company history. If the set is later passed to ExcuteExamineeData, its
                ' tables are processed in this order, with the examinee table first.
                ds.Merge(dtExamineeDA)
                ds.Merge(dtExamineeQualificationDA)
                ds.Merge(dtExamineeAddressDA)
                ds.Merge(dtExamineeSchoolHistoryDA)
                ds.Merge(dtExamineeCompanyHistoryDA)

                Return ds
            End Using

        Catch ex As Exception
            Throw

        Finally
            ' Same cleanup as GetLastExamineeData: disconnect, then dispose each source table that
            ' was assigned.
            m_dbAccess.Disconnect(m_dbBase)
            If dtExamineeDA IsNot Nothing Then
                dtExamineeDA.Dispose()
                dtExamineeDA = Nothing
            End If
            If dtExamineeQualificationDA IsNot Nothing Then
                dtExamineeQualificationDA.Dispose()
                dtExamineeQualificationDA = Nothing
            End If
            If dtExamineeAddressDA IsNot Nothing Then
                dtExamineeAddressDA.Dispose()
                dtExamineeAddressDA = Nothing
            End If
            If dtExamineeSchoolHistoryDA IsNot Nothing Then
                dtExamineeSchoolHistoryDA.Dispose()
                dtExamineeSchoolHistoryDA = Nothing
            End If
            If dtExamineeCompanyHistoryDA IsNot Nothing Then
                dtExamineeCompanyHistoryDA.Dispose()
                dtExamineeCompanyHistoryDA = Nothing
            End If
            dataQualification = Nothing
            dataAddress = Nothing
            dataSchoolHistory = Nothing
            dataCompanyHistory = Nothing
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '
    '　概要：テーブルから引数の上位受験者Noに該当するレコードを取得
    '  引数：受験者No   :指定受験者No
    ' 戻値：DataSet
    '-------------------------------------------------------------------------------
    Public Function GetPreviousExamineeData(ByVal ExamineeNo As Decimal) As DataSet
        Dim dtExamineeDA As DataTable = Nothing
        Dim dtExamineeAddressDA As DataTable = Nothing
        Dim dtExamineeCompanyHistoryDA As DataTable = Nothing
        Dim dtExamineeQualificationDA As DataTable = Nothing
        Dim dtExamineeSchoolHistoryDA As DataTable = Nothing
        Dim dataAddress As dtExamineeAddressB = Nothing
        Dim dataCompanyHistory As dtExamineeCompanyHistoryB = Nothing
        Dim dataQualification As dtExamineeQualificationB = Nothing
        Dim dataSchoolHistory As dtExamineeSchoolHistoryB = Nothing
        Dim previousExamineeNo As Decimal = Nothing
        Try
            m_dbAccess.Connect(m_dbBase)

            dataQualification = New dtExamineeQualificationB(m_dbBase, m_dbAccess)
            dataAddress = New dtExamineeAddressB(m_dbBase, m_dbAccess)
            dataSchoolHistory = New dtExamineeSchoolHistoryB(m_dbBase, m_dbAccess)
            dataCompanyHistory = New dtExamineeCompanyHistoryB(m_dbBase, m_dbAccess)

            Using ds As New DataSet
                ' SelectPreviousInfo is given the current number; the ExamineeNO of the first
                ' returned row, not the argument, drives the child lookups.
                dtExamineeDA = m_dataAccess.SelectPreviousInfo(ExamineeNo)
                ' Example: called with 15, if a row numbered 12 comes back, the four child tables
                ' are those of examinee 12. With no earlier row, previousExamineeNo stays 0, the
                ' child tables are read for 0, and the examinee table in the result is empty.
                If 0 < dtExamineeDA.Rows.Count Then
                    previousExamineeNo = dtExamineeDA.Rows(0).Item("ExamineeNO")
                End If
                dtExamineeQualificationDA = dataQualification.GetExamineeQualificationList(previousExamineeNo)
                dtExamineeAddressDA = dataAddress.GetAddressList(previousExamineeNo)
                dtExamineeSchoolHistoryDA = dataSchoolHistory.GetSchoolHistoryList(previousExamineeNo)
                dtExamineeCompanyHistoryDA = dataCompanyHistory.GetCompanyHistoryList(previousExamineeNo)
                ' Merge copies the rows, so disposing the source tables in Finally leaves ds
                ' intact.
                ds.Merge(dtExamineeDA)
                ds.Merge(dtExamineeQualificationDA)
                ds.Merge(dtExamineeAddressDA)
                ds.Merge(dtExamineeSchoolHistoryDA)
                ds.Merge(dtExamineeCompanyHistoryDA)
                Return ds
            End Using
        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
            If dtExamineeDA IsNot Nothing Then
                dtExamineeDA.Dispose()
                dtExamineeDA = Nothing
            End If
            If dtExamineeQualificationDA IsNot Nothing Then
                dtExamineeQualificationDA.Dispose()
                dtExamineeQualificationDA = Nothing
            End If
            If dtExamineeAddressDA IsNot Nothing Then
                dtExamineeAddressDA.Dispose()
                dtExamineeAddressDA = Nothing
            End If
            If dtExamineeSchoolHistoryDA IsNot Nothing Then
                dtExamineeSchoolHistoryDA.Dispose()
                dtExamineeSchoolHistoryDA = Nothing
            End If
            If dtExamineeCompanyHistoryDA IsNot Nothing Then
                dtExamineeCompanyHistoryDA.Dispose()
                dtExamineeCompanyHistoryDA = Nothing
            End If
            dataQualification = Nothing
            dataAddress = Nothing
            dataSchoolHistory = Nothing
            dataCompanyHistory = Nothing
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '
    '　概要：テーブルから引数の下位受験者Noに該当するレコードを取得
    '  引数：受験者No   :指定受験者No
    ' 戻値：DataSet
    '-------------------------------------------------------------------------------
    Public Function GetNextExamineeData(ByVal examineeNo As Decimal) As DataSet
        Dim dtExamineeDA As DataTable = Nothing
        Dim dtExamineeAddressDA As DataTable = Nothing
        Dim dtExamineeCompanyHistoryDA As DataTable = Nothing
        Dim dtExamineeQualificationDA As DataTable = Nothing
        Dim dtExamineeSchoolHistoryDA As DataTable = Nothing
        Dim dataAddress As dtExamineeAddressB = Nothing
        Dim dataCompanyHistory As dtExamineeCompanyHistoryB = Nothing
        Dim dataQualification As dtExamineeQualificationB = Nothing
        Dim dataSchoolHistory As dtExamineeSchoolHistoryB = Nothing
        Dim NextExamineeNo As Decimal = Nothing
        Try
            m_dbAccess.Connect(m_dbBase)

            dataQualification = New dtExamineeQualificationB(m_dbBase, m_dbAccess)
            dataAddress = New dtExamineeAddressB(m_dbBase, m_dbAccess)
            dataSchoolHistory = New dtExamineeSchoolHistoryB(m_dbBase, m_dbAccess)
            dataCompanyHistory = New dtExamineeCompanyHistoryB(m_dbBase, m_dbAccess)

            Using ds As New DataSet
                ' Mirrors GetPreviousExamineeData using SelectNextInfo: the first returned row's
                ' number feeds the child lookups, and an empty result leaves NextExamineeNo at 0.
                dtExamineeDA = m_dataAccess.SelectNextInfo(examineeNo)
                If 0 < dtExamineeDA.Rows.Count Then
                    NextExamineeNo = dtExamineeDA.Rows(0).Item("ExamineeNO")
                End If
                dtExamineeQualificationDA = dataQualification.GetExamineeQualificationList(NextExamineeNo)
                dtExamineeAddressDA = dataAddress.GetAddressList(NextExamineeNo)
                dtExamineeSchoolHistoryDA = dataSchoolHistory.GetSchoolHistoryList(NextExamineeNo)
                dtExamineeCompanyHistoryDA = dataCompanyHistory.GetCompanyHistoryList(NextExamineeNo)

                ds.Merge(dtExamineeDA)
                ds.Merge(dtExamineeQualificationDA)
                ds.Merge(dtExamineeAddressDA)
                ds.Merge(dtExamineeSchoolHistoryDA)
                ds.Merge(dtExamineeCompanyHistoryDA)

                Return ds
            End Using
        Catch ex As Exception
            Throw

        Finally
            ' Disconnect comes before the source tables are disposed, on both the return path and
            ' the exception path.
            m_dbAccess.Disconnect(m_dbBase)
            If dtExamineeDA IsNot Nothing Then
                dtExamineeDA.Dispose()
                dtExamineeDA = Nothing
            End If
            If dtExamineeQualificationDA IsNot Nothing Then
                dtExamineeQualificationDA.Dispose()
                dtExamineeQualificationDA = Nothing
            End If
            If dtExamineeAddressDA IsNot Nothing Then
                dtExamineeAddressDA.Dispose()
                dtExamineeAddressDA = Nothing
            End If
            If dtExamineeSchoolHistoryDA IsNot Nothing Then
                dtExamineeSchoolHistoryDA.Dispose()
                dtExamineeSchoolHistoryDA = Nothing
            End If
            If dtExamineeCompanyHistoryDA IsNot Nothing Then
                dtExamineeCompanyHistoryDA.Dispose()
                dtExamineeCompanyHistoryDA = Nothing
            End If
            dataQualification = Nothing
            dataAddress = Nothing
            dataSchoolHistory = Nothing
            dataCompanyHistory = Nothing
        End Try
    End Function
    
    '-------------------------------------------------------------------------------
    '
    '　概要：テーブルから受験者No 0 に対する空のデータを取得
    '  引数：なし
    ' 戻値：DataSet
    '-------------------------------------------------------------------------------
    Public Function GetEmptyExamineeData() As DataSet
        Dim dtExamineeDA As DataTable = Nothing
        Dim dtExamineeAddressDA As DataTable = Nothing
        Dim dtExamineeCompanyHistoryDA As DataTable = Nothing
        Dim dtExamineeQualificationDA As DataTable = Nothing
        Dim dtExamineeSchoolHistoryDA As DataTable = Nothing
        Dim dataAddress As dtExamineeAddressB = Nothing
        Dim dataCompanyHistory As dtExamineeCompanyHistoryB = Nothing
        Dim dataQualification As dtExamineeQualificationB = Nothing
        Dim dataSchoolHistory As dtExamineeSchoolHistoryB = Nothing

        Try
            m_dbAccess.Connect(m_dbBase)

            dataQualification = New dtExamineeQualificationB(m_dbBase, m_dbAccess)
            dataAddress = New dtExamineeAddressB(m_dbBase, m_dbAccess)
            dataSchoolHistory = New dtExamineeSchoolHistoryB(m_dbBase, m_dbAccess)
            dataCompanyHistory = New dtExamineeCompanyHistoryB(m_dbBase, m_dbAccess)


            Using ds As New DataSet
                ' Every query runs for examinee number 0, so the DataSet carries the column layout
                ' of all five tables; its rows are whatever those queries return for 0.
                dtExamineeDA = m_dataAccess.SelectInfo(0D)
                dtExamineeQualificationDA = dataQualification.GetExamineeQualificationList(0D)
                dtExamineeAddressDA = dataAddress.GetAddressList(0D)
                dtExamineeSchoolHistoryDA = dataSchoolHistory.GetSchoolHistoryList(0D)
                dtExamineeCompanyHistoryDA = dataCompanyHistory.GetCompanyHistoryList(0D)

                ' The merged result has the same five-table shape as GetExamineeData.
                ds.Merge(dtExamineeDA)
                ds.Merge(dtExamineeQualificationDA)
                ds.Merge(dtExamineeAddressDA)
                ds.Merge(dtExamineeSchoolHistoryDA)
                ds.Merge(dtExamineeCompanyHistoryDA)

                Return ds
            End Using

        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
            If dtExamineeDA IsNot Nothing Then
                dtExamineeDA.Dispose()
                dtExamineeDA = Nothing
            End If
            If dtExamineeQualificationDA IsNot Nothing Then
                dtExamineeQualificationDA.Dispose()
                dtExamineeQualificationDA = Nothing
            End If
            If dtExamineeAddressDA IsNot Nothing Then
                dtExamineeAddressDA.Dispose()
                dtExamineeAddressDA = Nothing
            End If
            If dtExamineeSchoolHistoryDA IsNot Nothing Then
                dtExamineeSchoolHistoryDA.Dispose()
                dtExamineeSchoolHistoryDA = Nothing
            End If
            If dtExamineeCompanyHistoryDA IsNot Nothing Then
                dtExamineeCompanyHistoryDA.Dispose()
                dtExamineeCompanyHistoryDA = Nothing
            End If
            dataQualification = Nothing
            dataAddress = Nothing
            dataSchoolHistory = Nothing
            dataCompanyHistory = Nothing
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '
    '　概要：テーブルから受験者表のみ、試験IDと試験日に該当するレコードを取得
    '  引数：試験ID   :指定試験ID
    '  引数：試験日   :指定試験日
    ' 戻値：DataTable
    '-------------------------------------------------------------------------------
    Public Function SearchExamineeInfo(ByVal employTestID As Decimal, ByVal testID As Decimal) As DataTable

        Try
            m_dbAccess.Connect(m_dbBase)
            ' Both IDs are passed unchanged to the two-argument SelectInfo overload.
            Return m_dataAccess.SelectInfo(employTestID, testID)

        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '
    '　概要：テーブルから絞り込み条件に該当するレコードを取得
    '  引数：受験者Noから  :指定受験者No
    '  引数：受験者Noまで  :指定受験者No
    '  引数：入社日から    :指定入社日
    '  引数：入社日まで    :指定入社日
    '  引数：ふりがな      :指定ふりがな
    '  引数：住所          :指定住所
    ' 戻値：DataTable
    '-------------------------------------------------------------------------------
    Public Function SearchExamineeInfo(ByVal examineeNoFrom As Decimal, ByVal examineeNoTo As Decimal, _
                                        ByVal entryDateFrom As String, ByVal entryDateTo As String, _
                                        ByVal familyNameKana As String, ByVal firstNameKana As String, _
                                        ByVal address As String, ByVal employTestID As Decimal) As DataTable

        Try
            m_dbAccess.Connect(m_dbBase)
            ' Adds employTestID to the number-range, entry-date, kana and address filters; the
            ' dates stay strings and are interpreted by dtExamineeDA.
            Return m_dataAccess.SelectInfo(examineeNoFrom, examineeNoTo, entryDateFrom, entryDateTo, familyNameKana, firstNameKana, address, employTestID)

        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' Builds a two-table comparison set: LastTime holds the rows matching the filters for the
    ''' earlier test IDs, and ThisTime holds the rows for the current test IDs.
    ''' </summary>
    Public Function SearchExamineeInfo(ByVal examineeNoFrom As Decimal, ByVal examineeNoTo As Decimal, _
                                        ByVal entryDateFrom As String, ByVal entryDateTo As String, _
                                        ByVal familyNameKana As String, ByVal firstNameKana As String, _
                                        ByVal address As String, ByVal lastTimeEmployTestID As Decimal, ByVal lastTimTestID As Decimal, _
                                        ByVal thisTimeEmployTestID As Decimal, ByVal thisTimTestID As Decimal) As DataSet
        Dim result As DataSet
        Dim data As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            Using ds As New DataSet
                data = m_dataAccess.SelectInfo(examineeNoFrom, examineeNoTo, entryDateFrom, entryDateTo, familyNameKana, firstNameKana, address, lastTimeEmployTestID, lastTimTestID)
                ' The name must be set before Merge, because Merge matches tables by name; without
                ' the distinct names LastTime and ThisTime, the second table's rows would merge
                ' into the first.
                data.TableName = "LastTime"
                ' Columns.Remove throws ArgumentException when a column is absent, so SelectInfo
                ' must return Sex, Birthday and EmployCheck here.
                data.Columns.Remove("Sex")
                data.Columns.Remove("Birthday")
                data.Columns.Remove("EmployCheck")
                ds.Merge(data)
                ' ThisTime is read with only the two test IDs; the number, date, kana and address
                ' filters apply to LastTime alone.
                data = m_dataAccess.SelectInfo(thisTimeEmployTestID, thisTimTestID)
                data.TableName = "ThisTime"
                ' Beyond the three columns removed from LastTime, ThisTime also drops the score,
                ' evaluation and attend, late, out and pass flags, so those result columns appear
                ' only under LastTime.
                data.Columns.Remove("Sex")
                data.Columns.Remove("Birthday")
                data.Columns.Remove("EmployCheck")
                data.Columns.Remove("Score")
                data.Columns.Remove("Evaluation")
                data.Columns.Remove("AttendCheck")
                data.Columns.Remove("LateCheck")
                data.Columns.Remove("OutCheck")
                data.Columns.Remove("PassCheck")
                ds.Merge(data)
                result = ds
                Return result
            End Using
        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function
    '-------------------------------------------------------------------------------
    '
    '　概要：テーブルから絞り込み条件に該当するレコードを取得
    '  引数：受験者Noから  :指定受験者No
    '  引数：受験者Noまで  :指定受験者No
    '  引数：入社日から    :指定入社日
    '  引数：入社日まで    :指定入社日
    '  引数：ふりがな      :指定ふりがな
    '  引数：住所          :指定住所
    ' 戻値：DataSet
    '-------------------------------------------------------------------------------
    Public Function SearchExamineeInfo(ByVal examineeNoFrom As Decimal, ByVal examineeNoTo As Decimal, _
                                        ByVal entryDateFrom As String, ByVal entryDateTo As String, _
                                        ByVal familyNameKana As String, ByVal firstNameKana As String, _
                                        ByVal address As String) As DataSet
        Dim result As DataSet
        Dim data As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            Using ds As New DataSet
                ' No test filter is applied; the table is still named LastTime, the same name the
                ' comparison overload gives its earlier-test table.
                data = m_dataAccess.SelectInfo(examineeNoFrom, examineeNoTo, entryDateFrom, entryDateTo, familyNameKana, firstNameKana, address)
                data.TableName = "LastTime"
                ds.Merge(data)
                result = ds
                Return result
            End Using
        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    Public Function SearchExamineeInfo(ByVal examineeNoFrom As Decimal, ByVal examineeNoTo As Decimal, _
                                        ByVal entryDateFrom As String, ByVal entryDateTo As String, _
                                        ByVal familyNameKana As String, ByVal firstNameKana As String, _
                                        ByVal address As String, ByVal employCheck As EnumDefine.EmployCheck, ByVal addressClass As EnumDefine.AddressClass) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)
            ' The employ-check and address-class enum values are passed through to dtExamineeDA
            ' unchanged, alongside the same range, date, kana and address filters.
            Return m_dataAccess.SelectInfo(examineeNoFrom, examineeNoTo, entryDateFrom, entryDateTo, familyNameKana, firstNameKana, address, employCheck, addressClass)

        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '
    '　概要：指定した受験者Noのレコードを受験者表、受験者記録保存表、住所履歴表、
    '　　　　学業履歴表、職歴表より削除する
    '  引数：受験者No   :削除する受験者No
    ' 戻値：なし
    '-------------------------------------------------------------------------------
    Public Sub DeleteExamineeData(ByVal examineeNo As Decimal)
        ' Each delete's result is assigned to count in turn; only the last one remains, and this
        ' Sub returns nothing.
        Dim count As Integer
        Dim dataAddress As dtExamineeAddressB
        Dim dataCompanyHistory As dtExamineeCompanyHistoryB
        Dim dataQualification As dtExamineeQualificationB
        Dim dataSchoolHistory As dtExamineeSchoolHistoryB

        Try
            m_dbAccess.Connect(m_dbBase)

            ' One transaction covers all five deletes, so either every table loses this examinee's
            ' rows or none does.
            m_dbAccess.BeginTransaction(m_dbBase)

            Try
                ' The child objects are built on the shared DbBase and DataBaseDA so their deletes
                ' run inside the transaction begun above.
                dataQualification = New dtExamineeQualificationB(m_dbBase, m_dbAccess)
                dataAddress = New dtExamineeAddressB(m_dbBase, m_dbAccess)
                dataSchoolHistory = New dtExamineeSchoolHistoryB(m_dbBase, m_dbAccess)
                dataCompanyHistory = New dtExamineeCompanyHistoryB(m_dbBase, m_dbAccess)

                ' The related tables are cleared before the examinee row, so no qualification,
                ' address, school or company row still refers to the examinee when its own row is
                ' deleted.
                count = dataQualification.DeleteExamineeQualificationInfo(examineeNo)
                count = dataAddress.DeleteAddressInfo(examineeNo)
                count = dataSchoolHistory.DeleteSchoolHistoryInfo(examineeNo)
                count = dataCompanyHistory.DeleteCompanyHistoryInfo(examineeNo)

                ' DeleteExamineeInfo runs its own Connect and Disconnect; here it is called while
                ' this method's connection and transaction are open, and the commit below follows
                ' it.
                count = DeleteExamineeInfo(examineeNo)

                m_dbAccess.CommitTransaction(m_dbBase)

            Catch ex As Exception
                ' Rolls back every delete from this call, then rethrows to the outer handler,
                ' whose Finally disconnects.
                m_dbAccess.RoolbackTransaction(m_dbBase)
                Throw

            End Try

        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
            dataQualification = Nothing
            dataAddress = Nothing
            dataSchoolHistory = Nothing
            dataCompanyHistory = Nothing
        End Try
    End Sub
    '-------------------------------------------------------------------------------
    '
    '　概要：指定した受験者Noのレコードを受験者表より削除する
    '  引数：受験者No   :削除する受験者No
    ' 戻値：処理件数
    '-------------------------------------------------------------------------------
    Public Function DeleteExamineeInfo(ByVal examineeNo As Decimal) As Integer

        Try
            m_dbAccess.Connect(m_dbBase)
            ' Deletes only from the examinee table and returns the affected count; the related
            ' tables are cleared only through DeleteExamineeData.
            Return m_dataAccess.DeleteInfo(examineeNo)

        Catch ex As Exception
            Throw

        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '
    '　概要：DataSetの状態に応じてデータベースに更新。
    '　　　　DataSet中の複数のテーブルを、外部キーを考慮して更新する
    '  引数：dtExamineeのDataTable
    ' 戻値：
    '-------------------------------------------------------------------------------
    Public Sub ExcuteExamineeData(ByVal ds As DataSet)
        Dim dataAddress As dtExamineeAddressB
        Dim dataCompanyHistory As dtExamineeCompanyHistoryB
        Dim examineeNo As Decimal = Nothing
        Dim dataQualification As dtExamineeQualificationB
        Dim dataSchoolHistory As dtExamineeSchoolHistoryB
        ' dtExamineeTest is written here, although none of the readers in this class loads that
        ' table.
        Dim dataExamineeTest As dtExamineeTestB

        Dim dt As DataTable
        ' The Catch clauses below assign into these pre-declared variables instead of declaring
        ' new ones.
        Dim e1 As Exception
        Dim e2 As Exception

        Try
            m_dbAccess.Connect(m_dbBase)


            ' One transaction spans every table in the DataSet; each child object receives the
            ' shared DbBase and DataBaseDA, so its Excute runs on this connection.
            m_dbAccess.BeginTransaction(m_dbBase)

            Try
                ' The number comes from the first row of dtExaminee; if that table is missing or
                ' has no rows, the lookup throws and the transaction is rolled back. The value
                ' passes through ToString and is converted back implicitly, so 42 becomes "42" and
                ' then 42D.
                examineeNo = ds.Tables("dtExaminee").Rows(0).Item("ExamineeNO").ToString

                ' Tables are processed in the DataSet's collection order, not in a fixed
                ' parent-first sequence, so any parent-before-child ordering depends on the order
                ' in which the tables were added to ds.
                For Each dt In ds.Tables
                    Select Case dt.TableName

                        Case "dtExaminee"
                            ' The row count returned by Excute is not kept here.
                            Me.Excute(dt)

                        Case "dtExamineeQualification"
                            dataQualification = New dtExamineeQualificationB(m_dbBase, m_dbAccess)
                            dataQualification.Excute(dt)

                        Case "dtExamineeAddress"
                            dataAddress = New dtExamineeAddressB(m_dbBase, m_dbAccess)
                            dataAddress.Excute(dt)


                        Case "dtExamineeSchoolHistory"

                            dataSchoolHistory = New dtExamineeSchoolHistoryB(m_dbBase, m_dbAccess)
                            ' Every stored school-history row for the examinee is deleted before
                            ' Excute applies this table's rows, so the stored history is rebuilt
                            ' from the rows this table writes.
                            dataSchoolHistory.DeleteSchoolHistoryInfo(examineeNo)
                            dataSchoolHistory.Excute(dt)

                        Case "dtExamineeCompanyHistory"
                            dataCompanyHistory = New dtExamineeCompanyHistoryB(m_dbBase, m_dbAccess)
                            ' Same delete-then-apply sequence as the school history;
                            ' qualifications and addresses are applied row by row with no prior
                            ' delete.
                            dataCompanyHistory.DeleteCompanyHistoryInfo(examineeNo)
                            dataCompanyHistory.Excute(dt)

                        Case "dtExamineeTest"
                            dataExamineeTest = New dtExamineeTestB(m_dbBase, m_dbAccess)
                            ' Test rows go through the Excute of dtExamineeTestB; a table whose
                            ' name matches no Case here is skipped.
                            dataExamineeTest.Excute(dt)
                    End Select
                Next

                ' The commit comes only after every table in the DataSet has been applied.
                m_dbAccess.CommitTransaction(m_dbBase)


            Catch e1
                ' A failure in any table rolls back the changes of the whole DataSet before the
                ' exception is rethrown.
                m_dbAccess.RoolbackTransaction(m_dbBase)
                Throw

            End Try

        Catch e2
            Throw

        Finally
            ' Disconnect runs on every path, after either the commit or the rollback.
            m_dbAccess.Disconnect(m_dbBase)

            dataQualification = Nothing
            dataAddress = Nothing
            dataSchoolHistory = Nothing
            dataCompanyHistory = Nothing
            dataExamineeTest = Nothing
        End Try

    End Sub

End Class
