' 008 PosPdv: the start (frmPos_MenuPrincipal's Load, args: terminal, server) runs through its connection,
' parameters and terminal and stops at the code's licensed-terminal check, since the shipped data carries no
' authorisation: its message box (title "NO  AUTORIZADO  -  Sólo tiene 0 licencias POS autorizadas.", text
' "Excede las 0 POS autorizadas") shows, and the program closes. The box is looked for among the X windows.

<Collection("till")>
Public Class StartTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    <Fact>
    Public Sub Start_runs_to_the_licensed_terminal_refusal()
        ' The program as built in its own folder, beside the libraries it loads.
        Dim exe = Path.Combine(TestSupport.Paths.RepoRoot, "008_PosPdv", "src", "bin", "Debug", "PosPdv.exe")
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ 01 " & fx.Db.Server)
        psi.UseShellExecute = False
        psi.WorkingDirectory = fx.Work
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("programfiles") = fx.Work
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        Dim refusal As String = Nothing
        Using p = Process.Start(psi)
            Dim out = p.StandardOutput.ReadToEndAsync()
            Dim err = p.StandardError.ReadToEndAsync()
            Try
                Dim until = DateTime.Now.AddSeconds(90)
                Do
                    refusal = TestSupport.X11.WindowTitles().FirstOrDefault(Function(t) t.StartsWith("NO  AUTORIZADO  -  S") AndAlso t.Contains("0 licencias POS autorizadas"))
                    If refusal IsNot Nothing OrElse p.HasExited Then Exit Do
                    Thread.Sleep(150)
                Loop Until DateTime.Now > until
                Assert.True(refusal IsNot Nothing, "no licence refusal shown; the till wrote: " & If(p.HasExited, out.Result & err.Result, "(still running)"))
                ' The box closes by itself and the program ends.
                Assert.True(p.WaitForExit(60000), "the till did not close after its refusal")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub
End Class
