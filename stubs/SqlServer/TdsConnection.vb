' Stand-in for SQL Server: a small TDS endpoint that hands each statement to SQLite (SQL Server can't run here).
'
' One client connection, as Mono's managed System.Data.SqlClient speaks TDS 7.4 ([MS-TDS]):
' PRELOGIN without encryption, LOGIN7 with a SQL login, then SQL batches, RPC sp_executesql and
' transaction manager requests until the client goes away.
Option Strict On
Option Explicit On

Imports System.IO
Imports System.Net.Sockets
Imports System.Text

Public Class TdsConnection

    Private Const PacketSqlBatch As Byte = &H1
    Private Const PacketRpc As Byte = &H3
    Private Const PacketReply As Byte = &H4
    Private Const PacketAttention As Byte = &H6
    Private Const PacketTransaction As Byte = &HE
    Private Const PacketLogin7 As Byte = &H10
    Private Const PacketPrelogin As Byte = &H12

    Private Const StatusEndOfMessage As Byte = &H1
    Private Const StatusResetConnection As Byte = &H8
    Private Const StatusResetConnectionSkipTran As Byte = &H10

    Private ReadOnly _client As TcpClient
    Private ReadOnly _stream As NetworkStream
    Private ReadOnly _spid As Integer
    Private ReadOnly _settings As ServerSettings
    Private _packetSize As Integer = 4096
    Private _backend As SqliteBackend
    Private _transactionCount As Long

    ''' <summary>One client message, put together from its packets.</summary>
    Private Class Message
        Public Type As Byte
        Public Status As Byte
        Public Data As Byte()
    End Class

    Public Sub New(client As TcpClient, spid As Integer, settings As ServerSettings)
        _client = client
        _client.NoDelay = True
        _stream = client.GetStream()
        _spid = spid
        _settings = settings
    End Sub

    Public Sub Run()
        Try
            Dim message As Message = ReadMessage()
            If message Is Nothing Then Return
            If message.Type = PacketPrelogin Then
                ' The PRELOGIN reply is fixed: it always offers no encryption and no MARS,
                ' whatever the client asks for, unlike SQL Server, which negotiates both.
                SendPrelogin()
                message = ReadMessage()
                If message Is Nothing Then Return
            End If
            If message.Type <> PacketLogin7 OrElse Not Login(message.Data) Then Return

            Do
                message = ReadMessage()
                If message Is Nothing Then Exit Do
                Dim reply As New TokenWriter
                ' A pooled connection taken again: reset it (rolling back what the last user left open).
                If (message.Status And (StatusResetConnection Or StatusResetConnectionSkipTran)) <> 0 Then
                    ' Only an open transaction is rolled back here; a SQL Server connection reset
                    ' also clears session state such as SET options and temporary tables, which
                    ' this stub leaves as they were.
                    If (message.Status And StatusResetConnection) <> 0 Then _backend.Rollback()
                    reply.EnvChange(18, New Byte() {}, New Byte() {})
                End If
                Select Case message.Type
                    Case PacketSqlBatch : SqlBatch(message.Data, reply)
                    Case PacketRpc : Rpc(message.Data, reply)
                    Case PacketTransaction : TransactionRequest(message.Data, reply)
                    ' Attention only gets a DONE with the attention bit and nothing is cancelled,
                    ' since each request has already finished before the next message is read.
                    Case PacketAttention : reply.Done(TokenWriter.DoneAttention, 0, 0)
                    Case Else
                        reply.ErrorToken(50000, 16, "Unsupported TDS message type " & message.Type.ToString())
                        reply.Done(TokenWriter.DoneError, 0, 0)
                End Select
                Send(reply)
            Loop
        Catch ex As IOException
            ' The client went away.
        Catch ex As Exception
            Console.Error.WriteLine("connection " & _spid.ToString() & ": " & ex.ToString())
        Finally
            If _backend IsNot Nothing Then _backend.Dispose()
            _client.Close()
        End Try
    End Sub

#Region "Packets"

    Private Function ReadMessage() As Message
        Dim header(7) As Byte
        Dim body As New MemoryStream
        Dim message As New Message
        Dim first As Boolean = True
        Do
            If Not ReadExactly(header, 8) Then Return Nothing
            Dim length As Integer = (CInt(header(2)) << 8) Or header(3)
            Dim data(length - 9) As Byte
            If Not ReadExactly(data, data.Length) Then Return Nothing
            body.Write(data, 0, data.Length)
            If first Then
                message.Type = header(0)
                message.Status = header(1)
                first = False
            End If
            If (header(1) And StatusEndOfMessage) <> 0 Then Exit Do
        Loop
        message.Data = body.ToArray()
        Return message
    End Function

    Private Function ReadExactly(buffer As Byte(), count As Integer) As Boolean
        Dim offset As Integer = 0
        While offset < count
            Dim n As Integer = _stream.Read(buffer, offset, count - offset)
            If n <= 0 Then Return False
            offset += n
        End While
        Return True
    End Function

    ''' <summary>Sends a reply split into packets of the negotiated size.</summary>
    Private Sub Send(reply As TokenWriter)
        SendRaw(reply.ToArray())
    End Sub

    Private Sub SendRaw(data As Byte())
        Dim payloadSize As Integer = _packetSize - 8
        Dim offset As Integer = 0
        Dim packetId As Integer = 1
        Do
            Dim size As Integer = Math.Min(payloadSize, data.Length - offset)
            Dim last As Boolean = offset + size >= data.Length
            Dim packet(size + 7) As Byte
            packet(0) = PacketReply
            packet(1) = If(last, StatusEndOfMessage, CByte(0))
            packet(2) = CByte((size + 8) >> 8)
            packet(3) = CByte((size + 8) And &HFF)
            packet(4) = CByte(_spid >> 8)
            packet(5) = CByte(_spid And &HFF)
            packet(6) = CByte(packetId And &HFF)
            Array.Copy(data, offset, packet, 8, size)
            _stream.Write(packet, 0, packet.Length)
            offset += size
            packetId += 1
            If last Then Exit Do
        Loop
    End Sub

