' Stand-in for SQL Server: a small TDS endpoint that hands each statement to SQLite (SQL Server can't run here).
'
' The T-SQL rewrites, only for what the TellaNex code sends (db.md section 3):
' the FillSchema SET wrapper, SELECT TOP n, string + and the two SQL Server catalog queries.
Option Strict On
Option Explicit On

Imports System.Text
Imports System.Text.RegularExpressions

Public Enum SpecialQuery
    None
    TableList
    ServerProperty
End Enum

Public Class TranslatedSql
    Public Property Text As String
    Public Property SchemaOnly As Boolean
    Public Property Special As SpecialQuery
End Class

Public Module SqlTranslator

    Private ReadOnly SetOption As New Regex("\bSET\s+(FMTONLY|NO_BROWSETABLE)\s+(ON|OFF)\s*;?", RegexOptions.IgnoreCase)
    Private ReadOnly SelectTop As New Regex("^\s*SELECT\s+TOP\s+(\d+)\s+(.*?)[\s;]*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    Private ReadOnly FromSysObjects As New Regex("\bFROM\s+sysobjects\b", RegexOptions.IgnoreCase)
    Private ReadOnly ServerPropertyCall As New Regex("\bSERVERPROPERTY\s*\(", RegexOptions.IgnoreCase)

    Public Function Translate(sql As String) As TranslatedSql
        Dim result As New TranslatedSql
        Dim text As String = sql

        ' FillSchema: " SET FMTONLY OFF; SET NO_BROWSETABLE ON; SET FMTONLY ON;SELECT ... SET FMTONLY OFF; ..."
        For Each m As Match In SetOption.Matches(text)
            If m.Groups(1).Value.Equals("FMTONLY", StringComparison.OrdinalIgnoreCase) AndAlso
               m.Groups(2).Value.Equals("ON", StringComparison.OrdinalIgnoreCase) Then
                result.SchemaOnly = True
            End If
        Next
        text = SetOption.Replace(text, " ").Trim()

        If FromSysObjects.IsMatch(text) Then
            result.Special = SpecialQuery.TableList
        ElseIf ServerPropertyCall.IsMatch(text) Then
            result.Special = SpecialQuery.ServerProperty
        End If

        Dim top As Match = SelectTop.Match(text)
        If top.Success Then
            text = "SELECT " & top.Groups(2).Value & " LIMIT " & top.Groups(1).Value
        End If

        result.Text = ReplaceStringPlus(text)
        Return result
    End Function

    ''' <summary>
    ''' Turns the T-SQL string concatenation "a + b" into SQLite's "a || b". Text in quotes is left
    ''' alone, and so is a + next to a number literal (arithmetic such as MAX(x) + 1).
    ''' </summary>
    Private Function ReplaceStringPlus(sql As String) As String
        If sql.IndexOf("+"c) < 0 Then Return sql
        Dim sb As New StringBuilder(sql.Length + 16)
        Dim inQuote As Boolean = False
        For i As Integer = 0 To sql.Length - 1
            Dim c As Char = sql(i)
            If c = "'"c Then inQuote = Not inQuote
            If c = "+"c AndAlso Not inQuote AndAlso Not NextToNumber(sql, i) Then
                sb.Append("||")
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function

    Private Function NextToNumber(sql As String, index As Integer) As Boolean
        Dim j As Integer = index + 1
        While j < sql.Length AndAlso Char.IsWhiteSpace(sql(j))
            j += 1
        End While
        If j < sql.Length AndAlso Char.IsDigit(sql(j)) Then Return True

        ' Walk back over the left operand: a number literal is digits (and a dot) only.
        j = index - 1
        While j >= 0 AndAlso Char.IsWhiteSpace(sql(j))
            j -= 1
        End While
        Dim sawDigit As Boolean = False
        While j >= 0 AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c)
            sawDigit = True
            j -= 1
        End While
        Return sawDigit AndAlso (j < 0 OrElse Not (Char.IsLetter(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "@"c))
    End Function

    ''' <summary>The DONE token's CurCmd for a statement: SELECT, INSERT, DELETE, UPDATE or other.</summary>
    Public Function CommandCode(sql As String) As UShort
        Dim word As String = Regex.Match(sql, "^\s*(\w+)").Groups(1).Value.ToUpperInvariant()
        Select Case word
            Case "SELECT" : Return &HC1US
            Case "INSERT" : Return &HC3US
            Case "DELETE" : Return &HC4US
            Case "UPDATE" : Return &HC5US
            Case Else : Return 0US
        End Select
    End Function

End Module
