' Stand-in for Microsoft SQL Server (not the real server).
'
' A small TDS server over SQLite so that System.Data.SqlClient (as in Mono 6.8) works against it
' unchanged. Each database is one SQLite file; the master catalog (attached databases, logins,
' database users and roles) is master.db in the data folder.
'
' Usage:
'   SqlServer [--port N] [--browser-port N] [--data DIR] [--sa-password P]...
'       Serves on 127.0.0.1 and ::1 and on this machine's own addresses (Mono resolves the machine's
'       own name to those, so a data source "<machine name>\DrabeDexNet" finds the server there):
'       --port N           TCP port (default 1433)
'       --browser-port N   UDP port of the SQL Browser answers (default 1434; 0 = none)
'       --data DIR         data folder holding master.db (default ./sqldata)
'       --sa-password P    a password accepted for the login sa (may be given more than once)
'       --loopback-only    serve on the loopback addresses only
'       --quiet            no log lines on standard output
'       --trace            log each statement as translated for SQLite
'   SqlServer --create-db FILE --script SCRIPT.sql
'       Creates the SQLite database FILE from a T-SQL script (statements separated by GO lines or
'       semicolons) and exits; the file can then be attached with sp_attach_db.
Imports System.Net
Imports System.Net.Sockets

Public Module Program
    Private _quiet As Boolean
    Private ReadOnly _logLock As New Object

    Public Sub Log(text As String)
        If _quiet Then Return
        SyncLock _logLock
            Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") & " " & text)
        End SyncLock
    End Sub

    Private Sub Usage()
        Console.Error.WriteLine("SqlServer - a stand-in for Microsoft SQL Server (TDS over SQLite files), not the real server.")
        Console.Error.WriteLine("  SqlServer [--port N] [--browser-port N] [--data DIR] [--sa-password P]... [--loopback-only] [--quiet] [--trace]")
        Console.Error.WriteLine("  SqlServer --create-db FILE --script SCRIPT.sql")
    End Sub

    Public Function Main(args As String()) As Integer
        Dim port = 1433, browserPort = 1434
        Dim dataDir = "sqldata"
        Dim passwords As New List(Of String)
        Dim createDb As String = Nothing, script As String = Nothing
        Dim loopbackOnly = False
        Dim i = 0
        Try
            While i < args.Length
                Dim a = args(i)
                Dim value = Function() As String
                                i += 1
                                If i >= args.Length Then Throw New ArgumentException("missing value for " & a)
                                Return args(i)
                            End Function
                Select Case a
                    Case "--port" : port = CInt(value())
                    Case "--browser-port" : browserPort = CInt(value())
                    Case "--data" : dataDir = value()
                    Case "--sa-password" : passwords.Add(value())
                    Case "--create-db" : createDb = value()
                    Case "--script" : script = value()
                    Case "--quiet" : _quiet = True
                    Case "--loopback-only" : loopbackOnly = True
                    Case "--trace" : Engine.Trace = True
                    Case "-h", "--help", "/?" : Usage() : Return 0
                    Case Else : Throw New ArgumentException("unknown option " & a)
                End Select
                i += 1
            End While
        Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is InvalidCastException
            Console.Error.WriteLine(ex.Message)
            Usage()
            Return 2
        End Try

        If createDb IsNot Nothing Then
            ' a catalog of its own, so a running server's catalog is not touched
            Dim tempDir = IO.Path.Combine(IO.Path.GetTempPath(), "sqlserver-create-" & Guid.NewGuid().ToString("N"))
            Try
                Return CreateDatabase(New Catalog(tempDir, passwords), createDb, script)
            Finally
                Try : IO.Directory.Delete(tempDir, True) : Catch : End Try
            End Try
        End If
        Dim catalog As New Catalog(dataDir, passwords)

        Dim addresses = ListenAddresses(loopbackOnly)
        Dim listeners As New List(Of TcpListener)
        For Each addr In addresses
            Try
                Dim l As New TcpListener(addr, port)
                l.Start()
                listeners.Add(l)
                If browserPort > 0 Then
                    Dim b As New Browser(addr, browserPort, port, catalog.ServerName)
                    b.Start()
                End If
            Catch ex As SocketException
                If addr.Equals(IPAddress.Loopback) Then
                    Console.Error.WriteLine("cannot listen on " & addr.ToString() & ":" & port & " - " & ex.Message)
                    Return 1
                End If
            End Try
        Next
        Console.WriteLine("SqlServer stand-in (not Microsoft SQL Server) listening on " &
                          String.Join(", ", listeners.Select(Function(l) l.LocalEndpoint.ToString())) &
                          If(browserPort > 0, ", browser on UDP " & browserPort, "") & ", data " & catalog.DataDir)
        For Each l In listeners.Skip(1)
            Dim listener = l
            Dim t As New Threading.Thread(Sub() AcceptLoop(listener, catalog)) With {.IsBackground = True}
            t.Start()
        Next
        AcceptLoop(listeners(0), catalog)
        Return 0
    End Function

    Private Sub AcceptLoop(listener As TcpListener, catalog As Catalog)
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim s As New Session(client, catalog)
            Dim t As New Threading.Thread(AddressOf s.Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    ''' <summary>
    ''' 127.0.0.1 and ::1, the loopback addresses the machine's name resolves to (e.g. 127.0.1.1), and
    ''' (unless --loopback-only) this machine's own interface addresses: Mono resolves the machine's
    ''' own name to those, so a data source "<machine name>\<instance>" is looked for there.
    ''' </summary>
    Private Function ListenAddresses(loopbackOnly As Boolean) As List(Of IPAddress)
        Dim list As New List(Of IPAddress) From {IPAddress.Loopback}
        Try
            For Each a In Dns.GetHostAddresses(Environment.MachineName)
                If IPAddress.IsLoopback(a) AndAlso Not list.Contains(a) Then list.Add(a)
            Next
        Catch ex As SocketException
        End Try
        If Socket.OSSupportsIPv6 AndAlso Not list.Contains(IPAddress.IPv6Loopback) Then list.Add(IPAddress.IPv6Loopback)
        If Not loopbackOnly Then
            For Each nic In NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                If nic.OperationalStatus <> NetworkInformation.OperationalStatus.Up Then Continue For
                For Each u In nic.GetIPProperties().UnicastAddresses
                    If u.Address.AddressFamily = AddressFamily.InterNetwork AndAlso Not IPAddress.IsLoopback(u.Address) AndAlso Not list.Contains(u.Address) Then list.Add(u.Address)
                Next
            Next
        End If
        Return list
    End Function

    Private Function CreateDatabase(catalog As Catalog, file As String, script As String) As Integer
        If script Is Nothing Then Console.Error.WriteLine("--create-db needs --script") : Return 2
        Dim full = PathResolver.Resolve(file)
        If IO.File.Exists(full) Then IO.File.Delete(full)
        Dim name = IO.Path.GetFileNameWithoutExtension(full)
        catalog.Attach(name, CreateEmpty(full))
        Try
            Using engine As New Engine(catalog) With {.Login = New LoginInfo With {.Name = "sa", .IsSysAdmin = True}}
                engine.OpenDatabase(name)
                engine.ExecuteScript(IO.File.ReadAllText(script))
            End Using
            Console.WriteLine("created " & full)
        Catch ex As TSqlException
            Console.Error.WriteLine("error " & ex.Number & ": " & ex.Message)
            catalog.Detach(name, Nothing)
            IO.File.Delete(full)
            Return 1
        End Try
        catalog.Detach(name, Nothing)
        Return 0
    End Function

    Private Function CreateEmpty(full As String) As String
        Using c = Catalog.OpenFile(full)
            Catalog.Exec(c, "PRAGMA user_version = 1")
        End Using
        Return full
    End Function
End Module
