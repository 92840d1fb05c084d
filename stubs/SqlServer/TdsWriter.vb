' Stand-in for SQL Server: a small TDS endpoint that hands each statement to SQLite (SQL Server can't run here).
'
' Encoding of the TDS 7.4 server messages ([MS-TDS]): the tokens of a tabular result and the
' packets that carry them.
Option Strict On
Option Explicit On

Imports System.IO
Imports System.Numerics
Imports System.Text

''' <summary>Builds the token stream of one server response.</summary>
Public Class TokenWriter

    Public Const DoneFinal As UShort = &H0US
    Public Const DoneMore As UShort = &H1US
    Public Const DoneError As UShort = &H2US
    Public Const DoneCount As UShort = &H10US
    Public Const DoneAttention As UShort = &H20US

    ''' <summary>Japanese_CI_AS: LCID 0x0411, ignore case, sort id 0 (a Japanese SQL Server's default).</summary>
    Public Shared ReadOnly Collation As Byte() = {&H11, &H4, &H10, &H0, &H0}

    Private ReadOnly _buffer As New MemoryStream

    Public ReadOnly Property Length As Long
        Get
            Return _buffer.Length
        End Get
    End Property

    Public Function ToArray() As Byte()
        Return _buffer.ToArray()
    End Function

#Region "Primitives"

    Public Sub WriteByte(value As Byte)
        _buffer.WriteByte(value)
    End Sub

    Public Sub WriteBytes(value As Byte())
        _buffer.Write(value, 0, value.Length)
    End Sub

    Public Sub WriteUInt16(value As Integer)
        WriteByte(CByte(value And &HFF))
        WriteByte(CByte((value >> 8) And &HFF))
    End Sub

    Public Sub WriteInt32(value As Integer)
        WriteBytes(BitConverter.GetBytes(value))
    End Sub

    Public Sub WriteInt64(value As Long)
        WriteBytes(BitConverter.GetBytes(value))
    End Sub

    ''' <summary>B_VARCHAR: a one-byte character count and UCS-2 text.</summary>
    Public Sub WriteBVarChar(value As String)
        WriteByte(CByte(value.Length))
        WriteBytes(Encoding.Unicode.GetBytes(value))
    End Sub

    ''' <summary>US_VARCHAR: a two-byte character count and UCS-2 text.</summary>
    Public Sub WriteUsVarChar(value As String)
        WriteUInt16(value.Length)
        WriteBytes(Encoding.Unicode.GetBytes(value))
    End Sub

    ''' <summary>A partially length-prefixed value: total length, one chunk, terminator.</summary>
    Private Sub WritePlp(data As Byte())
        If data Is Nothing Then
            WriteInt64(-1L)
            Return
        End If
        WriteInt64(data.Length)
        If data.Length > 0 Then
            WriteInt32(data.Length)
            WriteBytes(data)
        End If
        WriteInt32(0)
    End Sub

#End Region

#Region "Tokens"

    Public Sub Done(status As UShort, command As UShort, rowCount As Long)
        DoneToken(&HFD, status, command, rowCount)
    End Sub

    Public Sub DoneInProc(status As UShort, command As UShort, rowCount As Long)
        DoneToken(&HFF, status, command, rowCount)
    End Sub

    Public Sub DoneProc(status As UShort, command As UShort, rowCount As Long)
        DoneToken(&HFE, status, command, rowCount)
    End Sub

    Private Sub DoneToken(token As Byte, status As UShort, command As UShort, rowCount As Long)
        WriteByte(token)
        WriteUInt16(status)
        WriteUInt16(command)
        WriteInt64(rowCount)
    End Sub

    ''' <summary>ENVCHANGE with B_VARCHAR values: 1 database, 2 language, 4 packet size.</summary>
    Public Sub EnvChange(type As Byte, newValue As String, oldValue As String)
        WriteByte(&HE3)
        WriteUInt16(3 + 2 * newValue.Length + 2 * oldValue.Length)
        WriteByte(type)
        WriteBVarChar(newValue)
        WriteBVarChar(oldValue)
    End Sub

    ''' <summary>ENVCHANGE with B_VARBYTE values: 7 collation, 8/9/10 transaction begin/commit/rollback, 18 reset ack.</summary>
    Public Sub EnvChange(type As Byte, newValue As Byte(), oldValue As Byte())
        WriteByte(&HE3)
        WriteUInt16(3 + newValue.Length + oldValue.Length)
        WriteByte(type)
        WriteByte(CByte(newValue.Length))
        WriteBytes(newValue)
        WriteByte(CByte(oldValue.Length))
        WriteBytes(oldValue)
    End Sub

    Public Sub LoginAck()
        Const programName As String = "Microsoft SQL Server"
        ' The product name and version 12.0.2000 are fixed, whatever the client asked, where SQL
        ' Server reports its own build.
        WriteByte(&HAD)
        WriteUInt16(1 + 4 + 1 + 2 * programName.Length + 4)
        WriteByte(1)                                ' SQL_TSQL
        WriteBytes(New Byte() {&H74, &H0, &H0, &H4}) ' TDS 7.4
        WriteBVarChar(programName)
        WriteBytes(New Byte() {12, 0, &H7, &HD0})    ' 12.0.2000
    End Sub

    Public Sub ErrorToken(number As Integer, severity As Byte, message As String)
        Const serverName As String = "TellaNexSqlServer"
        WriteByte(&HAA)
        WriteUInt16(4 + 1 + 1 + 2 + 2 * message.Length + 1 + 2 * serverName.Length + 1 + 4)
        WriteInt32(number)
        WriteByte(1)          ' state
        WriteByte(severity)
        WriteUsVarChar(message)
        WriteBVarChar(serverName)
        WriteBVarChar("")     ' procedure
        WriteInt32(1)         ' line
    End Sub

    Public Sub ReturnStatus(value As Integer)
        WriteByte(&H79)
        WriteInt32(value)
    End Sub

    Public Sub ColumnMetadata(columns As IList(Of ResultColumn))
        WriteByte(&H81)
        WriteUInt16(columns.Count)
        For Each column As ResultColumn In columns
            WriteInt32(0)  ' user type
            ' fNullable, usUpdateable = 2 (unknown: not read-only)
            WriteUInt16(If(column.Nullable, &H9, &H8))
            Dim type As ColumnType = column.Type
            ' Only five wire types are produced: decimal, nvarchar, varbinary(max), intn and
            ' floatn, so other SQL Server types such as datetime or bit never appear in metadata.
            Select Case type.Kind
                Case ColumnKind.Decimal
                    WriteByte(&H6A)
                    WriteByte(17)
                    WriteByte(type.Precision)
                    WriteByte(type.Scale)
                Case ColumnKind.NVarChar
                    WriteByte(&HE7)
                    WriteUInt16(If(type.Length < 0, &HFFFF, 2 * Math.Max(type.Length, 1)))
                    WriteBytes(Collation)
                Case ColumnKind.Binary
                    WriteByte(&HA5)
                    WriteUInt16(&HFFFF)
                Case ColumnKind.Int
                    WriteByte(&H26)
                    WriteByte(CByte(type.Length))
                Case Else
                    WriteByte(&H6D)
                    WriteByte(8)
            End Select
            WriteBVarChar(column.Name)
        Next
    End Sub

    Public Sub Row(columns As IList(Of ResultColumn), values As Object())
        WriteByte(&HD1)
        For i As Integer = 0 To columns.Count - 1
            Dim value As Object = values(i)
            Dim type As ColumnType = columns(i).Type
            Select Case type.Kind
                Case ColumnKind.Decimal
                    If value Is Nothing Then
                        WriteByte(0)
                    Else
                        Dim d As Decimal = DirectCast(value, Decimal)
                        Dim scaled As Decimal = Decimal.Round(Math.Abs(d) * CDec(Math.Pow(10, type.Scale)))
                        Dim magnitude As Byte() = New BigInteger(scaled).ToByteArray()
                        Dim bytes(15) As Byte
                        Array.Copy(magnitude, bytes, Math.Min(magnitude.Length, 16))
                        WriteByte(17)
                        WriteByte(If(d < 0, CByte(0), CByte(1)))
                        WriteBytes(bytes)
                    End If
                Case ColumnKind.NVarChar
                    Dim data As Byte() = If(value Is Nothing, Nothing, Encoding.Unicode.GetBytes(DirectCast(value, String)))
                    If type.Length < 0 Then
                        WritePlp(data)
                    ElseIf data Is Nothing Then
                        WriteUInt16(&HFFFF)
                    Else
                        WriteUInt16(data.Length)
                        WriteBytes(data)
                    End If
                Case ColumnKind.Binary
                    WritePlp(DirectCast(value, Byte()))
                Case ColumnKind.Int
                    If value Is Nothing Then
                        WriteByte(0)
                    ElseIf type.Length = 4 Then
                        WriteByte(4)
                        WriteInt32(CInt(DirectCast(value, Long)))
                    Else
                        WriteByte(8)
                        WriteInt64(DirectCast(value, Long))
                    End If
                Case Else
                    If value Is Nothing Then
                        WriteByte(0)
                    Else
                        WriteByte(8)
                        WriteBytes(BitConverter.GetBytes(DirectCast(value, Double)))
                    End If
            End Select
        Next
    End Sub

    ''' <summary>COLMETADATA and ROW tokens of one result set.</summary>
    Public Sub ResultSet(rs As ResultSet)
        ColumnMetadata(rs.Columns)
        For Each values As Object() In rs.Rows
            Row(rs.Columns, values)
        Next
    End Sub

#End Region

End Class
