Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Starts the SQL Server stand-in once for the test run, on a free port of this machine with a
''' new database made from its schema and sample data, points the program's connection string
''' and settings at it and upgrades it as Main does. The device folder is a new folder too.
''' </summary>
Friend Module TestDatabase

    Private m_prcServer As Process
    Public Port As Integer
    Public DeviceDir As String

    Public ReadOnly Property Root As String
        Get
            Dim strDir As String = AppDomain.CurrentDomain.BaseDirectory
            While Not Directory.Exists(Path.Combine(strDir, "stubs"))
                strDir = Path.GetDirectoryName(strDir.TrimEnd("/"c))
            End While
            Return strDir
        End Get
    End Property

    Public Function ConnectionString(intPort As Integer) As String
        Return "Data Source=127.0.0.1," & intPort & ";Initial Catalog=VeltaRio;User ID=sa;Password=test"
    End Function

    Public Sub EnsureStarted()
        If m_prcServer IsNot Nothing Then Return
        Dim tlFree As New TcpListener(IPAddress.Loopback, 0)
        tlFree.Start()
        Port = CType(tlFree.LocalEndpoint, IPEndPoint).Port
        tlFree.Stop()
        Dim strDbFile As String = Path.Combine(Path.GetTempPath(), "du-tests-" & Guid.NewGuid.ToString("N") & ".sqlite")
        Dim strExe As String = Path.Combine(Root, "stubs", "SqlServer", "bin", "Debug", "net48", "SqlServer.exe")
        Dim psi As New ProcessStartInfo("mono", """" & strExe & """ " & Port & " """ & strDbFile & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        m_prcServer = Process.Start(psi)
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() m_prcServer.Kill()
        While Not m_prcServer.StandardOutput.ReadLine().Contains("listening")
        End While

        DeviceDir = Path.Combine(Path.GetTempPath(), "du-device-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(DeviceDir)
        Environment.SetEnvironmentVariable("DEVICE_DIR", DeviceDir)

        g_AppSettings.SQLConnectionString = ConnectionString(Port)
        g_strConnectionString = g_AppSettings.SQLConnectionString
        Valtatia.VeltaRio.MySQLDatabase.DoUpgradeDatabase(g_strConnectionString, MySQLDatabase.modDbUpgrade.g_udUpgrades)
    End Sub

End Module
