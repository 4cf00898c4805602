' 008 PosPdv: the reports screen (frmPos_ReportesPos, from Cuenta → Reportes) behind the licence check. A
' report routine leaves its rows in modDataView and opens the viewer frmPos_ImpReportes with its modRep; the
' viewer (ExhibeReporte) takes the typed report of that modRep, keeps a PDF under the reports folder and, on a
' terminal that prints (flag 1 of mVecPdv off), prints it on the note printer and closes.

<Collection("till")>
Public Class ReportTests

    ''' <summary>
    ''' xUnit injects this through the "till" collection, so every test in the class gets the same
    ''' fixture instance. That instance holds the database, the work folder and the spooled print
    ''' jobs that the assertions read.
    ''' </summary>
    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    <Fact>
    Public Sub The_viewer_prints_the_typed_report_of_modRep_with_the_rows_it_was_given()
        ' The moment is set one second back and handed to Spooled, so earlier jobs on the same
        ' printer name are left out. A job stamped at the very start of the run still counts.
        Dim since = DateTime.Now.AddSeconds(-1)
        ' The table stands in for the rows a report routine would leave. Its name and columns are
        ' the ones the typed report binds, so a row missing from the print means the binding did
        ' not pick it up.
        Dim rows As New DataTable("tabCdx")
        rows.Columns.Add("aCta") : rows.Columns.Add("aNomCta") : rows.Columns.Add("aSub", GetType(Decimal))
        rows.Rows.Add("000777", "TERRAZA 7", 345.5D)
        ' Every form is opened inside OnUiThread. The spool is read only after this call returns,
        ' once the viewer has printed and closed.
        OnUiThread(Sub()
                       SetTerminal(fx)
                       SetGlobal("mNomImpNot", "NOTAS29")
                       ' modRep picks both the typed report (cyrBon is expected in the job) and
                       ' the PDF name: 29 gives Rep29.pdf.
                       SetGlobal("modRep", 29)
                       SetGlobal("mtipRep", 0)
                       SetGlobal("mNomEmp", "RESTAURANTE PRUEBA")
                       SetGlobal("modDataView", rows.DefaultView)
                       Using frm As New PosPdv.frmPos_ImpReportes
                           ' ShowDialog returns once the viewer closes itself after printing. If
                           ' it never printed and closed, the test would hang here.
                           frm.ShowDialog()
                       End Using
                   End Sub)
        Dim jobs = Spooled(fx, "NOTAS29", since)
        ' Exactly one job is expected: a second job would mean the viewer printed twice.
        Assert.Single(jobs)
        Assert.Contains("Report: cyrBon", jobs(0))
        Assert.Contains("TERRAZA 7", jobs(0))
        Assert.Contains("RESTAURANTE PRUEBA", jobs(0))
        ' The code spells the folder with a backslash: without MONO_IOMAP (as in the test host) that is part of the name.
        Assert.True(File.Exists(Path.Combine(fx.Work, "pdf", "Reps", "Rep29.pdf")) OrElse File.Exists(Path.Combine(fx.Work, "pdf") & "/Reps\Rep29.pdf"), "no PDF kept")
    End Sub

    <Fact>
    Public Sub Report_25_lists_the_open_accounts()
        ' This account is open (StaAbi '0', NumImp 0). The row after it has StaAbi '1' and has
        ' been printed once. Report 25 must list only the first of the two.
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_NumImp, PdvCta_StaAbi, PdvCta_NomCta) VALUES ('13:05', GETDATE(), '01', @p0, 2, 1, '1001', 250.00, 0, '0', @p1)", "000451", "MESA JARDIN")
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_NumImp, PdvCta_StaAbi, PdvCta_NomCta) VALUES ('12:00', GETDATE(), '01', @p0, 2, 1, '1001', 90.00, 1, '1', @p1)", "000452", "MESA CERRADA")
        ' The time is taken after the inserts, so only the report's own job falls inside the
        ' window.
        Dim since = DateTime.Now.AddSeconds(-1)
        OnUiThread(Sub()
                       SetTerminal(fx)
                       SetGlobal("mNomImpNot", "NOTAS25")
                       Using frm As New PosPdv.frmPos_ReportesPos
                           ' CallPrivate runs the routine directly, with no button press, so the
                           ' employee flags that enable buttons play no part here.
                           CallPrivate(frm, "Rep_25")
                       End Using
                   End Sub)
        Dim jobs = Spooled(fx, "NOTAS25", since)
        Assert.Single(jobs)
        Assert.Contains("Report: cyrCtaAbi", jobs(0))
        Assert.Contains("000451", jobs(0))
        Assert.DoesNotContain("000452", jobs(0))
    End Sub

    <Fact>
    Public Sub Report_14_lists_the_cancelled_folios_chosen_in_its_dialog()
        ' A ticket cancelled earlier (frmPos_CuentasCerradas moves it into PdvCtaCer).
        Exec(fx.Db, "INSERT INTO PdvCtaCer (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Abr, PdvCta_Caj, PdvCta_Sub, PdvCta_Iva, PdvCta_FolTxt, PdvCta_Loc, PdvCta_NumPro) VALUES ('15:20', GETDATE(), '01', '000814', 2, '1001', '1001', 180.00, 0, '00000814', '1', '1001')")
        ' The window starts just before the form work, so any job already spooled on NOTAS14 is
        ' ignored.
        Dim since = DateTime.Now.AddSeconds(-1)
        OnUiThread(Sub()
                       SetTerminal(fx)
                       SetGlobal("mNomImpNot", "NOTAS14")
                       ' The branch, cashier and employee globals are set before the report runs,
                       ' so its folio query has them in place.
                       SetGlobal("mSuc", "000")
                       SetGlobal("mCaj", "1001") : SetGlobal("mEmp", "1001")
                       ' The option dialog (frmPos_AsignarAudFolCan): the cashier picks "folios cancelados".
                       Dim tmr As New System.Windows.Forms.Timer With {.Interval = 250}
                       ' Rep_14 opens its option dialog modally and waits there. The modal loop
                       ' keeps this timer ticking, so the dialog is found by its type name and its
                       ' cancelled-folios button is clicked from inside that loop.
                       AddHandler tmr.Tick, Sub()
                                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                    If f.GetType().Name = "frmPos_AsignarAudFolCan" Then CType(f.Controls.Find("btnFolCan", True)(0), Button).PerformClick()
                                                Next
                                            End Sub
                       ' The timer is started before the routine because the dialog opens inside
                       ' the call, and no code after it runs until the dialog is answered.
                       tmr.Start()
                       Using frm As New PosPdv.frmPos_ReportesPos
                           frm.Show()
                           ' Show plus DoEvents lets the form's Load finish before the private
                           ' routine is called on it.
                           Application.DoEvents()
                           CallPrivate(frm, "Rep_14")
                       End Using
                       ' The timer is stopped as soon as the form is gone, so it cannot click a
                       ' dialog that a later test opens.
                       tmr.Stop()
                   End Sub)
        Dim jobs = Spooled(fx, "NOTAS14", since)
        Assert.Single(jobs)
        Assert.Contains("Report: cyrAudCtaCer", jobs(0))
        Assert.Contains("00000814", jobs(0))
    End Sub

    <Fact>
    Public Sub The_closing_reports_are_mailed_to_management()
        ' Management (authorisation 9) with an address; report 14's account audit is an installed report file.
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Email) VALUES ('9777', 'GERENTE GENERAL', 'GERENTE', '1', '9', @p0, 'general@example.com')", StrDup(200, "1"))
        ' (Under a folder of its own: the screen deletes every .rpt of the temp folder, where the fixture's folder is.)
        Dim pf = Directory.CreateDirectory(Path.Combine(fx.Work, "pf")).FullName
        ' Both spellings of the report path are created. Written with backslashes, the name is one
        ' file name on a host without path mapping, while Path.Combine gives real folders.
        ' Whichever form the screen uses, it finds cyrRep06.rpt.
        Directory.CreateDirectory(Path.Combine(pf, "Orvalia Software", "Punto de Venta", "Reps"))
        File.WriteAllText(pf & "\Orvalia Software\Punto de Venta\Reps\cyrRep06.rpt", "")
        File.WriteAllText(Path.Combine(pf, "Orvalia Software", "Punto de Venta", "Reps", "cyrRep06.rpt"), "")
        ' Start is given this folder to write what the local SMTP listener receives. The test
        ' later searches it for envelope.txt.
        Dim mailDir = Path.Combine(fx.Work, "mail-closing")
        Dim smtp = TestSupport.SmtpStandIn.Start(mailDir)
        Try
            ' The screen finds its installed reports through this variable. It is pointed at the
            ' private folder here and set back to fx.Work in Finally, even if an assertion throws.
            Environment.SetEnvironmentVariable("programfiles", pf)
            Dim port = smtp.Port
            OnUiThread(Sub()
                           SetTerminal(fx)
                           ' The sale date, branch, cashier and user globals feed the closing
                           ' reports that the button builds.
                           SetGlobal("mSuc", "000") : SetGlobal("mCaj", "1001") : SetGlobal("mEmp", "1001") : SetGlobal("mdatFecVta", Today)
                           SetGlobal("modNombreEmpresa", "EMPRESA") : SetGlobal("modClaveUsuarioAcceso", "1001") : SetGlobal("modNombreUsuarioAcceso", "CAJERO")
                           ' The SMTP globals point the mail at the listener on the loopback
                           ' address and the port it chose.
                           SetGlobal("mSvrSmtp", "127.0.0.1") : SetGlobal("mPtoSmtp", port) : SetGlobal("mSegSmtp", "1")
                           SetGlobal("mDeEmi", "till@example.com") : SetGlobal("mPswEmi", "x") : SetGlobal("mAsuEmi", "SUCURSAL") : SetGlobal("mMsgEmi", "")
                           ' A terminal that sends the closing reports (flag 150), a manager (authorisation 9) logged in.
                           Dim vecPos = CStr(GetGlobal("mVecPos")).ToCharArray() : vecPos(149) = "1"c
                           ' Index 149 is flag 150, because flags are counted from 1 and the char
                           ' array from 0. Setting mAut to 9 makes the logged-in user a manager.
                           SetGlobal("mVecPos", New String(vecPos)) : SetGlobal("mAut", "9")
                           ' The confirmation ("Desea generar y enviar corte ...?") is answered Yes.
                           Dim tmr As New System.Windows.Forms.Timer With {.Interval = 300}
                           ' The confirmation box is answered Yes through its button text. The &
                           ' accelerator marker is stripped first, so "&Yes" also matches.
                           AddHandler tmr.Tick, Sub()
                                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                        If f.GetType().Name = "MessageBoxForm" Then f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick()
                                                    Next
                                                End Sub
                           tmr.Start()
                           Using frm As New PosPdv.frmPos_ReportesPos
                               frm.Show()
                               Application.DoEvents()
                               ' Clicking the button goes through the same handler an operator
                               ' would use: the confirmation, the reports, then the mail.
                               CType(frm.Controls.Find("btnEnvRepCie", True)(0), Button).PerformClick()
                           End Using
                           tmr.Stop()
                       End Sub)
            ' The mail may reach the listener after the form closes. The loop therefore polls
            ' every 200 ms for up to 10 seconds and stops as soon as an envelope exists.
            Dim deadline = DateTime.Now.AddSeconds(10)
            While DateTime.Now < deadline AndAlso (Not Directory.Exists(mailDir) OrElse Directory.GetFiles(mailDir, "envelope.txt", SearchOption.AllDirectories).Length = 0)
                Thread.Sleep(200)
            End While
            ' Single throws if no envelope arrived before the deadline or if more than one message
            ' was sent. Either case fails the test.
            Dim envelope = File.ReadAllText(Directory.GetFiles(mailDir, "envelope.txt", SearchOption.AllDirectories).Single())
            Assert.Contains("general@example.com", envelope)
            ' Each of the eight closing reports must be attached as its own PDF. A report missing
            ' from the mail shows up here by name.
            For Each name In {"02_VentasPorCategoria", "03_VentasPorSubCategoria", "04_VentasPorHora", "10_AltoMovPluPorImporte", "11_AltoMovPluPorCantidad", "14_AuditoriaDeCuentas", "27_VentasDelDia", "30_ReporteEjecutivo"}
                Assert.Contains(name & ".pdf", envelope)
            Next
        Finally
            ' The listener is disposed in Finally, so the port is freed even if an assertion
            ' fails.
            smtp.Dispose()
            Environment.SetEnvironmentVariable("programfiles", fx.Work)
        End Try
    End Sub

    <Fact>
    Public Sub Report_36_says_so_when_its_account_queries_fail()
        ' Report 36 (consumption per account) reads the accounts twice, through Exhibe_Ctas and Exhibe_Ctas2. It runs
        ' once, then again after the connection is lost (a database the server does not have): each failed query is
        ' shown, instead of the second run printing the first run's view as its own.
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       SetTerminal(fx)
                       SetGlobal("mNomImpNot", "NOTAS36")
                       ' Only flag 46 is set here, which enables button 36 in Load (see
                       ' ReportButtons).
                       SetGlobal("mVecEmp", ReportButtons(36))
                       Dim tmr As New System.Windows.Forms.Timer With {.Interval = 250}
                       AddHandler tmr.Tick, Sub()
                                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                    ' Each box's title is recorded before OK is clicked.
                                                    ' Clicking OK lets the report routine go on to its
                                                    ' next query instead of waiting on the box.
                                                    If f.GetType().Name = "MessageBoxForm" Then seen.Add(f.Text) : f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                                                Next
                                            End Sub
                       tmr.Start()
                       Try
                           Using frm As New PosPdv.frmPos_ReportesPos
                               frm.Show()
                               Application.DoEvents()
                               ' The first run uses the working connection and is expected to
                               ' raise no box.
                               CType(frm.Controls.Find("btn36", True)(0), Button).PerformClick()
                               ' Only the global changes between the two clicks. The form stays
                               ' open, so the second run goes through the same instance that has
                               ' just produced a view.
                               SetGlobal("modstrcnnBDPdv", fx.Db.ConnectionString("BDPdvPerdida"))
                               CType(frm.Controls.Find("btn36", True)(0), Button).PerformClick()
                           End Using
                       Finally
                           tmr.Stop()
                           ' SetTerminal runs again in Finally, so the terminal globals are set
                           ' afresh even if a click throws.
                           SetTerminal(fx)
                       End Try
                   End Sub)
        ' Exactly two "Error" titles are expected, one per failed query of the second run. A box
        ' from the first run, or a failure that raises no box, breaks the equality.
        Assert.Equal({"Error", "Error"}, seen)
    End Sub

    ''' <summary>The employee flags that enable report button n of frmPos_ReportesPos (Load reads 11 to 49, then 100 to 109).</summary>
    Private Shared Function ReportButtons(ParamArray buttons As Integer()) As String
        ' Flags are a 200-character string of "0" and "1", read by position.
        Dim vec = StrDup(200, "0").ToCharArray()
        For Each n In buttons
            ' A button up to 39 maps to flag 10+n, and a higher button to flag 60+n. The array
            ' index is one less than the flag. For example, 7 gives flag 17 at index 16, 36 gives
            ' flag 46 at index 45, and 41 gives flag 101 at index 100.
            vec(If(n <= 39, 10 + n, 60 + n) - 1) = "1"c
        Next
        Return New String(vec)
    End Function

    <Fact>
    Public Sub Report_7_by_cashier_for_one_terminal_lists_that_terminal_only()
        ' Terminals 07 and 08, each with a sale by its own cashier.
        For Each t In {({"07", "7071", "CAJERO TERMINAL SIETE"}), ({"08", "7081", "CAJERO TERMINAL OCHO"})}
            ' The terminal row is added only when absent, so a database that already holds 07 or
            ' 08 is not given a second row.
            If CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvPos WHERE PdvPos_Cve = @p0", t(0))) = 0 Then
                Exec(fx.Db, "INSERT INTO PdvPos (PdvPos_Cve, PdvPos_Des, PdvPos_Loc) VALUES (@p0, @p1, '1')", t(0), "TERMINAL " & t(0))
            End If
            ' Each terminal gets a cashier of its own (authorisation 8). This makes the printed
            ' cashier name show which terminal's sales were included.
            Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Email) VALUES (@p0, @p1, 'CAJERO', '0', '8', @p2, '')", t(1), t(2), StrDup(200, "0"))
            ' @p1 fills both PdvCdx_Abr and PdvCdx_Ord, so the opener and the waiter of each sale
            ' line are that terminal's cashier.
            Exec(fx.Db, "INSERT INTO PdvCdx (PdvCdx_Ptr, PdvCdx_Hor, PdvCdx_Fec, PdvCdx_Pos, PdvCdx_Cta, PdvCdx_Not, PdvCdx_Can, PdvCdx_Uni, PdvCdx_Sub, PdvCdx_Vod, PdvCdx_Plu, PdvCdx_Iva, PdvCdx_Abr, PdvCdx_Ord, PdvCdx_Loc, PdvCdx_NomL, PdvCdx_NomC, PdvCdx_StaAbi, PdvCdx_Fwd) VALUES (0, '13:00', GETDATE(), @p0, '000977', 1, 1, 120.00, 120.00, '0', '10101', 0, @p1, @p1, '1', 'PLATILLO', 'PLATILLO', '1', '0')", t(0), t(1))
        Next
        Dim since = DateTime.Now.AddSeconds(-1)
        OnUiThread(Sub()
                       SetTerminal(fx)
                       SetGlobal("mNomImpNot", "NOTAS07")
                       SetGlobal("mVecEmp", ReportButtons(7))
                       ' "Por terminal y cajero" in the option dialog, then terminal 07 on the keypad.
                       Dim tmr As New System.Windows.Forms.Timer With {.Interval = 250}
                       AddHandler tmr.Tick, Sub()
                                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                    Select Case f.GetType().Name
                                                        ' btnAudCtaAbi is the control behind the "by
                                                        ' terminal and cashier" choice.
                                                        Case "frmPos_AsignarVtaPos"
                                                            CType(f.Controls.Find("btnAudCtaAbi", True)(0), Button).PerformClick()
                                                        Case "frmPos_AsignarCajero"
                                                            ' Typing 0, 7 and Enter gives the terminal key "07".
                                                            ' The key is two digits, as in the PdvPos rows
                                                            ' above.
                                                            For Each b In {"btn0", "btn7", "btnEnter"}
                                                                CType(f.Controls.Find(b, True)(0), Button).PerformClick()
                                                            Next
                                                    End Select
                                                Next
                                            End Sub
                       tmr.Start()
                       Using frm As New PosPdv.frmPos_ReportesPos
                           frm.Show()
                           Application.DoEvents()
                           ' The button name carries two digits for report 7.
                           CType(frm.Controls.Find("btn07", True)(0), Button).PerformClick()
                       End Using
                       tmr.Stop()
                   End Sub)
        Dim jobs = Spooled(fx, "NOTAS07", since)
        Assert.Single(jobs)
        ' Only the cashier of terminal 07 may appear. Finding the cashier of terminal 08 would
        ' mean the terminal filter was ignored.
        Assert.Contains("CAJERO TERMINAL SIETE", jobs(0))
        Assert.DoesNotContain("CAJERO TERMINAL OCHO", jobs(0))
    End Sub

    <Fact>
    Public Sub Report_41_counts_the_documents_collected_once()
        ' Cashier 7981 collected a 100.00 voucher (prefix 98) and declared it in the cash count.
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Email) VALUES ('7981', 'CAJERA VALES', 'CAJERA', '0', '8', @p0, '')", StrDup(200, "0"))
        ' The account subtotal is 100.00, opened and cashed by cashier 7981. This is the amount
        ' the documents section must agree with.
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_Cam, PdvCta_Pro, PdvCta_Caj, PdvCta_Tip, PdvCta_StaAbi) VALUES ('13:00', GETDATE(), '01', '000981', 1, 1, '7981', 100.00, 0, 0, '7981', 1, '1')")
        ' PdvCta_Con is read back after the insert, and the payment row below points at it through
        ' PdvPag_Ptr.
        Dim ptr = CInt(Scalar(fx.Db, "SELECT MAX(PdvCta_Con) FROM PdvCta WHERE PdvCta_Cta = '000981'"))
        ' The payment uses item 98101. The 98 prefix marks it as a voucher, which puts it under
        ' documents rather than cash.
        Exec(fx.Db, "INSERT INTO PdvPag (PdvPag_Ptr, PdvPag_Hor, PdvPag_Fec, PdvPag_Pos, PdvPag_Cta, PdvPag_Not, PdvPag_Abr, PdvPag_Ord, PdvPag_Plu, PdvPag_NomL, PdvPag_Imp, PdvPag_Pro) VALUES (@p0, '13:00', GETDATE(), '01', '000981', 1, '7981', '7981', '98101', 'VALE', 100.00, 0)", ptr)
        ' The cash count declares the same voucher: one unit worth 100.00, type '3', for cashier
        ' 7981.
        Exec(fx.Db, "INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('98101', '3', '7981', 1, 'VALE', 100.00, 100.00)")
        Dim since = DateTime.Now.AddSeconds(-1)
        OnUiThread(Sub()
                       SetTerminal(fx)
                       SetGlobal("mNomImpNot", "NOTAS41B")
                       SetGlobal("mVecEmp", ReportButtons(41))
                       ' The cashier 7981 on the keypad.
                       Dim tmr As New System.Windows.Forms.Timer With {.Interval = 250}
                       AddHandler tmr.Tick, Sub()
                                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                    If f.GetType().Name = "frmPos_AsignarCajero" Then
                                                        ' The keys spell the cashier key 7981, then confirm
                                                        ' it.
                                                        For Each b In {"btn7", "btn9", "btn8", "btn1", "btnEnter"}
                                                            CType(f.Controls.Find(b, True)(0), Button).PerformClick()
                                                        Next
                                                    End If
                                                Next
                                            End Sub
                       tmr.Start()
                       Using frm As New PosPdv.frmPos_ReportesPos
                           frm.Show()
                           Application.DoEvents()
                           CType(frm.Controls.Find("btn41", True)(0), Button).PerformClick()
                       End Using
                       tmr.Stop()
                   End Sub)
        Dim jobs = Spooled(fx, "NOTAS41B", since)
        Assert.Single(jobs)
        Assert.Contains("Report: cyrArqCaj", jobs(0))
        ' The documents section: the voucher declared, its total, and no difference against the 100.00 collected.
        Dim docs = jobs(0).Substring(jobs(0).IndexOf("Subreport: Documentos"))
        If docs.IndexOf("Subreport:", 1) > 0 Then docs = docs.Substring(0, docs.IndexOf("Subreport:", 1))
        Assert.Contains("DOCUMENTOS", docs)
        ' The heading is skipped before the search. Any "Diferencia" left in the section fails the
        ' test, since the 100.00 declared should match the 100.00 collected with the voucher
        ' counted once.
        Assert.DoesNotContain("Diferencia", docs.Substring("Subreport: Documentos".Length))
    End Sub
End Class
