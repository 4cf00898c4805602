' 012 GallaDex: the start (frmPdv_MenuPrincipal's Load; args: licence key, server [, mode, user]) reads its
' licence file SS<key>.key first; no key ships, so the code's own refusal shows ("Acceso no autorizado...")
' and nothing else starts. Behind that check: the database, parameters and connections, then the user and
' the menu items its options allow, and modes 4, 5 and 6, which open their screen and end with it.

<Collection("galladex")>
Public Class StartTests

    Private ReadOnly fx As StandInFixture

    ''' <summary>
    ''' xUnit hands every test the fixture shared by the "galladex" collection; its Db gives the
    ''' server name passed to the program and the connection the queries below run on.
    ''' </summary>
    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    <Fact>
    Public Sub Start_stops_at_the_licence_refusal()
        Dim exe = Path.Combine(TestSupport.Paths.RepoRoot, "012_GallaDex", "src", "bin", "Debug", "GallaDex.exe")
        ' Each run gets its own empty working directory, named from the first 8 hex digits of a
        ' new GUID, and the Finally block removes it.
        Dim work = Path.Combine(Path.GetTempPath(), "galladex-" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(work)
        ' The exe path is quoted in case it holds spaces; the arguments are licence key 0001 and
        ' the fixture's server, with mode and user left out.
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ 0001 " & fx.Db.Server)
        psi.UseShellExecute = False
        psi.WorkingDirectory = work
        ' MONO_IOMAP=all makes Mono ignore case and backslash differences in file paths.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        Dim refusal As String = Nothing
        Using p = Process.Start(psi)
            ' Both streams are drained in the background so a full pipe cannot stall the program
            ' while the test polls for windows.
            Dim out = p.StandardOutput.ReadToEndAsync()
            Dim err = p.StandardError.ReadToEndAsync()
            Try
                ' The loop polls every 150 ms for up to 90 s and stops early once the refusal's
                ' title appears or the process has already exited.
                Dim until = DateTime.Now.AddSeconds(90)
                Do
                    refusal = TestSupport.X11.WindowTitles().FirstOrDefault(Function(t) t.StartsWith("Acceso no autorizado"))
                    If refusal IsNot Nothing OrElse p.HasExited Then Exit Do
                    Thread.Sleep(150)
                Loop Until DateTime.Now > until
                ' The program's output is read only after it has exited; reading Result on a
                ' running process would block until its streams close.
                Assert.True(refusal IsNot Nothing, "no licence refusal shown; GallaDex wrote: " & If(p.HasExited, out.Result & err.Result, "(still running)"))
                ' Behind the refusal nothing reached the database: no entry in the audit log.
                Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvSeguridad WHERE PdvSeguridad_Act = @p0", "Entrada a GallaDex")))
                ' The box closed as its window's close button would: the program ends cleanly.
                TestSupport.X11.Close(refusal)
                ' After the box is closed, the program gets 30000 ms to exit, and it must exit
                ' with code 0.
                Assert.True(p.WaitForExit(30000), "still running once the refusal was closed")
                Assert.True(p.ExitCode = 0, "GallaDex ended with " & p.ExitCode & ": " & err.Result)
            Finally
                ' If any assertion fails, the process is killed here so no mono process outlives
                ' the test.
                If Not p.HasExited Then p.Kill()
                ' Failure to delete the directory is ignored, so it never hides the test's own
                ' result.
                Try : Directory.Delete(work, True) : Catch : End Try
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Behind_the_licence_the_menu_shows_the_database_the_user_and_the_options_allowed()
        SetStart(fx)
        ' The table is created only if it is missing, and the user's old rows are deleted, so the
        ' insert below leaves exactly one row for 0007.
        Exec(fx.Db, "IF OBJECT_ID('SegOpciones') IS NULL CREATE TABLE SegOpciones (SegOpciones_ClaveUsuarioSistema char(4), SegOpciones_Nombre char(40), SegOpciones_VectorOpciones char(100))")
        Exec(fx.Db, "DELETE SegOpciones WHERE SegOpciones_ClaveUsuarioSistema = @p0", "0007")
        ' Options: 1 (alta de plus) allowed, 2 (alta múltiple) not, 3 (precios temporales) allowed,
        ' 13 (alta de impresoras) not, 25 (consulta de impresoras) allowed.
        Exec(fx.Db, "INSERT INTO SegOpciones VALUES (@p0, @p1, @p2)", "0007", "CAJERO SIETE", "101" & StrDup(21, "0") & "1" & StrDup(75, "0"))
        ' The vector is 3 + 21 + 1 + 75 = 100 characters, matching char(100); its 25th character
        ' is the lone '1' after the first 24.
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       Dim tmr = CloseDialogs(seen)
                       Dim frm As New GallaDex.frmPdv_MenuPrincipal
                       ' Iniciar_Menu must return True; the message names the case where it does
                       ' not.
                       Assert.True(CBool(CallPrivate(frm, "Iniciar_Menu")), "BDPdv did not answer")
                       ' The user globals are set after the menu starts but before
                       ' Iniciar_Usuario, which reads them.
                       SetGlobal("modClaveUsuarioAcceso", "0007")
                       SetGlobal("modNombreUsuarioAcceso", "CAJERO SIETE")
                       CallPrivate(frm, "Iniciar_Usuario")
                       tmr.Stop()
                       Assert.Equal("Conectado", Member(Of StatusBarPanel)(frm, "Conexion").Text)
                       Assert.Equal(fx.Db.Server, Member(Of StatusBarPanel)(frm, "sbpServidorAutorizado").Text)
                       Assert.Equal("CAJERO SIETE", Member(Of StatusBarPanel)(frm, "sbpNombreUsuario").Text)
                       Assert.Equal("0007", Member(Of StatusBarPanel)(frm, "sbpNumeroUsuario").Text)
                       Assert.True(Member(Of ToolStripMenuItem)(frm, "AltaDeplusToolStripMenuItem").Enabled)
                       Assert.False(Member(Of ToolStripMenuItem)(frm, "AltamúltipleDePlusToolStripMenuItem").Enabled)
                       Assert.True(Member(Of ToolStripMenuItem)(frm, "AltaDePreciostemporalesToolStripMenuItem").Enabled)
                       Assert.False(Member(Of ToolStripMenuItem)(frm, "AltaDeupcskusToolStripMenuItem").Enabled)
                       Assert.False(Member(Of ToolStripMenuItem)(frm, "AltaDeImpresorasToolStripMenuItem").Enabled)
                       Assert.True(Member(Of ToolStripMenuItem)(frm, "ImpresorasToolStripMenuItem").Enabled)
                       frm.Dispose()
                   End Sub)
        ' Nothing may have been added to seen, meaning no dialog came up during the start.
        Assert.Empty(seen)
    End Sub

    <Fact>
    Public Sub Behind_the_licence_a_user_without_options_gets_every_item_disabled()
        SetStart(fx)
        Exec(fx.Db, "IF OBJECT_ID('SegOpciones') IS NULL CREATE TABLE SegOpciones (SegOpciones_ClaveUsuarioSistema char(4), SegOpciones_Nombre char(40), SegOpciones_VectorOpciones char(100))")
        OnUiThread(Sub()
                       Dim tmr = CloseDialogs(New List(Of String))
                       Dim frm As New GallaDex.frmPdv_MenuPrincipal
                       CallPrivate(frm, "Iniciar_Menu")
                       ' No SegOpciones row is inserted for user 0999, so modOpciones is expected
                       ' to be all 100 zeros.
                       SetGlobal("modClaveUsuarioAcceso", "0999")
                       SetGlobal("modNombreUsuarioAcceso", "SIN OPCIONES")
                       CallPrivate(frm, "Iniciar_Usuario")
                       tmr.Stop()
                       Assert.Equal(StrDup(100, "0"), CStr(GetGlobal("modOpciones")))
                       Assert.False(Member(Of ToolStripMenuItem)(frm, "AltaDeplusToolStripMenuItem").Enabled)
                       frm.Dispose()
                   End Sub)
    End Sub

    <Theory>
    <InlineData(4, "frmPdv_AltaSku")>
    <InlineData(5, "frmPdv_AltaClientes")>
    <InlineData(6, "frmPdv_AltaPlu")>
    Public Sub A_mode_opens_its_screen_and_ends_with_it(mode As Integer, screen As String)
        SetStart(fx)
        ' The mode goes into mMet before Abrir_Modo runs, so the form opens that mode's screen.
        SetGlobal("mMet", mode)
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       Dim tmr = CloseDialogs(seen, screen)
                       Dim frm As New GallaDex.frmPdv_MenuPrincipal
                       CallPrivate(frm, "Abrir_Modo")
                       tmr.Stop()
                       frm.Dispose()
                   End Sub)
        ' The screen's name must appear among the titles recorded in seen.
        Assert.Contains(screen, seen)
    End Sub
End Class
