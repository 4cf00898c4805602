' Mantenimiento > "Reenviar reportes de último cierre" (frmPdv_MenuPrincipal, behind the start's licence check): each
' employee with authorization 7 and an e-mail gets the PDFs of the last close that the report flags of his vector
' choose, through the mail server of the parameters (stubs/Smtp), and the sending is logged in PdvEnv.
<Collection("galladex")>
Public Class ResendTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    <Fact>
    Public Sub The_reports_flagged_for_a_manager_are_mailed_to_him_and_logged()
        SetStart(fx)
        SetGlobal("modClaveUsuarioAcceso", "0001")
        SetGlobal("modNombreUsuarioAcceso", "GERENTE")
        PosPdv.claseRegistraSeguridad.CadenaConexion = fx.Db.ConnectionString("BDPdv")
        Dim work = Path.Combine(Path.GetTempPath(), "galladex-resend-" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Dim mailDir = Path.Combine(work, "mail")
        Directory.CreateDirectory(Path.Combine(work, "Reps"))
        ' The last close left three reports; flags 1 and 48 (positions 11 and 108 of the vector) choose two of them.
        For Each f In {"01_VentasPorSupercategoria", "02_VentasPorCategoria", "47_Correcciones"}
            File.WriteAllText(Path.Combine(work, "Reps", f & ".pdf"), "%PDF-1.4" & vbLf)
        Next
        Dim vec = StrDup(200, "0").ToCharArray()
        vec(10) = "1"c : vec(107) = "1"c
        Exec(fx.Db, "DELETE PdvEmp WHERE PdvEmp_Cve = '0077'")
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Email) VALUES ('0077', 'GERENTE GENERAL', 'GERENTE', '0', '7', @p0, 'gerente@example.com')", New String(vec))
        Dim smtp = TestSupport.SmtpStandIn.Start(mailDir)
        Try
            Dim port = smtp.Port
            Dim seen As New List(Of String)
            OnUiThread(Sub()
                           ' Confirm, then "only the PDV reports".
                           Dim tmr = Answer(seen, True, True)
                           Dim frm As New GallaDex.frmPdv_MenuPrincipal
                           CallPrivate(frm, "Iniciar_Menu")
                           SetGlobal("mSvrSmtp", "127.0.0.1") : SetGlobal("mPtoSmtp", port) : SetGlobal("mSegSmtp", "1")
                           SetGlobal("mDeEmi", "cierre@example.com") : SetGlobal("mPswEmi", "x") : SetGlobal("mCopia", "")
                           SetGlobal("mPathPdf", work & "/")
                           Member(Of ToolStripMenuItem)(frm, "ReenviarReportesDeÚltimoCierreToolStripMenuItem").PerformClick()
                           tmr.Stop()
                           frm.Dispose()
                       End Sub)
            Dim envs = Directory.GetFiles(mailDir, "envelope.txt", SearchOption.AllDirectories).Where(Function(f) File.ReadAllText(f).Contains("gerente@example.com")).ToArray()
            Assert.True(envs.Length = 1, "mails: " & envs.Length & "; seen: " & String.Join(" | ", seen))
            Dim attached = Directory.GetFiles(Path.Combine(Path.GetDirectoryName(envs(0)), "attachments")).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f)
            Assert.Equal({"01_VentasPorSupercategoria.pdf", "47_Correcciones.pdf"}, attached)
            Assert.Equal({"01,47|Reportes Pdv enviados"}, Rows(fx.Db, "SELECT PdvEnv_Rep, PdvEnv_Msg FROM PdvEnv WHERE PdvEnv_Emp = '0077'"))
        Finally
            smtp.Dispose()
        End Try
    End Sub
End Class
