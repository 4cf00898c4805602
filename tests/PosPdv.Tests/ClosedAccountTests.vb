' 008 PosPdv: closed accounts behind the licence check. The reprint screen (frmPos_ReimprimirCtasCerr, Cuenta →
' Duplicado) lists today's closed accounts and prints the chosen one again on the note printer; the closed-accounts
' screen (frmPos_CuentasCerradas) cancels a closed ticket: it prints the cancelled folio, moves the account into
' the *Cer tables and, with the alert on (flag 54 of mVecPdv), mails the cancelled-folios PDF to the managers.

<Collection("till")>
Public Class ClosedAccountTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    ''' <summary>A closed, paid account of terminal 01: one line of two items and its cash payment.</summary>
    Private Function ClosedAccount(cta As String, folio As Integer, plu As String, item As String, Optional db As TestSupport.SqlStandIn = Nothing) As Integer
        ' When no database is given the rows go into the shared fixture database; tests with a
        ' server of their own pass it so the form finds the account where it reads.
        If db Is Nothing Then db = fx.Db
        ' Subtotal 100.00 also sits in PdvCta_91, and the folio is stored both as a number and as
        ' eight-digit text, e.g. 611 becomes "00000611".
        Exec(db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_Iva, PdvCta_Cam, PdvCta_Pro, PdvCta_Caj, PdvCta_Fol, PdvCta_FolTxt, PdvCta_StaAbi, PdvCta_Tip, PdvCta_NumImp, PdvCta_91, PdvCta_Loc) VALUES ('14:00', GETDATE(), '01', @p0, 2, 1, '1001', 100.00, 0, 0, 0, '1001', @p1, @p2, '1', 1, 1, 100.00, '1')", cta, folio, folio.ToString("00000000"))
        ' PdvCta_Con is not inserted, so the database assigns it; MAX for this account number
        ' picks the row just written, and the line and payment point to it through their _Ptr
        ' columns.
        Dim ptr = CInt(Scalar(db, "SELECT MAX(PdvCta_Con) FROM PdvCta WHERE PdvCta_Cta = @p0", cta))
        ' The price of 50.00 matches the line below: 2 × 50.00 = 100.00, the account's subtotal.
        Exec(db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Mod, PdvPlu_Pre1) VALUES (@p0, @p1, @p1, '0', 50.00)", plu, item)
        Exec(db, "INSERT INTO PdvCdx (PdvCdx_Ptr, PdvCdx_Hor, PdvCdx_Fec, PdvCdx_Pos, PdvCdx_Cta, PdvCdx_Not, PdvCdx_Can, PdvCdx_Uni, PdvCdx_Sub, PdvCdx_Vod, PdvCdx_Plu, PdvCdx_Iva, PdvCdx_Abr, PdvCdx_Ord, PdvCdx_Loc, PdvCdx_NomL, PdvCdx_NomC, PdvCdx_StaAbi) VALUES (@p0, '14:00', GETDATE(), '01', @p1, 1, 2, 50.00, 100.00, '0', @p2, 0, '1001', '1001', '1', @p3, @p3, '1')", ptr, cta, plu, item)
        ' One cash payment (91101) of 100.00 equals the subtotal, so the account is fully paid;
        ' the returned pointer lets callers change this account afterwards.
        Exec(db, "INSERT INTO PdvPag (PdvPag_Ptr, PdvPag_Hor, PdvPag_Fec, PdvPag_Pos, PdvPag_Cta, PdvPag_Not, PdvPag_Abr, PdvPag_Ord, PdvPag_Loc, PdvPag_Plu, PdvPag_NomL, PdvPag_NomC, PdvPag_Imp, PdvPag_Pro, PdvPag_Ext) VALUES (@p0, '14:00', GETDATE(), '01', @p1, 1, '1001', '1001', '1', '91101', 'EFECTIVO', 'EFECTIVO', 100.00, 0, '100.00')", ptr, cta)
        Return ptr
    End Function

    ''' <summary>An installed report file (its content is not read), under both spellings of the path.</summary>
    Private Sub Template(folder As String, name As String)
        ' The folder is given in backslash form with a leading backslash; trimming the outer
        ' backslashes and turning the rest into slashes gives a relative path that Path.Combine
        ' joins under the work folder.
        Dim d = Path.Combine(fx.Work, folder.Trim("\"c).Replace("\"c, "/"c))
        Directory.CreateDirectory(d)
        ' Plain concatenation keeps the backslashes, which is the spelling the till builds; the
        ' file is left empty.
        File.WriteAllText(fx.Work & folder & "\" & name, "")
        File.WriteAllText(Path.Combine(d, name), "")
    End Sub

    ''' <summary>Answers the message boxes (MessageBox.Show) that open on this UI thread with Yes / OK, as the user would.</summary>
    Private Shared Function AnswerMessageBoxes(seen As List(Of String)) As System.Windows.Forms.Timer
        ' Ticks come every 300 ms on the UI thread, so they also fire while a modal box started by
        ' a PerformClick is pumping messages.
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 ' The open forms are copied first because clicking a button
                                 ' closes a box and changes Application.OpenForms during the loop.
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     If f.GetType().Name <> "MessageBoxForm" Then Continue For
                                     ' The box's caption is recorded, in the order the boxes
                                     ' appear, so tests can compare seen against an exact list.
                                     seen.Add(f.Text)
                                     ' The ampersand mnemonic marker is removed so "&Yes" matches;
                                     ' the first Yes or OK button among the controls is clicked,
                                     ' and a box with neither is simply closed.
                                     Dim btn = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) {"Yes", "OK"}.Contains(b.Text.Replace("&", "")))
                                     If btn IsNot Nothing Then btn.PerformClick() Else f.Close()
                                 Next
                             End Sub
        tmr.Start()
        ' The caller stops the timer once the form under test is closed.
        Return tmr
    End Function

    <Fact>
    Public Sub A_closed_account_is_reprinted_as_a_duplicate()
        ClosedAccount("000611", 611, "10611", "ENCHILADAS REPRINT")
        Template("\Vendora Soft\Punto de Venta\Reps", "cyrNotaC000.rpt")
        ' The time is taken just before the print so only jobs from this test are compared.
        Dim since = DateTime.Now.AddSeconds(-1)
        Dim listed As Integer
        OnUiThread(Sub()
                       SetTerminal(fx)
                       SetGlobal("mNomImpNot", "NOTASDUP")
                       SetGlobal("mOpc", 5)
                       Dim seen As New List(Of String)
                       ' Both answerers write into the same seen list.
                       Dim t1 = AnswerDialogs(seen), t2 = AnswerMessageBoxes(seen)
                       Using frm As New PosPdv.frmPos_ReimprimirCtasCerr
                           frm.Show()
                           Application.DoEvents()
                           ' Both grd.Rows.Count and the row search run after DoEvents, once the
                           ' grid has been loaded.
                           Dim grd = CType(frm.Controls.Find("grdCta", True)(0), DataGridView)
                           ' Other tests put closed accounts into the same database, so only at
                           ' least one listed row is asserted.
                           listed = grd.Rows.Count
                           ' The row is matched through its bound DataRowView on the trimmed
                           ' account number, not by position.
                           Dim row = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(CType(r.DataBoundItem, DataRowView)("aCta")).Trim = "000611")
                           ' The current cell is set on a visible cell, because a DataGridView
                           ' refuses an invisible cell as its current cell.
                           grd.CurrentCell = row.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                           CType(frm.Controls.Find("btnImprimir", True)(0), Button).PerformClick()
                           frm.Close()
                       End Using
                       t1.Stop() : t2.Stop()
                   End Sub)
        Assert.True(listed >= 1)
        Dim jobs = Spooled(fx, "NOTASDUP", since)
        Assert.Single(jobs)
        Assert.Contains("ENCHILADAS REPRINT", jobs(0))
        ' The duplicate mark is printed with spaces between its letters, so the search uses that
        ' spaced form.
        Assert.Contains("D  U  P  L  I  C  A  D  O", jobs(0))
    End Sub

    <Fact>
    Public Sub A_duplicate_of_an_account_with_a_tip_prints_that_tip_as_included()
        Dim ptr = ClosedAccount("000615", 615, "10615", "TACOS CON PROPINA")
        ' The 15.00 tip is set after the account is created, so the rest of the account stays as
        ' ClosedAccount wrote it.
        Exec(fx.Db, "UPDATE PdvCta SET PdvCta_Pro = 15.00 WHERE PdvCta_Con = @p0", ptr)
        Template("\Vendora Soft\Punto de Venta\Reps", "cyrNotaC000.rpt")
        Dim since = DateTime.Now.AddSeconds(-1)
        OnUiThread(Sub()
                       SetTerminal(fx)
                       SetGlobal("mNomImpNot", "NOTASPROP")
                       SetGlobal("mOpc", 5)
                       ' Flag 6 of the terminal prints the included-tip line.
                       Dim vecPos = CStr(GetGlobal("mVecPos")).ToCharArray() : vecPos(5) = "1"c
                       ' Index 5 of the zero-based array is the sixth character; the changed copy
                       ' is stored back as a new string.
                       SetGlobal("mVecPos", New String(vecPos))
                       Dim seen As New List(Of String)
                       Dim t1 = AnswerDialogs(seen), t2 = AnswerMessageBoxes(seen)
                       Using frm As New PosPdv.frmPos_ReimprimirCtasCerr
                           frm.Show()
                           Application.DoEvents()
                           Dim grd = CType(frm.Controls.Find("grdCta", True)(0), DataGridView)
                           Dim row = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(CType(r.DataBoundItem, DataRowView)("aCta")).Trim = "000615")
                           grd.CurrentCell = row.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                           CType(frm.Controls.Find("btnImprimir", True)(0), Button).PerformClick()
                           frm.Close()
                       End Using
                       t1.Stop() : t2.Stop()
                   End Sub)
        Dim jobs = Spooled(fx, "NOTASPROP", since)
        Assert.Single(jobs)
        Assert.Contains("TACOS CON PROPINA", jobs(0))
        ' The expected line joins the field name, its caption and the 15.00 tip set above.
        Assert.Contains("PropinaInc = Propina Incluida   15.00", jobs(0))
    End Sub

    <Fact>
    Public Sub Printing_all_duplicates_gives_each_ticket_its_own_precomputed_totals()
        ' With flag 62 the ticket's subtotal comes from the account's precomputed columns (aSubCalc).
        Dim ptrA = ClosedAccount("000616", 616, "10616", "SOPA TOTAL CIENTO DIEZ")
        ' 110.00 differs from the 100.00 that the lines add up to, so a printed 110 can only come
        ' from PdvCta_SubCalc.
        Exec(fx.Db, "UPDATE PdvCta SET PdvCta_SubCalc = 110.00, PdvCta_DscCalc = 0, PdvCta_IvaCalc = 0, PdvCta_IepsCalc = 0 WHERE PdvCta_Con = @p0", ptrA)
        Dim ptrB = ClosedAccount("000617", 617, "10617", "CALDO TOTAL DOSCIENTOS")
        ' The second account gets 220.00, so each ticket's subtotal also shows it was not taken
        ' from the other account.
        Exec(fx.Db, "UPDATE PdvCta SET PdvCta_SubCalc = 220.00, PdvCta_DscCalc = 0, PdvCta_IvaCalc = 0, PdvCta_IepsCalc = 0 WHERE PdvCta_Con = @p0", ptrB)
        Template("\Vendora Soft\Punto de Venta\Reps", "cyrNotaC000.rpt")
        Dim since = DateTime.Now.AddSeconds(-1)
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       SetTerminal(fx)
                       SetGlobal("mNomImpNot", "NOTASTODAS")
                       SetGlobal("mOpc", 5)
                       ' Index 61 is the sixty-second character of the terminal's flags.
                       Dim vecPos = CStr(GetGlobal("mVecPos")).ToCharArray() : vecPos(61) = "1"c
                       SetGlobal("mVecPos", New String(vecPos))
                       Dim t1 = AnswerDialogs(seen), t2 = AnswerMessageBoxes(seen)
                       Using frm As New PosPdv.frmPos_ReimprimirCtasCerr
                           frm.Show()
                           Application.DoEvents()
                           ' btnImpTod prints every listed account at once, with no row chosen.
                           CType(frm.Controls.Find("btnImpTod", True)(0), Button).PerformClick()
                           frm.Close()
                       End Using
                       t1.Stop() : t2.Stop()
                   End Sub)
        ' Both captions must appear in exactly this order and no other box may open.
        Assert.Equal({"Verifique impresora.", "Fin de proceso"}, seen)
        Dim jobs = Spooled(fx, "NOTASTODAS", since)
        ' Single fails if an item appears on no ticket or on more than one.
        Dim ticketA = jobs.Single(Function(j) j.Contains("SOPA TOTAL CIENTO DIEZ"))
        Dim ticketB = jobs.Single(Function(j) j.Contains("CALDO TOTAL DOSCIENTOS"))
        ' Multiline mode anchors the line, and the optional zeros accept 110, 110.0 and 110.00;
        ' the line must hold nothing else.
        Assert.Matches("(?m)^\s*Subtotal = 110(\.0+)?\s*$", ticketA)
        Assert.Matches("(?m)^\s*Subtotal = 220(\.0+)?\s*$", ticketB)
    End Sub

    <Fact>
    Public Sub A_closed_ticket_is_cancelled_into_the_Cer_tables_and_the_alert_is_mailed()
        Dim ptr = ClosedAccount("000612", 612, "10612", "POZOLE CANCELADO")
        Template("\Vendora Soft\Punto de Venta\Reps", "cyrNotaC000.rpt")
        ' A manager (authorisation 7) whose report flags ask for the cancelled-folios PDF (flag 121 of his vector).
        Dim vec = StrDup(200, "0").ToCharArray() : vec(120) = "1"c
        ' Status '1', authorisation '7', an address, and only the 121st character of the flags
        ' set, since index 120 is zero-based.
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Email) VALUES ('9612', 'GERENTE ALERTAS', 'GERENTE', '1', '7', @p0, 'gerente@example.com')", New String(vec))
        Dim mailDir = Path.Combine(fx.Work, "mail")
        Dim smtp = TestSupport.SmtpStandIn.Start(mailDir)
        Dim pdf As String = Nothing
        Try
            Dim port = smtp.Port
            Dim since = DateTime.Now.AddSeconds(-1)
            Dim seen As New List(Of String)
            OnUiThread(Sub()
                           SetTerminal(fx)
                           SetGlobal("mNomImpNot", "NOTASCAN")
                           ' Index 53 is the fifty-fourth character of the global flags, and every
                           ' other flag is off.
                           Dim vecPdv = StrDup(250, "0").ToCharArray() : vecPdv(53) = "1"c
                           SetGlobal("mVecPdv", New String(vecPdv))
                           ' The cashier's flags have only index 98 set.
                           Dim vecEmp = StrDup(200, "0").ToCharArray() : vecEmp(98) = "1"c
                           SetGlobal("mVecEmp", New String(vecEmp))
                           SetGlobal("mEmp", "1001") : SetGlobal("modClaveUsuarioAcceso", "1001") : SetGlobal("modNombreUsuarioAcceso", "CAJERO UNO")
                           SetGlobal("mSvrSmtp", "127.0.0.1") : SetGlobal("mPtoSmtp", port) : SetGlobal("mSegSmtp", "1")
                           SetGlobal("mDeEmi", "till@example.com") : SetGlobal("mPswEmi", "x") : SetGlobal("mAsuEmi", "PRUEBA") : SetGlobal("mMsgEmi", "")
                           ' pdf is set inside the lambda so Finally can delete the file;
                           ' Mid(CurDir(), 1, 2) takes the drive, e.g. "C:" from "C:\build".
                           pdf = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Pdf\Reps\49_FoliosCancelados.pdf"
                           Directory.CreateDirectory(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Pdf\Reps") ' as the start's Verifica_CarpetasPdv does
                           Dim t1 = AnswerDialogs(seen), t2 = AnswerMessageBoxes(seen)
                           Using frm As New PosPdv.frmPos_CuentasCerradas
                               frm.Show()
                               Application.DoEvents()
                               Dim grd = CType(frm.Controls.Find("grdCta", True)(0), DataGridView)
                               Dim row = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(CType(r.DataBoundItem, DataRowView)("aCta")).Trim = "000612")
                               grd.CurrentCell = row.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                               ' Setting CurrentCell raises no Click, so the grid's protected
                               ' OnClick is invoked through reflection to run the form's row
                               ' handling as a click would.
                               grd.GetType().GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grd, New Object() {EventArgs.Empty})
                               ' The cancellation then opens the confirmation and the result box,
                               ' which the timers answer and record.
                               CType(frm.Controls.Find("btnCanc", True)(0), Button).PerformClick()
                               frm.Close()
                           End Using
                           t1.Stop() : t2.Stop()
                       End Sub)
            ' The tax line of the cancelled folio (vwProSug's aTot) stops on no box of its own.
            Assert.Equal({"IMPORTANTE:  Cancelar folio.", "FOLIO  CANCELADO"}, seen)
            ' The account and its line are gone from the live tables after the cancellation.
            Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCta WHERE PdvCta_Con = @p0", ptr)))
            Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCdx WHERE PdvCdx_Ptr = @p0", ptr)))
            ' The *Cer copies are counted by account number, so one row each of account, line and
            ' payment must have been moved.
            Assert.Equal(1, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCtaCer WHERE PdvCta_Cta = '000612'")))
            Assert.Equal(1, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCdxCer WHERE PdvCdx_Cta = '000612'")))
            Assert.Equal(1, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvPagCer WHERE PdvPag_Cta = '000612'")))
            Dim jobs = Spooled(fx, "NOTASCAN", since)
            ' The cancelled folio is printed with the spaced title and the item's name on the same
            ' job.
            Assert.Contains(jobs, Function(j) j.Contains("POZOLE CANCELADO") AndAlso j.Contains("F O L I O   C A N C E L A D O"))
            ' The alert: one message to the manager with the cancelled-folios PDF listing the folio.
            Dim deadline = DateTime.Now.AddSeconds(10)
            While DateTime.Now < deadline AndAlso Not (Directory.Exists(mailDir) AndAlso Directory.GetFiles(mailDir, "envelope.txt", SearchOption.AllDirectories).Any(Function(f) File.ReadAllText(f).Contains("gerente@example.com")))
                Thread.Sleep(200)
            End While
            ' (Other managers with an address get their own message.)
            Dim message = Path.GetDirectoryName(Directory.GetFiles(mailDir, "envelope.txt", SearchOption.AllDirectories).Single(Function(f) File.ReadAllText(f).Contains("gerente@example.com")))
            ' That message must carry exactly one PDF.
            Dim attached = Directory.GetFiles(message, "*.pdf", SearchOption.AllDirectories).Single()
            Assert.EndsWith("49_FoliosCancelados.pdf", attached)
            ' 00000612 is folio 612 in the eight-digit text written by ClosedAccount.
            Assert.Contains("00000612", File.ReadAllText(attached))
        Finally
            smtp.Dispose()
            If pdf IsNot Nothing Then File.Delete(pdf)
        End Try
    End Sub

    <Fact>
    Public Sub A_manager_without_report_flags_gets_no_cancelled_folios_mail()
        ' Two managers in key order: the first asks for the cancelled-folios PDF (flag 121), the second has no
        ' flags at all (PdvEmp_Vec NULL): he must not get the first one's PDF.
        ClosedAccount("000614", 614, "10614", "MOLE SIN ALERTA")
        Template("\Vendora Soft\Punto de Venta\Reps", "cyrNotaC000.rpt")
        Dim vec = StrDup(200, "0").ToCharArray() : vec(120) = "1"c
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Email) VALUES ('9617', 'GERENTE CON PDF', 'CONPDF', '1', '7', @p0, 'conpdf@example.com')", New String(vec))
        ' PdvEmp_Vec is inserted as NULL for the second manager, while his status, authorisation
        ' and address match the first one's.
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Email) VALUES ('9618', 'GERENTE SIN FLAGS', 'SINFLAGS', '1', '7', NULL, 'sinflags@example.com')")
        Dim mailDir = Path.Combine(fx.Work, "mail614")
        Dim smtp = TestSupport.SmtpStandIn.Start(mailDir)
        Dim pdf As String = Nothing
        Try
            Dim port = smtp.Port
            Dim seen As New List(Of String)
            OnUiThread(Sub()
                           SetTerminal(fx)
                           SetGlobal("mNomImpNot", "NOTASCAN")
                           Dim vecPdv = StrDup(250, "0").ToCharArray() : vecPdv(53) = "1"c
                           SetGlobal("mVecPdv", New String(vecPdv))
                           Dim vecEmp = StrDup(200, "0").ToCharArray() : vecEmp(98) = "1"c
                           SetGlobal("mVecEmp", New String(vecEmp))
                           SetGlobal("mEmp", "1001") : SetGlobal("modClaveUsuarioAcceso", "1001") : SetGlobal("modNombreUsuarioAcceso", "CAJERO UNO")
                           SetGlobal("mSvrSmtp", "127.0.0.1") : SetGlobal("mPtoSmtp", port) : SetGlobal("mSegSmtp", "1")
                           SetGlobal("mDeEmi", "till@example.com") : SetGlobal("mPswEmi", "x") : SetGlobal("mAsuEmi", "PRUEBA") : SetGlobal("mMsgEmi", "")
                           pdf = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Pdf\Reps\49_FoliosCancelados.pdf"
                           Directory.CreateDirectory(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Pdf\Reps")
                           Dim t1 = AnswerDialogs(seen), t2 = AnswerMessageBoxes(seen)
                           Using frm As New PosPdv.frmPos_CuentasCerradas
                               frm.Show()
                               Application.DoEvents()
                               Dim grd = CType(frm.Controls.Find("grdCta", True)(0), DataGridView)
                               Dim row = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(CType(r.DataBoundItem, DataRowView)("aCta")).Trim = "000614")
                               grd.CurrentCell = row.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                               grd.GetType().GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grd, New Object() {EventArgs.Empty})
                               CType(frm.Controls.Find("btnCanc", True)(0), Button).PerformClick()
                               frm.Close()
                           End Using
                           t1.Stop() : t2.Stop()
                       End Sub)
            Assert.Equal({"IMPORTANTE:  Cancelar folio.", "FOLIO  CANCELADO"}, seen)
            ' sentTo checks whether any recorded envelope names the address.
            Dim sentTo = Function(addr As String) Directory.Exists(mailDir) AndAlso Directory.GetFiles(mailDir, "envelope.txt", SearchOption.AllDirectories).Any(Function(f) File.ReadAllText(f).Contains(addr))
            Dim deadline = DateTime.Now.AddSeconds(10)
            ' The test waits for the first manager's message before checking for the second one's.
            While DateTime.Now < deadline AndAlso Not sentTo("conpdf@example.com")
                Thread.Sleep(200)
            End While
            ' The extra second gives a message to the second manager, if one were sent, time to
            ' arrive before its absence is asserted.
            Thread.Sleep(1000)
            Assert.True(sentTo("conpdf@example.com"))
            Assert.False(sentTo("sinflags@example.com"))
        Finally
            smtp.Dispose()
            ' Both managers are deleted, so later tests that send to managers do not find them.
            Exec(fx.Db, "DELETE FROM PdvEmp WHERE PdvEmp_Cve IN ('9617', '9618')")
            If pdf IsNot Nothing Then File.Delete(pdf)
        End Try
    End Sub

    <Fact>
    Public Sub A_ticket_whose_archive_copy_fails_is_not_deleted()
        ' A branch (its own server here) whose closed-accounts table PdvCtaCer does not match the account's copy:
        ' the copy's INSERT fails, and the cancellation stops before the account, its lines and its payment are
        ' deleted.
        Using own = TestSupport.SqlStandIn.Start("BDPdv")
            ' AutVerPdv runs against the new server's BDPdv, and then PdvCtaCer is dropped and
            ' recreated with only three columns, so copying the account's row into it fails.
            Call New dllActualizaBDPdv.claActBDPdv().AutVerPdv(own.ConnectionString("BDPdv"))
            own.Execute("BDPdv", "DROP TABLE PdvCtaCer")
            own.Execute("BDPdv", "CREATE TABLE PdvCtaCer (PdvCta_Con int IDENTITY(1,1) NOT NULL, PdvCta_Hor char(5), PdvCta_Fec datetime)")
            ' The account is written to the own server, which is where the form will look.
            Dim ptr = ClosedAccount("000619", 619, "10619", "CALDO SIN ARCHIVO", own)
            Template("\Vendora Soft\Punto de Venta\Reps", "cyrNotaC000.rpt")
            Dim seen As New List(Of String)
            Dim raised As Exception = Nothing
            OnUiThread(Sub()
                           SetTerminal(fx)
                           ' The form's BDPdv connection string is pointed at the own server, set
                           ' after SetTerminal.
                           SetGlobal("modstrcnnBDPdv", own.ConnectionString("BDPdv"))
                           SetGlobal("mNomImpNot", "NOTASCAN")
                           Dim vecEmp = StrDup(200, "0").ToCharArray() : vecEmp(98) = "1"c
                           SetGlobal("mVecEmp", New String(vecEmp))
                           SetGlobal("mEmp", "1001") : SetGlobal("modClaveUsuarioAcceso", "1001") : SetGlobal("modNombreUsuarioAcceso", "CAJERO UNO")
                           Dim t1 = AnswerDialogs(seen), t2 = AnswerMessageBoxes(seen)
                           Using frm As New PosPdv.frmPos_CuentasCerradas
                               frm.Show()
                               Application.DoEvents()
                               Dim grd = CType(frm.Controls.Find("grdCta", True)(0), DataGridView)
                               Dim row = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(CType(r.DataBoundItem, DataRowView)("aCta")).Trim = "000619")
                               grd.CurrentCell = row.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                               grd.GetType().GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grd, New Object() {EventArgs.Empty})
                               Try
                                   ' The error from the failed copy comes out of PerformClick, so
                                   ' it is caught here and asserted after the UI thread returns.
                                   CType(frm.Controls.Find("btnCanc", True)(0), Button).PerformClick()
                               Catch ex As Exception
                                   raised = ex
                               End Try
                               frm.Close()
                           End Using
                           t1.Stop() : t2.Stop()
                           ' SetTerminal runs again once the form is closed, after the own
                           ' server's connection string had been set.
                           SetTerminal(fx)
                       End Sub)
            ' Account, line and payment are all still on the own server, so nothing was deleted
            ' after the failed copy.
            Assert.Equal(1, CInt(Scalar(own, "SELECT COUNT(*) FROM PdvCta WHERE PdvCta_Con = @p0", ptr)))
            Assert.Equal(1, CInt(Scalar(own, "SELECT COUNT(*) FROM PdvCdx WHERE PdvCdx_Ptr = @p0", ptr)))
            Assert.Equal(1, CInt(Scalar(own, "SELECT COUNT(*) FROM PdvPag WHERE PdvPag_Ptr = @p0", ptr)))
            ' The failed copy's error reaches the user, and no "FOLIO  CANCELADO" follows the confirmation.
            Assert.IsType(Of SqlException)(raised)
            ' No global flags are set in this test, so no mail is sent, and the confirmation is
            ' the only box.
            Assert.Equal({"IMPORTANTE:  Cancelar folio."}, seen)
        End Using
    End Sub

    <Fact>
    Public Sub A_cancelled_tickets_refused_receivables_delete_is_shown()
        ' A ticket on credit to customer 20101, cancelled against a receivables database (BDCxc) with no CxcDoc:
        ' the document's delete fails and its error is shown before "FOLIO  CANCELADO".
        Using cxc = TestSupport.SqlStandIn.Start("BDCxc_01")
            ' Without CxcDoc, deleting the receivables document fails on this server.
            cxc.Execute("BDCxc_01", "DROP TABLE CxcDoc")
            ClosedAccount("000621", 621, "10621", "TAMAL CON CREDITO")
            ' A customer on the account ties the ticket to a receivables document.
            Exec(fx.Db, "UPDATE PdvCta SET PdvCta_Cli = '20101' WHERE PdvCta_Cta = '000621'")
            Template("\Vendora Soft\Punto de Venta\Reps", "cyrNotaC000.rpt")
            Dim seen As New List(Of String)
            OnUiThread(Sub()
                           SetTerminal(fx)
                           SetGlobal("mNomImpNot", "NOTASCAN")
                           Dim vecEmp = StrDup(200, "0").ToCharArray() : vecEmp(98) = "1"c
                           SetGlobal("mVecEmp", New String(vecEmp))
                           SetGlobal("mEmp", "1001") : SetGlobal("modClaveUsuarioAcceso", "1001") : SetGlobal("modNombreUsuarioAcceso", "CAJERO UNO")
                           ' Receivables are switched on with this database's name and connection
                           ' string.
                           SetGlobal("mCnxBdCxc", 1) : SetGlobal("modstrBDCxc", "BDCxc_01") : SetGlobal("modstrcnnBDCxc", cxc.ConnectionString("BDCxc_01"))
                           Dim t1 = AnswerDialogs(seen), t2 = AnswerMessageBoxes(seen)
                           Try
                               Using frm As New PosPdv.frmPos_CuentasCerradas
                                   frm.Show()
                                   Application.DoEvents()
                                   Dim grd = CType(frm.Controls.Find("grdCta", True)(0), DataGridView)
                                   grd.CurrentCell = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(CType(r.DataBoundItem, DataRowView)("aCta")).Trim = "000621").Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                                   grd.GetType().GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grd, New Object() {EventArgs.Empty})
                                   CType(frm.Controls.Find("btnCanc", True)(0), Button).PerformClick()
                                   frm.Close()
                               End Using
                           Finally
                               t1.Stop() : t2.Stop()
                               ' Finally switches receivables off and clears the connection string
                               ' even if the form throws, before this server is disposed at End
                               ' Using.
                               SetGlobal("mCnxBdCxc", 0) : SetGlobal("modstrcnnBDCxc", "")
                           End Try
                       End Sub)
            ' The error box comes between the confirmation and the result box, so the cancellation
            ' goes on after the failed delete.
            Assert.Equal({"IMPORTANTE:  Cancelar folio.", "Error", "FOLIO  CANCELADO"}, seen)
        End Using
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub A_closed_tickets_payment_changed_to_a_card_is_saved_or_its_failure_shown(reloadFails As Boolean)
        ' A closed ticket paid 100.00 in cash (91101) has its payment changed, on its own server, to the card (92101)
        ' picked in the payment forms' look-up, right after the start (no order taken, so nothing else named a PLU).
        ' When the account's reload after the change fails (its view vwCta gone once the screen loaded), the error
        ' is shown and the grid keeps the old payment; "Grabar" stays to save it again.
        Using own = TestSupport.SqlStandIn.Start("BDPdv")
            Call New dllActualizaBDPdv.claActBDPdv().AutVerPdv(own.ConnectionString("BDPdv"))
            Dim ptr = ClosedAccount("000620", 620, "10620", "SOPA PAGO CAMBIADO", own)
            ' The card PLU 92101 is added to the own server so the payment forms' look-up can list
            ' it.
            Exec(own, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Mod, PdvPlu_Pre1) VALUES ('92101', 'TARJETA', 'TARJETA', '0', 0)")
            Template("\Vendora Soft\Punto de Venta\Reps", "cyrNotaC000.rpt")
            Dim seen As New List(Of String)
            Dim shown As String = Nothing, grabar As Boolean
            OnUiThread(Sub()
                           SetTerminal(fx)
                           SetGlobal("modstrcnnBDPdv", own.ConnectionString("BDPdv"))
                           SetGlobal("mNomPlu", Nothing)
                           ' Only index 112 of the cashier's flags is set.
                           Dim vecEmp = StrDup(200, "0").ToCharArray() : vecEmp(112) = "1"c
                           SetGlobal("mVecEmp", New String(vecEmp))
                           SetGlobal("mEmp", "1001") : SetGlobal("modClaveUsuarioAcceso", "1001") : SetGlobal("modNombreUsuarioAcceso", "CAJERO UNO")
                           Dim t1 = AnswerDialogs(seen), t2 = AnswerMessageBoxes(seen)
                           ' A second handler on the dialog timer answers the payment look-up; its
                           ' Tag marks it as answered so later ticks do not click again.
                           AddHandler t1.Tick, Sub()
                                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                       If f.GetType().Name = "frmPos_ConsultarFormasPago" AndAlso f.Visible AndAlso f.Tag Is Nothing Then
                                                           f.Tag = "answered"
                                                           Dim look = f.Controls.OfType(Of DataGridView)().First()
                                                           Dim card = look.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("aCve").Value).Trim = "92101")
                                                           ' BeginInvoke runs the choice after this tick
                                                           ' handler returns, on the look-up form's thread, as
                                                           ' if the row had been clicked.
                                                           f.BeginInvoke(New Action(Sub()
                                                                                        look.CurrentCell = card.Cells("aCve")
                                                                                        ' The cell's own column and row index go into the
                                                                                        ' event arguments, as a real click on the card's row
                                                                                        ' would give.
                                                                                        look.GetType().GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(look, New Object() {New DataGridViewCellEventArgs(card.Cells("aCve").ColumnIndex, card.Index)})
                                                                                    End Sub))
                                                       End If
                                                   Next
                                               End Sub
                           Using frm As New PosPdv.frmPos_CuentasCerradas
                               frm.Show()
                               Application.DoEvents()
                               Dim grd = CType(frm.Controls.Find("grdCta", True)(0), DataGridView)
                               Dim row = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(CType(r.DataBoundItem, DataRowView)("aCta")).Trim = "000620")
                               grd.CurrentCell = row.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                               grd.GetType().GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grd, New Object() {EventArgs.Empty})
                               ' The payment line, then the label that opens the look-up.
                               Dim pag = CType(frm.Controls.Find("grdPag", True)(0), DataGridView)
                               pag.CurrentCell = pag.Rows(0).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                               ' Clicking the payment row loads it into the form before the label
                               ' opens the look-up.
                               pag.GetType().GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(pag, New Object() {EventArgs.Empty})
                               Dim lbl = frm.Controls.Find("lblPluPag", True)(0)
                               ' The label's protected OnClick opens the look-up, which the extra
                               ' timer handler answers with the card.
                               lbl.GetType().GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lbl, New Object() {EventArgs.Empty})
                               ' The view is dropped only now, after the screen has loaded and the
                               ' card was chosen, so the save works and only the reload that
                               ' follows fails.
                               If reloadFails Then Exec(own, "DROP VIEW vwCta")
                               Dim btn = CType(frm.Controls.Find("btnGrabar", True)(0), Button)
                               btn.PerformClick()
                               ' The grid's PluPag cell and btnGrabar's visibility are read after
                               ' the save, before the form closes.
                               shown = CStr(pag.Rows(0).Cells("PluPag").Value).Trim
                               grabar = btn.Visible
                               frm.Close()
                           End Using
                           t1.Stop() : t2.Stop()
                           SetTerminal(fx)
                       End Sub)
            If reloadFails Then
                ' On a failed reload an "Error" box follows the confirmation, the grid still shows
                ' cash 91101 and Grabar stays visible.
                Assert.Equal({"IMPORTANTE:  Modificar forma de pago.", "Error"}, seen)
                Assert.Equal("91101", shown)
                Assert.True(grabar)
            Else
                Assert.Equal({"IMPORTANTE:  Modificar forma de pago."}, seen)
                Assert.Equal("92101", shown)
                ' PdvPag_NomL now holds the name of the card PLU added above.
                Assert.Equal("TARJETA", CStr(Scalar(own, "SELECT PdvPag_NomL FROM PdvPag WHERE PdvPag_Ptr = @p0", ptr)).Trim)
                ' The balance moves from cash to card.
                Assert.Equal(0D, CDec(Scalar(own, "SELECT PdvCta_91 FROM PdvCta WHERE PdvCta_Con = @p0", ptr)))
                ' The 100.00 that ClosedAccount put in PdvCta_91 is now in PdvCta_92, and
                ' PdvCta_91 is 0.
                Assert.Equal(100D, CDec(Scalar(own, "SELECT PdvCta_92 FROM PdvCta WHERE PdvCta_Con = @p0", ptr)))
            End If
        End Using
    End Sub
End Class
