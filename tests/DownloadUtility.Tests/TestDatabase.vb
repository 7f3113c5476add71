Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Starts the SQL Server stand-in once for the test run, on a free port of this machine with a
''' new database made from its schema and sample data, points the program's connection string
''' and settings at it and upgrades it as Main does. The device folder is a new folder too.
''' </summary>
Friend Module TestDatabase

    Public Port As Integer
    Public DeviceDir As String

    Public ReadOnly Property Root As String
        Get
            Dim strDir As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
            While Not Directory.Exists(Path.Combine(strDir, "stubs"))
                strDir = Path.GetDirectoryName(strDir.TrimEnd("/"c))
            End While
            Return strDir
        End Get
    End Property

    Public Function ConnectionString(intPort As Integer) As String
        Return "Data Source=127.0.0.1," & intPort & ";Initial Catalog=VeltaRio;User ID=sa;Password=test"
    End Function

    ''' <summary>
    ''' Starts a stand-in with a new database on a free port and returns that port.
    ''' </summary>
    Public Function StartServer() As Integer
        Dim tlFree As New TcpListener(IPAddress.Loopback, 0)
        tlFree.Start()
        Dim intPort As Integer = CType(tlFree.LocalEndpoint, IPEndPoint).Port
        tlFree.Stop()
        Dim strDbFile As String = Path.Combine(Path.GetTempPath(), "du-tests-" & Guid.NewGuid.ToString("N") & ".sqlite")
        Dim strExe As String = Path.Combine(Root, "stubs", "SqlServer", "bin", "Debug", "net48", "SqlServer.exe")
        Dim psi As New ProcessStartInfo("mono", """" & strExe & """ " & intPort & " """ & strDbFile & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Dim prcServer As Process = Process.Start(psi)
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() prcServer.Kill()
        While Not prcServer.StandardOutput.ReadLine().Contains("listening")
        End While
        Return intPort
    End Function

    Public Sub EnsureStarted()
        If Port <> 0 Then Return
        Port = StartServer()

        DeviceDir = Path.Combine(Path.GetTempPath(), "du-device-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(DeviceDir)
        Environment.SetEnvironmentVariable("DEVICE_DIR", DeviceDir)

        ' As Main does: the settings give the connection string and the device folders.
        g_AppSettings.SQLConnectionString = ConnectionString(Port)
        ' On the UI thread: mdlStartUp's first use makes its tray icon, which belongs to that thread.
        UiThread.Run(Sub() GetType(mdlStartUp).GetMethod("ConfigurationSettings", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, Nothing))
        Valtatia.VeltaRio.MySQLDatabase.DoUpgradeDatabase(g_strConnectionString, MySQLDatabase.modDbUpgrade.g_udUpgrades)
    End Sub

    Public Function Query(strSQL As String, ParamArray aspParams() As SqlClient.SqlParameter) As DataTable
        Dim dt As New DataTable
        Using sda As New SqlClient.SqlDataAdapter(strSQL, g_strConnectionString)
            sda.SelectCommand.Parameters.AddRange(aspParams)
            sda.Fill(dt)
        End Using
        Return dt
    End Function

End Module
