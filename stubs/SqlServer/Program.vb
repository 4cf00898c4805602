' SQL Server stand-in (stands in for Microsoft SQL Server and its SQL Browser service): a TDS 7.4 server on
' loopback that keeps each database in one SQLite file inside a data folder.
'
'   dotnet stubs/SqlServer/bin/Debug/SqlServer.dll [--port 1433] [--data <folder>] [--sql <folder>]
'          [--db Name[=script.sql]]... [--file Name=path]... [--browser-port 1434] [--drive-root dir] [--verbose] [--log file] [--parent-pid n]
'
'   --port          TCP port for TDS (default 1433), on 127.0.0.1 and ::1
'   --data          data folder (default ./sqldata): catalog.txt, one SQLite file per database;
'                   Windows paths X:\a\b.mdf named in SQL live at <data>/X/a/b.mdf
'   --sql           every <Name>.sql in that folder creates database <Name> when it does not exist yet
'                   (T-SQL with GO separators)
'   --db            creates database Name (from the script, or empty) when it does not exist yet
'   --file Name=P   a database made at start keeps its data file at P (e.g. /x/SierraBD/Pdv/BDPdv_Data.mdf, where
'                   the programs look for it when they detach and copy it) instead of <data>/Name.mdf
'   --browser-port  UDP port of the SQL Browser answer (default 1434; 0 = none), so HOST\ANYNAME reaches --port
'   --verbose       logs every SQLite statement;  --log FILE  writes the log to FILE instead of stderr
'   --parent-pid N  ends the stand-in when process N ends (used by tests/TestSupport)
'   --drive-root D  Windows paths X:\a\b named in SQL are D/a/b instead of <data>/X/a/b