#End Region

#Region "Login"

    ''' <summary>PRELOGIN reply: version 12.0.2000, ENCRYPT_NOT_SUP, no instance, no MARS.</summary>
    Private Sub SendPrelogin()
        Dim options As Byte()() = {
            New Byte() {0, 12, 0, &H7, &HD0, 0, 0},  ' VERSION
            New Byte() {1, 2},                        ' ENCRYPTION: ENCRYPT_NOT_SUP
            New Byte() {2, 0},                        ' INSTOPT
            New Byte() {4, 0}}                        ' MARS off
        Dim w As New TokenWriter
        Dim offset As Integer = options.Length * 5 + 1
        For Each o As Byte() In options
            w.WriteByte(o(0))
            w.WriteByte(CByte(offset >> 8))
            w.WriteByte(CByte(offset And &HFF))
            w.WriteByte(0)
            w.WriteByte(CByte(o.Length - 1))
            offset += o.Length - 1
        Next
        w.WriteByte(&HFF)
        For Each o As Byte() In options
            For i As Integer = 1 To o.Length - 1
                w.WriteByte(o(i))
            Next
        Next
        SendRaw(w.ToArray())
    End Sub

    ''' <summary>LOGIN7: checks the SQL login and opens the database the client names.</summary>
    Private Function Login(data As Byte()) As Boolean
        Dim requestedPacketSize As Integer = BitConverter.ToInt32(data, 8)
        Dim user As String = LoginString(data, 40)
        Dim password As String = LoginPassword(data, 44)
        Dim database As String = LoginString(data, 68)
        If database = "" Then database = "master"

        Dim reply As New TokenWriter
        ' Only the one user name and password from the settings are accepted, and the LOGIN7
        ' option flags are never read, so integrated login is not offered, unlike SQL Server.
        If user <> _settings.User OrElse password <> _settings.Password Then
            reply.ErrorToken(18456, 14, String.Format("Login failed for user '{0}'.", user))
            reply.Done(TokenWriter.DoneError, 0, 0)
            Send(reply)
            Return False
        End If

        Try
            _backend = New SqliteBackend(Path.Combine(_settings.DataDirectory, database & ".db"))
        Catch ex As Exception
            reply.ErrorToken(4060, 11, String.Format("Cannot open database ""{0}"" requested by the login. The login failed. ({1})", database, ex.Message))
            reply.Done(TokenWriter.DoneError, 0, 0)
            Send(reply)
            Return False
        End Try

        If requestedPacketSize >= 512 AndAlso requestedPacketSize <= 32767 Then
            _packetSize = requestedPacketSize
        End If
        reply.EnvChange(1, database, "master")
        reply.EnvChange(7, TokenWriter.Collation, New Byte() {})
        reply.LoginAck()
        reply.EnvChange(4, _packetSize.ToString(), "4096")
        reply.Done(TokenWriter.DoneFinal, 0, 0)
        Send(reply)
        Return True
    End Function

    Private Shared Function LoginString(data As Byte(), fieldOffset As Integer) As String
        Dim offset As Integer = BitConverter.ToUInt16(data, fieldOffset)
        Dim chars As Integer = BitConverter.ToUInt16(data, fieldOffset + 2)
        Return Encoding.Unicode.GetString(data, offset, chars * 2)
    End Function

    ''' <summary>The password is sent with each byte's nibbles swapped and XORed with 0xA5.</summary>
    Private Shared Function LoginPassword(data As Byte(), fieldOffset As Integer) As String
        Dim offset As Integer = BitConverter.ToUInt16(data, fieldOffset)
        Dim chars As Integer = BitConverter.ToUInt16(data, fieldOffset + 2)
        Dim bytes(chars * 2 - 1) As Byte
        For i As Integer = 0 To bytes.Length - 1
            Dim b As Integer = data(offset + i) Xor &HA5
            bytes(i) = CByte(((b And &HF) << 4) Or (b >> 4))
        Next
        Return Encoding.Unicode.GetString(bytes)
    End Function

#End Region

#Region "Requests"

    Private Sub SqlBatch(data As Byte(), reply As TokenWriter)
        Dim r As New PayloadReader(data)
        r.SkipAllHeaders()
        Dim sql As String = r.ReadUnicode((data.Length - r.Position) \ 2)
        Try
            Dim result As BatchResult = _backend.Execute(sql, Nothing)
            For Each rs As ResultSet In result.ResultSets
                reply.ResultSet(rs)
            Next
            reply.Done(DoneStatus(result), result.CommandCode, DoneRowCount(result))
        Catch ex As ServerErrorException
            ' Every statement error is sent with severity 16 whatever its number, where SQL Server
            ' uses each error's own severity.
            reply.ErrorToken(ex.Number, 16, ex.Message)
            reply.Done(TokenWriter.DoneError, 0, 0)
        End Try
    End Sub

    ''' <summary>RPC: sp_executesql (ProcID 10) with the statement, its declarations and the values.</summary>
    Private Sub Rpc(data As Byte(), reply As TokenWriter)
        Dim r As New PayloadReader(data)
        r.SkipAllHeaders()
        Dim nameLength As Integer = r.ReadUInt16()
        Dim procedure As String
        If nameLength = &HFFFF Then
            procedure = If(r.ReadUInt16() = 10, "sp_executesql", "#")
        Else
            procedure = r.ReadUnicode(nameLength)
        End If
        r.ReadUInt16()  ' option flags

        Dim values As New List(Of KeyValuePair(Of String, Object))
        Try
            ' Only sp_executesql runs; any other procedure name, or a ProcID other than 10, gets
            ' error 2812, whereas SQL Server runs stored procedures and the other ProcIDs.
            If Not procedure.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                Throw New ServerErrorException(2812, String.Format("Could not find stored procedure '{0}'.", procedure))
            End If
            While r.Position < data.Length AndAlso data(r.Position) <> &HFF AndAlso data(r.Position) <> &H80
                Dim name As String = r.ReadBVarChar()
                r.ReadByte()  ' status flags
                values.Add(New KeyValuePair(Of String, Object)(name, r.ReadParameterValue()))
            End While
            If values.Count = 0 Then Throw New ServerErrorException(201, "Procedure 'sp_executesql' expects parameter '@statement', which was not supplied.")

            Dim sql As String = TryCast(values(0).Value, String)
            ' The declaration string in the second parameter is skipped unchecked and the
            ' remaining values are passed by name, where SQL Server parses the declarations.
            Dim result As BatchResult = _backend.Execute(sql, values.Skip(2).ToList())
            For Each rs As ResultSet In result.ResultSets
                reply.ResultSet(rs)
            Next
            reply.DoneInProc(DoneStatus(result) Or TokenWriter.DoneMore, result.CommandCode, DoneRowCount(result))
            reply.ReturnStatus(0)
            reply.DoneProc(TokenWriter.DoneFinal, &HE0US, 0)
        Catch ex As ServerErrorException
            reply.ErrorToken(ex.Number, 16, ex.Message)
            reply.DoneProc(TokenWriter.DoneError, &HE0US, 0)
        End Try
    End Sub

    Private Shared Function DoneStatus(result As BatchResult) As UShort
        If result.ResultSets.Count > 0 OrElse (result.CommandCode <> 0 AndAlso result.RowsAffected >= 0) Then
            Return TokenWriter.DoneCount
        End If
        Return TokenWriter.DoneFinal
    End Function

    Private Shared Function DoneRowCount(result As BatchResult) As Long
        If result.ResultSets.Count > 0 Then Return result.ResultSets(result.ResultSets.Count - 1).Rows.Count
        Return Math.Max(result.RowsAffected, 0)
    End Function

    ''' <summary>Transaction manager request: 5 begin, 7 commit, 8 rollback.</summary>
    Private Sub TransactionRequest(data As Byte(), reply As TokenWriter)
        Dim r As New PayloadReader(data)
        r.SkipAllHeaders()
        ' Only the request type is read: the isolation level and name of a begin, and the flag
        ' asking a commit or rollback to begin a new transaction, are ignored, and other request
        ' types fail, unlike SQL Server.
        Dim request As Integer = r.ReadUInt16()
        Try
            Select Case request
                Case 5
                    _backend.BeginTransaction()
                    _transactionCount += 1
                    reply.EnvChange(8, Descriptor(), New Byte() {})
                Case 7
                    _backend.Commit()
                    reply.EnvChange(9, New Byte() {}, Descriptor())
                Case 8
                    _backend.Rollback()
                    reply.EnvChange(10, New Byte() {}, Descriptor())
                Case Else
                    Throw New ServerErrorException(50000, "Unsupported transaction manager request " & request.ToString())
            End Select
            reply.Done(TokenWriter.DoneFinal, 0, 0)
        Catch ex As ServerErrorException
            reply.ErrorToken(ex.Number, 16, ex.Message)
            reply.Done(TokenWriter.DoneError, 0, 0)
        Catch ex As Microsoft.Data.Sqlite.SqliteException
            reply.ErrorToken(50000, 16, ex.Message)
            reply.Done(TokenWriter.DoneError, 0, 0)
        End Try
    End Sub

    ''' <summary>The 8-byte transaction descriptor: the connection's id and a counter.</summary>
    Private Function Descriptor() As Byte()
        Return BitConverter.GetBytes((CLng(_spid) << 32) Or _transactionCount)
    End Function

#End Region

End Class
