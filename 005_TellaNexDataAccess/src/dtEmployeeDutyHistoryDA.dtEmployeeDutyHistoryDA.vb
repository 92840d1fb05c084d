' Adds employee-scoped queries to the duty history data access class: the largest stored duty
' history ID, one employee's rows sorted by start date, and removal of all of one employee's rows.
' Each method builds its SQL text from the table and column names defined on
' dtEmployeeDutyHistory. The employee ID travels as a named parameter, never as inline text. Every
' statement runs on the m_dbBase object that the class constructor stores, so the class must be
' constructed with a DbBase before any of these calls.
Imports System.Text
Imports Smart.Common.DbManipulate
Imports TellaNex.Define.DataBaseDefine

Partial Public Class dtEmployeeDutyHistoryDA


#Region "インターフェース実装"

    ''' <summary>
    ''' 採番されたID
    ''' </summary>
    ''' <returns>戻り値</returns>
    ''' <remarks></remarks>
    Public Function SelectMaxID() As Decimal

        Dim retValue As Object = -1
        Dim sqlStatement As StringBuilder = Nothing

        Try

            ' SQL文の構築
            sqlStatement = New StringBuilder()

            ' MAX runs over the whole table with no filter; for stored IDs 3, 7 and 12 the scalar
            ' read back is 12.
            sqlStatement.Append(String.Format("SELECT MAX({0}) ", dtEmployeeDutyHistory.DutyHistoryID))
            sqlStatement.Append(String.Format("FROM {0}", dtEmployeeDutyHistory.TableName))

            ' データ取得実行
            retValue = m_dbBase.GetScalar(sqlStatement.ToString())

            ' 結果が取得できたか？
            If retValue.Equals(System.DBNull.Value) Then
                ' An empty table makes MAX yield NULL, which arrives as DBNull, so the method
                ' reports 0 instead of failing inside CDec.
                retValue = 0

            End If

            ' 結果返す
            Return CDec(retValue)

        Catch ex As Exception
            ' Rethrows the caught exception with its stack trace intact; the Finally block still
            ' runs.
            Throw

        Finally

            ' オブジェクト破棄
            sqlStatement = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 一覧検索（職歴情報連携シート用）
    ''' </summary>
    ''' <param name="EmployeeID">ユーザID</param>
    ''' <returns>取得データテーブル</returns>
    ''' <remarks></remarks>
    Public Function SelectList(ByVal employeeID As Decimal) As DataTable

        Dim dataTable As DataTable = Nothing
        Dim sqlStatement As StringBuilder = Nothing
        Dim parameter As DbParameter = Nothing
        Dim paramCollection As DbParameterCollection = Nothing

        Try

            ' SQL文の構築
            sqlStatement = New StringBuilder()
            ' Each returned row carries all table columns plus a constant RowState column holding
            ' the text "Unchanged".
            sqlStatement.Append(String.Format("SELECT {0}.*, '{1}' AS {2} ", dtEmployeeDutyHistory.TableName, DataRowState.Unchanged.ToString, "RowState"))
            sqlStatement.Append(String.Format("FROM {0} ", dtEmployeeDutyHistory.TableName))
            sqlStatement.Append(String.Format("WHERE {0}.{1} = @{1} ", dtEmployeeDutyHistory.TableName, dtEmployeeDutyHistory.EmployeeID))
            ' Rows come back sorted by StartDate, and the result is the first table of the
            ' returned DataSet, taken by index rather than by name.
            sqlStatement.Append(String.Format("ORDER BY {0}", dtEmployeeDutyHistory.StartDate))

            ' ユーザID
            parameter = New DbParameter()
            ' The placeholder is the column name prefixed with @, matching the WHERE text built
            ' above.
            parameter.ParameterName = String.Format("@{0}", dtEmployeeDutyHistory.EmployeeID)
            parameter.value = employeeID
            paramCollection = New DbParameterCollection
            paramCollection.Add(parameter)

            ' データ取得
            dataTable = m_dbBase.GetDataSet(sqlStatement.ToString(), paramCollection).Tables(0)

            ' 結果返す
            Return dataTable

        Catch ex As Exception
            Throw

        Finally

            ' オブジェクト破棄
            If Not dataTable Is Nothing Then
                dataTable.Dispose()
                dataTable = Nothing
            End If

            paramCollection = Nothing
            parameter = Nothing
            sqlStatement = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 外部参照により使用されている場合関連するデータを削除する
    ''' </summary>
    ''' <param name="employeeID">ユーザID</param>
    ''' <returns>影響を受けた行数</returns>
    ''' <remarks></remarks>
    Public Function DeleteInfo(ByVal employeeID As Decimal) As Integer

        Dim sqlStatement As StringBuilder = Nothing
        Dim parameter As DbParameter = Nothing
        Dim paramCollection As DbParameterCollection = Nothing

        Try

            ' SQL文の構築
            sqlStatement = New StringBuilder()
            sqlStatement.Append(String.Format("DELETE FROM {0} ", dtEmployeeDutyHistory.TableName))
            ' Every row whose EmployeeID matches is removed in one statement; an ID with no rows
            ' removes nothing.
            sqlStatement.Append(String.Format("WHERE {0} = @{0}", dtEmployeeDutyHistory.EmployeeID))

            ' ユーザID
            parameter = New DbParameter
            parameter.ParameterName = String.Format("@{0}", dtEmployeeDutyHistory.EmployeeID)
            parameter.value = employeeID
            paramCollection = New DbParameterCollection
            ' The method returns the affected row count that Execute reports, so 0 means the
            ' employee had no duty history rows.
            paramCollection.Add(parameter)

            ' 削除実行
            DeleteInfo = m_dbBase.Execute(sqlStatement.ToString(), paramCollection)

        Catch ex As Exception
            Throw

        Finally

            ' オブジェクト破棄
            parameter = Nothing
            paramCollection = Nothing
            sqlStatement = Nothing

        End Try

    End Function

#End Region

End Class