Namespace SqlServerStandIn
    Public Module Program
        Public Verbose As Boolean
        Private ReadOnly LogLock As New Object()

        Public LogFile As String

        Public Sub Log(msg As String)
            SyncLock LogLock
                If LogFile IsNot Nothing Then File.AppendAllText(LogFile, DateTime.Now.ToString("HH:mm:ss.fff") & " " & msg & vbLf) : Return
                Console.Error.WriteLine(DateTime.Now.ToString("HH:mm:ss.fff") & " " & msg)
            End SyncLock
        End Sub

        Function Main(args As String()) As Integer
            Dim port = 1433, browserPort = 1434
            Dim data = "sqldata", sqlDir As String = Nothing, driveRoot As String = Nothing
            Dim dbs As New List(Of String)
            Dim files As New List(Of String)
            Dim i = 0
            While i < args.Length
                Select Case args(i).ToLowerInvariant()
                    Case "--port" : i += 1 : port = Integer.Parse(args(i))
                    Case "--data" : i += 1 : data = args(i)
                    Case "--sql" : i += 1 : sqlDir = args(i)
                    Case "--drive-root" : i += 1 : driveRoot = args(i)
                    Case "--db" : i += 1 : dbs.Add(args(i))
                    Case "--file" : i += 1 : files.Add(args(i))
                    Case "--browser-port" : i += 1 : browserPort = Integer.Parse(args(i))
                    Case "--verbose" : Verbose = True
                    Case "--parent-pid" : i += 1 : WatchParent(Integer.Parse(args(i)))
                    Case "--log" : i += 1 : LogFile = args(i)
                    Case "-h", "--help", "/?"
                        Console.WriteLine("usage: dotnet SqlServer.dll [--port 1433] [--data folder] [--sql folder] [--db Name[=script.sql]]... [--file Name=path]... [--browser-port 1434] [--drive-root dir] [--verbose] [--log file]")
                        Return 0
                    Case Else
                        Console.Error.WriteLine("unknown argument: " & args(i)) : Return 2
                End Select
                i += 1
            End While
            Dim engine As New Engine(data)
            If driveRoot IsNot Nothing Then engine.DriveRoot = Path.GetFullPath(driveRoot)
            For Each f In files
                Dim p = f.IndexOf("="c)
                If p > 0 Then engine.DataFiles(f.Substring(0, p)) = f.Substring(p + 1)
            Next
            If sqlDir IsNot Nothing Then
                For Each f In Directory.GetFiles(sqlDir, "*.sql").OrderBy(Function(x) x)
                    engine.CreateFromScript(Path.GetFileNameWithoutExtension(f), f)
                Next
            End If
            For Each d In dbs
                Dim p = d.IndexOf("="c)
                If p < 0 Then engine.CreateFromScript(d, Nothing) Else engine.CreateFromScript(d.Substring(0, p), d.Substring(p + 1))
            Next
            Tds.ServerName = Environment.MachineName
            Dim listeners As New List(Of TcpListener)
            For Each addr In {IPAddress.Loopback, IPAddress.IPv6Loopback}
                Try
                    Dim l As New TcpListener(addr, port)
                    l.Start()
                    listeners.Add(l)
                Catch ex As SocketException
                    If addr Is IPAddress.Loopback Then Console.Error.WriteLine("cannot listen on port " & port & ": " & ex.Message) : Return 1
                End Try
            Next
            If browserPort > 0 Then StartBrowser(browserPort, port)
            Console.WriteLine("SQL Server stand-in listening on 127.0.0.1," & port & " (data " & engine.DataDir & ")")
            Console.Out.Flush()
            For Each l In listeners.Skip(1)
                Dim ll = l
                Dim th As New Thread(Sub() AcceptLoop(ll, engine)) With {.IsBackground = True}
                th.Start()
            Next
            AcceptLoop(listeners(0), engine)
            Return 0
        End Function

        ''' <summary>Ends the stand-in when the program that started it (a test run) is gone.</summary>
        Private Sub WatchParent(pid As Integer)
            Dim th As New Thread(Sub()
                                     While True
                                         Try
                                             Using p = Process.GetProcessById(pid)
                                                 If p.HasExited Then Exit While
                                             End Using
                                         Catch ex As ArgumentException
                                             Exit While
                                         End Try
                                         Thread.Sleep(1000)
                                     End While
                                     Environment.Exit(0)
                                 End Sub) With {.IsBackground = True}
            th.Start()
        End Sub

        Private Sub AcceptLoop(l As TcpListener, engine As Engine)
            While True
                Dim c = l.AcceptTcpClient()
                Dim s As New Session(c, engine)
                Dim th As New Thread(AddressOf s.Run) With {.IsBackground = True}
                th.Start()
            End While
        End Sub

        ''' <summary>SQL Server Browser (SSRP): any instance name is answered with the TDS port.</summary>
        Private Sub StartBrowser(udpPort As Integer, tcpPort As Integer)
            For Each addr In {IPAddress.Loopback, IPAddress.IPv6Loopback}
                Dim u As UdpClient
                Try
                    u = New UdpClient(New IPEndPoint(addr, udpPort))
                Catch ex As SocketException
                    If addr Is IPAddress.Loopback Then Log("SQL Browser answer not available on UDP " & udpPort & ": " & ex.Message)
                    Continue For
                End Try
                Dim uu = u
                Dim th As New Thread(Sub()
                                         While True
                                             Try
                                                 Dim from As New IPEndPoint(If(addr.AddressFamily = AddressFamily.InterNetwork, IPAddress.Any, IPAddress.IPv6Any), 0)
                                                 Dim req = uu.Receive(from)
                                                 If req.Length = 0 Then Continue While
                                                 Dim inst = "MSSQLSERVER"
                                                 If req(0) = 4 AndAlso req.Length > 1 Then inst = Encoding.ASCII.GetString(req, 1, req.Length - 1).TrimEnd(ChrW(0))
                                                 If req(0) <> 2 AndAlso req(0) <> 3 AndAlso req(0) <> 4 Then Continue While
                                                 Dim text = "ServerName;" & Environment.MachineName & ";InstanceName;" & inst & ";IsClustered;No;Version;" & Tds.VersionMajor & "." & Tds.VersionMinor & "." & Tds.VersionBuild & ".1;tcp;" & tcpPort & ";;"
                                                 Dim body = Encoding.ASCII.GetBytes(text)
                                                 Dim resp(body.Length + 2) As Byte
                                                 resp(0) = 5 : resp(1) = CByte(body.Length And &HFF) : resp(2) = CByte(body.Length >> 8)
                                                 Array.Copy(body, 0, resp, 3, body.Length)
                                                 uu.Send(resp, resp.Length, from)
                                             Catch ex As Exception
                                                 Log("browser: " & ex.Message)
                                             End Try
                                         End While
                                     End Sub) With {.IsBackground = True}
                th.Start()
            Next
        End Sub
    End Module
End Namespace
