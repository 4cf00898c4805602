' 013 CmdPdv: Form1 refuses to open a display when PdvPrm's licence flag (second character of PdvPrm_Aut) is
' not set. The program is run as a user runs it (station and server as arguments) against the stand-in,
' whose BDPdv carries no licence; the refusal dialog, titled "NO AUTORIZADO", is looked for among the
' X windows of the display the test runs on.

<Collection("CmdPdv")>
Public Class LicenceTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    <Fact>
    Public Sub Without_the_licence_flag_Form1_shows_NO_AUTORIZADO()
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CmdPdv.exe")
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ 40 " & fx.Db.Server)
        psi.UseShellExecute = False
        psi.WorkingDirectory = fx.Work
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        ' The refusal dialog loads its button image from the drive's \SybeDex\Pdv\Botones\Base (a start file).
        Using image = StartImage(fx, "SybeDex\Pdv\Botones\Base\Amarillo (1).png"), p = Process.Start(psi)
            Try
                Dim titles As New List(Of String)
                Dim until = DateTime.Now.AddSeconds(60)
                Do
                    Thread.Sleep(500)
                    titles = TestSupport.X11.WindowTitles()
                Loop Until titles.Contains("NO AUTORIZADO") OrElse p.HasExited OrElse DateTime.Now > until
                If Not titles.Contains("NO AUTORIZADO") AndAlso p.HasExited Then
                    Assert.Fail("CmdPdv exited (" & p.ExitCode & "): " & p.StandardOutput.ReadToEnd() & p.StandardError.ReadToEnd())
                End If
                Assert.Contains("NO AUTORIZADO", titles)
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub
End Class
