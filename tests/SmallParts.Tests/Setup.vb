' Test helpers for 002, 003 and 005: the one-letter folder the programs take as their drive, the SQL Server
' stand-in with BDPdv, and a run of a program inside FormHarness, which writes what the program's forms show.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class DriveFixture
    Implements IDisposable

    Public Const Drive As String = "/q"
    Public ReadOnly Db As TestSupport.SqlStandIn

    ''' <summary>BDPdv and any other database named, from its sql/ script (or empty when there is none).</summary>
    Public Sub New(ParamArray others As String())
        Run("rm", "-rf " & Drive)
        Directory.CreateDirectory(Drive & "/SierraDocs/Pdv")
        Db = TestSupport.SqlStandIn.Start({"BDPdv"}.Concat(others).ToArray())
    End Sub

    ''' <summary>Runs a statement with @p0, @p1, ... against BDPdv.</summary>
    Public Function Exec(sql As String, ParamArray values As Object()) As Integer
        Return Db.Execute("BDPdv", sql, values)
    End Function

    Public Shared Sub Run(program As String, arguments As String)
        Using p = Process.Start(New ProcessStartInfo(program, arguments) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Db.Dispose()
        Run("rm", "-rf " & Drive)
    End Sub
End Class

''' <summary>A run of a program inside FormHarness: what its forms showed at each time asked for.</summary>
Public Class HarnessRun
    Public ReadOnly Output As String
    Private ReadOnly _process As Process

    ''' <summary>Starts part NNN_Name's program with its arguments from the drive folder.</summary>
    Public Sub New(part As String, exe As String, arguments As String, times As String, Optional actions As String = "", Optional env As Dictionary(Of String, String) = Nothing)
        Output = Path.Combine(Path.GetTempPath(), "harness-" & Guid.NewGuid().ToString("N") & ".txt")
        Dim harness = Path.Combine(TestSupport.Paths.RepoRoot, "tests", "SmallParts.Tests", "FormHarness", "bin", "Debug", "FormHarness.exe")
        Dim psi As New ProcessStartInfo("mono", """" & harness & """ " & arguments) With {.UseShellExecute = False, .WorkingDirectory = DriveFixture.Drive}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("HARNESS_PROGRAM") = Path.Combine(TestSupport.Paths.RepoRoot, part, "src", "bin", "Debug", exe)
        psi.EnvironmentVariables("HARNESS_OUT") = Output
        psi.EnvironmentVariables("HARNESS_TIMES") = times
        psi.EnvironmentVariables("HARNESS_ACTIONS") = actions
        If env IsNot Nothing Then
            For Each kv In env
                psi.EnvironmentVariables(kv.Key) = kv.Value
            Next
        End If
        _process = Process.Start(psi)
    End Sub

    ''' <summary>Waits for the run to end and returns the lines of dump n (1-based).</summary>
    Public Function Finish(Optional dump As Integer = 1) As String()
        If Not _process.WaitForExit(120000) Then _process.Kill() : Throw New TimeoutException("the program did not end")
        Return Lines(dump)
    End Function

    ''' <summary>Waits until dump n is written (the program keeps running) and returns its lines.</summary>
    Public Function WaitFor(dump As Integer) As String()
        Dim until = DateTime.Now.AddSeconds(90)
        While DateTime.Now < until
            If File.Exists(Output) AndAlso File.ReadAllLines(Output).Any(Function(l) l = "#DUMP " & dump OrElse l = "#END" OrElse l = "#EXITED") Then
                ' A dump is written in one piece; let it land.
                Threading.Thread.Sleep(300)
                Exit While
            End If
            If File.Exists(Output) AndAlso _process.HasExited Then Exit While
            Threading.Thread.Sleep(200)
        End While
        Return Lines(dump)
    End Function

    Private Function Lines(dump As Integer) As String()
        If Not File.Exists(Output) Then Return New String() {}
        Return File.ReadAllLines(Output).SkipWhile(Function(l) l <> "#DUMP " & dump).Skip(1).TakeWhile(Function(l) Not l.StartsWith("#DUMP ")).ToArray()
    End Function

    Public ReadOnly Property All As String
        Get
            Return If(File.Exists(Output), File.ReadAllText(Output), "")
        End Get
    End Property

    ''' <summary>The fields of control name (path ends with /name) in a dump: type, text, back colour, fore colour, position, enabled, visible.</summary>
    Public Shared Function Control(lines As String(), name As String) As String()
        Dim line = lines.FirstOrDefault(Function(l) l.StartsWith("CTL|") AndAlso l.Split("|"c)(1).EndsWith("/" & name))
        If line Is Nothing Then Return Nothing
        Return line.Split("|"c).Skip(2).ToArray()
    End Function
End Class
