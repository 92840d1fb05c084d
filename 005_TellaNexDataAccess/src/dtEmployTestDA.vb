' Reads and writes the dtEmployTest table. Every statement is built as text from the table and
' column names that dtEmployTest supplies, values are bound as DbParameter objects, and the
' statement runs through the one DbBase given to the constructor, using GetDataSet, GetScalar or
' Execute. Insert, Update and Delete take a DataRow and filter its columns through IsContains and
' IsPrimaryKey, and DeleteInfo builds such a row from GetTableSchema before handing it to Delete.
' The lookup queries for one row return at most one row, with an extra constant RowState column.
' Dispose also disposes that DbBase, so the caller must not use it afterwards.
Imports System.Text
Imports Smart.Common.DbManipulate
Imports TellaNex.Define.DataBaseDefine

''' <summary>
''' The only state is the DbBase reference, so the query methods can be called in any order until
''' Dispose has run.
''' </summary>
Public Class dtEmployTestDA

    Public Const ClassFullName As String = "TellaNex.DataAccess.dtEmployTestDA"

    ''' <summary>
    ''' Every query and command in the class runs through this object, and Dispose releases it, so
    ''' this class takes over its lifetime once it is constructed.
    ''' </summary>
    Private m_dbBase As DbBase

    Public Sub New(ByVal dbBase As DbBase)
        ' The argument is stored without a check; if it is Nothing, the first query call fails
        ' with a NullReferenceException.
        Me.m_dbBase = dbBase
    End Sub

