' Generates and runs parameterized SQL against the table named by DataBaseDefine.mtMarkEvaluation,
' all through the DbBase passed to the constructor. Insert and Update take their columns from the
' row's table and filter them through IsContains. Update builds its WHERE clause from the columns
' IsPrimaryKey accepts, while Delete uses the defined key array directly. Update refuses a row
' whose table lacks any defined key column, rather than updating by a partial key. SelectCandidate
' looks up the Evaluation values recorded for one MarkStandard, and Dispose disposes the shared
' DbBase, so it belongs after every other call.
Imports System.Text
Imports Smart.Common.DbManipulate
Imports TellaNex.Define

Public Class mtMarkEvaluationDA

    Public Const ClassFullName As String = "TellaNex.DataAccess.mtMarkEvaluationDA"

    ''' <summary>
    ''' Connection wrapper supplied by the caller; every query method runs its SQL through it, and
    ''' Dispose disposes it.
    ''' </summary>
    Private m_dbBase As DbBase

    Public Sub New(ByVal dbBase As DbBase)
        Me.m_dbBase = dbBase
    End Sub

    ''' <summary>
    ''' Selects every column of the mtMarkEvaluation table and picks the result out of the returned
    ''' data set by that table's name.
    ''' </summary>
    Public Function [Select]() As DataTable
        Dim table As DataTable = Nothing
        Dim stringBuilder As StringBuilder
        Try
            stringBuilder = New StringBuilder
            stringBuilder.Append(String.Format("SELECT * FROM {0}", DataBaseDefine.mtMarkEvaluation.TableName))

            table = Me.m_dbBase.GetDataSet(stringBuilder.ToString()).Tables(DataBaseDefine.mtMarkEvaluation.TableName)

            Return table

        Catch ex As Exception
            Throw

        Finally
            If Not (table Is Nothing) _
            Then
                table.Dispose()
                table = Nothing

            End If

            stringBuilder = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Only caller-supplied names found in the defined column array are kept; any others are
    ''' skipped without error.
    ''' </summary>
    Public Function [Select](ByVal columns() As String) As DataTable
        Dim table As DataTable = Nothing
        Dim stringBuilder As StringBuilder
        Try
            stringBuilder = New StringBuilder("SELECT ")

            For Each column As String In columns
                If IsContains(column) Then
                    stringBuilder.Append(String.Format("{0}, ", column))

                End If
            Next

            ' Only the comma is dropped, so the trailing space separates the list from FROM. For
            ' example, 'SELECT A, B, ' becomes 'SELECT A, B FROM ...'.
            If stringBuilder.ToString().EndsWith(", ") Then
                stringBuilder.Remove(stringBuilder.Length - 2, 1)

            End If

            stringBuilder.Append(String.Format("FROM {0}", DataBaseDefine.mtMarkEvaluation.TableName))

            table = Me.m_dbBase.GetDataSet(stringBuilder.ToString()).Tables(DataBaseDefine.mtMarkEvaluation.TableName)

            Return table

        Catch ex As Exception
            Throw

        Finally
            If Not (table Is Nothing) _
            Then
                table.Dispose()
                table = Nothing

            End If

            stringBuilder = Nothing

        End Try
    End Function

    Public Function Insert(ByVal row As DataRow) As Integer
        Dim result As Integer

        Dim dbParameter As DbParameter = Nothing
        Dim dbParameterCollection As DbParameterCollection = Nothing

        Dim column As DataColumn = Nothing
        Dim stringBuilder1 As StringBuilder = Nothing
        Dim stringBuilder2 As StringBuilder = Nothing
        Dim stringBuilder3 As StringBuilder = Nothing
        Try
            stringBuilder1 = New StringBuilder
            stringBuilder2 = New StringBuilder
            dbParameterCollection = New DbParameterCollection

            For Each column In row.Table.Columns
                If IsContains(column.ColumnName) Then
                    stringBuilder1.Append(String.Format("{0}, ", column.ColumnName))
                    stringBuilder2.Append(String.Format("@{0}, ", column.ColumnName))

                    dbParameter = New DbParameter
                    dbParameter.ParameterName = String.Format("@{0}", column.ColumnName)
                    ' The value is read at the default row version; a null cell is passed on as
                    ' DBNull.Value.
                    dbParameter.value = row(column.ColumnName)
                    dbParameterCollection.Add(dbParameter)

                End If
            Next

            ' Both characters go here because ')' follows directly. For example, 'A, B, ' and '@A,
            ' @B, ' become '(A, B) VALUES (@A, @B)'.
            If stringBuilder1.ToString().EndsWith(", ") Then
                stringBuilder1.Remove(stringBuilder1.Length - 2, 2)

            End If
            If stringBuilder2.ToString().EndsWith(", ") Then
                stringBuilder2.Remove(stringBuilder2.Length - 2, 2)

            End If

            stringBuilder3 = New StringBuilder
            stringBuilder3.Append(String.Format("INSERT INTO {0} ", DataBaseDefine.mtMarkEvaluation.TableName))
            stringBuilder3.Append(String.Format("({0}) VALUES ({1}) ", stringBuilder1.ToString(), stringBuilder2.ToString()))

            result = Me.m_dbBase.Execute(stringBuilder3.ToString(), dbParameterCollection)

            Return result

        Catch ex As Exception
            Throw

        Finally
            dbParameter = Nothing
            dbParameterCollection = Nothing
            column = Nothing
            stringBuilder1 = Nothing
            stringBuilder2 = Nothing
            stringBuilder3 = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Updates one row. SET takes defined non-key columns whose cell is not null, and WHERE takes
    ''' the defined key columns found in the row's table. A null cell is left out, so it cannot
    ''' clear a stored value.
    ''' </summary>
    Public Function Update(ByVal row As DataRow) As Integer
        Dim result As Integer

        Dim dbParameter As DbParameter = Nothing
        Dim dbParameterCollection As DbParameterCollection
        Dim column As DataColumn = Nothing

        Dim stringBuilder As StringBuilder
        Dim primaryKeyList As ArrayList = Nothing
        Dim index As Integer = 0
        Try
            stringBuilder = New StringBuilder
            dbParameterCollection = New DbParameterCollection
            primaryKeyList = New ArrayList

            stringBuilder.Append(String.Format("UPDATE {0} SET ", DataBaseDefine.mtMarkEvaluation.TableName))
            For Each column In row.Table.Columns
                If IsContains(column.ColumnName) Then
                    ' Key columns are kept out of SET and collected, in table order, for the WHERE
                    ' clause.
                    If Not IsPrimaryKey(column.ColumnName) Then
                        If Not row.IsNull(column.ColumnName) Then
                            stringBuilder.Append(String.Format("{0} = @{0}, ", column.ColumnName))

                            dbParameter = New DbParameter
                            dbParameter.ParameterName = String.Format("@{0}", column.ColumnName)
                            dbParameter.value = row(column.ColumnName)
                            dbParameterCollection.Add(dbParameter)

                        End If

                    Else
                        primaryKeyList.Add(column.ColumnName)

                    End If

                End If
            Next

            ' Without a non-null, non-key column the SET list is empty, so nothing is updated.
            If stringBuilder.ToString().EndsWith(" SET ") Then
                ' result is still its default of 0, and no SQL has been run.
                Return result
            End If
            If stringBuilder.ToString().EndsWith(", ") Then
                stringBuilder.Remove(stringBuilder.Length - 2, 2)

            End If

            ' Every defined key column must be present in the row's table. They form the WHERE
            ' clause and are joined with AND.
            If primaryKeyList.Count <> DataBaseDefine.mtMarkEvaluation.GetKeyColumnNameArray().Length Then
                ' For example, with two defined keys and a row table holding only one of them, the
                ' counts 1 and 2 differ and the method throws before any SQL is run.
                Throw New System.ArgumentException("The row does not contain every key column.", "row")
            End If
            For index = 0 To primaryKeyList.Count - 1
                If index = 0 Then
                    ' With keys A and B this appends ' WHERE A = @KeyA AND B = @KeyB '. The @Key
                    ' prefix keeps these parameter names apart from the SET parameters.
                    stringBuilder.Append(String.Format(" WHERE {0} = @Key{0} ", primaryKeyList.Item(index)))
                Else
                    stringBuilder.Append(String.Format("AND {0} = @Key{0} ", primaryKeyList.Item(index)))
                End If
                dbParameter = New DbParameter
                dbParameter.ParameterName = String.Format("@Key{0}", primaryKeyList.Item(index))
                ' Key values use the DataRowVersion that TableDataAccess.KeyVersion returns for
                ' the row, while SET values use the default version.
                dbParameter.value = row(primaryKeyList.Item(index).ToString(), TableDataAccess.KeyVersion(row))
                dbParameterCollection.Add(dbParameter)
            Next

            result = Me.m_dbBase.Execute(stringBuilder.ToString(), dbParameterCollection)

            Return result

        Catch ex As Exception
            Throw

        Finally
            column = Nothing
            dbParameter = Nothing
            dbParameterCollection = Nothing
            stringBuilder = Nothing
            primaryKeyList = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Builds WHERE from the defined key array, not from the row's table. The row must therefore
    ''' hold every defined key column, or the indexer throws.
    ''' </summary>
    Public Function Delete(ByVal row As DataRow) As Integer
        Dim result As Integer

        Dim dbParameter As DbParameter = Nothing
        Dim dbParameterCollection As DbParameterCollection
        Dim keys As String()

        Dim stringBuilder As StringBuilder

        Try
            stringBuilder = New StringBuilder
            dbParameterCollection = New DbParameterCollection

            stringBuilder.Append(String.Format("DELETE FROM {0} ", DataBaseDefine.mtMarkEvaluation.TableName))

            keys = DataBaseDefine.mtMarkEvaluation.GetKeyColumnNameArray()
            For index As Integer = 0 To keys.Length - 1
                If index = 0 Then
                    stringBuilder.Append(String.Format(" WHERE {0} = @Key{0} ", keys(index)))
                Else
                    stringBuilder.Append(String.Format("AND {0} = @Key{0} ", keys(index)))
                End If

                dbParameter = New DbParameter
                dbParameter.ParameterName = String.Format("@Key{0}", keys(index))
                ' The key value is read at the default row version, unlike in Update.
                dbParameter.value = row(keys(index).ToString())
                dbParameterCollection.Add(dbParameter)
            Next

            result = Me.m_dbBase.Execute(stringBuilder.ToString(), dbParameterCollection)

            Return result

        Catch ex As Exception
            Throw

        Finally
            dbParameter = Nothing
            dbParameterCollection = Nothing
            keys = Nothing
            stringBuilder = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Delegates to DbBase for the schema of the mtMarkEvaluation table.
    ''' </summary>
    Public Function GetTableSchema() As DataTable
        Return Me.m_dbBase.GetTableSchema(DataBaseDefine.mtMarkEvaluation.TableName)
    End Function

    ''' <summary>
    ''' True only when the name exactly and case-sensitively equals a defined key name, since
    ''' Array.IndexOf returns -1 when nothing matches.
    ''' </summary>
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean
        Dim keys As String()

        Try
            keys = DataBaseDefine.mtMarkEvaluation.GetKeyColumnNameArray()
            Return (0 <= Array.IndexOf(keys, columnName))

        Catch ex As Exception
            Throw

        Finally
            keys = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Uses the same exact match against the full defined column array; Select(columns), Insert and
    ''' Update rely on it to decide which names enter the SQL.
    ''' </summary>
    Public Function IsContains(ByVal columnName As String) As Boolean
        Dim columns As String()

        Try
            columns = DataBaseDefine.mtMarkEvaluation.GetColumnNameArray()
            Return (0 <= Array.IndexOf(columns, columnName))

        Catch ex As Exception
            Throw

        Finally
            columns = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Any exception from disposing the DbBase is caught and discarded, so callers never see a
    ''' failure here.
    ''' </summary>
    Public Sub Dispose()
        Try
            If Not (Me.m_dbBase Is Nothing) _
            Then
                Me.m_dbBase.Dispose()

            End If

        Catch ex As Exception

        End Try
    End Sub


    Public Function SelectCandidate(ByVal markStandard As String) As DataTable
        Dim table As DataTable = Nothing
        Dim dbparameter As DbParameter
        Dim dbparameterCollection As DbParameterCollection
        Dim stringBuilder As StringBuilder

        Try
            stringBuilder = New StringBuilder
            ' Both column names are qualified with the table name. With table T the text becomes
            ' 'SELECT T.Evaluation FROM T WHERE T.MarkStandard = @MarkStandard'.
            stringBuilder.Append(String.Format("SELECT {0}.{1} ", DataBaseDefine.mtMarkEvaluation.TableName, "Evaluation"))
            stringBuilder.Append(String.Format("FROM {0} ", DataBaseDefine.mtMarkEvaluation.TableName))

            stringBuilder.Append(String.Format("WHERE {0}.{1} = @{1}", DataBaseDefine.mtMarkEvaluation.TableName, "MarkStandard"))

            dbparameter = New DbParameter
            dbparameter.ParameterName = String.Format("@{0}", "MarkStandard")
            dbparameter.value = markStandard
            dbparameterCollection = New DbParameterCollection
            dbparameterCollection.Add(dbparameter)


            ' Unlike Select, the result is taken as the first table by position, not looked up by
            ' name.
            table = Me.m_dbBase.GetDataSet(stringBuilder.ToString(), dbparameterCollection).Tables(0)

            Return table

        Catch ex As Exception
            Throw

        Finally
            If Not (table Is Nothing) _
            Then
                table.Dispose()
                table = Nothing

            End If
            dbparameterCollection = Nothing
            dbparameter = Nothing
            stringBuilder = Nothing

        End Try
    End Function

End Class
