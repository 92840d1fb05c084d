' Builds and runs SQL against the applicant table, whose name and column names come from
' dtApplicant, through one DbBase handed to the constructor and used for all database calls.
' Insert, Update and Delete turn a DataRow into a parameterised statement. They keep only the
' columns that IsContains recognises, and Update and Delete take their WHERE terms from the key
' list that IsPrimaryKey also reads. SelectInfo, SelectLastInfo, SelectPreviousInfo and
' SelectNextInfo join the operator or briefing table and return the table named
' dtApplicant.TableName from the fetched data set. UpdateBriefingID and DeleteInfo build a blank
' row from GetTableSchema and pass it to Update or Delete, so they follow those methods' column
' and key rules. Dispose disposes the shared DbBase, so it must be the last call on an instance.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Text

Imports Smart.Common.DbManipulate
Imports TellaNex.Define.DataBaseDefine

Public Class dtApplicantDA

    Public Const ClassFullName As String = "TellaNex.DataAccess.dtApplicantDA"

    ''' <summary>
    ''' Set once in the constructor and disposed by Dispose, so this instance owns it from
    ''' construction on and no call may follow Dispose.
    ''' </summary>
    Private m_dbBase As DbBase

    ''' <summary>
    ''' Stores the given DbBase without checking it; a Nothing argument only shows up as a
    ''' NullReferenceException at the first query, while Dispose tolerates it.
    ''' </summary>
    Public Sub New(ByVal dbBase As DbBase)
        m_dbBase = dbBase
    End Sub