#Region "CRUD Method"

    ''' <summary>
    ''' Reads every row of the table. The DataSet from GetDataSet is indexed by
    ''' dtEmployTest.TableName, so the result table must carry that name, or the lookup yields
    ''' Nothing.
    ''' </summary>
    Public Function [Select]() As DataTable
        Const currentMethod As String = "Select"

        Dim dataTable As DataTable = Nothing
        Dim sqlStatement As StringBuilder

        Try
            '----------------------------------------------------------------------
            ' 1. Create SELECT statement to select Table
            '----------------------------------------------------------------------
            sqlStatement = New StringBuilder()
            ' SELECT * means the columns of the result follow the database table, not
            ' dtEmployTest's column list.
            sqlStatement.Append(String.Format("SELECT * FROM {0}", dtEmployTest.TableName))

            '----------------------------------------------------------------------
            ' 2. Execute Select Table
            '----------------------------------------------------------------------
            dataTable = Me.m_dbBase.GetDataSet(sqlStatement.ToString).Tables(dtEmployTest.TableName)

            '----------------------------------------------------------------------
            ' 3. Return Result
            '----------------------------------------------------------------------
            Return dataTable
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its stack trace intact, so
            ' every failure reaches the caller unchanged.
            Throw
        Finally
            If Not dataTable Is Nothing Then dataTable.Dispose()
            dataTable = Nothing
            sqlStatement = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Selects only the requested names that IsContains finds in dtEmployTest's column list. Other
    ''' names are dropped without an error, and a Nothing array throws at the For Each.
    ''' </summary>
    Public Function [Select](ByVal columns As String()) As DataTable
        Const currentMethod As String = "Select"

        Dim dataTable As DataTable = Nothing
        Dim sqlStatement As StringBuilder

        Try
            Dim columnName As String

            '----------------------------------------------------------------------
            ' 1. Create SELECT statement to select Table
            '----------------------------------------------------------------------
            sqlStatement = New StringBuilder("SELECT ")
            ' Each accepted name is followed by ", ". For example, {"A", "X", "B"}, where X is
            ' unknown, builds "SELECT A, B, ".
            For Each columnName In columns
                If IsContains(columnName) Then
                    sqlStatement.Append(String.Format("{0}, ", columnName))
                End If
            Next
            ' Removing one character at Length - 2 deletes only the last comma and keeps its
            ' space. "SELECT A, B, " becomes "SELECT A, B ", so the FROM appended next, which has
            ' no leading space, is still separated.
            If sqlStatement.ToString.EndsWith(", ") Then sqlStatement.Remove(sqlStatement.Length - 2, 1)
            sqlStatement.Append(String.Format("FROM {0}", dtEmployTest.TableName))

            '----------------------------------------------------------------------
            ' 2. Execute Select Table
            '----------------------------------------------------------------------
            dataTable = Me.m_dbBase.GetDataSet(sqlStatement.ToString).Tables(dtEmployTest.TableName)

            '----------------------------------------------------------------------
            ' 3. Return Result
            '----------------------------------------------------------------------
            Return dataTable
        Catch ex As Exception
            Throw
        Finally
            If Not dataTable Is Nothing Then dataTable.Dispose()
            dataTable = Nothing
            sqlStatement = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Inserts one row. Only the columns of the row's own table that dtEmployTest also defines are
    ''' written, key and null values included, each in its Current version. The count reported by
    ''' Execute is returned.
    ''' </summary>
    Public Function Insert(ByVal row As DataRow) As Integer
        Const currentMethod As String = "Insert"

        Dim affectedRows As Integer
        Dim dataColumn As DataColumn = Nothing
        Dim columnString As StringBuilder = Nothing
        Dim valueString As StringBuilder = Nothing
        Dim parameter As DbParameter = Nothing
        Dim parameterCollection As DbParameterCollection = Nothing
        Dim sqlStatement As StringBuilder = Nothing

        Try
            '----------------------------------------------------------------------
            ' 1. Create INSERT statement to insert Table
            '----------------------------------------------------------------------
            columnString = New StringBuilder()
            valueString = New StringBuilder()
            parameterCollection = New DbParameterCollection()
            ' Column names, placeholder names and parameters are produced in the same pass, so the
            ' nth column always lines up with the nth @placeholder and the nth collection entry.
            For Each dataColumn In row.Table.Columns
                If IsContains(dataColumn.ColumnName) Then
                    columnString.Append(String.Format("{0}, ", dataColumn.ColumnName))
                    valueString.Append(String.Format("@{0}, ", dataColumn.ColumnName))

                    parameter = New DbParameter()
                    parameter.ParameterName = String.Format("@{0}", dataColumn.ColumnName)
                    ' A row with no Current version, such as a deleted row, makes this read throw.
                    parameter.value = row(dataColumn.ColumnName, DataRowVersion.Current)
                    parameterCollection.Add(parameter)
                End If
            Next
            ' Both trailing characters are trimmed here because the lists sit inside parentheses:
            ' "A, B, " and "@A, @B, " become "A, B" and "@A, @B".
            If columnString.ToString.EndsWith(", ") Then columnString.Remove(columnString.Length - 2, 2)
            If valueString.ToString.EndsWith(", ") Then valueString.Remove(valueString.Length - 2, 2)

            '----------------------------------------------------------------------
            ' 2. Execute insert Table
            '----------------------------------------------------------------------
            sqlStatement = New StringBuilder()
            sqlStatement.Append(String.Format("INSERT INTO {0} ", dtEmployTest.TableName))
            sqlStatement.Append(String.Format("({0}) VALUES ({1}) ", columnString.ToString, valueString.ToString))
            ' The SQL text and the parameter collection go to Execute together, and its return
            ' value is passed back unchanged as the affected row count.
            affectedRows = Me.m_dbBase.Execute(sqlStatement.ToString, parameterCollection)

            '----------------------------------------------------------------------
            ' 3. Return Result
            '----------------------------------------------------------------------
            Return affectedRows
        Catch ex As Exception
            Throw
        Finally
            parameter = Nothing
            parameterCollection = Nothing
            dataColumn = Nothing
            columnString = Nothing
            valueString = Nothing
            sqlStatement = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Updates the row matched by the key columns. It sets only non-key columns that dtEmployTest
    ''' defines and whose value in the DataRow is not null, so a null in the DataRow leaves the
    ''' stored value unchanged rather than clearing it.
    ''' </summary>
    Public Function Update(ByVal row As DataRow) As Integer
        Const currentMethod As String = "Update"

        Dim affectedRows As Integer
        Dim dataParameter As DbParameter = Nothing
        Dim dataColumn As DataColumn = Nothing
        Dim index As Integer
        Dim keys As ArrayList
        Dim parameterCollection As DbParameterCollection
        Dim sqlStatement As StringBuilder

        Try
            '----------------------------------------------------------------------
            ' 1. Create UPDATE statement to update Table
            '----------------------------------------------------------------------
            sqlStatement = New StringBuilder()
            parameterCollection = New DbParameterCollection()
            ' The key names are copied into an ArrayList so the WHERE loop can index them. Their
            ' order sets the order of the WHERE terms.
            keys = New ArrayList(dtEmployTest.GetKeyColumnNameArray)
            sqlStatement.Append(String.Format("UPDATE {0} SET ", dtEmployTest.TableName))
            For Each dataColumn In row.Table.Columns
                If IsContains(dataColumn.ColumnName) Then
                    If Not IsPrimaryKey(dataColumn.ColumnName) Then
                        If Not row.IsNull(dataColumn.ColumnName) Then
                            sqlStatement.Append(String.Format("{0} = @{0}, ", dataColumn.ColumnName))

                            dataParameter = New DbParameter()
                            dataParameter.ParameterName = String.Format("@{0}", dataColumn.ColumnName)
                            dataParameter.value = row(dataColumn.ColumnName, DataRowVersion.Current)
                            parameterCollection.Add(dataParameter)
                        End If
                    End If
                End If
            Next
            ' If no column reached the SET list, the text still ends with " SET ". The method then
            ' returns without touching the database, and affectedRows still holds its default of
            ' 0.
            If sqlStatement.ToString.EndsWith(" SET ") Then Return affectedRows
            ' Both characters are removed here because the WHERE text appended next begins with
            ' its own space.
            If sqlStatement.ToString.EndsWith(", ") Then sqlStatement.Remove(sqlStatement.Length - 2, 2)

            ' Each key adds one equality test, joined by AND. Keys {ID, Code} give " WHERE ID =
            ' @KeyID AND Code = @KeyCode ". The @Key prefix keeps these parameter names apart from
            ' the SET ones. With an empty key list, no WHERE is added at all.
            For index = 0 To keys.Count - 1
                If index = 0 Then
                    sqlStatement.Append(String.Format(" WHERE {0} = @Key{0} ", keys(index)))
                Else
                    sqlStatement.Append(String.Format("AND {0} = @Key{0} ", keys(index)))
                End If
                dataParameter = New DbParameter()
                dataParameter.ParameterName = String.Format("@Key{0}", keys(index))
                ' Key values are read in the version that TableDataAccess.KeyVersion returns for
                ' the row, while the SET values above always use Current.
                dataParameter.value = row(keys(index).ToString, TableDataAccess.KeyVersion(row))
                parameterCollection.Add(dataParameter)
            Next

            '----------------------------------------------------------------------
            ' 2. Execute update Table
            '----------------------------------------------------------------------
            affectedRows = Me.m_dbBase.Execute(sqlStatement.ToString, parameterCollection)

            '----------------------------------------------------------------------
            ' 3. Return Result
            '----------------------------------------------------------------------
            Return affectedRows
        Catch ex As Exception
            Throw
        Finally
            dataColumn = Nothing
            dataParameter = Nothing
            parameterCollection = Nothing
            keys = Nothing
            sqlStatement = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Deletes by the key columns only. Every other column of the row is ignored, and each key
    ''' value is read from the row's Current version.
    ''' </summary>
    Public Function Delete(ByVal row As DataRow) As Integer
        Const currentMethod As String = "Delete"

        Dim affectedRows, index As Integer
        Dim dataParameter As DbParameter = Nothing
        Dim keys As String()
        Dim parameterCollection As DbParameterCollection
        Dim sqlStatement As StringBuilder

        Try
            '----------------------------------------------------------------------
            ' 1. Create DELETE statement to delete Table
            '----------------------------------------------------------------------
            sqlStatement = New StringBuilder()
            parameterCollection = New DbParameterCollection()
            sqlStatement.Append(String.Format("DELETE FROM {0} ", dtEmployTest.TableName))
            keys = dtEmployTest.GetKeyColumnNameArray()

            ' Builds the WHERE clause the same way as Update, with the keys in the order
            ' GetKeyColumnNameArray returns them. A single key ID yields "DELETE FROM t  WHERE ID
            ' = @KeyID "; the doubled space before WHERE does not change the statement.
            For index = 0 To keys.Length - 1
                If index = 0 Then
                    sqlStatement.Append(String.Format(" WHERE {0} = @Key{0} ", keys(index)))
                Else
                    sqlStatement.Append(String.Format("AND {0} = @Key{0} ", keys(index)))
                End If
                dataParameter = New DbParameter()
                dataParameter.ParameterName = String.Format("@Key{0}", keys(index))
                ' The row must therefore have a Current version. DeleteInfo ensures this by adding
                ' its new row to a table first.
                dataParameter.value = row(keys(index).ToString, DataRowVersion.Current)
                parameterCollection.Add(dataParameter)
            Next

            '----------------------------------------------------------------------
            ' 2. Execute delete Table
            '----------------------------------------------------------------------
            affectedRows = Me.m_dbBase.Execute(sqlStatement.ToString, parameterCollection)

            '----------------------------------------------------------------------
            ' 3. Return Result
            '----------------------------------------------------------------------
            Return affectedRows
        Catch ex As Exception
            Throw
        Finally
            dataParameter = Nothing
            parameterCollection = Nothing
            keys = Nothing
            sqlStatement = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Passes this table's name to DbBase. DeleteInfo uses the result as the table whose NewRow
    ''' supplies the row it deletes.
    ''' </summary>
    Public Function GetTableSchema() As DataTable
        Return Me.m_dbBase.GetTableSchema(dtEmployTest.TableName)
    End Function

    ''' <summary>
    ''' True when columnName is one of dtEmployTest's key columns. Array.IndexOf compares strings
    ''' with ordinal, case-sensitive equality, so "id" does not match "ID".
    ''' </summary>
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean
        Const currentMethod As String = "IsPrimaryKey"

        Dim keys As String() = Nothing

        Try
            keys = dtEmployTest.GetKeyColumnNameArray()
            ' IndexOf returns -1 for a missing name and the position otherwise, so -1 < index is
            ' True exactly when the name is present.
            Return -1 < Array.IndexOf(Of String)(keys, columnName)
        Catch ex As Exception
            Throw
        Finally
            keys = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same test as IsPrimaryKey, but against the full column list. Select(columns), Insert and
    ''' Update use it so that only names from dtEmployTest reach the SQL text.
    ''' </summary>
    Public Function IsContains(ByVal columnName As String) As Boolean
        Const currentMethod As String = "IsContains"

        Dim columns As String() = Nothing

        Try
            columns = dtEmployTest.GetColumnNameArray()
            Return -1 < Array.IndexOf(Of String)(columns, columnName)
        Catch ex As Exception
            Throw
        Finally
            columns = Nothing
        End Try
    End Function

    Public Sub Dispose()
        Try
            ' Disposes the DbBase passed to the constructor. Any exception from that call is
            ' caught and discarded, so this method does not throw.
            If Not Me.m_dbBase Is Nothing Then Me.m_dbBase.Dispose()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Select Special Record Count Method"

    ''' <summary>
    ''' Returns how many rows have a name equal to employTestName; 0 means no row uses that name.
    ''' </summary>
    Public Function SelectRows(ByVal employTestName As String) As Integer
        Const currentMethod As String = "SelectRows"

        Dim rowCount As Integer
        Dim sqlStatement As StringBuilder
        Dim parameter As DbParameter
        Dim parameterCollection As DbParameterCollection

        Try
            '----------------------------------------------------------------------
            ' 1. Create SELECT statement to select Table
            '----------------------------------------------------------------------
            sqlStatement = New StringBuilder()
            ' COUNT over EmployTestID counts only rows whose ID is not null.
            sqlStatement.Append(String.Format("SELECT COUNT({0}) ", dtEmployTest.EmployTestID.ColumnName))
            sqlStatement.Append(String.Format("FROM {0} ", dtEmployTest.TableName))
            ' The name is compared with "=", so whether two names match follows the database's
            ' collation, including its case rules.
            sqlStatement.Append(String.Format("WHERE {0} = @{0} ", dtEmployTest.EmployTestName.ColumnName))

            parameter = New DbParameter()
            parameter.ParameterName = String.Format("@{0}", dtEmployTest.EmployTestName.ColumnName)
            parameter.value = employTestName

            parameterCollection = New DbParameterCollection()
            parameterCollection.Add(parameter)

            '----------------------------------------------------------------------
            ' 2. Execute SELECT statement to select Table
            '----------------------------------------------------------------------
            rowCount = CInt(Me.m_dbBase.GetScalar(sqlStatement.ToString, parameterCollection))

            '----------------------------------------------------------------------
            ' 3. Return Result
            '----------------------------------------------------------------------
            Return rowCount
        Catch ex As Exception
            Throw
        Finally
            parameterCollection = Nothing
            parameter = Nothing
            sqlStatement = Nothing
        End Try
    End Function

