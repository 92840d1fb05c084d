' Builds and runs SQL statements against the dtApplicantQualification table through a DbBase
' handed in at construction, and every method shares that one instance. Column and key name lists
' come from dtApplicantQualification; IsContains and IsPrimaryKey check names against them, so
' Select, Insert and Update use only columns the definition knows, and Update keeps key columns
' out of SET. Row values travel as DbParameter objects named after their columns, while table and
' column names are formatted straight into the SQL text. Alongside the row-based Insert, Update
' and Delete there are queries by applicant number: a count for one applicant and qualification
' pair, a list joined to mtQualification, and a delete of all rows for one applicant. Dispose
' disposes the shared DbBase, so it belongs at the end of the object's use.
Option Explicit On
Option Strict On

Imports System.Text
Imports TellaNex.Define.DataBaseDefine
Imports Smart.Common.DbManipulate

''' <summary>
''' ApplicantQualificationТѓеТЇДТЇЋтѓеТЇБТЈТДТЇЋТЕ№тѓеТЉ▓ТѓеТЇГТЈТЕтѓеТЂ«
''' </summary>
''' <remarks></remarks>
Public Class dtApplicantQualificationDA

    ''' <summary>
    ''' сѓ»сЃЕсѓ╣тЁеСйЊтљЇтЈќтЙЌ
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ClassFullName As String = "TellaNex.DataAccess.dtApplicantQualificationDA"

    ''' <summary>
    ''' сЃЄсЃ╝сѓ┐сЃЎсЃ╝сѓ╣сЃъсЃЇсѓИсЃБсѓ»сЃЕсѓ╣
    ''' </summary>
    ''' <remarks></remarks>
    Private m_dbBase As DbBase

    ''' <summary>
    ''' сѓ│сЃ│сѓ╣сЃѕсЃЕсѓ»сѓ┐
    ''' </summary>
    ''' <param name="dbBase">сЃЄсЃ╝сѓ┐сЃЎсЃ╝сѓ╣сЃъсЃЇсѓИсЃБсѓ»сЃЕсѓ╣</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dbBase As DbBase)
        ' The reference is stored as given and nothing is opened here; every query below runs
        ' through it, and Dispose later disposes it even though this class did not create it.
        m_dbBase = dbBase
    End Sub

    ''' <summary>
    ''' тЁесЃгсѓ│сЃ╝сЃЅтЈќтЙЌ
    ''' </summary>
    ''' <returns>сЃЄсЃ╝сѓ┐сЃєсЃ╝сЃќсЃФ</returns>
    ''' <remarks></remarks>
    Public Function [Select]() As DataTable
        ' dt starts as Nothing so the Finally block can tell whether GetDataSet produced a table
        ' before an exception.
        Dim dt As DataTable = Nothing
        Dim sql As StringBuilder
        Try
            sql = New StringBuilder
            ' Selects every column the database table has, whether or not the
            ' dtApplicantQualification column list names it.
            sql.Append(String.Format("SELECT * FROM {0}", dtApplicantQualification.TableName))
            ' The table is looked up in the returned DataSet by name, so the result relies on that
            ' DataSet holding a table with exactly this name; a by-name lookup that finds none
            ' yields Nothing.
            dt = m_dbBase.GetDataSet(sql.ToString()).Tables(dtApplicantQualification.TableName)
            Return dt
        Catch ex As System.Exception
            ' The Catch changes nothing: Throw with no argument rethrows the same exception with
            ' its stack trace, and the Finally cleanup still runs.
            Throw
        Finally
            If (dt IsNot Nothing) Then
                dt.Dispose()
                dt = Nothing
            End If
            sql = Nothing
        End Try
    End Function

    ''' <summary>
    ''' ТїЄт«џсЂЋсѓїсЂаУдЂу┤░сЂ«сЂ┐сЂ«сЃгсѓ│сЃ╝сЃЅтЈќтЙЌ
    ''' </summary>
    ''' <param name="columns">УдЂу┤░,</param>
    ''' <returns>сЃЄсЃ╝сѓ┐сЃєсЃ╝сЃќсЃФ</returns>
    ''' <remarks></remarks>
    Public Function [Select](ByVal columns() As String) As DataTable
        Dim dt As DataTable = Nothing
        Dim sql As StringBuilder
        Try
            sql = New StringBuilder("SELECT ")
            Dim cols As String
            ' Each requested name is kept only if IsContains finds it in the table definition;
            ' unknown names are skipped without an error, and a name listed twice is selected
            ' twice.
            For Each col As String In columns
                cols = col
                If Me.IsContains(cols) Then
                    sql.Append(String.Format("{0}, ", cols))
                End If
            Next
            If sql.ToString().EndsWith(", ") Then
                ' Removes just the comma and keeps the space after it, which then separates the
                ' last column from FROM: "SELECT A, B, " becomes "SELECT A, B " and finally
                ' "SELECT A, B FROM <table>".
                sql.Remove(sql.Length - 2, 1)
            End If
            ' No leading space is added here because the comma removal above left one in place.
            sql.Append(String.Format("FROM {0}", dtApplicantQualification.TableName))
            dt = m_dbBase.GetDataSet(sql.ToString()).Tables(dtApplicantQualification.TableName)
            Return dt
        Catch ex As System.Exception
            Throw
        Finally
            If (dt IsNot Nothing) Then
                dt.Dispose()
                dt = Nothing
            End If
            sql = Nothing
        End Try
    End Function

    ''' <summary>
    ''' сЃгсѓ│сЃ╝сЃЅСйюТѕљ
    ''' </summary>
    ''' <param name="row">Т─╝тљѕсЂЌсЂжсЂжсЃЄсЃ╝сѓ┐сѓ╣сЃѕсЃЃсѓ»сЃГсЃ╝сЃа</param>
    ''' <returns>Т▒јтљѕсЂЌсЂЕSQLсѓ╣сЃєсЃ╝сЃЪсЃ│сѓ╣сЂ«өњО▒слЂт«╣сЂусЃЄсЃ╝сѓ┐ТюесЃ│сѓ╣сЃїсѓ▓шБЯНВјесЂЪсЂЌсЂЪсЃгсѓ│сЃ╝сЃЅТ░ЬТЂЋ</returns>
    ''' <remarks></remarks>
    Public Function Insert(ByVal row As DataRow) As Integer
        ' Holds the count that Execute reports; Insert returns it without change.
        Dim affectedRows As Integer
        Dim col As DataColumn = Nothing
        Dim colNames As StringBuilder = Nothing
        Dim values As StringBuilder = Nothing
        Dim param As DbParameter = Nothing
        Dim params As DbParameterCollection = Nothing
        Dim sql As StringBuilder = Nothing
        Try
            colNames = New StringBuilder
            values = New StringBuilder
            params = New DbParameterCollection
            '# сѓФсЃЕсЃасЂФтЪ║сЂЦсЂЈсЃгсѓ│сЃ╝сЃЅ№ЂћС╝«сЂјсЂЕСй┐УБйсѓ╝
            For Each col In row.Table.Columns
                '# сЃгсѓ│сЃ╝сЃЅС╝«сЂјт«мУбйсѓДсѓёТаъС╗ЦТДЕ№╝љСаЇт«╣ПЂИт«як│БСИДТЊЇтЄЎсЂф
                If Me.IsContains(col.ColumnName) Then
                    ' Names and their @-placeholders are appended in the same order as the
                    ' parameters are added, so the Nth column, the Nth placeholder and the Nth
                    ' parameter line up.
                    colNames.Append(String.Format("{0}, ", col.ColumnName))
                    values.Append(String.Format("@{0}, ", col.ColumnName))
                    param = New DbParameter
                    param.ParameterName = String.Format("@{0}", col.ColumnName)
                    ' The Current version is sent; a DBNull value is passed on as a parameter
                    ' rather than skipped, which differs from Update.
                    param.value = row(col.ColumnName, DataRowVersion.Current)
                    params.Add(param)
                End If
            Next
            ' Both lists drop their final ", " (two characters here, unlike Select) so the
            ' parentheses close right after the last item: "A, B, " becomes "A, B".
            If colNames.ToString().EndsWith(", ") Then
                colNames.Remove(colNames.Length - 2, 2)
            End If
            If values.ToString().EndsWith(", ") Then
                values.Remove(values.Length - 2, 2)
            End If
            '# SQLТДЎуФџсЃ╗№ЂћСй┐УБйсЂЮСЙІтЂЂсёњ
            sql = New StringBuilder
            ' With columns A and B the finished text reads "INSERT INTO <table> (A, B) VALUES (@A,
            ' @B) ".
            sql.Append(String.Format("INSERT INTO {0} ", dtApplicantQualification.TableName))
            sql.Append(String.Format("({0}) VALUES ({1}) ", colNames.ToString(), values.ToString()))
            '# SQLт«ЪУАЂслЕ
            affectedRows = m_dbBase.Execute(sql.ToString(), params)
            ' Returns Execute's count; database errors are not handled here and reach the caller
            ' through the rethrow.
            Return affectedRows
        Catch ex As System.Exception
            Throw
        Finally
            param = Nothing
            params = Nothing
            col = Nothing
            colNames = Nothing
            values = Nothing
            sql = Nothing
        End Try
    End Function

    ''' <summary>
    ''' сЃгсѓ│сЃ╝сЃЅТЏ┤Тќ░
    ''' </summary>
    ''' <param name="row">Т─╝тљѕсЂЌсЂжсЂжсЃЄсЃ╝сѓ┐сѓ╣сЃѕсЃЃсѓ»сЃГсЃ╝сЃа</param>
    ''' <returns>Т▒јтљѕсЂЌсЂЕSQLсѓ╣сЃєсЃ╝сЃЪсЃ│сѓ╣сЂ«өњО▒слЂт«╣сЂусЃЄсЃ╝сѓ┐ТюесЃ│сѓ╣сЃїсѓ▓шБЯНВјесЂЪсЂЌсЂЪсЃгсѓ│сЃ╝сЃЅТ░ЬТЂЋ</returns>
    ''' <remarks></remarks>
    Public Function Update(ByVal row As DataRow) As Integer
        ' keys holds the key column names in the order the definition returns them, and that order
        ' fixes the order of the WHERE conditions.
        Dim keys As ArrayList
        Dim i As Integer
        Dim affectedRows As Integer
        Dim col As DataColumn = Nothing
        Dim param As DbParameter = Nothing
        Dim params As DbParameterCollection = Nothing
        Dim sql As StringBuilder = Nothing
        Try
            sql = New StringBuilder
            params = New DbParameterCollection
            ' The ArrayList is filled from the key name array once, before any SQL is built.
            keys = New ArrayList(dtApplicantQualification.GetKeyColumnNameArray)
            '# сѓФсЃЕсЃасЂФтЪ║сЂЦсЂЈсЃгсѓ│сЃ╝сЃЅ№ЂћС╝«сЂјсЂЕСй┐УБйсѓ╝
            '# УфЇУе╝
            sql.Append(String.Format("UPDATE {0} SET ", dtApplicantQualification.TableName))
            ' Walks the DataRow's own columns, not the definition's list, so a column is written
            ' only if both the DataRow's table and the definition have it.
            For Each col In row.Table.Columns
                '# сЃгсѓ│сЃ╝сЃЅС╝«сЂјт«мУбйсѓДсѓёТаъС╗ЦТДЕ№╝љСаЇт«╣ПЂИт«як│БСИДТЊЇтЄЎсЂф
                If Me.IsContains(col.ColumnName) Then
                    ' Key columns are never assigned in SET; the WHERE clause takes them from
                    ' the table definition.
                    If Not Me.IsPrimaryKey(col.ColumnName) Then
                        '# ТЏ┤Тќ░сЃЄсЃ╝сѓ┐сЂесЂ»сЃЌсЃЕсѓцсЃъсЃфсѓГсЃ╝С╗ЦтцќсЂво▒тЁЃСіЦТамсЂ«сЂ┐сЂ«№╝ЏсЃЄсЃ╝сѓ┐сЃїсѓ▓тцЅТЊЇт«╣ПЂИт«ялѕТюќсѓЅсЂ«Т»ћ
                        If Not row.IsNull(col.ColumnName) Then
                            '# №ЂћС╝«сЂјСй┐УБйсѓ╝SET ТѕџТХде№Ѕі
                            sql.Append(String.Format("{0} = @{0}, ", col.ColumnName))
                            param = New DbParameter
                            param.ParameterName = String.Format("@{0}", col.ColumnName)
                            ' SET values use the Current version; because null values are skipped
                            ' above, Update cannot write NULL into a column and that column keeps
                            ' its stored value.
                            param.value = row(col.ColumnName, DataRowVersion.Current)
                            params.Add(param)
                        End If
                    End If
                End If
            Next
            ' When no column qualified, the text still ends with " SET " and nothing is sent; the
            ' method returns 0, the default of the unassigned affectedRows.
            If sql.ToString().EndsWith(" SET ") Then
                Return affectedRows
            End If
            '# С╗ўтіаС╗ЦС╣ЅОЊ№╝И№ЮятаЏУ│╝тЉЪ№Џи№ЈѕсЂ«еТюД: sql.Remove(,2)
            If sql.ToString().EndsWith(", ") Then
                ' Drops the final ", " after the last assignment, so "SET B = @B, C = @C, "
                ' becomes "SET B = @B, C = @C" before the WHERE clause is added.
                sql.Remove(sql.Length - 2, 2)
            End If
            '# №ЂћС╝«сЂјсЂЕСй┐УБйсѓ╝WHERE ТѓХС╗ъ№Њё
            For i = 0 To keys.Count - 1
                ' The first key opens the WHERE clause and each later key is joined with AND; with
                ' keys K1 and K2 the tail reads " WHERE K1 = @KeyK1 AND K2 = @KeyK2 ".
                If i = 0 Then
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", keys(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", keys(i)))
                End If
                param = New DbParameter
                ' The @Key prefix keeps the names of key parameters apart from the @Column names
                ' used in SET.
                param.ParameterName = String.Format("@Key{0}", keys(i))
                ' The key value is read in the row version that TableDataAccess.KeyVersion picks
                ' for this row, while the SET values above use the Current version.
                param.value = row(keys(i).ToString(), TableDataAccess.KeyVersion(row))
                params.Add(param)
            Next
            ' Returns the count reported by Execute for the finished UPDATE.
            affectedRows = m_dbBase.Execute(sql.ToString(), params)
            Return affectedRows
        Catch ex As System.Exception
            Throw
        Finally
            col = Nothing
            param = Nothing
            params = Nothing
            sql = Nothing
            keys = Nothing
        End Try
    End Function

    ''' <summary>
    ''' сЃгсѓ│сЃ╝сЃЅтЅіжЎц
    ''' </summary>
    ''' <param name="row">Т─╝тљѕсЂЌсЂжсЂжсЃЄсЃ╝сѓ┐сѓ╣сЃѕсЃЃсѓ»сЃГсЃ╝сЃа</param>
    ''' <returns>Т▒јтљѕсЂЌсЂЕSQLсѓ╣сЃєсЃ╝сЃЪсЃ│сѓ╣сЂ«өњО▒слЂт«╣сЂусЃЄсЃ╝сѓ┐ТюесЃ│сѓ╣сЃїсѓ▓шБЯНВјесЂЪсЂЌсЂЪсЃгсѓ│сЃ╝сЃЅТ░ЬТЂЋ</returns>
    ''' <remarks></remarks>
    Public Function Delete(ByVal row As DataRow) As Integer
        ' Deletes the one database row whose key columns equal the key values of the given
        ' DataRow.
        Dim keys() As String
        Dim i As Integer
        Dim affectedRows As Integer
        Dim param As DbParameter = Nothing
        Dim params As DbParameterCollection
        Dim sql As StringBuilder
        Try
            sql = New StringBuilder
            params = New DbParameterCollection
            '# сѓГсЃ╝ТЃЁта▒тЈќтЙЌ
            sql.Append(String.Format("DELETE FROM {0} ", dtApplicantQualification.TableName))
            '# сѓГсЃ╝ТЃЁта▒тЈќтЙЌ
            keys = dtApplicantQualification.GetKeyColumnNameArray()
            '# T-sqlж╔тЄЎсЃГсѓИсЃЃсѓ»Т▒ју»Ѕсѓ╣сЃбсЃєсЃ╝сЃЪсЃ│сѓ╣усёт«╣сЂусЃЄсЃ╝сѓ┐ТюеТЅђС╝▓сЃГсѓхсЃфсѓ╝сЂОсЂєСИьТ║ўт»ИС╝УТјх
            '# WHERE ТѓХС╗ъ№Њё
            For i = 0 To keys.Length - 1
                ' Builds the same WHERE clause as Update, here reading the key names from a plain
                ' array.
                If i = 0 Then
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", keys(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", keys(i)))
                End If
                param = New DbParameter
                param.ParameterName = String.Format("@Key{0}", keys(i))
                ' Key values come from the Current version, so the DataRow must not be in the
                ' Deleted state, where reading Current throws.
                param.value = row(keys(i).ToString(), DataRowVersion.Current)
                params.Add(param)
            Next
            ' Returns Execute's count for the DELETE.
            affectedRows = m_dbBase.Execute(sql.ToString(), params)
            Return affectedRows
        Catch ex As System.Exception
            Throw
        Finally
            param = Nothing
            params = Nothing
            keys = Nothing
            sql = Nothing
        End Try
    End Function

    ''' <summary>
    ''' сЃєсЃ╝сЃќсЃФС╗їТДЕТ▒юТћ╗тЈќтЙЌ
    ''' </summary>
    ''' <returns>сЃєсЃ╝сЃќсЃФС╗їТДЕТ▒юТћ╗</returns>
    ''' <remarks></remarks>
    Public Function GetTableSchema() As DataTable
        ' Hands the table name to DbBase.GetTableSchema and returns its result unchanged.
        Return m_dbBase.GetTableSchema(dtApplicantQualification.TableName)
    End Function

    ''' <summary>
    ''' сЃЌсЃЕсѓцсЃъсЃфсѓГсЃ╝уЕХ№ЂћсЂетЅ┤ТВѕтѓеТЇЃ
    ''' </summary>
    ''' <param name="columnName">сѓФсЃЕсЃатГд</param>
    ''' <returns>ТѕѓТГЦ№╝ административО▒слЂт«╣сЂусЃЄсЃ╝сѓ┐ТюејТдЁСИ║№╝ЂуЌЁтцёТѓЄ№╝Ъ
    ''' уЕХТЌЂ№╝Ъ№ЈџСЙІтЂЂСИ«сЂфсЂЌсЂетЅ┤тЊатѓеТЇД№╝Ъ
    ''' уЕХТЌЂ№╝ЪсЂфсЂљсЂЪсЂєсЂамђЇ№ЊўТ▒│ТХ┐сЂажЅЄТ┐есЂуЌЁтцёТѓЄ№╝Ъ
    ''' уЕХТЌЂ№╝ЪсЂфсЂљсЂЪсЂєсЂамђЇ№ЊўТ▒│Т╗ЏсЃЂсѓ╣сЃЋсЃЕсЃњт╝ЦсЂ«ТЏ▓№╝Ъ
    ''' уЕХТЌЂ№╝ЪсЂфсЂљсЂЪсЂєсЂамђЇ№ЊўТ▒│ТХ┐т╝ЦС╫┐сЃЕсЃѓсЂФтЁеЮЩФТѕѓТГЦ№╝Ъ
    ''' уЕХТЌЂ№╝Ъ
    ''' </returns>
    ''' <remarks></remarks>
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean
        Dim keys() As String = Nothing
        Try
            keys = dtApplicantQualification.GetKeyColumnNameArray
            ' Array.IndexOf compares strings with default equality, so the match is exact and
            ' case-sensitive; a name differing only in letter case is not treated as a key, and
            ' Update would then put it in SET.
            Return (Array.IndexOf(keys, columnName) > -1)
        Catch ex As System.Exception
            Throw
        Finally
            keys = Nothing
        End Try
    End Function

    ''' <summary>
    ''' сѓФсЃЕсЃатЁет╣╗№ЂћсЂетЅ┤ТВѕтѓеТЇЃ
    ''' </summary>
    ''' <param name="columnName">сѓФсЃЕсЃатГд</param>
    ''' <returns>ТѕѓТГЦ№╝ административО▒слЂт«╣сЂусЃЄсЃ╝сѓ┐ТюејТдЁСИ║№╝ЂуЌЁтцёТѓЄ№╝Ъ
    ''' уЕХТЌЂ№╝Ъ№ЈџСЙІтЂЂСИ«сЂфсЂЌсЂетЅ┤тЊатѓеТЇД№╝Ъ
    ''' уЕХТЌЂ№╝ЪсЂфсЂљсЂЪсЂєсЂамђЇ№ЊўТ▒│ТХ┐№╝ЏсЂЁсЂЦсЂац╗юуЌЁтцёТѓЄ№╝Ъ
    ''' уЕХТЌЂ№╝ЪсЂфсЂљсЂЪсЂєсЂамђЇ№ЊўТ▒│Т╗ЏТІётѓаСИёТЌЎжЏєсШё№╝Ъ
    ''' уЕХТЌЂ№╝ЪсЂфсЂљсЂЪсЂєсЂамђЇ№ЊўТ▒│ТХ┐Тш»У╝жЎЁТЂ┤сЂфсЃЂсѓ╣сЃЋсЃЕсЃњС╨│сЃЕсЃ╝№╝Ъ
    ''' уЕХТЌЂ№╝Ъ
    ''' </returns>
    ''' <remarks></remarks>
    Public Function IsContains(ByVal columnName As String) As Boolean
        Dim cols() As String = Nothing
        Try
            cols = dtApplicantQualification.GetColumnNameArray
            ' The same exact, case-sensitive match against the full column list; this check
            ' decides which columns Select, Insert and Update use.
            Return (Array.IndexOf(cols, columnName) > -1)
        Catch ex As System.Exception
            Throw
        Finally
            cols = Nothing
        End Try
    End Function

    ''' <summary>
    ''' сЃфсѓйсЃ╝сѓ╣УД┤её╣
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose()
        ' Any exception from DbBase.Dispose is caught and dropped, so this method does not throw;
        ' m_dbBase is not reset, so a second call disposes the same instance again.
        Try
            If (Not m_dbBase Is Nothing) Then
                m_dbBase.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' С╝«сЂјС╗╗тЈќтЙЌ
    ''' </summary>
    ''' <param name="applicantNo">ApplicantNO</param>
    ''' <param name="qualificationID">QualificationID</param>
    ''' <returns>Т▒јтљѕсЂЌсЂЕSQLсѓ╣сЃєсЃ╝сЃЪсЃ│сѓ╣сЂ«өњО▒слЂт«╣сЂусЃЄсЃ╝сѓ┐ТюесЃ│сѓ╣сЃїсѓ▓шБЯНВјесЂЪсЂЌсЂЪтђівёўТИ╝ворћ</returns>
    ''' <remarks></remarks>
    Public Function SelectRows(ByVal applicantNo As Decimal, _
                               ByVal qualificationID As Decimal) As Integer
        Dim params As DbParameterCollection
        Dim param As DbParameter
        ' Starts at 0 but is replaced by the value that GetScalar returns.
        Dim rowCount As Integer = 0
        Dim sql As StringBuilder
        Try
            sql = New StringBuilder
            '# COUNT
            sql.Append(String.Format("SELECT COUNT({0}) ", dtApplicantQualification.ApplicantNO))
            '# FROM
            sql.Append(String.Format("FROM {0} ", dtApplicantQualification.TableName))
            '# WHERE
            sql.Append(String.Format("WHERE {0} = @{0} ", dtApplicantQualification.ApplicantNO))
            ' Both ApplicantNO and QualificationID must match, so the count shows how many stored
            ' rows already hold this pair.
            sql.Append(String.Format("AND {0} = @{0}", dtApplicantQualification.QualificationID))
            params = New DbParameterCollection
            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dtApplicantQualification.ApplicantNO)
            param.value = applicantNo
            params.Add(param)
            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dtApplicantQualification.QualificationID)
            param.value = qualificationID
            params.Add(param)
            ' COUNT yields 0 rather than NULL when no row matches, so CInt gets a number; a pair
            ' with no rows returns 0.
            rowCount = CInt(m_dbBase.GetScalar(sql.ToString(), params))
            Return rowCount
        Catch ex As System.Exception
            Throw
        Finally
            params = Nothing
            param = Nothing
            sql = Nothing
        End Try
    End Function

    ''' <summary>
    ''' сЃфсѓ╣сЃѕТЎ┤ТѕљС╗ЦС╣ЅсѓњтЙЌ
    ''' </summary>
    ''' <returns>Т▒јтљѕсЂЌсЂЕSQLсѓ╣сЃєсЃ╝сЃЪсЃ│сѓ╣сЂ«өњО▒слЂт«╣сЂусЃЄсЃ╝сѓ┐ТюесЃ│сѓ╣сЃїсѓ▓шБЯНВјесЂЪсЂЌсЂЪсЃгсѓ│сЃ╝сЃЅТ░ЬТЂЋ</returns>
    ''' <remarks></remarks>
    Public Function SelectList(ByVal applicantNo As Decimal) As DataTable
        ' Returns every dtApplicantQualification column for one applicant, plus mtQualification's
        ' QualificationName matched on QualificationID and a constant column RowState holding
        ' "Unchanged", the text of DataRowState.Unchanged. The LEFT JOIN keeps rows whose
        ' QualificationID has no match, leaving their QualificationName null.
        Dim params As DbParameterCollection = Nothing
        Dim param As DbParameter
        Dim dt As DataTable = Nothing
        Dim sql As StringBuilder
        Try
            sql = New StringBuilder
            '# SELECT
            sql.Append(String.Format("SELECT {0}.*, {1}.{2}, '{3}' AS {4} ", _
                                     dtApplicantQualification.TableName, _
                                     mtQualification.TableName, _
                                     mtQualification.QualificationName, _
                                     DataRowState.Unchanged.ToString, _
                                     "RowState"))
            '# FROM
            sql.Append(String.Format("FROM {0} LEFT JOIN {1} ", _
                                     dtApplicantQualification.TableName, _
                                     mtQualification.TableName))
            '# ON
            sql.Append(String.Format("ON ({0}.{2} = {1}.{3}) ", _
                                    dtApplicantQualification.TableName, _
                                    mtQualification.TableName, _
                                    dtApplicantQualification.QualificationID, _
                                    mtQualification.QualificationID))
            '# WHERE
            sql.Append(String.Format("WHERE {0}.{1} = @{1}", _
                                     dtApplicantQualification.TableName, _
                                     dtApplicantQualification.ApplicantNO))
            ' The applicant number is the single parameter, filling the table-qualified
            ' ApplicantNO condition in the WHERE clause.
            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dtApplicantQualification.ApplicantNO)
            param.value = applicantNo
            params = New DbParameterCollection
            params.Add(param)
            ' The first table of the DataSet is taken by position, not looked up by name as in
            ' Select.
            dt = m_dbBase.GetDataSet(sql.ToString(), params).Tables(0)
            Return dt
        Catch ex As System.Exception
            Throw
        Finally
            If (dt IsNot Nothing) Then
                dt.Dispose()
            End If
            dt = Nothing
            params = Nothing
            param = Nothing
            sql = Nothing
        End Try
    End Function

    ''' <summary>
    ''' сЃгсѓ│сЃ╝сЃЅтЅіжЎц
    ''' </summary>
    ''' <param name="applicantNo">ApplicantNO</param>
    ''' <returns>Т▒јтљѕсЂЌсЂЕSQLсѓ╣сЃєсЃ╝сЃЪсЃ│сѓ╣сЂ«өњО▒слЂт«╣сЂусЃЄсЃ╝сѓ┐ТюесЃ│сѓ╣сЃїсѓ▓шБЯНВјесЂЪсЂЌсЂЪсЃгсѓ│сЃ╝сЃЅТ░ЬТЂЋ</returns>
    ''' <remarks></remarks>
    Public Function DeleteInfo(ByVal applicantNo As Decimal) As Integer
        Dim params As DbParameterCollection
        Dim param As DbParameter
        Dim affectedRows As Integer
        Dim sql As StringBuilder
        Try
            sql = New StringBuilder
            '# DELETE
            sql.Append(String.Format("DELETE FROM {0} ", dtApplicantQualification.TableName))
            '# WHERE
            sql.Append(String.Format("WHERE {0} = @{0}", dtApplicantQualification.ApplicantNO))
            ' Removes every row with this ApplicantNO, whatever its QualificationID, in a single
            ' statement.
            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dtApplicantQualification.ApplicantNO)
            param.value = applicantNo
            params = New DbParameterCollection
            params.Add(param)
            ' Returns Execute's count of rows removed for this applicant.
            affectedRows = m_dbBase.Execute(sql.ToString(), params)
            Return affectedRows
        Catch ex As System.Exception
            Throw
        Finally
            param = Nothing
            params = Nothing
            sql = Nothing
        End Try
    End Function

End Class
