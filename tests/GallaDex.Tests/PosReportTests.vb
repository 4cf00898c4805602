' 012 GallaDex, menu Reportes > Reportes POS (behind the start's licence check), the report paths
' ReportTests.vb leaves: the cash cut (payments, clock records and cash in/out beside the accounts) and its
' refusal of a cashier who never clocked in, the sales by classification, the cash count, "Generar Reportes
' POS" and "Enviar a gerente" (PDFs under the names the e-mail of the POS reports attaches), "Instalar fecha"
' (a past day's BKyyyymmdd.zip restored, reported on and detached again), the points card's holder edited
' from button 40 (frmPdv_Puntos > frmPdv_AsignarRecompensa), and the reprint of a closed account through the
' payment note (frmPdv_ReimprimirCtasCerr > frmPdv_ImpNotaCobro) and its return to today when another day's
' backup is missing, a short swiped card read by buttons 39 and 40 (certificate, points), and report 36's
' word when its account queries fail. Drive folder /c.

<Collection("galladex")>
Public Class PosReportTests

    ''' <summary>
    ''' Root for every path the tests build (PDF folder, backup zips, TrfPdv, stage, spool). Run and
    ''' the hand-driven screens make it the process's current directory while a form is open, and
    ''' restore the previous one in Finally.
    ''' </summary>
    Private Const Drive As String = "/c"
    ''' <summary>
    ''' Collection fixture that xUnit shares across the "galladex" collection. Its Db is seeded and
    ''' queried by every test, so rows outlive a test, and Seed deletes its own keys before
    ''' inserting them again.
    ''' </summary>
    Private ReadOnly fx As StandInFixture
    ''' <summary>The button Run presses in the terminal reports' choice (frmPdv_AsignarVtaPos).</summary>
    Private vtaPos As String = "btnAudCta"

    ''' <summary>
    ''' xUnit passes the collection's single fixture instance; the class keeps no other per-run
    ''' state apart from vtaPos, which starts again at its default for each test instance.
    ''' </summary>
    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    ''' <summary>
    ''' A day at the till: cashier/waiter 0151 opened and cashed account 000751 (two tacos, 200.00, paid 220.00
    ''' in cash with a 20.00 tip), clocked in and out, and took a 50.00 cash entry; the classification 1 of
    ''' PLUs starting with 1.
    ''' </summary>
    Private Sub Seed(Optional aut As String = "1")
        ' SetStart comes before every SetGlobal below, so the globals this seed sets override
        ' whatever the start leaves.
        SetStart(fx)
        ' Each entry becomes "DELETE <table> WHERE <filter>", which T-SQL accepts without FROM.
        ' The filters name only the keys this seed inserts, so a rerun against the shared database
        ' adds no duplicates and other rows stay. Payments and lines are removed before their
        ' accounts.
        For Each t In {"PdvPag WHERE PdvPag_Cta IN ('000751', '000752')", "PdvCdx WHERE PdvCdx_Cta IN ('000751', '000752')", "PdvCta WHERE PdvCta_Cta IN ('000751', '000752', 'ENT751')",
                       "PdvEys WHERE PdvEys_Cve IN ('0151', '0152')", "PdvArq WHERE PdvArq_Caj = '0151'", "PdvEmp WHERE PdvEmp_Cve IN ('0151', '0152')",
                       "PdvPlu WHERE PdvPlu_Cve IN ('17501', '91751')", "PdvTip WHERE PdvTip_Cve = '1'"}
            Exec(fx.Db, "DELETE " & t)
        Next
        ' Exec's values are positional: @p0 is the 100-character zero vector and @p1 is aut. The
        ' default "1" seeds a cashier; Seed("9") seeds the manager the Enviar test needs.
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw) VALUES ('0151', 'ROSA MEDINA CRUZ', 'ROSA', '1', @p1, @p0, '1')", StrDup(100, "0"), aut)
        ' 0152 gets no PdvEys row below. That makes it the cashier who never clocked in, and the
        ' owner of 000752, the account the cash cut must leave out.
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw) VALUES ('0152', 'OMAR SIN ENTRADA', 'OMAR', '1', '1', @p0, '1')", StrDup(100, "0"))
        ' 0151 logs in at the start: the accounts audit is theirs.
        LogIn(fx, "0151", "1")
        ' All reports allowed; positions 70 and 71 (accounts and payments hidden in the cash cut) off.
        SetGlobal("mVecEmp", StrDup(69, "1") & "00" & StrDup(129, "1"))
        SetGlobal("mdecTc", 18)
        ' The reprint tests set mOpc to 5 after calling Seed, so that call order is needed for
        ' their value to win.
        SetGlobal("mOpc", 1)
        ' The trailing slash matters: the Generar and Enviar tests expect the PDFs in Reps
        ' directly under this folder.
        SetGlobal("mPathPdf", Drive & "/SierraDocs/Pdv/Pdf/")
        ' The PLU's key starts with "1", so its lines fall in the classification test's
        ' SUBSTRING(PdvCdx_Plu, 1, 1) = '1' filter. Its price of 100 times the 2 units sold below
        ' gives each line's 200.
        Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1, PdvPlu_Tab, PdvPlu_Mod, PdvPlu_Vec, PdvPlu_Inv, PdvPlu_TabIva) VALUES ('17501', 'TACOS DE CANASTA', 'TACOS', 100, '001', '0', @p0, 0, '1')", StrDup(100, "0"))
        ' The classification report's row is found by this description.
        Exec(fx.Db, "INSERT INTO PdvTip (PdvTip_Cve, PdvTip_Des) VALUES ('1', 'ALIMENTOS')")
        ' Both accounts carry identical amounts and differ only in number and cashier. A report
        ' filtered by cashier therefore shows 000751 and not 000752 for 0151, and the line sums
        ' below count both.
        For Each c In {New With {.Cta = "000751", .Caj = "0151"}, New With {.Cta = "000752", .Caj = "0152"}}
            ' @p0 fills the account number and FolTxt, and @p1 the opener, cashier and NumPro.
            ' GETDATE() dates the account today, so the day's reports include it.
            Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Cla, PdvCta_Cli, PdvCta_Sub, PdvCta_Iva, PdvCta_Cre, PdvCta_Cam, PdvCta_Caj, PdvCta_Fol, PdvCta_Loc, PdvCta_Hrc, PdvCta_Sta, PdvCta_Env, PdvCta_NomCta, PdvCta_NumImp, PdvCta_StaAbi, PdvCta_Pro, PdvCta_91, PdvCta_92, PdvCta_93, PdvCta_94, PdvCta_95, PdvCta_96, PdvCta_97, PdvCta_98, PdvCta_99, PdvCta_FolTxt, PdvCta_Dia, PdvCta_Tip, PdvCta_Hom, PdvCta_Fwd, PdvCta_StaEsEfe, PdvCta_NumPro) " &
                 "VALUES ('13:05', GETDATE(), '01', @p0, 2, 1, @p1, '', '', 200, 0, 200, 0, @p1, 751, '1', '14:00', '1', 0, 'MESA 7', 1, '1', 20, 220, 0, 0, 0, 0, 0, 0, 0, 0, @p0, 1, 1, 1, 't', '0', @p1)", c.Cta, c.Caj)
            ' PdvCta_Con is not in the insert list, so the database assigns it. The highest value
            ' is taken as the account just inserted, and becomes the Ptr of its line and payment.
            Dim ptr = Scalar(fx.Db, "SELECT MAX(PdvCta_Con) FROM PdvCta")
            ' Vod ' ' and Fwd 't' pass both tests' filters (NOT Vod = 'V', NOT Fwd = 'f' or '1').
            ' With two accounts, the seeded lines add 2 × 200 = 400 to those sums.
            Exec(fx.Db, "INSERT INTO PdvCdx (PdvCdx_Ptr, PdvCdx_Hor, PdvCdx_Fec, PdvCdx_Pos, PdvCdx_Cta, PdvCdx_Not, PdvCdx_Can, PdvCdx_Uni, PdvCdx_Sub, PdvCdx_Vod, PdvCdx_GteCanc, PdvCdx_Plu, PdvCdx_Iva, PdvCdx_Abr, PdvCdx_Ord, PdvCdx_Loc, PdvCdx_NomL, PdvCdx_NomC, PdvCdx_StaAbi, PdvCdx_Fwd, PdvCdx_Sku, PdvCdx_Bono, PdvCdx_Mca, PdvCdx_Reo) " &
                 "VALUES (@p0, '13:10', GETDATE(), '01', @p1, 1, 2, 100, 200, ' ', '', '17501', 0, @p2, @p2, '1', 'TACOS DE CANASTA', 'TACOS', '1', 't', '', 0, '001', ' ')", ptr, c.Cta, c.Caj)
            ' The payment's description is the text that the cash cut's Pagos subreport, the day's
            ' sales PDF and the reprinted note are each searched for.
            Exec(fx.Db, "INSERT INTO PdvPag (PdvPag_Ptr, PdvPag_Hor, PdvPag_Fec, PdvPag_Pos, PdvPag_Cta, PdvPag_Not, PdvPag_Abr, PdvPag_Ord, PdvPag_Loc, PdvPag_Plu, PdvPag_NomL, PdvPag_NomC, PdvPag_Imp, PdvPag_Pro, PdvPag_Tca, PdvPag_Ext, PdvPag_Nota) " &
                 "VALUES (@p0, '13:50', GETDATE(), '01', @p1, 1, @p2, @p2, '1', '91751', 'EFECTIVO EN PESOS', 'EFECTIVO', 220, 20, 0, '220.00', '1')", ptr, c.Cta, c.Caj)
        Next
        ' A cash-entry account with no lines or payments, so it adds nothing to the line sums. Its
        ' 50 sits in PdvCta_98 (the eighth of the 91–99 values), and the cash cut test looks for
        ' that 50 in its EntradasSalidas subreport.
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Abr, PdvCta_Sub, PdvCta_Iva, PdvCta_Cre, PdvCta_Cam, PdvCta_Caj, PdvCta_Loc, PdvCta_StaAbi, PdvCta_Pro, PdvCta_91, PdvCta_92, PdvCta_93, PdvCta_94, PdvCta_95, PdvCta_96, PdvCta_97, PdvCta_98, PdvCta_99, PdvCta_FolTxt, PdvCta_Tip, PdvCta_Hom, PdvCta_Fwd, PdvCta_StaEsEfe) " &
             "VALUES ('09:00', GETDATE(), '01', 'ENT751', 1, '0151', 0, 0, 0, 0, '0151', '1', '1', 0, 0, 0, 0, 0, 0, 0, 50, 0, 0, 'EntEfe', 1, 0, 't', '1')")
        ' Only 0151 is clocked in: in at 08:00:00, out at 16:30:00, 08:30 worked. The cash cut's
        ' Eys subreport must show the exit time.
        Exec(fx.Db, "INSERT INTO PdvEys (PdvEys_Cve, PdvEys_FecE, PdvEys_HorE, PdvEys_PosE, PdvEys_FecS, PdvEys_HorS, PdvEys_PosS, PdvEys_Trab, PdvEys_Sta) VALUES ('0151', GETDATE(), '08:00:00', '01', GETDATE(), '16:30:00', '01', '08:30', '1')")
        ' The Instalar fecha test later checks that TrfPdv/BDPdv is gone, so the parent folder has
        ' to exist beforehand.
        Directory.CreateDirectory(Drive & "/TrfPdv")
    End Sub

    ''' <summary>
    ''' Opens Reportes POS (as the menu does) from the drive folder, runs <paramref name="act"/> on it and
    ''' answers what opens: the number dialog with <paramref name="cve"/>, the employees report's choice
    ''' with its catalogue, message boxes with Yes/OK; the
    ''' viewer's text and each message are noted in <paramref name="seen"/>.
    ''' </summary>
    Private Sub Run(seen As List(Of String), cve As String, act As Action(Of Form))
        ' The current directory is saved before the switch and put back in Finally, even when act
        ' or an assertion inside it throws.
        Dim oldDir = Directory.GetCurrentDirectory()
        Directory.SetCurrentDirectory(Drive)
        Try
            ' Creating, showing and clicking the forms all happens inside OnUiThread's delegate,
            ' so the timer below ticks on the same thread as the forms.
            OnUiThread(Sub()
                           ' Forms already answered. The timer keeps firing every 300 ms while a
                           ' dialog is closing, and without this set a form could be answered or
                           ' recorded twice.
                           Dim done As New HashSet(Of Form)
                           ' A WinForms timer ticks through the message loop, which keeps running
                           ' inside a modal ShowDialog. That is how the handler reaches dialogs
                           ' opened by act's clicks while act is blocked in them.
                           Dim tmr As New System.Windows.Forms.Timer With {.Interval = 300}
                           AddHandler tmr.Tick, Sub()
                                                    ' The list is a snapshot, because closing forms
                                                    ' inside the loop changes Application.OpenForms, and
                                                    ' enumerating a collection while it changes throws.
                                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                        Dim n = f.GetType().Name
                                                        ' Forms not yet visible are left for a later tick,
                                                        ' so a dialog is answered only once it is shown.
                                                        If done.Contains(f) OrElse Not f.Visible Then Continue For
                                                        If n = "frmPdv_AsignarCajero" Then
                                                            done.Add(f)
                                                            ' The number dialog gets cve (the cashier's key or
                                                            ' terminal number) and is confirmed with its Enter
                                                            ' button.
                                                            Member(Of TextBox)(f, "txtCve").Text = cve
                                                            Member(Of Button)(f, "btnEnter").PerformClick()
                                                        ElseIf n = "frmPdv_AsignarVtaPos" Then
                                                            done.Add(f)
                                                            ' The button comes from vtaPos: btnAudCta by
                                                            ' default, or btnFolCan when the terminal test sets
                                                            ' it.
                                                            Member(Of Button)(f, vtaPos).PerformClick()
                                                        ElseIf n = "frmPdv_AsignarRepEmp" Then
                                                            ' "34  Catálogo de empleados"
                                                            done.Add(f)
                                                            ' Marker that the Enviar test asserts, showing that
                                                            ' the employees report's choice was offered.
                                                            seen.Add("asked")
                                                            Member(Of Button)(f, "btnCor").PerformClick()
                                                        ElseIf n = "frmPdv_ImpReportes" Then
                                                            done.Add(f)
                                                            ' The viewer's text is recorded behind the "viewer:"
                                                            ' prefix the tests search for. First() throws if the
                                                            ' form holds no viewer.
                                                            seen.Add("viewer:" & f.Controls.OfType(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)().First().DisplayedText)
                                                            f.Close()
                                                        ElseIf n = "frmPdv_Mensaje" Then
                                                            done.Add(f)
                                                            ' The texts of all the message form's top-level
                                                            ' controls are joined, so assertions can find a word
                                                            ' such as "inválido" on any of its labels.
                                                            seen.Add("Mensaje: " & String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                                            f.Close()
                                                        ElseIf n.Contains("MessageBox") Then
                                                            done.Add(f)
                                                            seen.Add("MessageBox: " & f.Text)
                                                            ' Mnemonic ampersands are removed before comparing,
                                                            ' so "&Yes" matches "Yes"; Yes is the first choice,
                                                            ' then OK.
                                                            Dim b = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) {"Yes", "OK"}.Contains(x.Text.Replace("&", "")))
                                                            ' A box with neither Yes nor OK is simply closed.
                                                            If b IsNot Nothing Then b.PerformClick() Else f.Close()
                                                        End If
                                                    Next
                                                End Sub
                           ' The timer starts before Show, so a dialog that the form's Load opens
                           ' modally is also answered and does not block Show.
                           tmr.Start()
                           Dim frm As New GallaDex.frmPdv_ReportesPos
                           frm.Show()
                           ' Pending messages are handled so the form has finished showing before
                           ' act clicks on it.
                           Application.DoEvents()
                           act(frm)
                           ' The timer stops before the form closes, so no tick runs over a form
                           ' that is being disposed.
                           tmr.Stop()
                           frm.Close()
                           frm.Dispose()
                       End Sub)
        Finally
            Directory.SetCurrentDirectory(oldDir)
        End Try
    End Sub

    ''' <summary>
    ''' Builds an act that finds a Button by name through Member and clicks it; used by tests that
    ''' need one click only.
    ''' </summary>
    Private Shared Function Click(name As String) As Action(Of Form)
        Return Sub(frm) Member(Of Button)(frm, name).PerformClick()
    End Function

    ''' <summary>The part of a report's text from a subreport's heading to the next one.</summary>
    Private Shared Function Subreport(text As String, name As String) As String
        ' The heading must be followed directly by a line end, so "Pagos" does not match a longer
        ' name that starts with it. CRLF is tried first, then a bare LF.
        Dim i = text.IndexOf("Subreport: " & name & vbCrLf, StringComparison.Ordinal)
        If i < 0 Then i = text.IndexOf("Subreport: " & name & vbLf, StringComparison.Ordinal)
        ' A missing subreport gives "", so a Contains assertion on it fails instead of throwing.
        If i < 0 Then Return ""
        ' The search resumes 11 characters in, the length of "Subreport: ", so it skips the
        ' current heading. Example: "Subreport: Pagos…Subreport: Eys…" returns everything from the
        ' first heading up to just before the second.
        Dim j = text.IndexOf("Subreport: ", i + 11, StringComparison.Ordinal)
        Return If(j < 0, text.Substring(i), text.Substring(i, j - i))
    End Function

    <Fact>
    Public Sub The_cash_cut_shows_the_cashiers_payments_clock_records_and_cash_entries()
        Seed()
        Dim seen As New List(Of String)
        ' Cashier 0151's cut, through the number dialog that Run answers.
        Run(seen, "0151", Click("btn15"))
        Dim shown = seen.FirstOrDefault(Function(s) s.StartsWith("viewer:"))
        ' The recorded steps are joined as the failure message, so a missing viewer shows which
        ' dialogs opened instead.
        Assert.True(shown IsNot Nothing, String.Join(" / ", seen))
        Assert.Contains("cyrFinTur", shown)
        Assert.Contains("000751", shown)
        ' 000752 is 0152's account; its absence shows the cut keeps only the chosen cashier's
        ' accounts.
        Assert.DoesNotContain("000752", shown)
        Assert.Contains("EFECTIVO EN PESOS", Subreport(shown, "Pagos"))
        Assert.Contains("Propinas", Subreport(shown, "Pagos"))
        Assert.Contains("16:30:00", Subreport(shown, "Eys"))
        ' "50" is the ENT751 cash entry seeded for 0151.
        Assert.Contains("50", Subreport(shown, "EntradasSalidas"))
    End Sub

    <Fact>
    Public Sub The_cash_cut_refuses_a_cashier_who_never_clocked_in()
        Seed()
        Dim seen As New List(Of String)
        ' 0152 was given no clock record in Seed.
        Run(seen, "0152", Click("btn15"))
        Assert.Contains(seen, Function(s) s.StartsWith("Mensaje:") AndAlso s.Contains("inválido"))
        ' After the refusal no viewer may open.
        Assert.DoesNotContain(seen, Function(s) s.StartsWith("viewer:"))
    End Sub

    <Fact>
    Public Sub The_sales_by_classification_total_each_class()
        Seed()
        ' The supercategory-to-class vector the start reads from PdvPrm: supercategory 1 (PLUs 1xxxx) in class 0.
        SetGlobal("mVecSup", "00000000")
        ' Sums every PLU-1 line in the shared database, not only the seed's, because other tests'
        ' rows may remain. The two seeded lines make it at least 400.
        Dim total = CDec(Scalar(fx.Db, "SELECT SUM(PdvCdx_Sub) FROM PdvCdx WHERE SUBSTRING(PdvCdx_Plu, 1, 1) = '1' AND NOT PdvCdx_Vod = 'V' AND NOT PdvCdx_Fwd = 'f'"))
        Dim seen As New List(Of String)
        Run(seen, "", Sub(frm)
                          ' bolGenRep is private, so it is reached through reflection with
                          ' Instance Or NonPublic. If the field is renamed, GetField returns
                          ' Nothing and SetValue throws.
                          frm.GetType().GetField("bolGenRep", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(frm, True)
                          Member(Of Button)(frm, "btn05").PerformClick()
                      End Sub)
        Dim shown = seen.FirstOrDefault(Function(s) s.StartsWith("viewer:"))
        Assert.True(shown IsNot Nothing, String.Join(" / ", seen))
        ' Splitting on LF alone leaves any CR at the end of the line, which does not matter for
        ' Contains.
        Dim row = shown.Split({vbLf}, StringSplitOptions.None).FirstOrDefault(Function(l) l.Contains("ALIMENTOS"))
        Assert.NotNull(row)
        ' With only the seed's lines, total is 400 and the row must contain "| 400.00 |". The
        ' invariant culture keeps the decimal point a period on any machine.
        Assert.True(total >= 400 AndAlso row.Contains("| " & total.ToString("0.00", Globalization.CultureInfo.InvariantCulture) & " |"), shown)
    End Sub

    <Fact>
    Public Sub The_cash_count_lists_dollars_beside_pesos_and_the_difference()
        Seed()
        ' Each PdvArq row's Imp is Can × Val: 2 × 100 = 200 for the peso notes here, 1 × 20 = 20
        ' for the dollar note below.
        Exec(fx.Db, "INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91101', '1', '0151', 2, 'BILLETE DE 100', 100, 200)")
        Exec(fx.Db, "INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91201', '2', '0151', 1, 'BILLETE DE 20 USD', 20, 20)")
        Dim seen As New List(Of String)
        Run(seen, "0151", Click("btn41"))
        Dim shown = seen.FirstOrDefault(Function(s) s.StartsWith("viewer:"))
        Assert.True(shown IsNot Nothing, String.Join(" / ", seen))
        Assert.Contains("BILLETE DE 100", shown)
        ' Type '2' rows are expected inside the Dolares subreport, not elsewhere.
        Assert.Contains("BILLETE DE 20 USD", Subreport(shown, "Dolares"))
        Assert.Contains("DOLARES", Subreport(shown, "Dolares"))
        Assert.Contains("Diferencia", Subreport(shown, "Diferencia"))
    End Sub

    <Fact>
    Public Sub The_cash_count_lists_only_the_cashiers_own_cash_in_and_out()
        Seed()
        ' Seed clears only 0151's count rows, so 0152's rows from an earlier run are removed here;
        ' the one inserted below is then the only one.
        Exec(fx.Db, "DELETE PdvArq WHERE PdvArq_Caj = '0152'")
        Exec(fx.Db, "INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91101', '1', '0151', 2, 'BILLETE DE 100', 100, 200)")
        Exec(fx.Db, "INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91401', '4', '0151', 1, 'ENTRADA DE ROSA', 50, 50)")
        ' A zero-amount entry must be left out of the list.
        Exec(fx.Db, "INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91402', '4', '0151', 0, 'ENTRADA SIN IMPORTE', 0, 0)")
        ' Another cashier's exit must not appear anywhere in 0151's count.
        Exec(fx.Db, "INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('91501', '5', '0152', 1, 'SALIDA DE OMAR', 30, 30)")
        Dim seen As New List(Of String)
        Run(seen, "0151", Click("btn41"))
        Dim shown = seen.FirstOrDefault(Function(s) s.StartsWith("viewer:"))
        Assert.True(shown IsNot Nothing, String.Join(" / ", seen))
        Dim entSal = Subreport(shown, "EntradasSalidas")
        Assert.True(entSal.Contains("ENTRADA DE ROSA"), shown)
        Assert.DoesNotContain("ENTRADA SIN IMPORTE", entSal)
        Assert.DoesNotContain("SALIDA DE OMAR", shown)
    End Sub

    <Fact>
    Public Sub The_terminal_reports_give_each_cashier_a_share_of_the_sales_and_refuse_an_unknown_terminal()
        Seed()
        ' Terminal 01 is added only when missing, since Seed does not delete PdvPos rows and an
        ' existing one is kept.
        If CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvPos WHERE PdvPos_Cve = '01'")) = 0 Then
            Exec(fx.Db, "INSERT INTO PdvPos (PdvPos_Cve, PdvPos_Des, PdvPos_TabIni, PdvPos_Sta, PdvPos_Vec, PdvPos_Loc) VALUES ('01', 'CAJA 1', '001', '1', @p0, '1')", StrDup(100, "0"))
        End If
        ' Makes sure terminal 99 does not exist, so the second run meets an unknown terminal.
        Exec(fx.Db, "DELETE PdvPos WHERE PdvPos_Cve = '99'")
        ' The share is of every terminal's sales, as the report sums them.
        Dim total = CDec(Scalar(fx.Db, "SELECT SUM(PdvCdx_Sub) FROM PdvCdx WHERE NOT PdvCdx_Vod = 'V' AND NOT PdvCdx_Fwd = '1' AND NOT SUBSTRING(PdvCdx_Plu,1,2) = '88'"))
        Dim seen As New List(Of String)
        ' "Ventas por mesero" for all terminals (0).
        vtaPos = "btnFolCan"
        ' "0" answers the number dialog for all terminals.
        Run(seen, "0", Click("btn07"))
        Dim shown = seen.FirstOrDefault(Function(s) s.StartsWith("viewer:"))
        Assert.True(shown IsNot Nothing, String.Join(" / ", seen))
        Dim row = shown.Split({vbLf}, StringSplitOptions.None).FirstOrDefault(Function(l) l.Contains("ROSA MEDINA CRUZ"))
        Assert.True(row IsNot Nothing, shown)
        ' The share is the row's last column: 200 of the total, in percent.
        Dim share = CDec(Val(row.Split("|"c).Last().Trim()))
        ' Example: with only the seed's lines, total is 400 and 0151's 200 gives a 50 share,
        ' allowed within 0.01. total > 200 requires 0152's account to be counted too.
        Assert.True(total > 200 AndAlso Math.Abs(share - 200D / total * 100D) < 0.01D, total & ": " & row)
        ' "Ventas por artículo" of a terminal that does not exist: refused, and no report opens.
        seen.Clear()
        ' The second run answers the choice with the default button again.
        vtaPos = "btnAudCta"
        Run(seen, "99", Click("btn07"))
        Assert.Contains(seen, Function(s) s.StartsWith("Mensaje:") AndAlso s.Contains("inválido"))
        Assert.DoesNotContain(seen, Function(s) s.StartsWith("viewer:"))
    End Sub

    <Fact>
    Public Sub Generar_reportes_keeps_the_closing_reports_as_pdfs_by_the_names_the_email_attaches()
        Seed()
        Dim reps = Drive & "/SierraDocs/Pdv/Pdf/Reps"
        ' The Reps folder is deleted first, so each file found afterwards was written by this run.
        If Directory.Exists(reps) Then Directory.Delete(reps, True)
        Dim seen As New List(Of String)
        ' "" goes to the number dialog if one opens; the batch writes files rather than showing
        ' them.
        Run(seen, "", Click("btnGenRepPdf"))
        For Each n In {"02_VentasPorCategoria", "03_VentasPorSubCategoria", "04_VentasPorHora", "10_AltoMovPluPorImporte",
                       "11_AltoMovPluPorCantidad", "14_AuditoriaDeCuentas", "27_VentasDelDia", "30_ReporteEjecutivo"}
            ' Each missing name fails with the dialogs seen, which helps tell a refused report
            ' from an unwritten one.
            Assert.True(File.Exists(Path.Combine(reps, n & ".pdf")), n & " missing; " & String.Join(" / ", seen))
        Next
        ' The day's sales carry the payments beside the sales by category.
        Dim day = File.ReadAllText(Path.Combine(reps, "27_VentasDelDia.pdf"))
        Assert.Contains("EFECTIVO EN PESOS", day)
        ' Kept without showing: no viewer was left for the user to close.
        Assert.DoesNotContain(seen, Function(s) s.StartsWith("viewer:"))
    End Sub

    <Fact>
    Public Sub Enviar_a_gerente_keeps_the_days_sales_and_the_next_report_is_shown_again()
        ' A manager (authorisation 9) logged in: the screen shows the button.
        Seed("9")
        Dim pdf = Drive & "/SierraDocs/Pdv/Pdf/Reps/27_VentasDelDia.pdf"
        ' Deleted first, so its existence afterwards proves the Enviar click wrote it.
        If File.Exists(pdf) Then File.Delete(pdf)
        Dim seen As New List(Of String)
        Run(seen, "", Sub(frm)
                          ' Visibility is checked before the click, since clicking a hidden button
                          ' would prove nothing about the screen.
                          Assert.True(Member(Of Button)(frm, "btnEnvRepCie").Visible)
                          Member(Of Button)(frm, "btnEnvRepCie").PerformClick()
                          ' The report after Enviar must open its viewer and offer the employees
                          ' report's choice again.
                          Member(Of Button)(frm, "btn34").PerformClick()
                      End Sub)
        ' The Yes/OK box that Run answered during Enviar.
        Assert.Contains(seen, Function(s) s.StartsWith("MessageBox:"))
        Assert.True(File.Exists(pdf), String.Join(" / ", seen))
        Assert.Contains("EFECTIVO EN PESOS", File.ReadAllText(pdf))
        Dim shown = seen.FirstOrDefault(Function(s) s.StartsWith("viewer:"))
        ' The next report shows today's employees, including 0151's full name.
        Assert.True(shown IsNot Nothing AndAlso shown.Contains("ROSA MEDINA CRUZ"), String.Join(" / ", seen))
        ' Asked as any report is asked when not generated in a batch.
        Assert.Contains("asked", seen)
        ' A cashier (authorisation 1) logged in doesn't see it.
        LogIn(fx, "0152", "1")
        ' Appends to the same seen list; this run checks only that the button is hidden for a
        ' cashier.
        Run(seen, "", Sub(frm) Assert.False(Member(Of Button)(frm, "btnEnvRepCie").Visible))
    End Sub

    <Fact>
    Public Sub Instalar_fecha_reports_on_a_past_days_backup_and_detaches_it_on_leaving()
        Seed()
        ' Three days back. The database name is BDPdv followed by that day in yyyyMMdd, the same
        ' form PastDay uses for the zip's BK name.
        Dim dia = Today.AddDays(-3)
        Dim strFec = dia.ToString("yyyyMMdd")
        Dim bd = "BDPdv" & strFec
        PastDay(bd, dia)
        ' Server and connection globals for restoring the backup, pointed at the fixture's server.
        SetGlobal("mInstLoc", fx.Db.Server)
        SetGlobal("modPswSql", "x")
        SetGlobal("mintRed", 0)
        Dim seen As New List(Of String)
        Dim cnnDuring As String = Nothing, cnnSinBk As String = Nothing
        ' Four days back, with its zip deleted below, so that day has no backup.
        Dim sinBk = Today.AddDays(-4)
        Dim zip = Path.Combine(Drive, "SierraBDBak", "Pdv", sinBk.Year.ToString, "BK" & sinBk.ToString("yyyyMMdd") & ".zip")
        If File.Exists(zip) Then File.Delete(zip)
        Run(seen, "", Sub(frm)
                          ' The date is set before the install button, which reads it from the
                          ' picker.
                          Member(Of DateTimePicker)(frm, "dtpFec").Value = dia
                          Member(Of Button)(frm, "btnInsFec").PerformClick()
                          ' Captured while the past day is installed.
                          cnnDuring = CStr(GetGlobal("modstrcnnBDPdv"))
                          frm.GetType().GetField("bolGenRep", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(frm, True)
                          ' Runs the employees report against the installed day.
                          Member(Of Button)(frm, "btn34").PerformClick()
                          ' Then a day without a backup: the past day is detached on the way.
                          Member(Of DateTimePicker)(frm, "dtpFec").Value = sinBk
                          ' Installing a day with no backup should detach the installed day and
                          ' return to today's database.
                          Member(Of Button)(frm, "btnInsFec").PerformClick()
                          cnnSinBk = CStr(GetGlobal("modstrcnnBDPdv"))
                          ' Leaving should restore the live connection and detach whatever day is
                          ' installed.
                          Member(Of Button)(frm, "btnSalir").PerformClick()
                      End Sub)
        ' The installed day's database was in use while it was installed.
        Assert.Contains("Initial Catalog=" & bd, cnnDuring)
        Dim shown = seen.FirstOrDefault(Function(s) s.StartsWith("viewer:"))
        Assert.True(shown IsNot Nothing, String.Join(" / ", seen))
        Assert.Contains("EMPLEADA DEL DIA PASADO", shown)
        ' Today's employee must not appear in the past day's report.
        Assert.DoesNotContain("ROSA MEDINA CRUZ", shown)
        ' "No existe la venta", and the reports go back to today's database, not the detached day's.
        Assert.Contains(seen, Function(s) s.Contains("No autorizado."))
        ' After the failed install the connection is today's, not the detached day's.
        Assert.Equal(fx.Db.ConnectionString("BDPdv"), cnnSinBk)
        ' Leaving puts the live database back and detaches the past day.
        Assert.Equal(fx.Db.ConnectionString("BDPdv"), CStr(GetGlobal("modstrcnnBDPdv")))
        ' Queries on the detached database fail, which proves it is no longer attached.
        Assert.ThrowsAny(Of Exception)(Sub() fx.Db.Scalar(bd, "SELECT COUNT(*) FROM PdvEmp"))
        ' The transfer folder that held the restored files is removed on leaving.
        Assert.False(Directory.Exists(Drive & "/TrfPdv/BDPdv"))
    End Sub

    ''' <summary>
    ''' The backup the manual close leaves for a day: BDPdv&lt;yyyyMMdd&gt; (BDPdv's schema, upgraded, with that
    ''' day's employee) detached and zipped as BDPdv\&lt;name&gt;_Data.mdf / _Log.ldf into
    ''' \SierraBDBak\Pdv\&lt;year&gt;\BK&lt;yyyyMMdd&gt;.zip.
    ''' </summary>
    Private Sub PastDay(bd As String, dia As Date)
        ' Detaches a leftover database from an earlier run; the error when it is not attached is
        ' ignored. The 'true' argument asks sp_detach_db to skip updating statistics.
        Try : fx.Db.Execute("master", "EXEC sp_detach_db '" & bd & "', 'true'") : Catch ex As Exception : End Try
        Dim mdf = Path.Combine(fx.Db.DataFolder, bd & ".mdf")
        ' A leftover data file in the data folder would make CREATE DATABASE fail, so it is
        ' removed first.
        If File.Exists(mdf) Then File.Delete(mdf)
        fx.Db.Execute("master", "CREATE DATABASE " & bd)
        ' Tables and views come from BDPdv's script, then the upgrade brings the schema to the
        ' version the program expects.
        Script("BDPdv", bd)
        Call New dllActualizaBDPdv.claActBDPdv().AutVerPdv(fx.Db.ConnectionString(bd))
        ' 0199 is the only employee inserted, so a report on this day shows that name and none of
        ' today's.
        fx.Db.Execute(bd, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Psw) VALUES ('0199', 'EMPLEADA DEL DIA PASADO', 'PASADO', '1', '1', '1')")
        ' Detached so the data file can be copied while the server holds no lock on it.
        fx.Db.Execute("master", "EXEC sp_detach_db '" & bd & "', 'true'")
        Dim stage = Path.Combine(Drive, "stage", "BDPdv")
        ' A fresh stage folder, so the zip holds only this day's two files.
        If Directory.Exists(Path.Combine(Drive, "stage")) Then Directory.Delete(Path.Combine(Drive, "stage"), True)
        Directory.CreateDirectory(stage)
        File.Copy(mdf, Path.Combine(stage, bd & "_Data.mdf"))
        ' The log file is written empty; only the data file comes from the database.
        File.WriteAllText(Path.Combine(stage, bd & "_Log.ldf"), "")
        Dim dir = Path.Combine(Drive, "SierraBDBak", "Pdv", dia.Year.ToString)
        Directory.CreateDirectory(dir)
        Dim zip = Path.Combine(dir, "BK" & dia.ToString("yyyyMMdd") & ".zip")
        If File.Exists(zip) Then File.Delete(zip)
        Dim z As New ComponentAce.Compression.ZipForge.ZipForge
        z.FileName = zip
        z.OpenArchive(FileMode.Create)
        ' With BaseDir at stage, the entries are stored under BDPdv\ relative to it, the layout
        ' the summary describes.
        z.BaseDir = Path.Combine(Drive, "stage")
        z.AddFiles(Path.Combine(stage, "*.*"))
        z.CloseArchive()
    End Sub

    <Fact>
    Public Sub A_closed_account_is_reprinted_through_the_payment_note()
        Seed()
        ' The printer name doubles as the spool subfolder that the printed note is read from.
        SetGlobal("mNomImpNot", "NOTAS751")
        SetGlobal("mExhRep", 0)
        ' mOpc 5 must be set after Seed, which sets 1.
        SetGlobal("mOpc", 5)   ' The reprint of notes, as its opener sets it (the till opens it with 5).
        Dim spool = Path.Combine(Drive, "spool")
        Dim oldSpool = Environment.GetEnvironmentVariable("POS_SPOOL_DIR")
        If Directory.Exists(spool) Then Directory.Delete(spool, True)
        ' The spool variable is saved and set for this test only; Finally puts back the old value,
        ' or clears it if there was none.
        Environment.SetEnvironmentVariable("POS_SPOOL_DIR", spool)
        Dim seen As New List(Of String)
        Dim oldDir = Directory.GetCurrentDirectory()
        Directory.SetCurrentDirectory(Drive)
        Try
            OnUiThread(Sub()
                           ' CloseDialogs is given "frmPdv_Mensaje" and records what it sees in
                           ' seen.
                           Dim tmr = CloseDialogs(seen, "frmPdv_Mensaje")
                           Dim frm As New GallaDex.frmPdv_ReimprimirCtasCerr
                           frm.Show()
                           Application.DoEvents()
                           Dim grd = Member(Of DataGridView)(frm, "grdCta")
                           ' Rows are matched on the trimmed account number, since the cell may
                           ' carry padding.
                           Dim row = grd.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CStr(r.Cells("Cta").Value).Trim = "000751")
                           ' The failure message lists the row count and column names, to tell an
                           ' empty grid from a renamed column.
                           Assert.True(row IsNot Nothing, grd.Rows.Count & " rows; " & String.Join(",", grd.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Name)))
                           ' Setting CurrentCell selects the account that Exhibe_Nota and the
                           ' print button act on.
                           grd.CurrentCell = row.Cells("Cta")
                           ' The note is prepared through the private method before printing.
                           CallPrivate(frm, "Exhibe_Nota")
                           Member(Of Button)(frm, "btnImprimir").PerformClick()
                           tmr.Stop()
                           frm.Close()
                           frm.Dispose()
                       End Sub)
        Finally
            Directory.SetCurrentDirectory(oldDir)
            Environment.SetEnvironmentVariable("POS_SPOOL_DIR", oldSpool)
        End Try
        Dim printed = Directory.GetFiles(Path.Combine(spool, "NOTAS751"))
        ' Exactly one spooled file: one reprint, one note.
        Assert.True(printed.Length = 1, String.Join(" / ", seen))
        Dim note = File.ReadAllText(printed(0))
        Assert.Contains("TACOS DE CANASTA", note)
        ' The payment is expected in the note's Pagos subreport, with the note and dialogs as the
        ' failure message.
        Assert.True(Subreport(note, "Pagos").Contains("EFECTIVO EN PESOS"), note & String.Join(" / ", seen))
        Assert.Contains("000751", note)
    End Sub

    <Fact>
    Public Sub The_reprint_goes_back_to_today_when_another_days_backup_is_missing()
        Seed()
        ' Set after Seed for the same reason as in the other reprint test.
        SetGlobal("mOpc", 5)
        SetGlobal("modPswSql", "x")
        Dim dia = Today.AddDays(-5)
        Dim bd = "BDPdv" & dia.ToString("yyyyMMdd")
        ' Five days back, its own day, so it does not collide with the Instalar fecha test's
        ' backup.
        PastDay(bd, dia)
        Dim sinBk = Today.AddDays(-6)
        Dim zip = Path.Combine(Drive, "SierraBDBak", "Pdv", sinBk.Year.ToString, "BK" & sinBk.ToString("yyyyMMdd") & ".zip")
        ' The zip for six days back is deleted, so that install finds no backup.
        If File.Exists(zip) Then File.Delete(zip)
        Dim seen As New List(Of String)
        Dim cnnDuring As String = Nothing, cnnAfter As String = Nothing, ctas As String = Nothing
        Dim oldDir = Directory.GetCurrentDirectory()
        Directory.SetCurrentDirectory(Drive)
        Try
            OnUiThread(Sub()
                           Dim tmr = CloseDialogs(seen)
                           Dim frm As New GallaDex.frmPdv_ReimprimirCtasCerr
                           frm.Show()
                           Application.DoEvents()
                           ' The past day is installed, then a day without a backup is asked for.
                           Member(Of DateTimePicker)(frm, "dtpFec").Value = dia
                           Member(Of Button)(frm, "btnInsFec").PerformClick()
                           cnnDuring = CStr(GetGlobal("modstrcnnBDPdv"))
                           Member(Of DateTimePicker)(frm, "dtpFec").Value = sinBk
                           Member(Of Button)(frm, "btnInsFec").PerformClick()
                           cnnAfter = CStr(GetGlobal("modstrcnnBDPdv"))
                           ' The grid's accounts after the failed install, read before leaving.
                           ctas = String.Join(",", Member(Of DataGridView)(frm, "grdCta").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Cta").Value).Trim))
                           tmr.Stop()
                           ' Leaving runs before Dispose, so the screen can restore the connection
                           ' and detach the past day.
                           Member(Of Button)(frm, "btnSalir").PerformClick()
                           frm.Dispose()
                       End Sub)
        Finally
            Directory.SetCurrentDirectory(oldDir)
        End Try
        Assert.Contains("Initial Catalog=" & bd, cnnDuring)
        Assert.Contains(seen, Function(s) s.Contains("No autorizado."))   ' "No existe la venta"
        ' The past day was detached on the way: the screen works on today's database again and lists its accounts.
        Assert.Equal(fx.Db.ConnectionString("BDPdv"), cnnAfter)
        ' Today's account is listed again, which shows the grid was reloaded from today's
        ' database.
        Assert.Contains("000751", ctas.Split(","c))
    End Sub

    <Fact>
    Public Sub Buttons_39_and_40_read_a_short_swiped_card_and_show_its_own_balance()
        Seed()
        ' No certificate or points database: the balance shown is 0, not one left by an earlier card.
        SetGlobal("mCnxBdCer", 0)
        SetGlobal("mCnxBdVip", 0)
        ' Preset balances that must not be shown; the card read has to replace them.
        SetGlobal("mdecSalCert", 55)
        SetGlobal("mdecSalPunt", 120)
        Dim seen As New List(Of String)
        Dim oldDir = Directory.GetCurrentDirectory()
        Directory.SetCurrentDirectory(Drive)
        Try
            OnUiThread(Sub()
                           Dim done As New HashSet(Of Form)
                           Dim tmr As New System.Windows.Forms.Timer With {.Interval = 300}
                           AddHandler tmr.Tick, Sub()
                                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                        If done.Contains(f) OrElse Not f.Visible Then Continue For
                                                        Dim n = f.GetType().Name
                                                        If n = "frmPdv_Certificado" OrElse n = "frmPdv_Puntos" Then
                                                            done.Add(f)
                                                            ' The screen is open when the tick finds it, so the
                                                            ' key presses are queued with BeginInvoke and run
                                                            ' after this tick returns, on the same thread.
                                                            f.BeginInvoke(New MethodInvoker(Sub()
                                                                                                ' A short track (7 digits between "%" and "?"), swiped, then Enter.
                                                                                                Dim txt = Member(Of TextBox)(f, "txtCveTar")
                                                                                                ' Each character, CR last, goes to the text box's
                                                                                                ' KeyPress handler as a swipe would send it.
                                                                                                For Each c In "%1234567?" & ChrW(13)
                                                                                                    CallPrivate(f, "txtCveTar_KeyPress", txt, New KeyPressEventArgs(c))
                                                                                                Next
                                                                                                ' Records the number label, balance label and print
                                                                                                ' button state as "name:number|balance|enabled".
                                                                                                seen.Add(n & ":" & Member(Of Label)(f, "lblNumCert").Text & "|" & Member(Of Label)(f, "lblSaldo").Text & "|" & Member(Of Button)(f, "btnImprimir").Enabled.ToString)
                                                                                                f.Close()
                                                                                            End Sub))
                                                        ElseIf n = "frmPdv_Mensaje" OrElse n.Contains("MessageBox") Then
                                                            done.Add(f)
                                                            seen.Add(n)
                                                            f.Close()
                                                        End If
                                                    Next
                                                End Sub
                           tmr.Start()
                           Dim frm As New GallaDex.frmPdv_ReportesPos
                           frm.Show()
                           Application.DoEvents()
                           Member(Of Button)(frm, "btn39").PerformClick()
                           Member(Of Button)(frm, "btn40").PerformClick()
                           tmr.Stop()
                           frm.Close()
                           frm.Dispose()
                       End Sub)
        Finally
            Directory.SetCurrentDirectory(oldDir)
        End Try
        ' The certificate shows 0.00, not the preset 55, and its print button stays enabled.
        Assert.Contains("frmPdv_Certificado:Certificado  1234567|0.00|True", seen)
        ' The points balance shows 0 with no decimals, not the preset 120.
        Assert.Contains("frmPdv_Puntos:Tarjeta  1234567|0|True", seen)
    End Sub

    <Fact>
    Public Sub Button_40s_reward_screen_reads_a_points_card_and_saves_its_holder()
        Seed()
        ' BDVip (points cards) beside BDPdv, as the start connects it (mCnxBdVip 1).
        Try : fx.Db.Execute("master", "CREATE DATABASE BDVip") : Catch ex As Exception : End Try
        Script("BDVip", "BDVip")
        ' The card's row is deleted first, so the insert below does not collide with an earlier
        ' run's row.
        fx.Db.Execute("BDVip", "DELETE VipCli WHERE VipCli_Cve = '7510000001'")
        fx.Db.Execute("BDVip", "INSERT INTO VipCli (VipCli_Cve, VipCli_Nom, VipCli_Tel, VipCli_Ema) VALUES ('7510000001', 'LAURA PEREZ', '5550001', 'laura@example.com')")
        SetGlobal("modstrcnnBDVip", fx.Db.ConnectionString("BDVip"))
        SetGlobal("mCnxBdVip", 1)
        ' A 200-character all-zero vector for mVecPdv.
        SetGlobal("mVecPdv", StrDup(200, "0"))
        Dim seen As New List(Of String)
        Dim oldDir = Directory.GetCurrentDirectory()
        Directory.SetCurrentDirectory(Drive)
        Try
            OnUiThread(Sub()
                           Dim done As New HashSet(Of Form)
                           Dim tmr As New System.Windows.Forms.Timer With {.Interval = 300}
                           AddHandler tmr.Tick, Sub()
                                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                        If done.Contains(f) OrElse Not f.Visible Then Continue For
                                                        Select Case f.GetType().Name
                                                            Case "frmPdv_Puntos"
                                                                ' Clicked once this tick is over (its dialog is modal).
                                                                done.Add(f)
                                                                ' btnPer opens its dialog modally, so the click is
                                                                ' queued to run after this tick. The dialog is then
                                                                ' handled by a later tick, and the points screen
                                                                ' closes once the dialog returns.
                                                                f.BeginInvoke(New MethodInvoker(Sub()
                                                                                                    Member(Of Button)(f, "btnPer").PerformClick()
                                                                                                    f.Close()
                                                                                                End Sub))
                                                            Case "frmPdv_AsignarRecompensa"
                                                                done.Add(f)
                                                                Member(Of TextBox)(f, "txtCveTar").Text = "7510000001"
                                                                ' Proceso_Enter reads the card's holder into the
                                                                ' fields, as Enter would.
                                                                CallPrivate(f, "Proceso_Enter")
                                                                seen.Add("read:" & Member(Of TextBox)(f, "txtNom").Text)
                                                                Member(Of TextBox)(f, "txtNom").Text = "LAURA PEREZ GIL"
                                                                Member(Of TextBox)(f, "txtEma").Text = "LAURA.GIL@EXAMPLE.COM"
                                                                ' Saves the edited name and e-mail, then leaves the
                                                                ' dialog.
                                                                Member(Of Button)(f, "btnAct").PerformClick()
                                                                Member(Of Button)(f, "btnSalir").PerformClick()
                                                            Case "frmPdv_Mensaje"
                                                                done.Add(f)
                                                                seen.Add("Mensaje")
                                                                f.Close()
                                                        End Select
                                                    Next
                                                End Sub
                           tmr.Start()
                           Dim frm As New GallaDex.frmPdv_ReportesPos
                           frm.Show()
                           Application.DoEvents()
                           Member(Of Button)(frm, "btn40").PerformClick()
                           tmr.Stop()
                           frm.Close()
                           frm.Dispose()
                       End Sub)
        Finally
            Directory.SetCurrentDirectory(oldDir)
        End Try
        ' The holder's stored name was read before editing.
        Assert.Contains("read:LAURA PEREZ", seen)
        Dim row = fx.Db.Table("BDVip", "SELECT VipCli_Nom, VipCli_Ema, VipCli_Tel FROM VipCli WHERE VipCli_Cve = '7510000001'").Rows(0)
        Assert.Equal("LAURA PEREZ GIL", CStr(row(0)).Trim)
        ' The e-mail was typed in upper case and is expected in lower case.
        Assert.Equal("laura.gil@example.com", CStr(row(1)).Trim)
        ' The phone was not edited and must stay as it was.
        Assert.Equal("5550001", CStr(row(2)).Trim)
    End Sub

    <Fact>
    Public Sub Report_36_says_so_when_its_account_queries_fail()
        ' Report 36 (consumption per account) reads the accounts twice, through Exhibe_Ctas and Exhibe_Ctas2. It runs
        ' once, then again after the connection is lost (a database the server does not have): each failed query is
        ' shown, instead of the second run printing the first run's view as its own.
        Seed()
        Dim seen As New List(Of String)
        Try
            Run(seen, "", Sub(frm)
                              Member(Of Button)(frm, "btn36").PerformClick()
                              ' A database the server does not have, so the second run's account
                              ' queries fail.
                              SetGlobal("modstrcnnBDPdv", fx.Db.ConnectionString("BDPdvPerdida"))
                              Member(Of Button)(frm, "btn36").PerformClick()
                          End Sub)
        Finally
            ' Restores the start globals, including the connection, even when an assertion fails.
            SetStart(fx)
        End Try
        ' Both runs still open a viewer.
        Assert.Equal(2, seen.Where(Function(s) s.StartsWith("viewer:")).Count())
        ' Exactly two boxes titled Error, one per failed account query.
        Assert.Equal({"MessageBox: Error", "MessageBox: Error"}, seen.Where(Function(s) s.StartsWith("MessageBox:")))
    End Sub

    ''' <summary>Creates a database's tables and views from its script in sql/ (batches split at GO).</summary>
    Private Sub Script(name As String, bd As String)
        ' The script is read from the sql folder at the repository root, named after the database
        ' it builds.
        Dim script = File.ReadAllText(Path.Combine(TestSupport.Paths.RepoRoot, "sql", name & ".sql"))
        ' Splits on lines holding only GO, since GO is a batch separator for tools, not a T-SQL
        ' statement.
        For Each batch In Text.RegularExpressions.Regex.Split(script, "^\s*GO\s*$", Text.RegularExpressions.RegexOptions.Multiline)
            If batch.Trim() <> "" Then
                ' Error 2714 (an object with that name already exists) is ignored, so the script
                ' can run again on an existing database; any other error fails the test.
                Try : fx.Db.Execute(bd, batch) : Catch ex As SqlException When ex.Number = 2714 : End Try
            End If
        Next
    End Sub
End Class
