''' <summary>
''' Starts the SQL Server stand-in (stubs/SqlServer) on a free port and a fresh folder, points the
''' program's data folder at a fresh app.config for it, and creates the database as the program's
''' first start does. Every test class that touches the database shares it through the collection.
''' </summary>
Public Class DatabaseFixture
    Implements IDisposable

    ''' <summary>
    ''' The same credentials go to the server process on its command line and into the settings
    ''' file, so both must agree.
    ''' </summary>
    Public Const UserID As String = "tellanex"
    Public Const Password As String = "tellanex-pw"
    Public ReadOnly DataBaseName As String = "TellaNex"
    Public ReadOnly Port As Integer
    Public ReadOnly DataFolder As String
    Public ReadOnly CreatedOnFirstStart As Boolean
    ''' <summary>
    ''' Shared, so helpers and other test classes can read it without holding the fixture. The
    ''' constructor sets it last, after the database exists.
    ''' </summary>
    Public Shared LoginInfo As String
    Private ReadOnly m_server As Process

    ''' <summary>
    ''' Order matters. Server, settings file and the program's data-folder paths must all be in
    ''' place before CreateDataBase, which connects with those settings. MakeLoginInfo comes after
    ''' it because it looks up an operator account in that database.
    ''' </summary>
    Public Sub New()
        DataFolder = Path.Combine(Path.GetTempPath(), "tellanex-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(DataFolder, "db"))
        Port = FreePort()
        m_server = StartServer(Port, Path.Combine(DataFolder, "db"))
        WriteSettings(Path.Combine(DataFolder, "app.config"), DataBaseName, Password)
        VariableDefine.g_rootDirDataDirPath = DataFolder & Path.DirectorySeparatorChar
        TellaNex.Personal.Employee.VariableDefine.g_systemDataDirPath = DataFolder
        CreatedOnFirstStart = TellaNex.Personal.Employee.Program.CreateDataBase()
        LoginInfo = MakeLoginInfo("administrator", "smart")
    End Sub

    ''' <summary>The encrypted login info the Login screen hands to the menu for this account.</summary>
    Public Shared Function MakeLoginInfo(ByVal account As String, ByVal password As String) As String
        ' The returned row's OperatorID, OperatorName, AccountID and Authority columns fill the
        ' structure. The license fields get fixed placeholder values, and SystemDate is today.
        Dim row As DataRow = New TellaNex.Business.mtOperatorB().GetAccountInfo(account, password)
        Dim info As New StructureDefine.LoginInfoStructure
        info.OperatorID = CDec(row("OperatorID"))
        info.OperatorName = row("OperatorName").ToString()
        info.LoginID = row("AccountID").ToString()
        info.Authority = row("Authority").ToString()
        info.SystemDate = Date.Today
        info.LicenseType = EnumDefine.LicenseTypes.Free
        info.LicenseNo = "-" : info.Licenser = "-" : info.TimeLimit = "-"
        Return TellaNex.Common.Classes.EncryptLoginInfo(info)
    End Function

    ''' <summary>Writes the encrypted settings file the connection dialog would write.</summary>
    Public Sub WriteSettings(ByVal configPath As String, ByVal dataBaseName As String, ByVal pw As String)
        ' The plain XML goes to a sibling file with ".xml" appended and is then encrypted into
        ' configPath with RC2 and the "config" key, the same as in the settings tests.
        Dim plain As String = configPath & ".xml"
        Dim xml As String = "<configuration><DataBaseSettings>"
        ' ServerName joins the loopback host and the chosen port with a comma, the SqlClient form
        ' for a server on a non-default port.
        For Each pair As String() In {New String() {"DataBaseType", "SqlServer"}, New String() {"ServerName", "127.0.0.1," & Port},
                                      New String() {"DataBaseName", dataBaseName}, New String() {"UserID", UserID}, New String() {"Password", pw}}
            xml &= String.Format("<setting name=""{0}"" serializeAs=""String""><value>{1}</value></setting>", pair(0), pair(1))
        Next
        File.WriteAllText(plain, xml & "</DataBaseSettings></configuration>")
        Call New CryptoFile().EncryptFile(plain, configPath, CryptoType.RC2, "config", True)
    End Sub

    Private Shared Function FreePort() As Integer
        ' Binding to port 0 makes the OS assign a free port. The listener is stopped right away so
        ' the server process can bind that port itself.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim p As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Return p
    End Function

    Private Shared Function StartServer(ByVal serverPort As Integer, ByVal folder As String) As Process
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        ' Walks up from the test output folder, one parent at a time, until a folder with
        ' stubs/SqlServer is found.
        While Not Directory.Exists(Path.Combine(root, "stubs", "SqlServer"))
            root = Path.GetDirectoryName(root.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Dim project As String = Path.Combine(root, "stubs", "SqlServer")
        ' The server project is built first and WaitForExit holds until the build ends, so the DLL
        ' search below finds a built SqlServer.dll in whatever bin subfolder it landed in.
        Process.Start("dotnet", String.Format("build ""{0}"" -v q -nologo", project)).WaitForExit()
        Dim dll As String = Directory.GetFiles(Path.Combine(project, "bin"), "SqlServer.dll", SearchOption.AllDirectories).FirstOrDefault()
        Dim info As New ProcessStartInfo("dotnet", String.Format("""{0}"" --port {1} --data ""{2}"" --user {3} --password {4}", dll, serverPort, folder, UserID, Password))
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Dim server As Process = Process.Start(info)
        ' Reads server output lines until one contains "listening", so nothing connects before the
        ' server accepts connections. If the output ends first, the loop also stops.
        Dim line As String = server.StandardOutput.ReadLine()
        While line IsNot Nothing AndAlso Not line.Contains("listening")
            line = server.StandardOutput.ReadLine()
        End While
        Return server
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Pooled connections are cleared before the server process is killed, so none are left
        ' pointing at a dead server.
        Data.SqlClient.SqlConnection.ClearAllPools()
        If Not m_server.HasExited Then m_server.Kill()
    End Sub

End Class

''' <summary>
''' xUnit creates one DatabaseFixture for every class marked Collection("Database") and passes it to
''' their constructors. It disposes the fixture after the last of them, and classes in one
''' collection do not run in parallel.
''' </summary>
<CollectionDefinition("Database")>
Public Class DatabaseCollection
    Implements ICollectionFixture(Of DatabaseFixture)
End Class
