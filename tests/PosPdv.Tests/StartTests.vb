' 008 PosPdv: the start (frmPos_MenuPrincipal's Load, args: terminal, server) runs through its connection,
' parameters and terminal and stops at the code's licensed-terminal check, since the shipped data carries no
' authorisation: "Excede las 0 POS autorizadas", logged in PdvMsgErr, and the program closes.
Public Class StartTests
    Implements IClassFixture(Of StandInFixture)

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
        Using p = Process.Start(psi)
            Dim out = p.StandardOutput.ReadToEndAsync()
            Dim err = p.StandardError.ReadToEndAsync()
            Dim exited = p.WaitForExit(90000)
            If Not exited Then p.Kill()
            Assert.True(exited, "the till did not close after its refusal: " & out.Result & err.Result)
            Dim msg = Scalar(fx.Db, "SELECT COUNT(*) FROM PdvMsgErr WHERE PdvMsgErr_Pos = @p0 AND PdvMsgErr_Msg LIKE @p1", "01", "Excede las 0 POS autorizadas%")
            Assert.True(CInt(msg) = 1, "no refusal logged; the till wrote: " & out.Result & err.Result)
        End Using
    End Sub
End Class
