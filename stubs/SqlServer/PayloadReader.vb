' Stand-in for SQL Server: a small TDS endpoint that hands each statement to SQLite (SQL Server can't run here).
'
' Decoding of the client messages ([MS-TDS]): ALL_HEADERS and the RPC parameter values that
' Mono's SqlClient sends for Decimal, String, Int32, Byte() and DBNull.
Option Strict On
Option Explicit On

Imports System.IO
Imports System.Text

Public Class PayloadReader

    Private ReadOnly _data As Byte()

    Public Property Position As Integer

    Public Sub New(data As Byte())
        _data = data
    End Sub

    Public Function ReadByte() As Byte
        Dim value As Byte = _data(Position)
        Position += 1
        Return value
    End Function

    Public Function ReadUInt16() As Integer
        Dim value As Integer = BitConverter.ToUInt16(_data, Position)
        Position += 2
        Return value
    End Function

    Public Function ReadInt32() As Integer
        Dim value As Integer = BitConverter.ToInt32(_data, Position)
        Position += 4
        Return value
    End Function

    Public Function ReadInt64() As Long
        Dim value As Long = BitConverter.ToInt64(_data, Position)
        Position += 8
        Return value
    End Function

    Public Function ReadBytes(count As Integer) As Byte()
        Dim value(count - 1) As Byte
        Array.Copy(_data, Position, value, 0, count)
        Position += count
        Return value
    End Function

    Public Function ReadUnicode(chars As Integer) As String
        Dim value As String = Encoding.Unicode.GetString(_data, Position, chars * 2)
        Position += chars * 2
        Return value
    End Function

    Public Function ReadBVarChar() As String
        Return ReadUnicode(ReadByte())
    End Function

    ''' <summary>ALL_HEADERS (transaction descriptor, request count): read past them.</summary>
    Public Sub SkipAllHeaders()
        Dim total As Integer = BitConverter.ToInt32(_data, Position)
        Position += total
    End Sub

    ''' <summary>TYPE_INFO and value of one RPC parameter; Nothing for NULL.</summary>
    Public Function ReadParameterValue() As Object
        Dim type As Byte = ReadByte()
        Select Case type
            Case &H26  ' INTN
                ReadByte()
                Select Case ReadByte()
                    Case 0 : Return Nothing
                    Case 1 : Return CLng(ReadByte())
                    Case 2 : Return CLng(BitConverter.ToInt16(ReadBytes(2), 0))
                    Case 4 : Return CLng(ReadInt32())
                    Case Else : Return ReadInt64()
                End Select
            Case &H38  ' INT4
                Return CLng(ReadInt32())
            Case &H7F  ' INT8
                Return ReadInt64()
            Case &H6A, &H6C  ' DECIMALN, NUMERICN
                ReadByte()
                ReadByte()  ' precision
                Dim scale As Byte = ReadByte()
                Dim length As Integer = ReadByte()
                If length = 0 Then Return Nothing
                Dim positive As Boolean = ReadByte() = 1
                Dim magnitude(15) As Byte
                Array.Copy(ReadBytes(length - 1), magnitude, length - 1)
                Return New Decimal(BitConverter.ToInt32(magnitude, 0), BitConverter.ToInt32(magnitude, 4),
                                   BitConverter.ToInt32(magnitude, 8), Not positive, scale)
            Case &HE7, &HEF  ' NVARCHAR, NCHAR
                Dim maxLength As Integer = ReadUInt16()
                ReadBytes(5)  ' collation
                Dim bytes As Byte() = If(maxLength = &HFFFF, ReadPlp(), ReadShortValue())
                Return If(bytes Is Nothing, Nothing, Encoding.Unicode.GetString(bytes))
            Case &HA5, &HAD  ' BIGVARBINARY, BIGBINARY
                Dim maxLength As Integer = ReadUInt16()
                Return If(maxLength = &HFFFF, ReadPlp(), ReadShortValue())
            Case &H63  ' NTEXT (a statement longer than 4000 characters)
                ReadInt32()
                ReadBytes(5)
                Dim length As Integer = ReadInt32()
                Return If(length < 0, Nothing, Encoding.Unicode.GetString(ReadBytes(length)))
            Case &H22  ' IMAGE
                ReadInt32()
                Dim length As Integer = ReadInt32()
                Return If(length < 0, Nothing, ReadBytes(length))
            Case Else
                ' Parameters of other types, such as bit, float or datetime, fail here with error
                ' 50000, though SQL Server accepts them.
                Throw New ServerErrorException(50000, String.Format("Unsupported parameter type 0x{0:X2}", type))
        End Select
    End Function

    Private Function ReadShortValue() As Byte()
        Dim length As Integer = ReadUInt16()
        Return If(length = &HFFFF, Nothing, ReadBytes(length))
    End Function

    ''' <summary>PLP: total length (all ones for NULL), then chunks up to a zero-length one.</summary>
    Private Function ReadPlp() As Byte()
        If ReadInt64() = -1L Then Return Nothing
        Using buffer As New MemoryStream
            Do
                Dim chunk As Integer = ReadInt32()
                If chunk = 0 Then Exit Do
                buffer.Write(_data, Position, chunk)
                Position += chunk
            Loop
            Return buffer.ToArray()
        End Using
    End Function

End Class
