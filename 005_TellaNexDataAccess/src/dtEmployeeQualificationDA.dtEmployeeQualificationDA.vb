' Adds employee-scoped operations to the qualification data access class: counting how often one
' employee and qualification pair is stored, listing one employee's qualification rows together
' with each qualification's name, and removing all of one employee's rows. Each method builds SQL
' from names defined on dtEmployeeQualification and mtQualification and sends the IDs as named
' parameters. Each statement runs on the m_dbBase object stored by the class constructor.
' Exceptions reach the caller unchanged.
Imports System.Text
Imports Smart.Common.DbManipulate
Imports TellaNex.Define.DataBaseDefine

Partial Public Class dtEmployeeQualificationDA


#Region "インターフェース実装"

    ''' <summary>
    ''' 該当件数の取得
    ''' </summary>
    ''' <param name="employeeID">ユーザID</param>
    ''' <param name="qualificationID">資格ID</param>
    ''' <returns>件数</returns>
    ''' <remarks></remarks>
    Public Function SelectRows(ByVal employeeID As Decimal, ByVal qualificationID As Decimal) As Integer

        Dim retValue As Integer = 0
        Dim sqlStatement As StringBuilder = Nothing
        Dim parameter As DbParameter = Nothing
        Dim paramCollection As DbParameterCollection = Nothing

        Try

            ' SQL文の構築
            sqlStatement = New StringBuilder()
            ' COUNT counts the rows that match both conditions, and with no match the database
            ' returns 0; a result of 0 means the pair is absent, and 1 means it is stored once.
            sqlStatement.Append(String.Format("SELECT COUNT({0}) ", dtEmployeeQualification.EmployeeID))
            sqlStatement.Append(String.Format("FROM {0} ", dtEmployeeQualification.TableName))
            sqlStatement.Append(String.Format("WHERE {0} = @{0} ", dtEmployeeQualification.EmployeeID))
            sqlStatement.Append(String.Format("AND {0} = @{0}", dtEmployeeQualification.QualificationID))

            ' ユーザID
            paramCollection = New DbParameterCollection
            ' Each condition gets its own DbParameter, named @ plus the column name so that it
            ' matches its placeholder in the WHERE text.
            parameter = New DbParameter
            parameter.ParameterName = String.Format("@{0}", dtEmployeeQualification.EmployeeID)
            parameter.value = employeeID
            paramCollection.Add(parameter)

            ' 資格ID
            parameter = New DbParameter
            parameter.ParameterName = String.Format("@{0}", dtEmployeeQualification.QualificationID)
            parameter.value = qualificationID
            paramCollection.Add(parameter)

            ' データ取得実行
            retValue = CInt(m_dbBase.GetScalar(sqlStatement.ToString(), paramCollection))

            ' 件数返す
            Return retValue

        Catch ex As Exception
            ' Rethrows with the original stack trace; the Finally block still runs.
            Throw

        Finally

            ' オブジェクト破棄
            paramCollection = Nothing
            parameter = Nothing
            sqlStatement = Nothing

        End Try

    End Function

    ''' <summary>
    ''' 一覧検索（資格情報連携シート用）
    ''' </summary>
    ''' <param name="employeeID">ユーザID</param>
    ''' <returns>取得データテーブル</returns>
    ''' <remarks></remarks>
    Public Function SelectList(ByVal employeeID As Decimal) As DataTable

        Dim dataTable As DataTable = Nothing
        Dim parameter As DbParameter = Nothing
        Dim paramCollection As DbParameterCollection = Nothing
        Dim retRows As Integer = 0

        Dim sqlStatement As StringBuilder = Nothing

        Try

            ' SQL文の構築
            sqlStatement = New StringBuilder()
            ' The select list is every qualification-table column, the master table's
            ' QualificationName, and a constant RowState column holding "Unchanged" on every row.
            sqlStatement.Append(String.Format("SELECT {0}.*, {1}.{2}, '{3}' AS {4} ", _
                                              dtEmployeeQualification.TableName, _
                                              mtQualification.TableName, _
                                              mtQualification.QualificationName, _
                                              DataRowState.Unchanged.ToString, "RowState"))
            ' A LEFT JOIN keeps an employee's rows whose QualificationID has no master row; such
            ' rows get a NULL QualificationName instead of being dropped.
            sqlStatement.Append(String.Format("FROM {0} LEFT JOIN {1} ", dtEmployeeQualification.TableName, mtQualification.TableName))
            sqlStatement.Append(String.Format("ON ({0}.{2} = {1}.{3}) ", _
                                              dtEmployeeQualification.TableName, mtQualification.TableName, _
                                              dtEmployeeQualification.QualificationID, mtQualification.QualificationID))
            ' The employee filter names its table explicitly because both joined tables are in
            ' scope; no ORDER BY is given, so the database decides the row order.
            sqlStatement.Append(String.Format("WHERE {0}.{1} = @{1}", dtEmployeeQualification.TableName, dtEmployeeQualification.EmployeeID))

            ' ユーザID
            parameter = New DbParameter()
            parameter.ParameterName = String.Format("@{0}", dtEmployeeQualification.EmployeeID)
            parameter.value = employeeID
            paramCollection = New DbParameterCollection
            ' The result is the first table of the returned DataSet, taken by index.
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
            sqlStatement.Append(String.Format("DELETE FROM {0} ", dtEmployeeQualification.TableName))
            ' Removes every qualification row of the employee whatever its QualificationID; the
            ' return value is the affected row count that Execute reports.
            sqlStatement.Append(String.Format("WHERE {0} = @{0}", dtEmployeeQualification.EmployeeID))

            ' ユーザID
            parameter = New DbParameter
            parameter.ParameterName = String.Format("@{0}", dtEmployeeQualification.EmployeeID)
            parameter.value = employeeID
            paramCollection = New DbParameterCollection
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
