' Wraps the qualification data-access object so that each public call connects, delegates one
' operation and disconnects in a Finally block, which runs even when the call throws. Reads,
' schema lookups and single-row writes use no transaction. Excute applies a batch of rows in one
' transaction, choosing insert, delete or update from a text RowState column. The name-based
' helpers check whether a name exists, look up its ID and create a qualification whose ID is the
' current maximum plus one. Both constructors build the data-access object from m_dbBase, so every
' operation uses the DbBase held when the object was created.
Imports TellaNex.Common
Imports TellaNex.DataAccess
Imports Smart.Common.DbManipulate

Public Class mtQualificationB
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
    Private m_dataAccess As mtQualificationDA
#End Region

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' m_dbBase has not been assigned yet at this point, so both objects are constructed from
        ' its default value, Nothing.
        m_dbAccess = New DataBaseDA(m_dbBase)
        m_dataAccess = New mtQualificationDA(m_dbBase)
    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="dbBase">DbBase</param>
    ''' <param name="dbAccess">DataBaseDA</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dbBase As DbBase, ByVal dbAccess As DataBaseDA)
        ' m_dbBase is set first because the data-access object on the line after next is built
        ' from it; reversing the order would give mtQualificationDA Nothing instead of the
        ' caller's DbBase.
        m_dbBase = dbBase
        m_dbAccess = dbAccess
        m_dataAccess = New mtQualificationDA(m_dbBase)
    End Sub

#Region "メソッド"
    ''' <summary>
    ''' Select
    ''' </summary>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function [Select]() As DataTable
        ' Returning inside Try still passes through Finally, so the table is read before
        ' Disconnect runs; the bare Throw rethrows the original exception with its stack trace
        ' intact.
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
        ' The column array goes to the data-access object as given; only the connection handling
        ' is added here.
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
        ' Its column layout matches the schema that the name-based Insert fills through NewRow,
        ' though that overload asks the data-access object for the schema directly while already
        ' connected.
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
            ' No transaction is begun here, so separate Insert, Update and Delete calls are not
            ' grouped together; Excute is the path that applies a set of rows in one transaction.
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
            ' Either every row is applied and committed, or the first exception rolls back the
            ' whole batch and is rethrown; Disconnect runs in both cases.
            Call m_dbAccess.Connect(m_dbBase)
            Call m_dbAccess.BeginTransaction(m_dbBase)

            For Each row As DataRow In dt.Rows
                ' The action is read from an extra text column named RowState, not from
                ' DataRow.RowState. A DBNull value becomes an empty string, which Enum.Parse
                ' rejects with an ArgumentException, so the batch is rolled back.
                status = row.Item("RowState").ToString
                ' Enum.Parse accepts the member name or its numeric text, so "Added" and "4" both
                ' select Insert; Unchanged, Detached or any other value matches no Case and the
                ' row is skipped without adding to ret.
                Select Case CInt([Enum].Parse(GetType(DataRowState), status))
                    Case DataRowState.Added
                        ' ret sums the affected-row counts: for example, one Added row and two
                        ' Modified rows that each affect one row give 3.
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
    ''' 資格名の存在チェック
    ''' </summary>
    ''' <param name="qualificationName">資格名</param>
    ''' <returns>True: 存在する、False: 存在しない</returns>
    ''' <remarks></remarks>
    Public Function Containts(ByVal qualificationName As String) As Boolean

        Try
            Call m_dbAccess.Connect(m_dbBase)

            ' Gives True when SelectRows reports one or more rows for the name, and False for a
            ' count of 0.
            Return (0 < m_dataAccess.SelectRows(qualificationName))
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' 資格名を指定して資格IDを取得
    ''' </summary>
    ''' <param name="qualificationName">資格名</param>
    ''' <returns>資格ID。取得できなかった場合は-1。</returns>
    ''' <remarks></remarks>
    Public Function GetQualificationID(ByVal qualificationName As String) As Decimal
        ' -1 is kept when the row's QualificationID is DBNull, so callers must treat a negative
        ' result as not found rather than as an ID.
        Dim id As Decimal = -1

        Try
            Call m_dbAccess.Connect(m_dbBase)

            Dim result As DataRow
            result = m_dataAccess.SelectInfo(qualificationName)

            If Not result.IsNull("QualificationID") Then
                id = CDec(result("QualificationID"))
            End If

            Return id
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)
        End Try
    End Function

    ''' <summary>
    ''' 指定された資格名に対してデータベースに登録するデータを作成
    ''' </summary>
    ''' <param name="qualificationName">資格名</param>
    ''' <param name="insertQualificationID">新規登録する資格ID</param>
    ''' <returns>影響行数</returns>
    ''' <remarks></remarks>
    Public Function Insert(ByVal qualificationName As String, ByRef insertQualificationID As Decimal) As Integer
        Dim dataTable As DataTable = Nothing
        Dim dataRow As DataRow = Nothing
        Dim ret As Integer = 0
        Dim currentID As Decimal = 0

        Try
            Call m_dbAccess.Connect(m_dbBase)

            '資格IDを取得、連番で設定
            currentID = m_dataAccess.SelectMaxID()
            ' For example, a current maximum of 7 gives 8. Because the argument is ByRef and set
            ' before the insert, the caller's variable already holds the new ID even if the insert
            ' later throws.
            insertQualificationID = currentID + 1

            dataTable = m_dataAccess.GetTableSchema()
            dataRow = dataTable.NewRow()

            dataRow.Item("QualificationID") = insertQualificationID
            dataRow.Item("QualificationName") = qualificationName
            dataRow.Item("AuthorizeGroup") = String.Empty
            ' With a Gregorian-calendar culture these give "00010101" and "99991231", the widest
            ' range the Date type allows, stored as eight-digit text.
            dataRow.Item("EffectiveStartDate") = Date.MinValue.ToString("yyyyMMdd")
            dataRow.Item("EffectiveEndDate") = Date.MaxValue.ToString("yyyyMMdd")

            ' Adding the row to the schema table sets its DataRow.RowState to Added before it is
            ' passed on.
            dataTable.Rows.Add(dataRow)
            ' Goes through the row overload of Insert, which runs its own Connect and Disconnect
            ' around the data-access call.
            Return Insert(dataRow)
        Catch ex As Exception
            Throw
        Finally
            Call m_dbAccess.Disconnect(m_dbBase)

            ' The schema table is disposed only after Insert has returned its count, and this runs
            ' whether or not the insert succeeded.
            If dataTable IsNot Nothing Then
                dataTable.Dispose()
            End If
            dataTable = Nothing
            dataRow = Nothing
        End Try
    End Function

#End Region

End Class
