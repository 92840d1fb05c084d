' Business layer for applicant records: every method wraps one or more dtApplicantDA calls between
' Connect and Disconnect on a shared DataBaseDA, and the writing methods also open a transaction
' that they commit, or roll back before rethrowing. The read methods that return a DataSet pair
' the applicant rows with that applicant's qualification rows from dtApplicantQualificationB. They
' build that object with this instance's own m_dbBase and m_dbAccess, so both work through the
' same connection objects. Excute applies a table's rows one by one according to a "RowState" text
' column. ExcuteApplicantData and DeleteApplicantData combine applicant and qualification changes
' inside one outer transaction.
Imports Smart.Common.DbManipulate
Imports Smart.Common.Utility

Imports TellaNex.DataAccess

#Region "dtApplicantクラス"
Public Class dtApplicantB

    ''' <summary>
    ''' Connection handle passed to every DataBaseDA call and to dtApplicantDA; the parameterless
    ''' constructor leaves it at Nothing.
    ''' </summary>
    Private m_dbBase As DbBase
    ''' <summary>
    ''' Opens and closes connections and manages transactions; it may be shared with another
    ''' business object through the two-argument constructor.
    ''' </summary>
    Private m_dbAccess As DataBaseDA
    ''' <summary>
    ''' Runs the applicant-table queries and updates, built from the same m_dbBase.
    ''' </summary>
    Private m_dataAccess As dtApplicantDA

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public sub new() 
    ' 機能           : コンストラクタ
    '-----------------------------------------------------------------------------------------
    Public Sub New()
        ' m_dbBase has not been assigned yet, so both data-access objects receive Nothing as their
        ' handle.
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New dtApplicantDA(m_dbBase)
    End Sub

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public sub new(dbBase As DbBase, dbAccess As DataBaseDA) 
    ' 機能           : コンストラクタ
    '-----------------------------------------------------------------------------------------
    Public Sub New(dbBase As DbBase, dbAccess As DataBaseDA)
        ' Storing the caller's handle and DataBaseDA is what lets this object and its creator work
        ' on one connection and one transaction.
        m_dbBase = dbBase
        m_dbAccess = dbAccess
        m_dataAccess = New dtApplicantDA(m_dbBase)
    End Sub

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function Select() as datatable
    ' 機能           : すべての項目を取得する
    ' パラメータ     :
    ' 戻り値         : DataTable
    '-----------------------------------------------------------------------------------------
    Public Function [Select]() As DataTable

        Try
            m_dbAccess.Connect(m_dbBase)

            ' Each read in this class gets its own Connect and Disconnect pair, so a caller that
            ' makes several reads opens the connection several times.
            Return m_dataAccess.Select()

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function Select(columns As String()) as datatable
    ' 機能           : 指定した項目を取得する
    ' パラメータ     :
    ' 戻り値         : DataTable
    '-----------------------------------------------------------------------------------------
    Public Function [Select](columns As String()) As DataTable

        Try
            m_dbAccess.Connect(m_dbBase)

            ' The column names are passed through unchanged; building the query from them is left
            ' to dtApplicantDA.
            Return m_dataAccess.Select(columns)

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function GetTableSchema() as datatable
    ' 機能           : テーブル構成を取得する
    ' パラメータ     : 
    ' 戻り値         : DataTable
    '-----------------------------------------------------------------------------------------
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

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function Insert(row As DataRow) as Integer
    ' 機能           : データ行を脳裏、Insertする
    ' パラメータ     : row: データ行
    ' 戻り値         : 処理件数
    '-----------------------------------------------------------------------------------------
    Public Function Insert(row As DataRow) As Integer

        Try
            m_dbAccess.Connect(m_dbBase)

            ' Insert, Update and Delete each run without a transaction, so every call is committed
            ' on its own by whatever DataBaseDA does by default.
            Return m_dataAccess.Insert(row)

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function Update(row As DataRow) as Integer
    ' 機能           : データ行を脳裏、Updateする
    ' パラメータ     : row: データ行
    ' 戻り値         : 処理件数
    '-----------------------------------------------------------------------------------------
    Public Function Update(row As DataRow) As Integer

        Try
            m_dbAccess.Connect(m_dbBase)

            Return m_dataAccess.Update(row)

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function Delete(row As DataRow) as Integer
    ' 機能           : データ行を脳裏、Deleteする
    ' パラメータ     : row: データ行
    ' 戻り値         : 処理件数
    '-----------------------------------------------------------------------------------------
    Public Function Delete(row As DataRow) As Integer

        Try
            m_dbAccess.Connect(m_dbBase)

            Return m_dataAccess.Delete(row)

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function Excute(dt As DataTable) as Integer
    ' 機能           : データテーブルを脳裏、Insert、Update、Deleteする
    ' パラメータ     : dt: データテーブル
    ' 戻り値         : 処理件数
    '-----------------------------------------------------------------------------------------
    Public Function Excute(dt As DataTable) As Integer

        ' Sum of the counts that the data-access calls return, so one row may add more or less
        ' than 1.
        Dim count As Integer = 0L
        Dim state As String

        Try
            m_dbAccess.Connect(m_dbBase)

            ' All rows are written inside one transaction, so a failure on any row rolls back the
            ' rows already written by this call.
            m_dbAccess.BeginTransaction(m_dbBase)

            For Each row As DataRow In dt.Rows
                ' The state is read from a column named "RowState" in the table, not from
                ' DataRow.RowState. The table must have that column, or the Item call throws and
                ' the transaction is rolled back.
                state = row.Item("RowState").ToString()

                ' Enum.Parse is case-sensitive and also accepts numbers, so "Added" and "4" both
                ' select Insert, while an unknown text throws and causes a rollback. Unchanged and
                ' Detached rows are skipped. For example, rows marked Added, Modified and
                ' Unchanged, where each call returns 1, give a count of 2.
                Select Case CType([Enum].Parse(GetType(DataRowState), state), DataRowState)
                    Case DataRowState.Added
                        count += m_dataAccess.Insert(row)
                    Case DataRowState.Deleted
                        count += m_dataAccess.Delete(row)
                    Case DataRowState.Modified
                        count += m_dataAccess.Update(row)
                End Select
            Next

            m_dbAccess.CommitTransaction(m_dbBase)

            Return count

        Catch ex As Exception
            ' The rollback runs before the exception is rethrown; the Finally block then
            ' disconnects.
            m_dbAccess.RoolbackTransaction(m_dbBase)

            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function GetRows() as integer
    ' 機能           : レコード行数を取得する
    ' パラメータ     : 無し
    ' 戻り値         : レコード数
    '-----------------------------------------------------------------------------------------
    Public Function GetRows() As Integer

        Try
            m_dbAccess.Connect(m_dbBase)

            ' Row count as computed by dtApplicantDA.SelectRows; any error is rethrown after
            ' disconnecting.
            Return m_dataAccess.SelectRows()

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function GetMaxApplicantNo() as decimal
    ' 機能           : 最大応募エントリー番号を取得する
    ' パラメータ     : 
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Function GetMaxApplicantNo() As Decimal

        Try
            m_dbAccess.Connect(m_dbBase)

            ' Highest applicant number as returned by dtApplicantDA.SelectMaxNo.
            Return m_dataAccess.SelectMaxNo()

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function GetApplicantInfo(applicantNo As Decimal) as datatable
    ' 機能           : 応募エントリー番号によって、応募者情報を取得する
    ' パラメータ     : applicantNo: 応募エントリー番号
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Function GetApplicantInfo(applicantNo As Decimal) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)

            Return m_dataAccess.SelectInfo(applicantNo)

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try

    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function GetLastApplicantData() as dataset
    ' 機能           : 最後の応募者データを取得する
    ' パラメータ     : 
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Function GetLastApplicantData() As DataSet

        Dim dtInfo As DataTable = Nothing
        Dim dtQualification As DataTable = Nothing
        Dim applicantNo As Decimal = 0D
        Dim applicantQualificationB As dtApplicantQualificationB

        Try
            m_dbAccess.Connect(m_dbBase)

            ' Built on this instance's own handle and DataBaseDA, so the qualification read uses
            ' the connection opened just above.
            applicantQualificationB = New dtApplicantQualificationB(m_dbBase, m_dbAccess)

            Using appData As New DataSet
                dtInfo = m_dataAccess.SelectLastInfo()
                ' When no last applicant is found, applicantNo stays 0 and the qualification list
                ' is requested for number 0.
                If 0 < dtInfo.Rows.Count Then
                    applicantNo = CType(dtInfo.Rows(0).Item("ApplicantNO"), Decimal)
                End If

                dtQualification = applicantQualificationB.GetApplicantQualificationList(applicantNo)

                ' Merge copies each table's schema and rows into tables owned by appData, so
                ' disposing dtInfo and dtQualification in Finally does not empty the returned set.
                appData.Merge(dtInfo)
                appData.Merge(dtQualification)

                Return appData
            End Using

        Catch ex As Exception
            Throw
        Finally
            ' The connection is closed first, then the source tables are disposed; the order does
            ' not affect the returned DataSet.
            m_dbAccess.Disconnect(m_dbBase)

            If dtQualification IsNot Nothing Then
                dtQualification.Dispose()
                dtQualification = Nothing
            End If
            If dtInfo IsNot Nothing Then
                dtInfo.Dispose()
                dtInfo = Nothing
            End If
            applicantQualificationB = Nothing
        End Try

    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function GetApplicantData(applicantNo As decimal) as dataset
    ' 機能           : 応募情報を応募者エントリー番号によって、取得する
    ' パラメータ     : 
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Function GetApplicantData(applicantNo As Decimal) As DataSet

        Dim dtInfo As DataTable = Nothing
        Dim dtQualification As DataTable = Nothing
        Dim applicantQualificationB As dtApplicantQualificationB

        Try
            m_dbAccess.Connect(m_dbBase)

            applicantQualificationB = New dtApplicantQualificationB(m_dbBase, m_dbAccess)
            Using appData As New DataSet
                ' Applicant and qualification rows are both read by the same number, so the two
                ' tables in the result belong to the same applicant.
                dtInfo = m_dataAccess.SelectInfo(applicantNo)
                dtQualification = applicantQualificationB.GetApplicantQualificationList(applicantNo)

                appData.Merge(dtInfo)
                appData.Merge(dtQualification)

                Return appData
            End Using

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)

            If dtQualification IsNot Nothing Then
                dtQualification.Dispose()
                dtQualification = Nothing
            End If
            If dtInfo IsNot Nothing Then
                dtInfo.Dispose()
                dtInfo = Nothing
            End If
            applicantQualificationB = Nothing
        End Try

    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function GetPreviousApplicantData(applicantNo As decimal) as dataset
    ' 機能           : 選択した一人目の一つ前の応募者を取得する
    ' パラメータ     : 
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Function GetPreviousApplicantData(applicantNo As Decimal) As DataSet

        Dim dtInfo As DataTable = Nothing
        Dim dtQualification As DataTable = Nothing
        Dim applicantQualificationB As dtApplicantQualificationB
        Dim appNo As Decimal = Decimal.Zero

        Try
            m_dbAccess.Connect(m_dbBase)

            applicantQualificationB = New dtApplicantQualificationB(m_dbBase, m_dbAccess)
            Using appData As New DataSet
                ' The qualifications are keyed on the number of the row found here, not on the
                ' applicantNo argument. If there is no previous applicant, appNo stays
                ' Decimal.Zero.
                dtInfo = m_dataAccess.SelectPreviousInfo(applicantNo)

                If 0 < dtInfo.Rows.Count Then
                    appNo = CType(dtInfo.Rows(0).Item("ApplicantNO"), Decimal)
                End If

                ' Uses appNo from the row that SelectPreviousInfo returned, so the qualification
                ' rows match the applicant actually shown.
                dtQualification = applicantQualificationB.GetApplicantQualificationList(appNo)

                appData.Merge(dtInfo)
                appData.Merge(dtQualification)

                Return appData
            End Using

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)

            If dtQualification IsNot Nothing Then
                dtQualification.Dispose()
                dtQualification = Nothing
            End If
            If dtInfo IsNot Nothing Then
                dtInfo.Dispose()
                dtInfo = Nothing
            End If
            applicantQualificationB = Nothing
        End Try

    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function GetNextApplicantData(applicantNo As decimal) as dataset
    ' 機能           : 選択した一人目の一つ後の応募者を取得する
    ' パラメータ     : 
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Function GetNextApplicantData(applicantNo As Decimal) As DataSet

        Dim dtInfo As DataTable = Nothing
        Dim dtQualification As DataTable = Nothing
        Dim applicantQualificationB As dtApplicantQualificationB
        Dim appNo As Decimal = Decimal.Zero

        Try
            m_dbAccess.Connect(m_dbBase)

            applicantQualificationB = New dtApplicantQualificationB(m_dbBase, m_dbAccess)
            Using appData As New DataSet
                ' Works like GetPreviousApplicantData, but walks forward: the number from the next
                ' row found, or 0 when there is none, selects the qualification rows.
                dtInfo = m_dataAccess.SelectNextInfo(applicantNo)

                If 0 < dtInfo.Rows.Count Then
                    appNo = CType(dtInfo.Rows(0).Item("ApplicantNO"), Decimal)
                End If

                dtQualification = applicantQualificationB.GetApplicantQualificationList(appNo)

                appData.Merge(dtInfo)
                appData.Merge(dtQualification)

                Return appData
            End Using

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)

            If dtQualification IsNot Nothing Then
                dtQualification.Dispose()
                dtQualification = Nothing
            End If
            If dtInfo IsNot Nothing Then
                dtInfo.Dispose()
                dtInfo = Nothing
            End If
            applicantQualificationB = Nothing
        End Try

    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function GetEmptyApplicantData() as dataset
    ' 機能           : 応募者データテーブルをキリアする
    ' パラメータ     : 
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Function GetEmptyApplicantData() As DataSet

        Dim dtInfo As DataTable = Nothing
        Dim dtQualification As DataTable = Nothing
        Dim applicantQualificationB As dtApplicantQualificationB

        Try
            m_dbAccess.Connect(m_dbBase)

            applicantQualificationB = New dtApplicantQualificationB(m_dbBase, m_dbAccess)
            Using appData As New DataSet
                ' Both queries use number 0, the same value the navigation methods fall back to
                ' when no row is found. The result holds whatever rows carry that number, together
                ' with the two tables' schemas.
                dtInfo = m_dataAccess.SelectInfo(0)
                dtQualification = applicantQualificationB.GetApplicantQualificationList(0)

                appData.Merge(dtInfo)
                appData.Merge(dtQualification)

                Return appData
            End Using

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)

            If dtQualification IsNot Nothing Then
                dtQualification.Dispose()
                dtQualification = Nothing
            End If
            If dtInfo IsNot Nothing Then
                dtInfo.Dispose()
                dtInfo = Nothing
            End If
            applicantQualificationB = Nothing
        End Try

    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function SearchApplicantInfo( applicantNoFrom as decimal, applicantNoTo as decimal, entryDateFrom as string, entryDateTo as string, familyNameKana as string,firstNameKana as string, address as string, briefingName as string) as datatable
    ' 機能           : 応募者情報を検索する
    ' パラメータ     : 
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Function SearchApplicantInfo(applicantNoFrom As Decimal,
                                       applicantNoTo As Decimal,
                                       entryDateFrom As String,
                                       entryDateTo As String,
                                       familyNameKana As String,
                                       firstNameKana As String,
                                       address As String,
                                       briefingName As String) As DataTable
        Try
            m_dbAccess.Connect(m_dbBase)

            ' All eight criteria are passed through unchanged; how empty strings or a zero range
            ' limit the search is decided in dtApplicantDA.SelectInfo.
            Return m_dataAccess.SelectInfo(applicantNoFrom,
                                           applicantNoTo,
                                           entryDateFrom,
                                           entryDateTo,
                                           familyNameKana,
                                           firstNameKana,
                                           address,
                                           briefingName)
        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try

    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public sub ExcuteApplicantData(ds As DataSet)
    ' 機能           : リストテーブルに対する処理
    ' パラメータ     : リストテーブル
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Sub ExcuteApplicantData(ds As DataSet)

        Dim dtSource As DataTable
        Dim applicantQualificationB As dtApplicantQualificationB

        Try
            m_dbAccess.Connect(m_dbBase)

            ' The outer transaction is opened before either table is processed, so both tables are
            ' meant to commit or roll back together.
            m_dbAccess.BeginTransaction(m_dbBase)

            Try
                applicantQualificationB = New dtApplicantQualificationB(m_dbBase, m_dbAccess)

                ' Tables are matched by exact TableName and handled in the DataSet's own table
                ' order; any table with another name is ignored.
                For Each dtSource In ds.Tables
                    Select Case dtSource.TableName
                        Case "dtApplicant"
                            ' Me.Excute connects, begins a transaction, commits and disconnects on
                            ' the same m_dbAccess before this method's Commit runs. How DataBaseDA
                            ' handles those nested calls decides what the outer transaction still
                            ' covers.
                            Me.Excute(dtSource)
                        Case "dtApplicantQualification"
                            applicantQualificationB.Excute(dtSource)
                    End Select
                Next

                m_dbAccess.CommitTransaction(m_dbBase)
            Catch exDb As Exception
                ' The inner Try rolls back and rethrows; the outer Catch rethrows again unchanged,
                ' and the outer Finally disconnects.
                m_dbAccess.RoolbackTransaction(m_dbBase)
                Throw
            End Try

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)

            applicantQualificationB = Nothing
        End Try

    End Sub

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function UpdateBriefingID(entryList As DataTable, briefingID As Decimal) as Integer
    ' 機能           : リストテーブルに対する処理
    ' パラメータ     : リストテーブル
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Function UpdateBriefingID(entryList As DataTable, briefingID As Decimal) As Integer

        Dim updCount As Integer = 0
        Dim applicantNo As Decimal
        Dim selectBriefingID As Decimal
        Dim rowState As Boolean

        Try
            m_dbAccess.Connect(m_dbBase)

            m_dbAccess.BeginTransaction(m_dbBase)

            For Each row As DataRow In entryList.Rows

                ' Each row must have ApplicantNO, BriefingID and RowState columns; a DBNull in any
                ' of them makes the CType call throw, which rolls back every update made so far.
                applicantNo = CType(row.Item("ApplicantNO"), Decimal)
                selectBriefingID = CType(row.Item("BriefingID"), Decimal)
                ' Here RowState is read as a Boolean selection flag, unlike the DataRowState text
                ' that Excute parses.
                rowState = CType(row.Item("RowState"), Boolean)

                ' Only flagged rows whose briefing ID differs are updated. With briefingID 5, the
                ' rows (True, 3), (True, 5) and (False, 3) lead to a single UpdateBriefingID call,
                ' for the first row.
                If rowState AndAlso selectBriefingID <> briefingID Then
                    ' The count adds whatever the data-access call reports, not the number of rows
                    ' looped over.
                    updCount += m_dataAccess.UpdateBriefingID(applicantNo, briefingID)
                End If

            Next

            m_dbAccess.CommitTransaction(m_dbBase)

            Return updCount
        Catch exDb As Exception
            m_dbAccess.RoolbackTransaction(m_dbBase)
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)

        End Try

    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function UpdateNoBriefingID(briefingID As Decimal) as Integer
    ' 機能           : 説明会IDによって、応募者の説明会IDを更新する
    ' パラメータ     : 説明会ID
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Function UpdateNoBriefingID(briefingID As Decimal) As Integer

        Dim updCount As Integer = 0

        Try
            m_dbAccess.Connect(m_dbBase)

            m_dbAccess.BeginTransaction(m_dbBase)

            ' A single data-access call is wrapped in its own transaction so that the rows it
            ' changes commit or roll back as one.
            updCount = m_dataAccess.UpdateNoBriefingID(briefingID)

            m_dbAccess.CommitTransaction(m_dbBase)

            Return updCount
        Catch exDb As Exception
            m_dbAccess.RoolbackTransaction(m_dbBase)
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)

        End Try

    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public function DeleteApplicantInfo(applicantNo As Decimal) as Integer
    ' 機能           : 応募者エントリー番号によって、応募者情報を削除する
    ' パラメータ     : 応募者エントリー番号
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Function DeleteApplicantInfo(applicantNo As Decimal) As Integer

        Try
            m_dbAccess.Connect(m_dbBase)

            ' Runs without a transaction of its own; DeleteApplicantData calls it inside its open
            ' transaction.
            Return m_dataAccess.DeleteInfo(applicantNo)

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)
        End Try

    End Function

    '-----------------------------------------------------------------------------------------
    ' クラス名       : public sub DeleteApplicantData(applicantNo As decimal)
    ' 機能           : 応募者エントリー番号によって、応募者データを削除する
    ' パラメータ     : 応募者エントリー番号
    ' 戻り値         : 
    '-----------------------------------------------------------------------------------------
    Public Sub DeleteApplicantData(applicantNo As Decimal)

        Dim count As Integer
        Dim applicantQualificationB As dtApplicantQualificationB
        Try
            m_dbAccess.Connect(m_dbBase)

            m_dbAccess.BeginTransaction(m_dbBase)

            Try
                applicantQualificationB = New dtApplicantQualificationB(m_dbBase, m_dbAccess)
                ' Qualification rows for the applicant are deleted before the applicant row
                ' itself, inside the same outer transaction.
                count = applicantQualificationB.DeleteApplicantQualificationInfo(applicantNo)

                ' Me.DeleteApplicantInfo makes its own Connect and Disconnect calls on the shared
                ' m_dbAccess while the outer transaction is still open. count is overwritten here
                ' and never returned.
                count = Me.DeleteApplicantInfo(applicantNo)

                m_dbAccess.CommitTransaction(m_dbBase)
            Catch exDb As Exception
                m_dbAccess.RoolbackTransaction(m_dbBase)
                Throw
            End Try

        Catch ex As Exception
            Throw
        Finally
            m_dbAccess.Disconnect(m_dbBase)

            applicantQualificationB = Nothing
        End Try

    End Sub

End Class
#End Region
