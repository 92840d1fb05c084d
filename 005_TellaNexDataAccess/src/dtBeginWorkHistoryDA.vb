' Reads and writes the dtBeginWorkHistory table with parameterized SQL, sending each statement
' through the DbBase passed to the constructor and shared by every method. The column and key name
' lists of dtBeginWorkHistory decide, through IsContains and IsPrimaryKey, which DataRow columns
' Select, Insert and Update use and which columns form the WHERE clause. Values are bound as
' DbParameter objects, while table and column names are formatted into the SQL text.
' Employee-based queries fetch one row by employee and history ID, list an employee's rows ordered
' by Timing, or delete all of that employee's rows. Dispose disposes the shared DbBase, so it is
' the last call on the object.
Option Explicit On
Option Strict On

Imports System.Text
Imports TellaNex.Define.DataBaseDefine
Imports Smart.Common.DbManipulate

''' <summary>
''' BeginWorkHistoryТѓеТЇДТЇЋтѓеТЇБТЈТДТЇЋТЕ№тѓеТЅЉтюедЁЊтђЕтђЋтфјтѓеТЇЃ
''' </summary>
''' <remarks></remarks>
Public Class dtBeginWorkHistoryDA

    ''' <summary>
    ''' сѓ»сЃЕсѓ╣тЁеСйЊтљЇтЈќтЙЌ
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ClassFullName As String = "TellaNex.DataAccess.dtBeginWorkHistoryDA"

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
        ' Keeps the caller's DbBase reference as is; all SQL below runs through it and Dispose
        ' disposes it.
        m_dbBase = dbBase
    End Sub

    ''' <summary>
    ''' тЁесЃгсѓ│сЃ╝сЃЅтЈќтЙЌ
    ''' </summary>
    ''' <returns>сЃЄсЃ╝сѓ┐сЃєсЃ╝сЃќсЃФ</returns>
    ''' <remarks></remarks>
    Public Function [Select]() As DataTable
        ' Starting at Nothing lets the Finally block skip disposal when no table was produced.
        Dim dt As DataTable = Nothing
        Dim sql As StringBuilder
        Try
            sql = New StringBuilder
            ' Reads all columns the database table has, independent of the dtBeginWorkHistory
            ' column list.
            sql.Append(String.Format("SELECT * FROM {0}", dtBeginWorkHistory.TableName))
            ' The result is found in the DataSet by table name; a DataSet without a table of that
            ' name makes the lookup return Nothing.
            dt = m_dbBase.GetDataSet(sql.ToString()).Tables(dtBeginWorkHistory.TableName)
            Return dt
        Catch ex As System.Exception
            ' Rethrows the same exception with its stack trace; the Finally block still runs
            ' first.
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
            ' Requested names missing from the table definition are dropped without an error, and
            ' duplicates are selected as often as they are listed.
            For Each col As String In columns
                cols = col
                If Me.IsContains(cols) Then
                    sql.Append(String.Format("{0}, ", cols))
                End If
            Next
            If sql.ToString().EndsWith(", ") Then
                ' Only the comma is removed and its space kept, so "SELECT X, Y, " becomes "SELECT
                ' X, Y " and then "SELECT X, Y FROM <table>".
                sql.Remove(sql.Length - 2, 1)
            End If
            ' Relies on the space left behind by the comma removal to separate the column list
            ' from FROM.
            sql.Append(String.Format("FROM {0}", dtBeginWorkHistory.TableName))
            dt = m_dbBase.GetDataSet(sql.ToString()).Tables(dtBeginWorkHistory.TableName)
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
        ' Inserts one row built from the DataRow columns that the table definition also lists.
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
                    ' Names and placeholders are appended in the same order as the parameters are
                    ' added, keeping all three lists aligned.
                    colNames.Append(String.Format("{0}, ", col.ColumnName))
                    values.Append(String.Format("@{0}, ", col.ColumnName))
                    param = New DbParameter
                    param.ParameterName = String.Format("@{0}", col.ColumnName)
                    ' The Current version is sent; DBNull values are inserted as parameters
                    ' instead of being skipped.
                    param.value = row(col.ColumnName, DataRowVersion.Current)
                    params.Add(param)
                End If
            Next
            ' Removes the trailing ", " from both lists, e.g. "@X, @Y, " becomes "@X, @Y", so the
            ' VALUES list closes cleanly.
            If colNames.ToString().EndsWith(", ") Then
                colNames.Remove(colNames.Length - 2, 2)
            End If
            If values.ToString().EndsWith(", ") Then
                values.Remove(values.Length - 2, 2)
            End If
            '# SQLТДЎуФџсЃ╗№ЂћСй┐УБйсЂЮСЙІтЂЂсёњ
            sql = New StringBuilder
            ' With columns X and Y the statement becomes "INSERT INTO <table> (X, Y) VALUES (@X,
            ' @Y) ".
            sql.Append(String.Format("INSERT INTO {0} ", dtBeginWorkHistory.TableName))
            sql.Append(String.Format("({0}) VALUES ({1}) ", colNames.ToString(), values.ToString()))
            '# SQLт«ЪУАЂслЕ
            affectedRows = m_dbBase.Execute(sql.ToString(), params)
            ' Returns the count reported by Execute; failures propagate through the rethrow.
            Return affectedRows
        Catch ex As System.Exception
            Throw
        Finally
            col = Nothing
            param = Nothing
            params = Nothing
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
        ' Updates the non-key columns of one row and finds that row by its key values.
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
            ' The key names are copied into an ArrayList whose order sets the order of the WHERE
            ' conditions.
            keys = New ArrayList(dtBeginWorkHistory.GetKeyColumnNameArray)
            '# сѓФсЃЕсЃасЂФтЪ║сЂЦсЂЈсЃгсѓ│сЃ╝сЃЅ№ЂћС╝«сЂјсЂЕСй┐УБйсѓ╝
            '# УфЇУе╝
            sql.Append(String.Format("UPDATE {0} SET ", dtBeginWorkHistory.TableName))
            ' Iterates the DataRow's columns, so a column the definition lists but the DataRow
            ' lacks is never written.
            For Each col In row.Table.Columns
                '# сЃгсѓ│сЃ╝сЃЅС╝«сЂјт«мУбйсѓДсѓёТаъС╗ЦТДЕ№╝љСаЇт«╣ПЂИт«як│БСИДТЊЇтЄЎсЂф
                If Me.IsContains(col.ColumnName) Then
                    ' Key columns never appear in SET; the WHERE clause takes them from the
                    ' table definition.
                    If Not Me.IsPrimaryKey(col.ColumnName) Then
                        '# ТЏ┤Тќ░сЃЄсЃ╝сѓ┐сЂесЂ»сЃЌсЃЕсѓцсЃъсЃфсѓГсЃ╝С╗ЦтцќсЂво▒тЁЃСіЦТамсЂ«сЂ┐сЂ«№╝ЏсЃЄсЃ╝сѓ┐сЃїсѓ▓тцЅТЊЇт«╣ПЂИт«ялѕТюќсѓЅсЂ«Т»ћ
                        If Not row.IsNull(col.ColumnName) Then
                            '# №ЂћС╝«сЂјСй┐УБйсѓ╝SET ТѕџТХде№Ѕі
                            sql.Append(String.Format("{0} = @{0}, ", col.ColumnName))
                            param = New DbParameter
                            param.ParameterName = String.Format("@{0}", col.ColumnName)
                            ' Non-null non-key values go in with their Current version; null
                            ' values are left out, so a column cannot be set to NULL here and
                            ' keeps its stored value.
                            param.value = row(col.ColumnName, DataRowVersion.Current)
                            params.Add(param)
                        End If
                    End If
                End If
            Next
            ' If no column qualified, the text ends with " SET " and no statement runs; the method
            ' returns 0, since affectedRows is still unassigned.
            If sql.ToString().EndsWith(" SET ") Then
                Return affectedRows
            End If
            '# С╗ўтіаС╗ЦС╣ЅОЊ№╝И№ЮятаЏУ│╝тЉЪ№Џи№ЈѕсЂ«еТюД: sql.Remove(,2)
            If sql.ToString().EndsWith(", ") Then
                ' Trims the last ", " so the SET list ends at its final assignment before " WHERE"
                ' follows.
                sql.Remove(sql.Length - 2, 2)
            End If
            '# №ЂћС╝«сЂјсЂЕСй┐УБйсѓ╝WHERE ТѓХС╗ъ№Њё
            For i = 0 To keys.Count - 1
                ' The first key starts the WHERE clause and later keys add AND conditions, e.g. "
                ' WHERE K1 = @KeyK1 AND K2 = @KeyK2 ".
                If i = 0 Then
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", keys(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", keys(i)))
                End If
                param = New DbParameter
                ' Key parameters carry an @Key prefix so they cannot share a name with SET
                ' parameters.
                param.ParameterName = String.Format("@Key{0}", keys(i))
                ' The key value is taken in the version TableDataAccess.KeyVersion returns for
                ' this row, while SET values use Current.
                param.value = row(keys(i).ToString(), TableDataAccess.KeyVersion(row))
                params.Add(param)
            Next
            ' Returns the count Execute reports for the UPDATE.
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
        ' Deletes the database row matching the key columns of the given DataRow.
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
            sql.Append(String.Format("DELETE FROM {0} ", dtBeginWorkHistory.TableName))
            '# сѓГсЃ╝ТЃЁта▒тЈќтЙЌ
            keys = dtBeginWorkHistory.GetKeyColumnNameArray()
            '# T-sqlж╔тЄЎсЃГсѓИсЃЃсѓ»Т▒ју»Ѕсѓ╣сЃбсЃєсЃ╝сЃЪсЃ│сѓ╣усёт«╣сЂусЃЄсЃ╝сѓ┐ТюеТЅђС╝▓сЃГсѓхсЃфсѓ╝сЂОсЂєСИьТ║ўт»ИС╝УТјх
            '# WHERE ТѓХС╗ъ№Њё
            For i = 0 To keys.Length - 1
                ' Same WHERE construction as Update, driven by the key name array.
                If i = 0 Then
                    sql.Append(String.Format(" WHERE {0} = @Key{0} ", keys(i)))
                Else
                    sql.Append(String.Format("AND {0} = @Key{0} ", keys(i)))
                End If
                param = New DbParameter
                param.ParameterName = String.Format("@Key{0}", keys(i))
                ' Reads keys from the Current version, which throws for a DataRow already in the
                ' Deleted state.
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
        ' Passes the table name to DbBase.GetTableSchema and returns its result as is.
        Return m_dbBase.GetTableSchema(dtBeginWorkHistory.TableName)
    End Function

    ''' <summary>
    ''' сЃЌсЃЕсѓцсЃъсЃфсѓГсЃ╝уЕХ№ЂћсЂетЅ┤ТВѕтѓеТЇЃ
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
    Public Function IsPrimaryKey(ByVal columnName As String) As Boolean
        Dim keys() As String = Nothing
        Try
            keys = dtBeginWorkHistory.GetKeyColumnNameArray
            ' Exact, case-sensitive lookup in the key name list; Update uses it to keep key
            ' columns out of SET.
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
            cols = dtBeginWorkHistory.GetColumnNameArray
            ' Exact, case-sensitive lookup in the full column list, which filters the columns used
            ' by Select, Insert and Update.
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
        ' Exceptions from DbBase.Dispose are swallowed; m_dbBase stays set, so calling Dispose
        ' twice disposes the same instance twice.
        Try
            If (Not m_dbBase Is Nothing) Then
                m_dbBase.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' сЃгсѓ│сЃ╝сЃЅ1 С╗ХтЈќтЙЌ
    ''' </summary>
    ''' <returns>Т▒јтљѕсЂЌсЂЕSQLсѓ╣сЃєсЃ╝сЃЪсЃ│сѓ╣сЂ«өњО▒слЂт«╣сЂусЃЄсЃ╝сѓ┐ТюесЃ│сѓ╣сЃїсѓ▓шБЯНВјесЂЪсЂЌсЂЪсЃгсѓ│сЃ╝сЃЅТ░ЬТЂЋ</returns>
    ''' <remarks></remarks>
    Public Function SelectInfo(ByVal employeeID As Decimal, _
                               ByVal beginWorkHistoryID As Decimal) As DataRow
        ' Fetches the row matching both employee ID and history ID, or Nothing when none exists.
        Dim params As DbParameterCollection
        Dim param As DbParameter
        Dim dt As DataTable = Nothing
        Dim rowInfoHistory As DataRow
        Dim sql As StringBuilder
        Try
            sql = New StringBuilder
            '# SELECT, FROM
            sql.Append(String.Format("SELECT * FROM {0} ", dtBeginWorkHistory.TableName))
            '# WHERE
            sql.Append(String.Format("WHERE {0} = @{0} ", dtBeginWorkHistory.EmployeeID))
            ' The trailing space after each condition keeps the appended clauses apart.
            sql.Append(String.Format("AND {0} = @{0} ", dtBeginWorkHistory.BeginWorkHistoryID))
            params = New DbParameterCollection
            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dtBeginWorkHistory.EmployeeID)
            param.value = employeeID
            params.Add(param)
            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dtBeginWorkHistory.BeginWorkHistoryID)
            param.value = beginWorkHistoryID
            params.Add(param)
            ' This GetDataSet overload gets 0 and 1 before the parameters, and the first table of
            ' the result is taken by position.
            dt = m_dbBase.GetDataSet(sql.ToString(), 0, 1, params).Tables(0)
            ' With no match the method returns Nothing instead of throwing, so callers must check
            ' for it; if several rows match, only the first is returned.
            If (0 < dt.Rows.Count) Then
                rowInfoHistory = dt.Rows(0)
            Else
                rowInfoHistory = Nothing
            End If
            ' The returned DataRow belongs to dt, the table the Finally block handles.
            Return rowInfoHistory
        Catch ex As System.Exception
            Throw
        Finally
            If (dt IsNot Nothing) Then
                dt.Dispose()
                dt = Nothing
            End If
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
    Public Function SelectList(ByVal employeeID As Decimal) As DataTable
        ' Lists all rows for one employee with every table column plus a constant RowState column
        ' holding "Unchanged", the text of DataRowState.Unchanged; unlike the applicant list, no
        ' second table is joined.
        Dim params As DbParameterCollection = Nothing
        Dim param As DbParameter
        Dim dt As DataTable = Nothing
        Dim sql As StringBuilder
        Try
            sql = New StringBuilder
            '# SELECT
            sql.Append(String.Format("SELECT {0}.*, '{1}' AS {2} ", _
                                     dtBeginWorkHistory.TableName, _
                                     DataRowState.Unchanged.ToString, _
                                     "RowState"))
            '# FROM
            sql.Append(String.Format("FROM {0} ", _
                                     dtBeginWorkHistory.TableName))
            '# WHERE
            sql.Append(String.Format("WHERE {0}.{1} = @{1} ", _
                                     dtBeginWorkHistory.TableName, _
                                     dtBeginWorkHistory.EmployeeID))
            ' The WHERE text ends with a space so ORDER BY can follow directly; with no direction
            ' given, rows come back sorted ascending by Timing.
            sql.Append(String.Format("ORDER BY {0}", _
                                     dtBeginWorkHistory.Timing))
            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dtBeginWorkHistory.EmployeeID)
            param.value = employeeID
            params = New DbParameterCollection
            params.Add(param)
            ' The first table of the DataSet is returned by position.
            dt = m_dbBase.GetDataSet(sql.ToString(), params).Tables(0)
            Return dt
        Catch ex As System.Exception
            Throw
        Finally
            If (dt IsNot Nothing) Then
                dt.Dispose()
                dt = Nothing
            End If
            params = Nothing
            param = Nothing
            sql = Nothing
        End Try
    End Function

    ''' <summary>
    ''' сЃгсѓ│сЃ╝сЃЅтЅіжЎц
    ''' </summary>
    ''' <param name="employeeID">EmployeeID</param>
    ''' <returns>Т▒јтљѕсЂЌсЂЕSQLсѓ╣сЃєсЃ╝сЃЪсЃ│сѓ╣сЂ«өњО▒слЂт«╣сЂусЃЄсЃ╝сѓ┐ТюесЃ│сѓ╣сЃїсѓ▓шБЯНВјесЂЪсЂЌсЂЪсЃгсѓ│сЃ╝сЃЅТ░ЬТЂЋ</returns>
    ''' <remarks></remarks>
    Public Function DeleteInfo(ByVal employeeID As Decimal) As Integer
        ' Deletes every row for this employee, whatever its history ID, in one statement.
        Dim params As DbParameterCollection
        Dim param As DbParameter
        Dim affectedRows As Integer
        Dim sql As StringBuilder
        Try
            sql = New StringBuilder
            '# DELETE
            sql.Append(String.Format("DELETE FROM {0} ", dtBeginWorkHistory.TableName))
            '# WHERE
            sql.Append(String.Format("WHERE {0} = @{0}", dtBeginWorkHistory.EmployeeID))
            ' EmployeeID is the only parameter, filling the single WHERE condition.
            param = New DbParameter
            param.ParameterName = String.Format("@{0}", dtBeginWorkHistory.EmployeeID)
            param.value = employeeID
            params = New DbParameterCollection
            params.Add(param)
            ' Returns Execute's count of rows removed for the employee.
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