#Region "基本メソッド"
    ''' <summary>
    ''' Reads every column of every applicant row through GetDataSet and picks from the returned
    ''' data set the table named dtApplicant.TableName.
    ''' </summary>
    Public Function [Select]() As DataTable
        Dim lrDt As DataTable = Nothing
        Dim lsb As StringBuilder = Nothing

        Try
            lsb = New StringBuilder
            lsb.Append(String.Format("SELECT * FROM {0}", dtApplicant.TableName))
            ' The table is looked up by name, and DataTableCollection's string indexer returns
            ' Nothing when the data set holds no table with that name.
            lrDt = m_dbBase.GetDataSet(lsb.ToString()).Tables(dtApplicant.TableName)
            Return lrDt
        Catch ex As Exception
            Throw
        Finally
            If lrDt IsNot Nothing Then
                lrDt.Dispose()
                lrDt = Nothing
            End If
            lsb = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds the column list from the caller's names and silently drops any name that IsContains
    ''' rejects, so unknown or misspelled names never reach the SQL text. For example, names A, X
    ''' and B, with X unknown, give "SELECT A, B FROM" followed by the table name.
    ''' </summary>
    Public Function [Select](ByVal columns() As String) As DataTable
        Dim lrDt As DataTable = Nothing
        Dim lsb As StringBuilder = Nothing

        Try
            Dim lsColumn As String

            lsb = New StringBuilder("SELECT ")
            For Each lsColumn In columns
                If IsContains(lsColumn) = True Then
                    lsb.Append(String.Format("{0}, ", lsColumn))
                End If
            Next

            ' Only the comma of the final ", " is removed. The space stays so that it separates
            ' the last column from the FROM appended next, which has no leading space.
            If lsb.ToString().EndsWith(", ") Then
                lsb.Remove(lsb.Length - 2, 1)
            End If

            lsb.Append(String.Format("FROM {0}", dtApplicant.TableName))
            lrDt = m_dbBase.GetDataSet(lsb.ToString()).Tables(dtApplicant.TableName)

            Return lrDt
        Catch ex As Exception
            Throw
        Finally
            If lrDt IsNot Nothing Then
                lrDt.Dispose()
                lrDt = Nothing
            End If
            lsb = Nothing
        End Try
    End Function

    Public Function Insert(ByVal row As DataRow) As Integer
        Dim lrcDBParam As DbParameter = Nothing
        Dim lrcDBParamCol As DbParameterCollection = Nothing
        Dim lrDc As DataColumn = Nothing
        Dim lsbColumn As StringBuilder = Nothing
        Dim lsbValue As StringBuilder = Nothing
        Dim lsb As StringBuilder = Nothing

        Try
            lsbColumn = New StringBuilder
            lsbValue = New StringBuilder
            lrcDBParamCol = New DbParameterCollection

            For Each lrDc In row.Table.Columns
                ' Columns missing from dtApplicant's list are skipped, so a row may carry extra
                ' fields without them reaching the statement.
                If IsContains(lrDc.ColumnName) = True Then
                    lsbColumn.Append(String.Format("{0}, ", lrDc.ColumnName))
                    lsbValue.Append(String.Format("@{0}, ", lrDc.ColumnName))

                    lrcDBParam = New DbParameter
                    lrcDBParam.ParameterName = String.Format("@{0}", lrDc.ColumnName)
                    lrcDBParam.value = row(lrDc.ColumnName, DataRowVersion.Current)
                    lrcDBParamCol.Add(lrcDBParam)
                End If
            Next

            ' Both lists lose the full trailing ", " because each is closed by a parenthesis. When
            ' no column matched, both stay empty and the parentheses are empty.
            If lsbColumn.ToString().EndsWith(", ") Then
                lsbColumn.Remove(lsbColumn.Length - 2, 2)
            End If

            If lsbValue.ToString().EndsWith(", ") Then
                lsbValue.Remove(lsbValue.Length - 2, 2)
            End If

            lsb = New StringBuilder
            lsb.Append(String.Format("INSERT INTO {0} ", dtApplicant.TableName))
            lsb.Append(String.Format("({0}) VALUES ({1}) ", lsbColumn.ToString(), lsbValue.ToString()))
            Return m_dbBase.Execute(lsb.ToString(), lrcDBParamCol)

        Catch ex As Exception
            Throw
        Finally
            lrDc = Nothing
            lrcDBParam = Nothing
            lrcDBParamCol = Nothing
            lsbColumn = Nothing
            lsbValue = Nothing
            lsb = Nothing
        End Try
    End Function

    Public Function Update(ByVal row As DataRow) As Integer
        Dim lrcDBParam As DbParameter = Nothing
        Dim lrDc As DataColumn = Nothing
        Dim lsb As StringBuilder = Nothing
        Dim lrcDBParamCol As DbParameterCollection = Nothing
        Dim larKeyColumn As ArrayList = Nothing

        Try
            lsb = New StringBuilder
            lrcDBParamCol = New DbParameterCollection
            larKeyColumn = New ArrayList(dtApplicant.GetKeyColumnNameArray)

            lsb.Append(String.Format("UPDATE {0} SET ", dtApplicant.TableName))
            For Each lrDc In row.Table.Columns
                If Me.IsContains(lrDc.ColumnName) = True Then
                    If Not (Me.IsPrimaryKey(lrDc.ColumnName)) Then
                        ' Skipping nulls is what lets UpdateBriefingID pass a mostly empty schema
                        ' row and change only the columns it filled.
                        If Not (row.IsNull(lrDc.ColumnName)) Then
                            lsb.Append(String.Format("{0} = @{0}, ", lrDc.ColumnName))

                            lrcDBParam = New DbParameter
                            lrcDBParam.ParameterName = String.Format("@{0}", lrDc.ColumnName)
                            lrcDBParam.value = row(lrDc.ColumnName, DataRowVersion.Current)
                            lrcDBParamCol.Add(lrcDBParam)
                        End If
                    End If
                End If
            Next

            ' A text still ending in " SET " means no column was appended, as with a row whose
            ' only non-null values are in key columns.
            If lsb.ToString().EndsWith(" SET ") Then
                Return 0
            End If

            If lsb.ToString().EndsWith(", ") Then
                lsb.Remove(lsb.Length - 2, 2)
            End If

            ' Each key column adds one condition: the first opens WHERE and later ones are joined
            ' by AND. With keys K1 and K2 the tail reads " WHERE K1 = @KeyK1 AND K2 = @KeyK2 ".
            ' The Key prefix keeps these names distinct from the SET parameters, and an empty key
            ' array leaves no WHERE clause at all.
            Dim liKeyIndex As New Integer
            For liKeyIndex = 0 To larKeyColumn.Count - 1
                If liKeyIndex = 0 Then
                    lsb.Append(String.Format(" WHERE {0} = @Key{0} ", larKeyColumn(liKeyIndex)))
                Else
                    lsb.Append(String.Format("AND {0} = @Key{0} ", larKeyColumn(liKeyIndex)))
                End If

                lrcDBParam = New DbParameter
                lrcDBParam.ParameterName = String.Format("@Key{0}", larKeyColumn(liKeyIndex))
                ' Key values are read at the row version that TableDataAccess.KeyVersion picks for
                ' this row, whereas SET values always use the Current version.
                lrcDBParam.value = row(larKeyColumn(liKeyIndex).ToString(), TableDataAccess.KeyVersion(row))
                lrcDBParamCol.Add(lrcDBParam)

            Next
            Return m_dbBase.Execute(lsb.ToString(), lrcDBParamCol)

        Catch ex As Exception
            Throw
        Finally
            lrDc = Nothing
            lrcDBParam = Nothing
            lrcDBParamCol = Nothing
            lsb = Nothing
            larKeyColumn = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Deletes by key only; every other column of the row is ignored. The WHERE clause is built the
    ''' same way as in Update, but key values come from the Current version, so a row already in
    ''' Deleted state throws from the indexer. With an empty key array the statement has no WHERE
    ''' clause.
    ''' </summary>
    Public Function Delete(ByVal row As DataRow) As Integer
        Dim lrcDBParam As DbParameter = Nothing
        Dim lsb As StringBuilder = Nothing
        Dim lrcDBParamCol As DbParameterCollection = Nothing
        Dim larKeyColumn() As String = Nothing

        Try
            lsb = New StringBuilder
            lrcDBParamCol = New DbParameterCollection

            lsb.Append(String.Format("DELETE FROM {0} ", dtApplicant.TableName))
            larKeyColumn = dtApplicant.GetKeyColumnNameArray

            Dim liKeyIndex As New Integer
            For liKeyIndex = 0 To larKeyColumn.Length - 1
                If liKeyIndex = 0 Then
                    lsb.Append(String.Format(" WHERE {0} = @Key{0} ", larKeyColumn(liKeyIndex)))
                Else
                    lsb.Append(String.Format("AND {0} = @Key{0} ", larKeyColumn(liKeyIndex)))
                End If

                lrcDBParam = New DbParameter
                lrcDBParam.ParameterName = String.Format("@Key{0}", larKeyColumn(liKeyIndex))
                lrcDBParam.value = row(larKeyColumn(liKeyIndex).ToString(), DataRowVersion.Current)
                lrcDBParamCol.Add(lrcDBParam)

            Next

            Return m_dbBase.Execute(lsb.ToString(), lrcDBParamCol)
        Catch ex As Exception
            Throw
        Finally
            lrcDBParam = Nothing
            lrcDBParamCol = Nothing
            larKeyColumn = Nothing
            lsb = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the schema that DbBase reports for the applicant table; UpdateBriefingID and
    ''' DeleteInfo use it as a blank table to build rows on.
    ''' </summary>
    Public Function GetTableSchema() As DataTable
        Return m_dbBase.GetTableSchema(dtApplicant.TableName)
    End Function

    ''' <summary>
    ''' Array.IndexOf compares with String.Equals, so the match is exact and case-sensitive: a name
    ''' that differs only in case is not treated as a key.
    ''' </summary>
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean
        Dim larKeyColumn() As String = Nothing

        Try
            larKeyColumn = dtApplicant.GetKeyColumnNameArray()
            Return (-1 < Array.IndexOf(larKeyColumn, columnName))
        Catch ex As Exception
            Throw
        Finally
            larKeyColumn = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Same exact, case-sensitive lookup as IsPrimaryKey, but against the full column list. Select,
    ''' Insert and Update use it to filter column names before they enter SQL text.
    ''' </summary>
    Public Function IsContains(ByVal columnName As String) As Boolean
        Dim larColumn() As String = Nothing

        Try
            larColumn = dtApplicant.GetColumnNameArray()
            Return (-1 < Array.IndexOf(larColumn, columnName))
        Catch ex As Exception
            Throw
        Finally
            larColumn = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Disposes the shared DbBase and ignores any exception it raises. The class does not declare
    ''' IDisposable, so a Using block cannot call this, and callers must call it themselves.
    ''' </summary>
    Public Sub Dispose()
        Try
            If m_dbBase IsNot Nothing Then
                m_dbBase.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' 取得件数
    ''' </summary>
    Public Function SelectRows() As Integer
        Dim lsb As StringBuilder = Nothing

        Try
            lsb = New StringBuilder
            ' COUNT over the ApplicantNO column counts only rows where that column is not null.
            ' CInt then narrows the scalar and throws an OverflowException beyond the Integer
            ' range.
            lsb.Append(String.Format("SELECT COUNT({0}) ", dtApplicant.ApplicantNO))
            lsb.Append(String.Format("FROM {0} ", dtApplicant.TableName))

            Return CInt(m_dbBase.GetScalar(lsb.ToString()))
        Catch ex As Exception
            Throw
        Finally
            lsb = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 採番
    ''' </summary>
    Public Function SelectMaxNo() As Decimal
        Dim lsb As StringBuilder = Nothing

        Try
            lsb = New StringBuilder
            lsb.Append(String.Format("SELECT MAX({0}) ", dtApplicant.ApplicantNO))
            lsb.Append(String.Format("FROM {0}", dtApplicant.TableName))

            Dim lo As Object = m_dbBase.GetScalar(lsb.ToString())
            ' MAX over an empty table yields DBNull, which is mapped to 0 so that the caller
            ' always gets a number. Rows numbered 3, 5 and 9 give 9; no rows give 0.
            If lo.Equals(DBNull.Value) Then
                lo = 0D
            End If

            Return CDec(lo)
        Catch ex As Exception
            Throw
        Finally
            lsb = Nothing
        End Try
    End Function

#Region "識別キー指定検索"
    ''' <summary>
    ''' 識別キー指定検索
    ''' </summary>
    Public Function SelectInfo(ByVal applicantNo As Decimal) As DataTable
        Dim lrcDBParam As DbParameter = Nothing
        Dim lrcDBParamCol As DbParameterCollection = Nothing
        Dim lrDs As DataSet = Nothing
        Dim lrDr As DataRow = Nothing
        Dim lsb As StringBuilder = Nothing

        Try
            lsb = New StringBuilder
            ' Each lookup in this region selects all applicant columns plus the operator name from
            ' the left-joined operator table, which is NULL when no operator matches
            ' EntryOperatorID. It also selects the text of DataRowState.Unchanged under the
            ' dtApplicant.RowState alias, so each returned row carries that marker as data.
            lsb.Append(String.Format("SELECT TOP 1 {0}.*, {1}.{2}, '{3}' AS {4} ", dtApplicant.TableName, dtMtOperator.TableName, dtMtOperator.OperatorName, DataRowState.Unchanged.ToString(), dtApplicant.RowState))
            lsb.Append(String.Format("FROM {0} LEFT JOIN {1} ", dtApplicant.TableName, dtMtOperator.TableName))
            lsb.Append(String.Format("ON {0}.{2} = {1}.{3} ", dtApplicant.TableName, dtMtOperator.TableName, dtApplicant.EntryOperatorID, dtMtOperator.OperatorID))
            lsb.Append(String.Format("WHERE {0} = @{0}", dtApplicant.ApplicantNO))

            lrcDBParam = New DbParameter
            lrcDBParam.ParameterName = String.Format("@{0}", dtApplicant.ApplicantNO)
            lrcDBParam.value = applicantNo
            lrcDBParamCol = New DbParameterCollection
            lrcDBParamCol.Add(lrcDBParam)


            ' TOP 1 limits the result to at most one row, and a number that does not exist gives
            ' no row.
            lrDs = m_dbBase.GetDataSet(lsb.ToString(), 0, 1, lrcDBParamCol)
            Return lrDs.Tables(dtApplicant.TableName)
        Catch ex As Exception
            Throw
        Finally
            If lrDs IsNot Nothing Then
                lrDs.Dispose()
                lrDs = Nothing
            End If

            lrDr = Nothing
            lrcDBParamCol = Nothing
            lrcDBParam = Nothing
            lsb = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 最新情報検索
    ''' </summary>
    Public Function SelectLastInfo() As DataTable
        Dim lrDs As DataSet = Nothing
        Dim lrDr As DataRow = Nothing
        Dim lsb As StringBuilder = Nothing

        Try
            lsb = New StringBuilder
            ' Sorting by ApplicantNO descending and taking TOP 1 yields the applicant with the
            ' highest number, the same value SelectMaxNo reports. An empty table gives no row.
            lsb.Append(String.Format("SELECT TOP 1 {0}.*, {1}.{2}, '{3}' AS {4} ", dtApplicant.TableName, dtMtOperator.TableName, dtMtOperator.OperatorName, DataRowState.Unchanged.ToString(), dtApplicant.RowState))
            lsb.Append(String.Format("FROM {0} LEFT JOIN {1} ", dtApplicant.TableName, dtMtOperator.TableName))
            lsb.Append(String.Format("ON {0}.{2} = {1}.{3} ", dtApplicant.TableName, dtMtOperator.TableName, dtApplicant.EntryOperatorID, dtMtOperator.OperatorID))
            lsb.Append(String.Format("ORDER BY {0} DESC", dtApplicant.ApplicantNO))


            lrDs = m_dbBase.GetDataSet(lsb.ToString(), 0, 1)
            Return lrDs.Tables(dtApplicant.TableName)
        Catch ex As Exception
            Throw
        Finally
            If lrDs IsNot Nothing Then
                lrDs.Dispose()
                lrDs = Nothing
            End If

            lsb = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 前の情報を検索
    ''' </summary>
    ''' <param name="applicantNo">基準となる番号</param>
    Public Function SelectPreviousInfo(ByVal applicantNo As Decimal) As DataTable
        Dim lrcDBParam As DbParameter = Nothing
        Dim lrcDBParamCol As DbParameterCollection = Nothing
        Dim lrDs As DataSet = Nothing
        Dim lrDr As DataRow = Nothing
        Dim lsb As StringBuilder = Nothing

        Try
            lsb = New StringBuilder
            lsb.Append(String.Format("SELECT TOP 1 {0}.*, {1}.{2}, '{3}' AS {4} ", dtApplicant.TableName, dtMtOperator.TableName, dtMtOperator.OperatorName, DataRowState.Unchanged.ToString(), dtApplicant.RowState))
            lsb.Append(String.Format("FROM {0} LEFT JOIN {1} ", dtApplicant.TableName, dtMtOperator.TableName))
            lsb.Append(String.Format("ON {0}.{2} = {1}.{3} ", dtApplicant.TableName, dtMtOperator.TableName, dtApplicant.EntryOperatorID, dtMtOperator.OperatorID))
            ' Strictly smaller numbers, sorted descending, give the nearest lower one. With
            ' numbers 3, 5 and 9, a base of 5 yields 3 and a base of 3 yields no row. The base
            ' need not exist itself, so a base of 6 yields 5.
            lsb.Append(String.Format("WHERE {0} < @{0} ", dtApplicant.ApplicantNO))
            lsb.Append(String.Format("ORDER BY {0} DESC", dtApplicant.ApplicantNO))

            lrcDBParam = New DbParameter
            lrcDBParam.ParameterName = String.Format("@{0}", dtApplicant.ApplicantNO)
            lrcDBParam.value = applicantNo
            lrcDBParamCol = New DbParameterCollection
            lrcDBParamCol.Add(lrcDBParam)

            lrDs = m_dbBase.GetDataSet(lsb.ToString(), 0, 1, lrcDBParamCol)
            Return lrDs.Tables(dtApplicant.TableName)
        Catch ex As Exception
            Throw
        Finally
            If lrDs IsNot Nothing Then
                lrDs.Dispose()
                lrDs = Nothing
            End If

            lsb = Nothing
            lrcDBParamCol = Nothing
            lrcDBParam = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 次の情報を検索
    ''' </summary>
    ''' <param name="applicantNo">基準となる番号</param>
    Public Function SelectNextInfo(ByVal applicantNo As Decimal) As DataTable
        Dim lrcDBParam As DbParameter = Nothing
        Dim lrcDBParamCol As DbParameterCollection = Nothing
        Dim lrDs As DataSet = Nothing
        Dim lrDr As DataRow = Nothing
        Dim lsb As StringBuilder = Nothing

        Try
            lsb = New StringBuilder
            lsb.Append(String.Format("SELECT TOP 1 {0}.*, {1}.{2}, '{3}' AS {4} ", dtApplicant.TableName, dtMtOperator.TableName, dtMtOperator.OperatorName, DataRowState.Unchanged.ToString(), dtApplicant.RowState))
            lsb.Append(String.Format("FROM {0} LEFT JOIN {1} ", dtApplicant.TableName, dtMtOperator.TableName))
            lsb.Append(String.Format("ON {0}.{2} = {1}.{3} ", dtApplicant.TableName, dtMtOperator.TableName, dtApplicant.EntryOperatorID, dtMtOperator.OperatorID))
            ' Mirrors SelectPreviousInfo. With the parameter on the left of <, the condition is
            ' ApplicantNO greater than the base, and ascending order picks the nearest higher
            ' number. With 3, 5 and 9, a base of 5 yields 9 and a base of 9 yields no row.
            lsb.Append(String.Format("WHERE @{0} < {0} ", dtApplicant.ApplicantNO))
            lsb.Append(String.Format("ORDER BY {0} ASC", dtApplicant.ApplicantNO))

            lrcDBParam = New DbParameter
            lrcDBParam.ParameterName = String.Format("@{0}", dtApplicant.ApplicantNO)
            lrcDBParam.value = applicantNo
            lrcDBParamCol = New DbParameterCollection
            lrcDBParamCol.Add(lrcDBParam)

            lrDs = m_dbBase.GetDataSet(lsb.ToString(), 0, 1, lrcDBParamCol)
            Return lrDs.Tables(dtApplicant.TableName)
        Catch ex As Exception
            Throw
        Finally
            If lrDs IsNot Nothing Then
                lrDs.Dispose()
                lrDs = Nothing
            End If

            lsb = Nothing
            lrcDBParamCol = Nothing
            lrcDBParam = Nothing
        End Try
    End Function
#End Region

#Region "複合条件検索"
    ''' <summary>
    ''' 複数条件指定検索
    ''' </summary>
    Public Function SelectInfo(ByVal applicantNoFrom As Decimal _
        , ByVal applicantNoTo As Decimal _
        , ByVal entryDateFrom As String _
        , ByVal entryDateTo As String _
        , ByVal familyNameKana As String _
        , ByVal firstNameKana As String _
        , ByVal address As String _
        , ByVal briefingName As String _
        ) As DataTable


        Dim lrcDBParam As DbParameter = Nothing
        Dim lrcDBParamCol As DbParameterCollection = Nothing
        Dim lrDs As DataSet = Nothing
        Dim lrDr As DataRow = Nothing
        Dim lsb As StringBuilder = Nothing

        Try
            lsb = New StringBuilder
            ' Returns a list view rather than full rows. It holds the number, entry date and both
            ' names, prefecture and city joined into one value under the City column's name, and
            ' the briefing name and ID from the left-joined briefing table.
            lsb.Append(String.Format("SELECT {0}.{2}, {0}.{3}, {0}.{4}, {0}.{5}, ({0}.{6} + {0}.{7}) AS {7}, {1}.{8}, {1}.{9} " _
                , dtApplicant.TableName _
                , dtBriefing.TableName _
                , dtApplicant.ApplicantNO _
                , dtApplicant.EntryDate _
                , dtApplicant.FamilyName _
                , dtApplicant.FirstName _
                , dtApplicant.Prefecture _
                , dtApplicant.City _
                , dtBriefing.BriefingName _
                , dtBriefing.BriefingID _
            ))

            lsb.Append(String.Format("FROM {0} LEFT JOIN {1} ", dtApplicant.TableName, dtBriefing.TableName))
            lsb.Append(String.Format("ON {0}.{2} = {1}.{3} ", dtApplicant.TableName, dtBriefing.TableName, dtApplicant.BriefingID, dtBriefing.BriefingID))
            ' All conditions are ANDed and every one is always present, so every parameter takes
            ' part. LIKE values are bound as passed, so the caller must add any wildcards. BETWEEN
            ' includes both ends, and the entry-date bounds arrive as strings.
            lsb.Append(String.Format("WHERE {0}.{1} LIKE @{1} ", dtApplicant.TableName, dtApplicant.FamilyNameKana))
            lsb.Append(String.Format("AND {0}.{1} Between @{1}From AND @{1}To ", dtApplicant.TableName, dtApplicant.ApplicantNO))
            lsb.Append(String.Format("AND {0}.{1} LIKE @{1} ", dtApplicant.TableName, dtApplicant.FirstNameKana))
            lsb.Append(String.Format("AND {0}.{1} Between @{1}From AND @{1}To ", dtApplicant.TableName, dtApplicant.EntryDate))
            ' The address is matched against prefecture and city joined together, so the caller's
            ' text can span both parts.
            lsb.Append(String.Format("AND ({0}.{1} + {0}.{2}) LIKE @{2} ", dtApplicant.TableName, dtApplicant.Prefecture, dtApplicant.City))
            ' VB's = treats Nothing as equal to String.Empty, so a Nothing briefing name also
            ' takes this branch, which keeps only rows whose joined briefing ID is 0. Because the
            ' test is on the joined table, applicants with no matching briefing row have NULL
            ' there and drop out in both branches.
            If briefingName = String.Empty Then
                lsb.Append(String.Format("AND {0}.{1} = @{1} ", dtBriefing.TableName, dtBriefing.BriefingID))
            Else
                lsb.Append(String.Format("AND {0}.{1} LIKE @{1} ", dtBriefing.TableName, dtBriefing.BriefingName))
                ' With a name given, briefings whose name is an empty string are excluded even
                ' when the pattern, such as a bare %, would match them.
                lsb.Append(String.Format("AND {0}.{1} <> '' ", dtBriefing.TableName, dtBriefing.BriefingName))
            End If

            lrcDBParamCol = New DbParameterCollection

            lrcDBParam = New DbParameter
            lrcDBParam.ParameterName = String.Format("@{0}From", dtApplicant.ApplicantNO)
            lrcDBParam.value = applicantNoFrom
            lrcDBParamCol.Add(lrcDBParam)

            lrcDBParam = New DbParameter
            lrcDBParam.ParameterName = String.Format("@{0}To", dtApplicant.ApplicantNO)
            lrcDBParam.value = applicantNoTo
            lrcDBParamCol.Add(lrcDBParam)

            lrcDBParam = New DbParameter
            lrcDBParam.ParameterName = String.Format("@{0}", dtApplicant.FamilyNameKana)
            lrcDBParam.value = familyNameKana
            lrcDBParamCol.Add(lrcDBParam)

            lrcDBParam = New DbParameter
            lrcDBParam.ParameterName = String.Format("@{0}", dtApplicant.FirstNameKana)
            lrcDBParam.value = firstNameKana
            lrcDBParamCol.Add(lrcDBParam)

            lrcDBParam = New DbParameter
            lrcDBParam.ParameterName = String.Format("@{0}From", dtApplicant.EntryDate)
            lrcDBParam.value = entryDateFrom
            lrcDBParamCol.Add(lrcDBParam)

            lrcDBParam = New DbParameter
            lrcDBParam.ParameterName = String.Format("@{0}To", dtApplicant.EntryDate)
            lrcDBParam.value = entryDateTo
            lrcDBParamCol.Add(lrcDBParam)

            lrcDBParam = New DbParameter
            ' Named after the City column because the address condition above ends in @ plus City.
            lrcDBParam.ParameterName = String.Format("@{0}", dtApplicant.City)
            lrcDBParam.value = address
            lrcDBParamCol.Add(lrcDBParam)

            lrcDBParam = New DbParameter
            ' Mirrors the branch above, since its name must match the placeholder that branch
            ' wrote: @ plus BriefingID bound to 0, or @ plus BriefingName bound to the given text.
            If briefingName = String.Empty Then
                lrcDBParam.ParameterName = String.Format("@{0}", dtBriefing.BriefingID)
                lrcDBParam.value = 0D
            Else
                lrcDBParam.ParameterName = String.Format("@{0}", dtBriefing.BriefingName)
                lrcDBParam.value = briefingName
            End If
            lrcDBParamCol.Add(lrcDBParam)

            lrDs = m_dbBase.GetDataSet(lsb.ToString(), lrcDBParamCol)
            Return lrDs.Tables(dtApplicant.TableName)
        Catch ex As Exception
            Throw
        Finally
            If lrDs IsNot Nothing Then
                lrDs.Dispose()
                lrDs = Nothing
            End If

            lrDr = Nothing
            lrcDBParamCol = Nothing
            lrcDBParam = Nothing
            lsb = Nothing
        End Try
    End Function

