' Test helpers for 006 and 007: the one-letter folder the programs take as their drive (Mid(CurDir, 1, 2)),
' the SQL Server stand-in with BDPdv, and a run of a program the way the README runs it.
Public Class DriveFixture
    Implements IDisposable

    Public Const Drive As String = "/k"
    Public ReadOnly Db As TestSupport.SqlStandIn

    Public Sub New()
        Run("rm", "-rf " & Drive)
        For Each folder In {"/SierraDocs/Pdv", "/SierraBDBak/Pdv"}
            Directory.CreateDirectory(Drive & folder)
        Next
        Db = TestSupport.SqlStandIn.Start("BDPdv")
        ' The README's run convention: the stand-in's C: (its data/C) is the run folder, so the RESTORE ... MOVE
        ' TO 'c:\...' of both programs leaves the files where they then copy or zip them from.
        Run("ln", "-sfn " & Drive & " " & Db.DataFolder & "/C")
        ' The server the programs read at start.
        File.WriteAllText(Drive & "/SierraDocs/Pdv/SvrPdv.txt", Db.Server & vbCrLf)
    End Sub

    ''' <summary>Runs a statement with @p0, @p1, ... against a database of the stand-in.</summary>
    Public Function Exec(db As String, sql As String, ParamArray values As Object()) As Integer
        Return Me.Db.Execute(db, sql, values)
    End Function

    ''' <summary>The stand-in's C: becomes a folder of its own (with the given folder in it), not the run folder:
    ''' the program then runs from another drive than C.</summary>
    Public Sub OtherDrive(folder As String)
        Run("rm", "-f " & Db.DataFolder & "/C")
        Directory.CreateDirectory(Db.DataFolder & "/C" & folder)
    End Sub

    Public Function Attached(name As String) As Boolean
        Return CInt(Db.Scalar("master", "SELECT COUNT(*) FROM sys.databases WHERE name = '" & name & "'")) > 0
    End Function

    ''' <summary>Runs part NNN_Name's program under Mono from the drive folder; returns its exit code.</summary>
    Public Shared Function RunProgram(part As String, exe As String, arguments As String) As Integer
        Dim program = Path.Combine(TestSupport.Paths.RepoRoot, part, "src", "bin", "Debug", exe)
        Dim psi As New ProcessStartInfo("mono", """" & program & """ " & arguments) With {.UseShellExecute = False, .WorkingDirectory = Drive}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(psi)
            If Not p.WaitForExit(180000) Then p.Kill() : Throw New TimeoutException(exe & " did not end")
            Return p.ExitCode
        End Using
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

Public Module Attach
    ''' <summary>Attaches a database file under a new name and counts its accounts with the given number.</summary>
    Public Function Cuentas(fx As DriveFixture, dataFile As String, cta As String) As Integer
        Dim name = "Chk" & Guid.NewGuid().ToString("N").Substring(0, 8)
        fx.Db.Execute("master", "EXEC sp_attach_db '" & name & "', '" & dataFile & "'")
        Try
            Return CInt(fx.Db.Scalar(name, "SELECT COUNT(*) FROM PdvCta WHERE PdvCta_Cta = '" & cta & "'"))
        Finally
            fx.Db.Execute("master", "EXEC sp_detach_db '" & name & "', 'true'")
        End Try
    End Function
End Module