#End Region

#Region "Select Special Record Method"

    ''' <summary>
    ''' Returns the highest EmployTestID, or 0 when the table has no rows. For IDs 3, 7 and 12 the
    ''' result is 12.
    ''' </summary>
    Public Function SelectMaxID() As Decimal
        Const currentMethod As String = "SelectMaxID"

        Dim maxID As Decimal
        Dim result As Object
        Dim sqlStatement As StringBuilder

        Try
            '----------------------------------------------------------------------
            ' 1. Create SELECT statement to select Table
            '----------------------------------------------------------------------
            sqlStatement = New StringBuilder()
            sqlStatement.Append(String.Format("SELECT MAX({0}) ", dtEmployTest.EmployTestID.ColumnName))
            sqlStatement.Append(String.Format("FROM {0}", dtEmployTest.TableName))

            '----------------------------------------------------------------------
            ' 2. Execute SELECT statement to select Table
            '----------------------------------------------------------------------
            result = Me.m_dbBase.GetScalar(sqlStatement.ToString)
            ' MAX over an empty table returns NULL, which arrives as DBNull.Value and would make
            ' CDec throw, so it is replaced with 0 first.
            If result.Equals(DBNull.Value) Then result = Decimal.Zero
            maxID = CDec(result)

            '----------------------------------------------------------------------
            ' 3. Return Result
            '----------------------------------------------------------------------
            Return maxID
        Catch ex As Exception
            Throw
        Finally
            sqlStatement = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fetches the row whose EmployTestID equals the argument, with the extra RowState column.
    ''' </summary>
    Public Function SelectInfo(ByVal employTestID As Decimal) As DataTable
        Const currentMethod As String = "SelectInfo"

        Dim dataSet As DataSet = Nothing
        Dim dataRow As DataRow = Nothing
        Dim dataTable As DataTable
        Dim parameter As DbParameter
        Dim parameterCollection As DbParameterCollection
        Dim sqlStatement As StringBuilder

        Try
            '----------------------------------------------------------------------
            ' 1. Create SELECT statement to select Table
            '----------------------------------------------------------------------
            sqlStatement = New StringBuilder()
            ' Besides all the table's columns, the row carries a constant text column RowState
            ' holding "Unchanged", the name of DataRowState.Unchanged. TOP 1 limits the result to
            ' one row on the database side.
            sqlStatement.Append(String.Format("SELECT TOP 1 *, '{0}' AS {1} ", DataRowState.Unchanged.ToString(), "RowState"))
            sqlStatement.Append(String.Format("FROM {0} ", dtEmployTest.TableName))
            sqlStatement.Append(String.Format("WHERE {0} = @{0}", dtEmployTest.EmployTestID.ColumnName))

            parameter = New DbParameter()
            parameter.ParameterName = String.Format("@{0}", dtEmployTest.EmployTestID.ColumnName)
            parameter.value = employTestID

            parameterCollection = New DbParameterCollection()
            parameterCollection.Add(parameter)

            '----------------------------------------------------------------------
            ' 2. Execute SELECT statement to select Table
            '----------------------------------------------------------------------
            dataSet = Me.m_dbBase.GetDataSet(sqlStatement.ToString, 0, 1, parameterCollection)
            dataTable = dataSet.Tables(dtEmployTest.TableName)

            '----------------------------------------------------------------------
            ' 3. Return Result
            '----------------------------------------------------------------------
            Return dataTable
        Catch ex As Exception
            Throw
        Finally
            If Not dataSet Is Nothing Then dataSet.Dispose()
            dataSet = Nothing
            dataRow = Nothing
            parameterCollection = Nothing
            parameter = Nothing
            sqlStatement = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the row with the greatest EmployTestID, the same value SelectMaxID reports, plus the
    ''' RowState column. ORDER BY DESC with TOP 1 selects it, so no parameter is needed.
    ''' </summary>
    Public Function SelectLastInfo() As DataTable
        Const currentMethod As String = "SelectLastInfo"

        Dim dataSet As DataSet = Nothing
        Dim dataRow As DataRow = Nothing
        Dim dataTable As DataTable
        Dim sqlStatement As StringBuilder

        Try
            '----------------------------------------------------------------------
            ' 1. Create SELECT statement to select Table
            '----------------------------------------------------------------------
            sqlStatement = New StringBuilder()
            sqlStatement.Append(String.Format("SELECT TOP 1 *, '{0}' AS {1} ", DataRowState.Unchanged.ToString(), "RowState"))
            sqlStatement.Append(String.Format("FROM {0} ", dtEmployTest.TableName))
            sqlStatement.Append(String.Format("ORDER BY {0} DESC", dtEmployTest.EmployTestID.ColumnName))

            '----------------------------------------------------------------------
            ' 2. Execute SELECT statement to select Table
            '----------------------------------------------------------------------
            dataSet = Me.m_dbBase.GetDataSet(sqlStatement.ToString, 0, 1)
            dataTable = dataSet.Tables(dtEmployTest.TableName)

            '----------------------------------------------------------------------
            ' 3. Return Result
            '----------------------------------------------------------------------
            Return dataTable
        Catch ex As Exception
            Throw
        Finally
            If Not dataSet Is Nothing Then dataSet.Dispose()
            dataSet = Nothing
            sqlStatement = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Picks the nearest lower ID: rows with an ID below the argument are sorted in descending
    ''' order and only the first is kept. With IDs 3, 5 and 9, argument 5 gives the row with ID 3,
    ''' argument 6 gives 5 because the argument need not exist itself, and argument 3 matches no
    ''' row.
    ''' </summary>
    Public Function SelectPreviousInfo(ByVal employTestID As Decimal) As DataTable
        Const currentMethod As String = "SelectPreviousInfo"

        Dim dataSet As DataSet = Nothing
        Dim dataRow As DataRow = Nothing
        Dim dataTable As DataTable
        Dim parameter As DbParameter
        Dim parameterCollection As DbParameterCollection
        Dim sqlStatement As StringBuilder

        Try
            '----------------------------------------------------------------------
            ' 1. Create SELECT statement to select Table
            '----------------------------------------------------------------------
            sqlStatement = New StringBuilder()
            sqlStatement.Append(String.Format("SELECT TOP 1 *, '{0}' AS {1} ", DataRowState.Unchanged.ToString(), "RowState"))
            sqlStatement.Append(String.Format("FROM {0} ", dtEmployTest.TableName))
            sqlStatement.Append(String.Format("WHERE {0} < @{0} ", dtEmployTest.EmployTestID.ColumnName))
            sqlStatement.Append(String.Format("ORDER BY {0} DESC", dtEmployTest.EmployTestID.ColumnName))

            parameter = New DbParameter()
            parameter.ParameterName = String.Format("@{0}", dtEmployTest.EmployTestID.ColumnName)
            parameter.value = employTestID

            parameterCollection = New DbParameterCollection()
            parameterCollection.Add(parameter)

            '----------------------------------------------------------------------
            ' 2. Execute SELECT statement to select Table
            '----------------------------------------------------------------------
            dataSet = Me.m_dbBase.GetDataSet(sqlStatement.ToString, 0, 1, parameterCollection)
            dataTable = dataSet.Tables(dtEmployTest.TableName)

            '----------------------------------------------------------------------
            ' 3. Return Result
            '----------------------------------------------------------------------
            Return dataTable
        Catch ex As Exception
            Throw
        Finally
            If Not dataSet Is Nothing Then dataSet.Dispose()
            dataSet = Nothing
            sqlStatement = Nothing
            parameterCollection = Nothing
            parameter = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Mirror of SelectPreviousInfo: rows with an ID above the argument, in ascending order, with
    ''' only the first kept. With IDs 3, 5 and 9, argument 5 gives 9, and argument 9 matches no row.
    ''' </summary>
    Public Function SelectNextInfo(ByVal employTestID As Decimal) As DataTable
        Const currentMethod As String = "SelectNextInfo"

        Dim dataSet As DataSet = Nothing
        Dim dataRow As DataRow = Nothing
        Dim dataTable As DataTable
        Dim parameter As DbParameter
        Dim parameterCollection As DbParameterCollection
        Dim sqlStatement As StringBuilder

        Try
            '----------------------------------------------------------------------
            ' 1. Create SELECT statement to select Table
            '----------------------------------------------------------------------
            sqlStatement = New StringBuilder()
            sqlStatement.Append(String.Format("SELECT TOP 1 *, '{0}' AS {1} ", DataRowState.Unchanged.ToString(), "RowState"))
            sqlStatement.Append(String.Format("FROM {0} ", dtEmployTest.TableName))
            ' "@ID < ID" is the same test as "ID > @ID", written with the parameter first.
            sqlStatement.Append(String.Format("WHERE @{0} < {0} ", dtEmployTest.EmployTestID.ColumnName))
            sqlStatement.Append(String.Format("ORDER BY {0} ASC", dtEmployTest.EmployTestID.ColumnName))

            parameter = New DbParameter()
            parameter.ParameterName = String.Format("@{0}", dtEmployTest.EmployTestID.ColumnName)
            parameter.value = employTestID

            parameterCollection = New DbParameterCollection()
            parameterCollection.Add(parameter)

            '----------------------------------------------------------------------
            ' 2. Execute SELECT statement to select Table
            '----------------------------------------------------------------------
            dataSet = Me.m_dbBase.GetDataSet(sqlStatement.ToString, 0, 1, parameterCollection)
            dataTable = dataSet.Tables(dtEmployTest.TableName)

            '----------------------------------------------------------------------
            ' 3. Return Result
            '----------------------------------------------------------------------
            Return dataTable
        Catch ex As Exception
            Throw
        Finally
            If Not dataSet Is Nothing Then dataSet.Dispose()
            dataSet = Nothing
            sqlStatement = Nothing
            parameterCollection = Nothing
            parameter = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns every column of the rows whose EmployTestDate is on or after nowDate. The value is
    ''' bound as the given string, so the comparison depends on how the database compares that
    ''' string with the column's type.
    ''' </summary>
    Public Function SelectList(ByVal nowDate As String) As DataTable
        Const currentMethod As String = "SelectList"

        Dim dataTable As DataTable = Nothing
        Dim parameter As DbParameter
        Dim parameterCollection As DbParameterCollection
        Dim sqlStatement As StringBuilder

        Try
            '----------------------------------------------------------------------
            ' 1. Create SELECT statement to select Table
            '----------------------------------------------------------------------
            sqlStatement = New StringBuilder()
            sqlStatement.Append(String.Format("SELECT * FROM {0} ", dtEmployTest.TableName))
            sqlStatement.Append(String.Format("WHERE {0} >= @{0} ", dtEmployTest.EmployTestDate.ColumnName))

            parameter = New DbParameter()
            parameter.ParameterName = String.Format("@{0}", dtEmployTest.EmployTestDate.ColumnName)
            parameter.value = nowDate

            parameterCollection = New DbParameterCollection()
            parameterCollection.Add(parameter)

            '----------------------------------------------------------------------
            ' 2. Execute SELECT statement to select Table
            '----------------------------------------------------------------------
            dataTable = Me.m_dbBase.GetDataSet(sqlStatement.ToString, parameterCollection).Tables(0)

            '----------------------------------------------------------------------
            ' 3. Return Result
            '----------------------------------------------------------------------
            Return dataTable
        Catch ex As Exception
            Throw
        Finally
            If Not dataTable Is Nothing Then dataTable.Dispose()
            dataTable = Nothing
            parameterCollection = Nothing
            parameter = Nothing
            sqlStatement = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns ID and name, plus date, time and site when detail is True, for rows dated on or
    ''' after nowDate. An empty or Nothing nowDate drops the filter, and every row is returned.
    ''' </summary>
    Public Function SelectCandidate(ByVal nowDate As String, ByVal detail As Boolean) As DataTable
        Const currentMethod As String = "SelectCandidate"

        Dim dataTable As DataTable = Nothing
        Dim parameter As DbParameter = Nothing
        Dim parameterCollection As DbParameterCollection = Nothing
        Dim sqlStatement As StringBuilder

        Try
            '----------------------------------------------------------------------
            ' 1. Create SELECT statement to select Table
            '----------------------------------------------------------------------
            sqlStatement = New StringBuilder()
            sqlStatement.Append(String.Format("SELECT {0}, {1} ", dtEmployTest.EmployTestID.ColumnName, dtEmployTest.EmployTestName.ColumnName))
            If detail Then
                ' The added text begins with ", ", which gives "SELECT ID, Name , Date, Time, Site
                ' FROM ...". The space before the comma comes from the trailing space of the first
                ' Append.
                sqlStatement.Append(String.Format(", {0}, {1}, {2} ", dtEmployTest.EmployTestDate.ColumnName, dtEmployTest.EmployTestTime.ColumnName, dtEmployTest.EmployTestSite.ColumnName))
            End If
            sqlStatement.Append(String.Format("FROM {0} ", dtEmployTest.TableName))
            If Not String.IsNullOrEmpty(nowDate) Then
                sqlStatement.Append(String.Format("WHERE {0} >= @{0} ", dtEmployTest.EmployTestDate.ColumnName))
            End If

            ' Both checks use the same condition, so the WHERE clause and its parameter are always
            ' added together. Without a filter, parameterCollection stays Nothing and is passed to
            ' GetDataSet as Nothing.
            If Not String.IsNullOrEmpty(nowDate) Then
                parameter = New DbParameter()
                parameter.ParameterName = String.Format("@{0}", dtEmployTest.EmployTestDate.ColumnName)
                parameter.value = nowDate

                parameterCollection = New DbParameterCollection()
                parameterCollection.Add(parameter)
            End If

            '----------------------------------------------------------------------
            ' 2. Execute SELECT statement to select Table
            '----------------------------------------------------------------------
            dataTable = Me.m_dbBase.GetDataSet(sqlStatement.ToString, parameterCollection).Tables(0)

            '----------------------------------------------------------------------
            ' 3. Return Result
            '----------------------------------------------------------------------
            Return dataTable
        Catch ex As Exception
            Throw
        Finally
            If Not dataTable Is Nothing Then dataTable.Dispose()
            dataTable = Nothing
            parameterCollection = Nothing
            parameter = Nothing
            sqlStatement = Nothing
        End Try
    End Function

