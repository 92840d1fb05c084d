' Stand-in for SQL Server: a small TDS endpoint that hands each statement to SQLite (SQL Server can't run here).
'
' Usage: SqlServer --port 1433 --data DIR --user sa --password pw
' Listens on 127.0.0.1 only. Each database name from the login becomes DIR/<name>.db.
Option Strict On
Option Explicit On

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Class ServerSettings
    Public Property Port As Integer = 1433
    Public Property DataDirectory As String
    Public Property User As String
    Public Property Password As String
End Class

Public Module Program

    Public Function Main(args As String()) As Integer
        Dim settings As New ServerSettings
        For i As Integer = 0 To args.Length - 2 Step 2
            Select Case args(i)
                Case "--port" : settings.Port = Integer.Parse(args(i + 1))
                Case "--data" : settings.DataDirectory = args(i + 1)
                Case "--user" : settings.User = args(i + 1)
                Case "--password" : settings.Password = args(i + 1)
                Case Else
                    Console.Error.WriteLine("unknown option " & args(i))
                    Return 2
            End Select
        Next
        If settings.DataDirectory Is Nothing OrElse settings.User Is Nothing OrElse settings.Password Is Nothing Then
            Console.Error.WriteLine("usage: SqlServer [--port N] --data DIR --user U --password P")
            Return 2
        End If
        Directory.CreateDirectory(settings.DataDirectory)

        Dim listener As New TcpListener(IPAddress.Loopback, settings.Port)
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & settings.Port.ToString())

        Dim spid As Integer = 50
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            spid = If(spid >= 30000, 51, spid + 1)
            Dim connection As New TdsConnection(client, spid, settings)
            Dim worker As New Thread(AddressOf connection.Run) With {.IsBackground = True}
            worker.Start()
        Loop
    End Function

End Module
