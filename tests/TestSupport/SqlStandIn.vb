' Test helper: starts the SQL Server stand-in (stubs/SqlServer, TDS over SQLite) for one test class,
' on a free loopback port with a fresh temporary data folder, and stops it on Dispose.
Public NotInheritable Class SqlStandIn
    Implements IDisposable

    ''' <summary>
    ''' Set by Launch and Nothing until then, which is why Dispose(Boolean) checks it before use.
    ''' </summary>
    Private _process As Process
    ''' <summary>
    ''' Lines from stdout and stderr are appended here by event handlers that run on other threads,
    ''' so every access locks on this builder.
    ''' </summary>
    Private ReadOnly _log As New System.Text.StringBuilder()

    Public ReadOnly Property Port As Integer
    Public ReadOnly Property DataFolder As String

    Public ReadOnly Property Server As String
        Get
            Return "127.0.0.1," & Port
        End Get
    End Property

    Private Sub New(port As Integer, dataFolder As String)
        Me.Port = port
        Me.DataFolder = dataFolder
    End Sub

    ''' <summary>Starts the stand-in; each name is created from &lt;repo&gt;/sql/&lt;name&gt;.sql (or the template
    ''' sql/&lt;prefix&gt;_.sql of a name that starts with that prefix), or empty if there is no such script.</summary>
    Public Shared Function Start(ParamArray databases As String()) As SqlStandIn
        Dim dll = FindServerDll()
        ' One data folder serves all three attempts. A failed attempt keeps it through
        ' Dispose(False), and only the final public Dispose deletes it.
        Dim data = Path.Combine(Path.GetTempPath(), "sqlstandin-" & Guid.NewGuid().ToString("N").Substring(0, 12))
        Directory.CreateDirectory(data)
        Dim lastError As Exception = Nothing
        For attempt = 1 To 3
            Dim port = FreePort()
            Dim s As New SqlStandIn(port, data)
            Dim args As New System.Text.StringBuilder()
            args.Append("""" & dll & """ --port " & port & " --data """ & data & """ --browser-port 0 --parent-pid " & Process.GetCurrentProcess().Id)
            ' SQLSTANDIN_LOG=/some/prefix: the stand-in logs every statement to /some/prefix-PORT.log (for looking into a test)
            Dim logPrefix = Environment.GetEnvironmentVariable("SQLSTANDIN_LOG")
            If Not String.IsNullOrEmpty(logPrefix) Then args.Append(" --verbose --log """ & logPrefix & "-" & port & ".log""")
            ' Passing Nothing explicitly for the ParamArray counts as no databases.
            For Each db In If(databases, New String() {})
                Dim script = ScriptFor(db)
                ' A found script is passed as name=path. Without one only the name is passed,
                ' which by the summary above yields an empty database.
                If script IsNot Nothing Then
                    args.Append(" --db """ & db & "=" & script & """")
                Else
                    args.Append(" --db """ & db & """")
                End If
            Next
            Try
                s.Launch(args.ToString())
                s.WaitReady()
                Return s
            Catch ex As Exception
                lastError = ex
                ' Kills the failed process but keeps the data folder for the next attempt.
                s.Dispose(False)
            End Try
        Next
        ' lastError is always set here, since each loop pass either returns or records the
        ' exception it caught.
        Throw New InvalidOperationException("SQL Server stand-in did not start: " & lastError.Message, lastError)
    End Function

    ''' <summary>sql/&lt;db&gt;.sql, or for a name like BDAnv_KEY_2024 the template script of its prefix (sql/BDAnv_.sql).</summary>
    Private Shared Function ScriptFor(db As String) As String
        Dim dir = Path.Combine(Paths.RepoRoot, "sql")
        Dim exact = Path.Combine(dir, db & ".sql")
        If File.Exists(exact) Then Return exact
        If Not Directory.Exists(dir) Then Return Nothing
        Return Directory.GetFiles(dir, "*_.sql").
            Where(Function(f) db.StartsWith(Path.GetFileNameWithoutExtension(f), StringComparison.OrdinalIgnoreCase)).
            OrderByDescending(Function(f) f.Length).FirstOrDefault()
    End Function

    Private Shared Function FindServerDll() As String
        Dim dir = Path.Combine(Paths.RepoRoot, "stubs", "SqlServer")
        ' the freshest build (TestSupport's own build makes the one of its configuration)
        Dim built = {"Debug", "Release"}.Select(Function(cfg) Path.Combine(dir, "bin", cfg, "SqlServer.dll")).Where(Function(p) File.Exists(p)).OrderByDescending(Function(p) File.GetLastWriteTimeUtc(p)).FirstOrDefault()
        If built IsNot Nothing Then Return built
        ' Not built yet: build it once.
        Dim psi As New ProcessStartInfo("dotnet", "build """ & Path.Combine(dir, "SqlServer.vbproj") & """ -c Debug -nologo -v q")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        Using p = Process.Start(psi)
            ' Both streams are read to their end before WaitForExit, so the build's full output is
            ' available for the error message.
            Dim out = p.StandardOutput.ReadToEnd() & p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException("Building the SQL Server stand-in failed: " & out)
        End Using
        ' The Debug path is returned because the build above ran with -c Debug.
        Return Path.Combine(dir, "bin", "Debug", "SqlServer.dll")
    End Function

    Private Shared Function FreePort() As Integer
        Dim l As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, System.Net.IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    Private Sub Launch(arguments As String)
        Dim psi As New ProcessStartInfo("dotnet", arguments)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        psi.CreateNoWindow = True
        _process = New Process()
        _process.StartInfo = psi
        ' A Nothing Data marks the end of the stream and is skipped.
        AddHandler _process.OutputDataReceived, Sub(o, e) If e.Data IsNot Nothing Then SyncLock _log : _log.AppendLine(e.Data) : End SyncLock
        AddHandler _process.ErrorDataReceived, Sub(o, e) If e.Data IsNot Nothing Then SyncLock _log : _log.AppendLine(e.Data) : End SyncLock
        _process.Start()
        _process.BeginOutputReadLine()
        _process.BeginErrorReadLine()
    End Sub

    Private Sub WaitReady()
        ' Readiness means a TCP connect to Port succeeds. It is retried every 100 ms for up to 90
        ' seconds.
        Dim until = DateTime.Now.AddSeconds(90)
        While DateTime.Now < until
            ' A process that has exited will never listen, so this fails at once and reports what
            ' it printed.
            If _process.HasExited Then Throw New InvalidOperationException("stand-in exited: " & Output)
            Try
                Using c As New System.Net.Sockets.TcpClient()
                    c.Connect(System.Net.IPAddress.Loopback, Port)
                    Return
                End Using
            Catch ex As System.Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        End While
        Throw New TimeoutException("stand-in not listening on port " & Port & ": " & Output)
    End Sub

    ''' <summary>What the stand-in printed so far (its log).</summary>
    Public ReadOnly Property Output As String
        Get
            SyncLock _log
                Return _log.ToString()
            End SyncLock
        End Get
    End Property

    Public Function ConnectionString(db As String) As String
        Return "Data Source=" & Server & ";Initial Catalog=" & db & ";User ID=sa;Password=x;Pooling=False"
    End Function

    ''' <summary>Runs a statement against a database, with <paramref name="values"/> for @p0, @p1, ...</summary>
    Public Function Execute(db As String, sql As String, ParamArray values As Object()) As Integer
        Using cn As New SqlConnection(ConnectionString(db)), cmd = Command(cn, sql, values)
            cn.Open()
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>Reads one value from a database, with <paramref name="values"/> for @p0, @p1, ...</summary>
    Public Function Scalar(db As String, sql As String, ParamArray values As Object()) As Object
        Using cn As New SqlConnection(ConnectionString(db)), cmd = Command(cn, sql, values)
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Shared Function Command(cn As SqlConnection, sql As String, values As Object()) As SqlCommand
        Dim cmd As New SqlCommand(sql, cn)
        ' Values map by position, so values(0) becomes @p0 and values(1) becomes @p1. A Nothing
        ' value is sent as DBNull.
        For i = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
        Next
        Return cmd
    End Function

    Public Function Table(db As String, sql As String) As DataTable
        Using cn As New SqlConnection(ConnectionString(db))
            Using da As New SqlDataAdapter(sql, cn)
                Dim t As New DataTable()
                ' Fill opens and closes the connection itself, so no Open call is needed here.
                da.Fill(t)
                Return t
            End Using
        End Using
    End Function

    Private Sub Dispose(deleteData As Boolean)
        Try
            ' Errors from killing or waiting are swallowed so disposing never throws. WaitForExit
            ' waits at most 5 seconds.
            If _process IsNot Nothing AndAlso Not _process.HasExited Then
                _process.Kill()
                _process.WaitForExit(5000)
            End If
        Catch
        End Try
        ' deleteData is False only for the failed attempts inside Start.
        If deleteData Then
            Try
                Directory.Delete(DataFolder, True)
            Catch
            End Try
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
End Class