#End Region

#Region "Delete Special Record Method"

    ''' <summary>
    ''' Deletes by ID through Delete instead of its own SQL, so the WHERE clause is built from
    ''' GetKeyColumnNameArray as for any row. Only EmployTestID is filled in; any other key column
    ''' is read from the new row as the schema leaves it.
    ''' </summary>
    Public Function DeleteInfo(ByVal employTestID As Decimal) As Integer
        Const currentMethod As String = "DeleteInfo"

        Dim affectedRows As Integer
        Dim dataRow As DataRow
        Dim dataTable As DataTable = Nothing

        Try
            '----------------------------------------------------------------------
            ' 1. Create DataTable and Insert New DataRow
            '----------------------------------------------------------------------
            dataTable = Me.GetTableSchema
            dataRow = dataTable.NewRow()
            dataRow(dtEmployTest.EmployTestID.ColumnName) = employTestID
            ' Adding the row to the table gives it a Current version, from which Delete reads each
            ' key; a row left detached after NewRow has none.
            dataTable.Rows.Add(dataRow)

            '----------------------------------------------------------------------
            ' 2. Delete Table
            '----------------------------------------------------------------------
            affectedRows = Me.Delete(dataRow)

            '----------------------------------------------------------------------
            ' 3. Return Result
            '----------------------------------------------------------------------
            Return affectedRows
        Catch ex As Exception
            Throw
        Finally
            ' The schema table only serves to shape the row, so it is disposed once Delete has
            ' returned or thrown.
            If Not dataTable Is Nothing Then dataTable.Dispose()
            dataTable = Nothing
            dataRow = Nothing
        End Try
    End Function

#End Region

End Class
