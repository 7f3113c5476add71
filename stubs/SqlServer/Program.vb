' Stand-in for SQL Server for this project: the accounting database that the download utility
' reaches through System.Data.SqlClient, served over TDS from a SQLite file (see Engine.vb, Tds.vb).
' Usage: mono SqlServer.exe <port> <database file>
' Listens on 127.0.0.1:<port>; creates the database file from schema.sql and sample.sql (beside
' the program) when it does not exist and keeps it across restarts. Prints
' "listening on 127.0.0.1:<port>" when ready. SQLSERVER_STUB_TRACE=1 prints each statement to
' standard error.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Function Main(args As String()) As Integer
        Dim port As Integer
        If args.Length <> 2 OrElse Not Integer.TryParse(args(0), port) Then
            Console.Error.WriteLine("usage: SqlServer.exe <port> <database file>")
            Return 2
        End If
        Try
            Engine.Open(IO.Path.GetFullPath(args(1)), AppDomain.CurrentDomain.BaseDirectory)
        Catch ex As Exception
            Console.Error.WriteLine("cannot open the database " & args(1) & ": " & ex.Message)
            Return 1
        End Try
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        Try
            listener.Start()
        Catch ex As SocketException
            Console.Error.WriteLine("cannot listen on 127.0.0.1:" & port & ": " & ex.Message)
            Return 1
        End Try
        Console.WriteLine("listening on 127.0.0.1:" & port)
        Console.Out.Flush()
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim t As New Thread(AddressOf New Session(client).Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Function
End Module