#End Region

    ''' <summary>
    ''' 説明会IDの変更
    ''' </summary>
    ''' <param name="applicantNo">応募者NO</param>
    ''' <param name="briefingID">説明会ID</param>
    Public Function UpdateBriefingID(ByVal applicantNo As Decimal, ByVal briefingID As Decimal) As Integer
        Dim lrdtDataTable As DataTable = Nothing
        Dim lrDr As DataRow = Nothing

        Try
            ' Builds a throwaway row on the schema table that holds only the applicant number and
            ' the new briefing ID. Every other column is null, so Update puts only the non-key
            ' columns among these two into SET and takes its WHERE values from the key columns.
            ' With applicantNo 12 and briefingID 4, and ApplicantNO as the sole key, applicant 12
            ' moves to briefing 4.
            lrdtDataTable = Me.GetTableSchema()
            lrDr = lrdtDataTable.NewRow
            lrDr(dtApplicant.ApplicantNO) = applicantNo
            lrDr(dtApplicant.BriefingID) = briefingID
            ' Adding the row gives it Added state before Update reads its values.
            lrdtDataTable.Rows.Add(lrDr)
            Return Me.Update(lrDr)
        Catch ex As Exception
            Throw
        Finally
            If lrdtDataTable IsNot Nothing Then
                lrdtDataTable.Dispose()
                lrdtDataTable = Nothing
            End If
            lrDr = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 説明会IDの変更
    ''' </summary>
    ''' <param name="briefingID">説明会ID</param>
    Public Function UpdateNoBriefingID(ByVal briefingID As Decimal) As Integer
        Dim lrcDBParam As DbParameter = Nothing
        Dim lrcDBParamCol As DbParameterCollection = Nothing
        Dim lsb As StringBuilder = Nothing

        Try
            lsb = New StringBuilder
            lsb.Append(String.Format("UPDATE {0} ", dtApplicant.TableName))
            ' Moves every applicant whose column named by dtBriefing.BriefingID is 0 onto the
            ' given briefing; with briefingID 4, all such rows become 4. The Set prefix keeps the
            ' two parameter names apart in case dtApplicant.BriefingID and dtBriefing.BriefingID
            ' hold the same text.
            lsb.Append(String.Format("SET {0} = @Set{0} ", dtApplicant.BriefingID))
            lsb.Append(String.Format("WHERE {0} = @{0}", dtBriefing.BriefingID))

            lrcDBParam = New DbParameter
            lrcDBParam.ParameterName = String.Format("@Set{0}", dtApplicant.BriefingID)
            lrcDBParam.value = briefingID
            lrcDBParamCol = New DbParameterCollection
            lrcDBParamCol.Add(lrcDBParam)

            lrcDBParam = New DbParameter
            lrcDBParam.ParameterName = String.Format("@{0}", dtBriefing.BriefingID)
            lrcDBParam.value = 0D
            lrcDBParamCol.Add(lrcDBParam)


            ' The statement can touch any number of rows, including none, and the Execute result
            ' is returned as is.
            Return m_dbBase.Execute(lsb.ToString(), lrcDBParamCol)
        Catch ex As Exception
            Throw
        Finally
            lrcDBParam = Nothing
            lrcDBParamCol = Nothing
            lsb = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 基本情報の削除
    ''' </summary>
    ''' <param name="applicantNo">応募者NO</param>
    ''' <returns>result :failed(0) successful(1)</returns>
    Public Function DeleteInfo(ByVal applicantNo As Decimal) As Integer

        Dim lrdtDataTable As DataTable = Nothing
        Dim lrDr As DataRow = Nothing

        Try
            ' Builds a row holding only ApplicantNO and passes it to Delete, which reads each key
            ' column from it, so any key column other than ApplicantNO would be bound as DBNull.
            ' The value returned is whatever Execute gives for that DELETE.
            lrdtDataTable = Me.GetTableSchema()
            lrDr = lrdtDataTable.NewRow
            lrDr(dtApplicant.ApplicantNO) = applicantNo
            lrdtDataTable.Rows.Add(lrDr)
            Return Me.Delete(lrDr)
        Catch ex As Exception
            Throw
        Finally
            If lrdtDataTable IsNot Nothing Then
                lrdtDataTable.Dispose()
                lrdtDataTable = Nothing
            End If
            lrDr = Nothing
        End Try

    End Function

End Class
