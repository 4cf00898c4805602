' 012 GallaDex, Mantenimiento, behind the start's licence check: the parameters screen's own saves (points
' levels, SAT folio, database initialisation, the notes printer path), the screens it opens that save, the
' audit-log delete, the release of concurrency, branches and their sales, the table map. Each runs through the
' screen's own button or routine against the SQL Server stand-in; the messages are answered as a user would.

''' <summary>Answers the message boxes of a UI thread in turn (Yes/No from a queue, else closes them), noting their titles.</summary>
Public Module Answers
    ''' <summary>
    ''' Starts a Windows Forms timer on the calling thread that answers message boxes as they
    ''' appear, and returns it so the caller can stop it once its step ends. Such a timer ticks
    ''' through the thread's message loop. It therefore fires while a modal box pumps messages or
    ''' while DoEvents runs, which is how a box raised inside PerformClick gets answered without the
    ''' test blocking.
    ''' </summary>
    Public Function Answer(seen As List(Of String), ParamArray yesNo As Boolean()) As System.Windows.Forms.Timer
        ' The answers are used front to back. With {True, False}, the first box offering more than
        ' one button gets Yes, the second gets No, and any later one is only closed.
        Dim q As New Queue(Of Boolean)(yesNo)
        ' Scans every 250 ms, so a box waits at most about that long before it is recorded and
        ' dismissed.
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 250}
        ' The lambda captures seen and q, so every tick of this timer shares the same queue and
        ' the same record list.
        AddHandler tmr.Tick, Sub(o, e) OnTick(seen, q)
        tmr.Start()
        Return tmr
    End Function

    ''' <summary>
    ''' On each tick, every visible message box is recorded and then dismissed: by a queued answer
    ''' when one applies, otherwise by closing it.
    ''' </summary>
    Private Sub OnTick(seen As List(Of String), q As Queue(Of Boolean))
        ' ToList takes a snapshot, since clicking or closing a box removes it from
        ' Application.OpenForms while the loop is still running.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' A form counts as a box only when its type name contains "MessageBox" and it is
            ' visible; the screen under test and its other windows are left alone.
            If Not f.GetType().Name.Contains("MessageBox") OrElse Not f.Visible Then Continue For
            SyncLock seen
                ' The entry is the title, a colon, then the text of every control on the box
                ' joined by spaces. A box titled "No autorizado.." whose controls read "OK" gives
                ' "No autorizado..: OK", which is why the tests match entries in full or by
                ' prefix.
                seen.Add(f.Text & ": " & String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
            End SyncLock
            Dim btn As Button = Nothing
            ' A box with a single button never takes an answer from the queue, so an informational
            ' box in between does not shift the Yes/No sequence meant for the confirmations.
            If q.Count > 0 AndAlso f.Controls.OfType(Of Button)().Count() > 1 Then
                ' True looks for a button captioned Yes in English or Spanish; False looks for No.
                Dim words = If(q.Dequeue(), {"Yes", "Sí"}, {"No"})
                Dim want = If(words(0) = "Yes", DialogResult.Yes, DialogResult.No)
                ' A button matches either by its DialogResult or by its caption with the "&"
                ' accelerator marker removed, so both standard and relabelled buttons are found.
                btn = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.DialogResult = want OrElse words.Contains(b.Text.Replace("&", "")))
            End If
            ' When no answer was due or no button matched, the box is closed instead; an answer
            ' taken from the queue is spent either way.
            If btn IsNot Nothing Then btn.PerformClick() Else f.Close()
        Next
    End Sub

    ''' <summary>
    ''' Runs a query on the BDPdv database and flattens each row to one string: values joined by
    ''' "|", converted with the invariant culture, then trimmed. A percentage stored with four
    ''' places reads "7.5000", a blank char column reads "" (giving "|BILLETE 500") and a NULL reads
    ''' "". This keeps the assertions independent of the machine's culture and of column padding.
    ''' </summary>
    Public Function Rows(db As TestSupport.SqlStandIn, sql As String) As List(Of String)
        Return db.Table("BDPdv", sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture).Trim()))).ToList()
    End Function
End Module

''' <summary>
''' Every class here is in the "galladex" collection, so xUnit runs them one after another and hands
''' them the same fixture; they share process-wide globals and one database.
''' </summary>
<Collection("galladex")>
Public Class ParameterScreenTests

    ''' <summary>
    ''' The shared fixture. Its Db is the SQL Server instance holding BDPdv, which every test in the
    ''' class reads and writes.
    ''' </summary>
    Private ReadOnly fx As StandInFixture

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this setup runs before every Fact. It puts the
    ''' start state, the user and the audit target back in place, whatever the previous test
    ''' changed.
    ''' </summary>
    Public Sub New(fixture As StandInFixture)
        fx = fixture
        ' Restores the globals the program's start sets, before the user and option globals below
        ' are laid over them.
        SetStart(fx)
        ' Logs in as user 0001 under the name GERENTE; the audit rows written by the tests in
        ' MaintenanceMenuTests use the same pair.
        SetGlobal("modClaveUsuarioAcceso", "0001")
        SetGlobal("modNombreUsuarioAcceso", "GERENTE")
        ' The audit entries go where the start points them (Iniciar_Menu).
        PosPdv.claseRegistraSeguridad.CadenaConexion = fx.Db.ConnectionString("BDPdv")
        ' StrDup gives one hundred "1" characters, so every position of the options string is set.
        SetGlobal("modOpciones", StrDup(100, "1"))
        ' Puts both PdvPrm_Min values of the parameters row back to 60 and 120 before each test,
        ' so the screen loads the same figures every time.
        Exec(fx.Db, "UPDATE PdvPrm SET PdvPrm_Min1 = 60, PdvPrm_Min2 = 120 WHERE PdvPrm_Cve = '0001'")
    End Sub

    ''' <summary>Opens the parameters screen, runs the step, closes it.</summary>
    Private Sub WithScreen(seen As List(Of String), answers As Boolean(), doIt As Action(Of GallaDex.frmPdv_ManParametros))
        ' The whole sequence runs on the UI thread through OnUiThread, since the forms, the
        ' answering timer and DoEvents must share one thread.
        OnUiThread(Sub()
                       ' The timer starts before the form is created, so a box raised while the
                       ' screen loads is answered and recorded too.
                       Dim tmr = Answer(seen, answers)
                       Dim frm As New GallaDex.frmPdv_ManParametros
                       frm.Show()
                       ' DoEvents lets the load work queued by Show finish before the step touches
                       ' the controls.
                       Application.DoEvents()
                       doIt(frm)
                       ' A second DoEvents drains what the step posted, such as a box or a grid
                       ' refresh, before the timer stops.
                       Application.DoEvents()
                       ' Stopping the timer before Close limits seen to what the load and the step
                       ' raised.
                       tmr.Stop()
                       frm.Close()
                       frm.Dispose()
                   End Sub)
    End Sub

    <Fact>
    Public Sub A_points_level_is_added_then_changed_and_shown_in_the_grid()
        ' The table is emptied so that the single-row assertion below counts only what this test
        ' saves.
        Exec(fx.Db, "DELETE PdvPunPor")
        Dim seen As New List(Of String)
        ' -1 shows that the step never ran; a real count replaces it.
        Dim shown As Integer = -1
        WithScreen(seen, {}, Sub(frm)
                                 ' Both passes use key B: the first saves 500 points at 5 percent,
                                 ' the second 800 at 7.5. A save for an existing key must
                                 ' therefore replace the row, not add one.
                                 For Each lvl In {New With {.Cve = "B", .Pun = "500", .Por = "5"}, New With {.Cve = "B", .Pun = "800", .Por = "7.5"}}
                                     Member(Of ComboBox)(frm, "cmbPunPor").SelectedItem = lvl.Cve
                                     Member(Of TextBox)(frm, "txtPun3").Text = lvl.Pun
                                     Member(Of TextBox)(frm, "txtPor3").Text = lvl.Por
                                     ' Enter in the percentage saves the level (txtPor3_KeyDown).
                                     CallPrivate(frm, "txtPor3_KeyDown", Member(Of TextBox)(frm, "txtPor3"), New KeyEventArgs(Keys.Enter))
                                 Next
                                 ' The grid's DataView is read while the screen is still open, so
                                 ' the count reflects the grid after both saves.
                                 shown = CType(Member(Of DataGrid)(frm, "grdPunPor").DataSource, DataView).Count
                             End Sub)
        ' One row for B holding the second pair; the percentage comes back with four decimals.
        Assert.Equal({"B|800|7.5000"}, Rows(fx.Db, "SELECT PdvPunPor_Cve, PdvPunPor_Pun, PdvPunPor_Por FROM PdvPunPor"))
        Assert.Equal(1, shown)
        ' An empty seen shows that neither save raised a message box.
        Assert.Empty(seen)
    End Sub

    <Fact>
    Public Sub The_SAT_folio_is_saved_behind_the_password_and_restarted_from_its_menu()
        ' Seeds folio 41 so the screen's load can be checked against the database before any save.
        Exec(fx.Db, "UPDATE PdvFol SET PdvFol_FolSat = 41 WHERE PdvFol_Cve = '0001'")
        Dim seen As New List(Of String)
        Dim shown As String = Nothing
        ' Saved: the folio field opens only behind PicLogo's password (bolPsw), which the test sets.
        WithScreen(seen, {}, Sub(frm)
                                 ' Read before any change: the field must show the stored 41.
                                 shown = Member(Of TextBox)(frm, "txtFolSat").Text
                                 ' bolPsw is a private instance field, so it is set through
                                 ' reflection with the NonPublic and Instance flags; if the name
                                 ' is wrong, GetField returns Nothing and this line throws.
                                 frm.GetType().GetField("bolPsw", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(frm, True)
                                 Member(Of TextBox)(frm, "txtFolSat").Text = "120"
                                 ' Guardar writes the field's 120 to PdvFol_FolSat.
                                 Member(Of ToolStripButton)(frm, "GuardarToolStripButton").PerformClick()
                             End Sub)
        Assert.Equal("41", shown)
        Assert.Equal(120, CInt(Scalar(fx.Db, "SELECT PdvFol_FolSat FROM PdvFol WHERE PdvFol_Cve = '0001'")))
        ' Restarted: "Inicia folio SAT", confirmed, writes zero.
        WithScreen(seen, {True}, Sub(frm) Member(Of ToolStripMenuItem)(frm, "IniciaFolioSATToolStripMenuItem").PerformClick())
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT PdvFol_FolSat FROM PdvFol WHERE PdvFol_Cve = '0001'")))
        ' The failure message joins every box seen, so a failing run shows what appeared instead.
        Assert.True(seen.Any(Function(s) s.StartsWith("Status...")), String.Join(" | ", seen))
    End Sub

    <Fact>
    Public Sub The_database_initialisation_empties_the_movements_and_restarts_the_folios_keeping_the_messages_when_asked()
        ' The automatic account figure is set to 700 in PdvPrm; the assertion at the end expects
        ' the accounts folio to restart at this value rather than at zero.
        Exec(fx.Db, "UPDATE PdvPrm SET PdvPrm_CtaAut = 700 WHERE PdvPrm_Cve = '0001'")
        ' Non-zero folios (accounts 912, commands 33) so that the restart is visible.
        Exec(fx.Db, "UPDATE PdvFol SET PdvFol_FolCta = 912, PdvFol_FolCmd = 33 WHERE PdvFol_Cve = '0001'")
        ' One account dated today, which the initialisation must remove.
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Sub, PdvCta_Iva, PdvCta_StaAbi, PdvCta_Tip, PdvCta_Fwd) VALUES ('13:00', @p0, '01', '000911', 100, 0, '0', 1, 't')", Today)
        Exec(fx.Db, "INSERT INTO PdvEys (PdvEys_Cve) VALUES ('0009')")
        ' PdvArq is cleared so the two rows below are its whole content.
        Exec(fx.Db, "DELETE PdvArq")
        ' The row with an empty cashier key is a denomination. The next row, for cashier 0009 with
        ' two notes worth 1000, is a count made from it.
        Exec(fx.Db, "INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('00001', '1', '', 0, 'BILLETE 500', 500, 0)")
        Exec(fx.Db, "INSERT INTO PdvArq (PdvArq_Plu, PdvArq_Tip, PdvArq_Caj, PdvArq_Can, PdvArq_Des, PdvArq_Val, PdvArq_Imp) VALUES ('00001', '1', '0009', 2, 'BILLETE 500', 500, 1000)")
        ' An operation message, which survives because the second answer is No.
        Exec(fx.Db, "INSERT INTO PdvMsgErr (PdvMsgErr_Fec, PdvMsgErr_Pos, PdvMsgErr_Emp, PdvMsgErr_Cta, PdvMsgErr_Msg) VALUES (@p0, '01', '0009', '000911', 'SIN PAPEL')", Now)
        ' Every employee is marked busy and, next, every printer gets a send counter of 57, so the
        ' reset of both can be checked.
        Exec(fx.Db, "UPDATE PdvEmp SET PdvEmp_Sta = '1'")
        Exec(fx.Db, "UPDATE PdvImp SET PdvImp_Env = 57")
        Dim seen As New List(Of String)
        ' Yes to the initialisation, No to deleting the operation messages.
        WithScreen(seen, {True, False}, Sub(frm)
                                            ' Set after the screen has loaded and just before the
                                            ' click, to the same 700 stored in PdvPrm.
                                            SetGlobal("mCtaAut", 700)
                                            ' The whole initialisation runs inside PerformClick;
                                            ' the timer answers its two confirmations as they
                                            ' come.
                                            Member(Of ToolStripButton)(frm, "InicializarBDToolStripButton").PerformClick()
                                        End Sub)
        ' A "Status..." box marks the end of the run; the next line requires that no "Error
        ' Master" box appeared.
        Assert.True(seen.Any(Function(s) s.StartsWith("Status...")), String.Join(" | ", seen))
        Assert.DoesNotContain(seen, Function(s) s.StartsWith("Error Master"))
        ' Accounts and employee movements are gone.
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCta")))
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvEys")))
        ' The cashier's count goes; the denominations every count starts from stay.
        Assert.Equal({"|BILLETE 500"}, Rows(fx.Db, "SELECT PdvArq_Caj, PdvArq_Des FROM PdvArq"))
        ' One message is left, as the No answer asked.
        Assert.Equal(1, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvMsgErr")))
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvEmp WHERE PdvEmp_Sta <> '0'")))
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvImp WHERE PdvImp_Env <> 0")))
        ' The accounts folio restarts at the 700 from the parameters, and the commands folio
        ' restarts at 0.
        Assert.Equal({"700|0"}, Rows(fx.Db, "SELECT PdvFol_FolCta, PdvFol_FolCmd FROM PdvFol WHERE PdvFol_Cve = '0001'"))
    End Sub

    <Fact>
    Public Sub A_double_click_on_an_operation_message_closes_the_list_without_an_error()
        ' Inserted here so the list has at least one message to double-click.
        Exec(fx.Db, "INSERT INTO PdvMsgErr (PdvMsgErr_Fec, PdvMsgErr_Pos, PdvMsgErr_Emp, PdvMsgErr_Cta, PdvMsgErr_Msg) VALUES (@p0, '01', '0009', '000912', 'SIN TINTA')", Now)
        Dim seen As New List(Of String)
        ' True by default, so the assertion fails if the step never runs.
        Dim stillOpen As Boolean = True
        ' Try/Finally removes the row by its text even when the step throws, so later tests that
        ' count PdvMsgErr are not affected.
        Try
            ' Mensajes en operación, as this screen's menu opens it; a double click on a message.
            OnUiThread(Sub()
                           ' No answers are queued: any box is recorded and closed, and the
                           ' empty-seen assertion then fails.
                           Dim tmr = Answer(seen)
                           Dim frm As New GallaDex.frmPdv_ConsultarMsgErr
                           frm.Show()
                           Application.DoEvents()
                           ' The handler is invoked directly with the grid as sender, as the
                           ' double click would raise it.
                           CallPrivate(frm, "grdPlu_DoubleClick", Member(Of DataGrid)(frm, "grdPlu"), EventArgs.Empty)
                           Application.DoEvents()
                           ' Read after DoEvents: False means the handler closed the list.
                           stillOpen = frm.Visible
                           tmr.Stop()
                           ' Dispose without Close, since the handler is expected to have closed
                           ' the form; Dispose also covers the case where it did not.
                           frm.Dispose()
                       End Sub)
        Finally
            Exec(fx.Db, "DELETE PdvMsgErr WHERE PdvMsgErr_Msg = 'SIN TINTA'")
        End Try
        Assert.False(stillOpen)
        Assert.Empty(seen)
    End Sub

    <Fact>
    Public Sub The_notes_printer_path_goes_to_every_terminal()
        ' Both terminal keys are removed first, so the insert cannot collide with rows left by an
        ' earlier run.
        Exec(fx.Db, "DELETE PdvPos WHERE PdvPos_Cve IN ('71', '72')")
        ' One terminal with a path and one with NULL show that the button overwrites whatever is
        ' there.
        Exec(fx.Db, "INSERT INTO PdvPos (PdvPos_Cve, PdvPos_Des, PdvPos_Url) VALUES ('71', 'CAJA 71', 'LPT1'), ('72', 'CAJA 72', NULL)")
        Dim seen As New List(Of String)
        ' True confirms copying the path to the terminals.
        WithScreen(seen, {True}, Sub(frm)
                                     Member(Of TextBox)(frm, "txtRutImp").Text = "\\CAJA\NOTAS"
                                     Member(Of Button)(frm, "btnPos").PerformClick()
                                 End Sub)
        ' Both rows now hold the typed path.
        Assert.Equal({"\\CAJA\NOTAS", "\\CAJA\NOTAS"}, Rows(fx.Db, "SELECT PdvPos_Url FROM PdvPos WHERE PdvPos_Cve IN ('71', '72')"))
        Assert.DoesNotContain(seen, Function(s) s.StartsWith("Error"))
    End Sub
    <Fact>
    Public Sub The_connections_check_marks_the_database_that_does_not_answer()
        ' Recepción (BDVip) and RFC (BDRfc_<licence>_<year>) are checked (options vector positions 25 and 26);
        ' the RFC database is on no server until the second round.
        Dim vec = StrDup(250, "0") : Mid(vec, 25, 2) = "11"
        ' VecPdv with both check positions set, and SvrRfc pointing at the main server.
        Exec(fx.Db, "UPDATE PdvPrm SET PdvPrm_VecPdv = @p0, PdvPrm_SvrRfc = @p1 WHERE PdvPrm_Cve = '0001'", vec, fx.Db.Server)
        ' The licence and year globals make up the RFC database name that is checked below.
        SetGlobal("modClaveLicencia", "0001")
        SetGlobal("modAno", "2026")
        ' A second SQL Server instance holding BDVip and the RFC database; Using shuts it down at
        ' the end.
        Using otro = TestSupport.SqlStandIn.Start("BDVip", "BDRfc_0001_2026")
            ' Reception points at the second server, where BDVip exists, so its check passes in
            ' both rounds.
            Exec(fx.Db, "UPDATE PdvPrm SET PdvPrm_SvrRec = @p0 WHERE PdvPrm_Cve = '0001'", otro.Server)
            Dim seen As New List(Of String)
            ' One entry per round: the error on chkBDRec, the error on chkBDRfc, and the boxes
            ' seen so far, joined by "|".
            Dim marks As New List(Of String)
            WithScreen(seen, {}, Sub(frm)
                                     Dim err = Member(Of ErrorProvider)(frm, "ErrorProv")
                                     ' Round one sets mSvrRfc to the main server, which has no RFC
                                     ' database. Round two sets it to the second server, which has
                                     ' one.
                                     For Each svr In {fx.Db.Server, otro.Server}
                                         SetGlobal("mSvrRfc", svr)
                                         Member(Of ToolStripButton)(frm, "VerificarToolStripButton1").PerformClick()
                                         ' DoEvents lets the screen finish its updates before the
                                         ' ErrorProvider is read.
                                         Application.DoEvents()
                                         marks.Add(err.GetError(Member(Of CheckBox)(frm, "chkBDRec")) & "|" & err.GetError(Member(Of CheckBox)(frm, "chkBDRfc")) & "|" & String.Join(",", seen))
                                     Next
                                 End Sub)
            ' Round one: only the RFC box is marked and no box is shown. Round two: both marks are
            ' cleared, and one "Información..: OK" box is the only entry seen.
            Assert.Equal({"|No hay conexión a BDRfc_0001_2026|", "||Información..: OK"}, marks)
        End Using
    End Sub
    <Fact>
    Public Sub The_ticket_layout_chosen_is_saved_with_the_parameters_and_logged()
        ' An all-zero VecPdv, so the one flag set by the layout screen is the only "1" in the
        ' range checked.
        Exec(fx.Db, "UPDATE PdvPrm SET PdvPrm_VecPdv = @p0 WHERE PdvPrm_Cve = '0001'", StrDup(250, "0"))
        ' Earlier entries of this action are deleted so exactly one is counted after the save.
        Exec(fx.Db, "DELETE PdvSeguridad WHERE PdvSeguridad_Act LIKE 'Modificación personalización de ticket%'")
        Dim seen As New List(Of String)
        ' The layout screen opens behind the button's vendor password, as the button opens it.
        WithScreen(seen, {}, Sub(frm)
                                 Dim per As New GallaDex.frmPdv_PersonalizarTicket
                                 per.Show()
                                 Application.DoEvents()
                                 ' ChkCob is a private array of check boxes, fetched through
                                 ' reflection with the NonPublic and Instance flags.
                                 Dim chk = CType(per.GetType().GetField("ChkCob", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(per), CheckBox())
                                 ' Element 3 is ticked; the assertion expects this to set only the
                                 ' third of the 26 characters read from position 71.
                                 chk(3).Checked = True
                                 ' The layout screen is closed before saving; the save on the
                                 ' parameters screen then writes what was chosen.
                                 per.Close()
                                 per.Dispose()
                                 ' Guardar on the parameters screen writes VecPdv and the audit
                                 ' entry.
                                 Member(Of ToolStripButton)(frm, "GuardarToolStripButton").PerformClick()
                             End Sub)
        ' Mid is 1-based, so this reads characters 71 to 96 of VecPdv, all "0" except the third.
        Assert.Equal("00100000000000000000000000", Mid(CStr(Scalar(fx.Db, "SELECT PdvPrm_VecPdv FROM PdvPrm WHERE PdvPrm_Cve = '0001'")), 71, 26))
        Assert.Equal(1, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvSeguridad WHERE PdvSeguridad_Act LIKE 'Modificación personalización de ticket%'")))
        Assert.Empty(seen)
    End Sub
    <Fact>
    Public Sub The_database_date_set_to_the_31st_moves_rows_of_February_and_April_to_that_day()
        ' The date change rewrites every account, line and payment: a database of its own.
        Using db = TestSupport.SqlStandIn.Start("BDPdv")
            ' AutVerPdv runs against the separate database's connection string before any row is
            ' inserted into it.
            Call New dllActualizaBDPdv.claActBDPdv().AutVerPdv(db.ConnectionString("BDPdv"))
            ' Two source days, both the 10th at 13:00, in months on either side of the target
            ' month.
            For Each fec In {New Date(2026, 2, 10, 13, 0, 0), New Date(2026, 4, 10, 13, 0, 0)}
                ' Each pass inserts an account, a line and a payment with the same date, so each
                ' of the three tables ends up with two rows.
                Exec(db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Sub, PdvCta_Iva, PdvCta_StaAbi, PdvCta_Tip, PdvCta_Fwd) VALUES ('13:00', @p0, '01', '000911', 100, 0, '0', 1, 't')", fec)
                Exec(db, "INSERT INTO PdvCdx (PdvCdx_Fec, PdvCdx_Ptr, PdvCdx_Pos, PdvCdx_Plu, PdvCdx_Can, PdvCdx_Uni) VALUES (@p0, 1, '01', '10001', 1, 100)", fec)
                Exec(db, "INSERT INTO PdvPag (PdvPag_Fec, PdvPag_Ptr, PdvPag_Pos, PdvPag_Plu, PdvPag_Imp) VALUES (@p0, 1, '01', '91000', 100)", fec)
            Next
            Dim seen As New List(Of String)
            ' The screen works on whatever database modstrcnnBDPdv names, so it points at the
            ' separate one; Finally runs SetStart to point it back even when the step fails.
            SetGlobal("modstrcnnBDPdv", db.ConnectionString("BDPdv"))
            Try
                ' "Actualizar Fecha en la BD" shows behind PicLogo's password, as it shows it; Yes to the confirmation.
                WithScreen(seen, {True}, Sub(frm)
                                             Member(Of GroupBox)(frm, "GroupBox14").Visible = True
                                             ' The target day is the 31st, a day that neither
                                             ' source month has.
                                             Member(Of DateTimePicker)(frm, "dtpFec").Value = New Date(2026, 3, 31)
                                             Member(Of Button)(frm, "btnAct").PerformClick()
                                         End Sub)
            Finally
                SetStart(fx)
            End Try
            ' A "Fin de proceso..." box marks completion.
            Assert.True(seen.Any(Function(s) s.StartsWith("Fin de proceso...")), String.Join(" | ", seen))
            For Each t In {"PdvCta", "PdvCdx", "PdvPag"}
                ' Both rows of each table now read the 31st at 13:00: the day moves and the time
                ' of day stays.
                Assert.Equal({"2026-03-31 13:00", "2026-03-31 13:00"}, db.Table("BDPdv", "SELECT " & t & "_Fec FROM " & t).Rows.Cast(Of DataRow).Select(Function(r) CDate(r(0)).ToString("yyyy-MM-dd HH:mm")).ToList())
            Next
            ' PdvCta_Dia follows the new day too, reading 31 on both accounts.
            Assert.Equal(2, CInt(Scalar(db, "SELECT COUNT(*) FROM PdvCta WHERE PdvCta_Dia = 31")))
        End Using
    End Sub
End Class

''' <summary>Mantenimiento > Borrar seguridad, Liberar concurrencia (frmPdv_MenuPrincipal's menu).</summary>
<Collection("galladex")>
Public Class MaintenanceMenuTests

    Private ReadOnly fx As StandInFixture

    ''' <summary>
    ''' Same per-test setup as in ParameterScreenTests, without the options string or the PdvPrm
    ''' values.
    ''' </summary>
    Public Sub New(fixture As StandInFixture)
        fx = fixture
        SetStart(fx)
        SetGlobal("modClaveUsuarioAcceso", "0001")
        SetGlobal("modNombreUsuarioAcceso", "GERENTE")
        ' The audit entries go where the start points them (Iniciar_Menu).
        PosPdv.claseRegistraSeguridad.CadenaConexion = fx.Db.ConnectionString("BDPdv")
    End Sub

    ''' <summary>
    ''' Adds one audit entry for the given day, for user 0001 at 10:00 with type 'A'. The action
    ''' text names the day, so the surviving rows can be told apart.
    ''' </summary>
    Private Sub AddLog(fecha As Date, act As String)
        Exec(fx.Db, "INSERT INTO PdvSeguridad (PdvSeguridad_Num, PdvSeguridad_Nom, PdvSeguridad_Fecha, PdvSeguridad_Hor, PdvSeguridad_Tip, PdvSeguridad_Act) VALUES ('0001', 'GERENTE', @p0, '10:00', 'A', @p1)", fecha, act)
    End Sub

    <Fact>
    Public Sub The_audit_log_delete_removes_the_chosen_days_and_logs_itself()
        ' Emptied so the log holds only the three days below, which set the pickers' limits.
        Exec(fx.Db, "DELETE PdvSeguridad")
        AddLog(New Date(2026, 1, 10), "ENERO 10")
        AddLog(New Date(2026, 1, 11), "ENERO 11")
        AddLog(New Date(2026, 1, 12), "ENERO 12")
        Dim seen As New List(Of String)
        Dim fin As String = Nothing
        OnUiThread(Sub()
                       ' True confirms the delete.
                       Dim tmr = Answer(seen, True)
                       Dim frm As New GallaDex.frmPdv_BorrarSeguridad
                       frm.Show()
                       Application.DoEvents()
                       ' The pickers are limited to the log's first and last days.
                       Assert.Equal(New Date(2026, 1, 10), Member(Of DateTimePicker)(frm, "dtpFecha1").Value.Date)
                       Assert.Equal(New Date(2026, 1, 12), Member(Of DateTimePicker)(frm, "dtpFecha2").Value.Date)
                       ' The end picker moves to the middle day, so the range covers the first two
                       ' of the three days.
                       Member(Of DateTimePicker)(frm, "dtpFecha2").Value = New Date(2026, 1, 11)
                       ' Iniciar deletes the chosen days, both ends included, and writes an entry
                       ' about the deletion.
                       Member(Of ToolStripButton)(frm, "IniciarToolStripButton").PerformClick()
                       ' The label is read while the form is still open.
                       fin = Member(Of Label)(frm, "lblFinProceso").Text
                       tmr.Stop()
                       frm.Close()
                       frm.Dispose()
                   End Sub)
        Assert.Equal("Fin de proceso...", fin)
        ' Ordered by PdvSeguridad_Con, so the surviving day comes before the delete's own entry.
        Dim acts = Rows(fx.Db, "SELECT PdvSeguridad_Act FROM PdvSeguridad ORDER BY PdvSeguridad_Con")
        ' If the count is not two, the failure message shows the rows and the boxes.
        Assert.True(acts.Count = 2, String.Join(" | ", acts) & " / " & String.Join(" | ", seen))
        ' The 10th and 11th are gone; the 12th is kept.
        Assert.Equal("ENERO 12", acts(0))
        Assert.StartsWith("Proceso automático: Fueron borrados los dias del", acts(1))
    End Sub

    <Fact>
    Public Sub Releasing_concurrency_frees_employees_accounts_and_terminals_only_when_confirmed()
        Exec(fx.Db, "DELETE PdvPos WHERE PdvPos_Cve = '73'")
        ' Terminal 73 is busy and has an IP recorded.
        Exec(fx.Db, "INSERT INTO PdvPos (PdvPos_Cve, PdvPos_Des, PdvPos_Sta, PdvPos_Ip) VALUES ('73', 'CAJA 73', '1', '10.0.0.73')")
        Exec(fx.Db, "UPDATE PdvEmp SET PdvEmp_Sta = '1'")
        ' Account 000731 on terminal 73, also busy (Sta '1').
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Sub, PdvCta_Iva, PdvCta_StaAbi, PdvCta_Tip, PdvCta_Fwd, PdvCta_Sta) VALUES ('13:00', @p0, '73', '000731', 100, 0, '0', 1, 't', '1')", Today)
        Dim seen As New List(Of String)
        ' busy adds the busy terminal 73 to the busy account 000731: 2 before the release, 0
        ' after.
        Dim busy = Function() CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvPos WHERE PdvPos_Cve = '73' AND PdvPos_Sta = '1'")) +
                              CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCta WHERE PdvCta_Cta = '000731' AND PdvCta_Sta = '1'"))
        ' The first round answers No and the second Yes, on the same data.
        For Each yes In {False, True}
            OnUiThread(Sub()
                           Dim tmr = Answer(seen, yes)
                           ' The main menu form is created but never shown.
                           Dim frm As New GallaDex.frmPdv_MenuPrincipal
                           ' Iniciar_Menu is private and returns a Boolean; False means the start
                           ' could not reach BDPdv, as the assertion message states.
                           Assert.True(CBool(CallPrivate(frm, "Iniciar_Menu")), "BDPdv did not answer")
                           ' The menu item's click raises the confirmation, which is answered from
                           ' the timer's queue.
                           Member(Of ToolStripMenuItem)(frm, "LiberarConcurrenciaToolStripMenuItem").PerformClick()
                           tmr.Stop()
                           frm.Dispose()
                       End Sub)
            ' After No, both the terminal and the account are still busy.
            If Not yes Then Assert.Equal(2, busy())
        Next
        Assert.Equal(0, busy())
        ' Yes also frees every employee and blanks the terminal's IP.
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvEmp WHERE PdvEmp_Sta <> '0'")))
        Assert.Equal("", Convert.ToString(Scalar(fx.Db, "SELECT PdvPos_Ip FROM PdvPos WHERE PdvPos_Cve = '73'")).Trim())
        ' Removes the account this test added.
        Exec(fx.Db, "DELETE PdvCta WHERE PdvCta_Cta = '000731'")
    End Sub
End Class

''' <summary>The screens the parameters screen opens that save (each opened as its menu opens it).</summary>
<Collection("galladex")>
Public Class ParameterChildTests

    Private ReadOnly fx As StandInFixture

    ''' <summary>
    ''' Same per-test setup as the parameters screen tests, without the PdvPrm values.
    ''' </summary>
    Public Sub New(fixture As StandInFixture)
        fx = fixture
        SetStart(fx)
        SetGlobal("modClaveUsuarioAcceso", "0001")
        SetGlobal("modNombreUsuarioAcceso", "GERENTE")
        SetGlobal("modOpciones", StrDup(100, "1"))
        PosPdv.claseRegistraSeguridad.CadenaConexion = fx.Db.ConnectionString("BDPdv")
    End Sub

    ''' <summary>Opens the screen, runs the step, closes it; message boxes answered in turn.</summary>
    Private Sub WithScreen(Of T As {Form, New})(seen As List(Of String), answers As Boolean(), doIt As Action(Of T))
        ' Same order as the parameters screen's WithScreen, with the screen's type as T; the New
        ' constraint lets it create any form with a parameterless constructor.
        OnUiThread(Sub()
                       Dim tmr = Answer(seen, answers)
                       Dim frm As New T
                       frm.Show()
                       Application.DoEvents()
                       doIt(frm)
                       Application.DoEvents()
                       tmr.Stop()
                       frm.Close()
                       frm.Dispose()
                   End Sub)
    End Sub

    ''' <summary>
    ''' Invokes the private "&lt;box&gt;_KeyDown" handler of the named control with the given key.
    ''' For example, Key(frm, "txtDes", Keys.Enter) calls txtDes_KeyDown as pressing Enter in that
    ''' box would.
    ''' </summary>
    Private Shared Sub Key(frm As Form, box As String, k As Keys)
        CallPrivate(frm, box & "_KeyDown", Member(Of Control)(frm, box), New KeyEventArgs(k))
    End Sub

    <Fact>
    Public Sub Last_years_sales_are_saved_and_read_back()
        ' Zeroed so the save is the only source of the values read back.
        Exec(fx.Db, "UPDATE PdvPrm SET PdvPrm_VtaUltAno = 0, PdvPrm_MaxPer = 0 WHERE PdvPrm_Cve = '0001'")
        Dim seen As New List(Of String)
        Dim reread As String = Nothing
        WithScreen(Of GallaDex.frmPdv_VentasAnoAnt)(seen, {}, Sub(frm)
                                                                   ' Typed with comma grouping and a decimal point.
                                                                   Member(Of TextBox)(frm, "txtUltAno").Text = "1,250,000.50"
                                                                   Member(Of TextBox)(frm, "txtMaxPer").Text = "85"
                                                                   Member(Of ToolStripButton)(frm, "GuardarToolStripButton").PerformClick()
                                                               End Sub)
        ' A fresh screen reads the stored value back and shows it formatted.
        WithScreen(Of GallaDex.frmPdv_VentasAnoAnt)(seen, {}, Sub(frm) reread = Member(Of TextBox)(frm, "txtUltAno").Text)
        ' Stored as 1250000.50, with the grouping commas dropped.
        Assert.Equal({"1250000.50|85"}, Rows(fx.Db, "SELECT PdvPrm_VtaUltAno, PdvPrm_MaxPer FROM PdvPrm WHERE PdvPrm_Cve = '0001'"))
        ' Shown again with grouping and two decimals.
        Assert.Equal("1,250,000.50", reread)
        ' The same under a culture whose decimal separator is a comma.
        WithScreen(Of GallaDex.frmPdv_VentasAnoAnt)(seen, {}, Sub(frm)
                                                                   ' The thread's culture is kept so it can be put back
                                                                   ' after the save.
                                                                   Dim before = Threading.Thread.CurrentThread.CurrentCulture
                                                                   ' Under es-ES the point groups thousands and the
                                                                   ' comma marks decimals.
                                                                   Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-ES")
                                                                   Try
                                                                       ' "980.000,25" under es-ES is 980000.25.
                                                                       Member(Of TextBox)(frm, "txtUltAno").Text = "980.000,25"
                                                                       Member(Of ToolStripButton)(frm, "GuardarToolStripButton").PerformClick()
                                                                   Finally
                                                                       ' Restored in Finally, since the same UI thread runs
                                                                       ' later tests.
                                                                       Threading.Thread.CurrentThread.CurrentCulture = before
                                                                   End Try
                                                               End Sub)
        ' MaxPer stays 85; this save changed only the sales.
        Assert.Equal({"980000.25|85"}, Rows(fx.Db, "SELECT PdvPrm_VtaUltAno, PdvPrm_MaxPer FROM PdvPrm WHERE PdvPrm_Cve = '0001'"))
        Assert.Empty(seen)
    End Sub

    <Fact>
    Public Sub A_sale_type_gets_its_price_table()
        Dim seen As New List(Of String)
        WithScreen(Of GallaDex.frmPdv_AltaTabPre)(seen, {}, Sub(frm)
                                                                 Dim grd = Member(Of DataGrid)(frm, "grdTpo")
                                                                 Dim dav = CType(grd.DataSource, DataView)
                                                                 ' The row is found by its aCve value rather than by
                                                                 ' position, so the test holds whatever order the
                                                                 ' grid loads in.
                                                                 grd.CurrentRowIndex = Enumerable.Range(0, dav.Count).First(Function(i) CInt(dav(i)("aCve")) = 2)
                                                                 ' The click handler is invoked so the screen loads
                                                                 ' the selected type before the price table is typed.
                                                                 CallPrivate(frm, "grdTpo_Click", grd, EventArgs.Empty)
                                                                 Member(Of TextBox)(frm, "txtTabPre").Text = "3"
                                                                 Member(Of ToolStripButton)(frm, "GuardarToolStripButton").PerformClick()
                                                             End Sub)
        ' Sale type 2 now has price table 3.
        Assert.Equal({"3"}, Rows(fx.Db, "SELECT PdvTpo_Tab FROM PdvTpo WHERE PdvTpo_Cve = 2"))
        Assert.Empty(seen)
    End Sub

    <Fact>
    Public Sub A_zone_is_added_with_its_tables_and_a_table_twice_is_refused()
        ' Zone 07 and its tables are removed so both counts start from none.
        Exec(fx.Db, "DELETE PdvZon WHERE PdvZon_Cve = '07'")
        Exec(fx.Db, "DELETE PdvZonCdx WHERE PdvZonCdx_Zon = '07'")
        ' mVecPdv is set to all zeros for this screen.
        SetGlobal("mVecPdv", StrDup(250, "0"))
        Dim seen As New List(Of String)
        Dim refused As String = Nothing
        WithScreen(Of GallaDex.frmPdv_AsignarMesas)(seen, {}, Sub(frm)
                                                                   Member(Of TextBox)(frm, "txtCve").Text = "07"
                                                                   Member(Of TextBox)(frm, "txtDes").Text = "TERRAZA"
                                                                   ' Enter in the description saves the zone, which
                                                                   ' then appears in grdMot.
                                                                   Key(frm, "txtDes", Keys.Enter)
                                                                   ' The zone chosen in the grid takes its tables.
                                                                   Dim grd = Member(Of DataGrid)(frm, "grdMot")
                                                                   Dim dav = CType(grd.DataSource, DataView)
                                                                   ' Zone keys may be padded, hence the Trim.
                                                                   grd.CurrentRowIndex = Enumerable.Range(0, dav.Count).First(Function(i) CStr(dav(i)("aCve")).Trim() = "07")
                                                                   CallPrivate(frm, "grdMot_Click", grd, EventArgs.Empty)
                                                                   ' Table 12 is entered twice; the repeat must be
                                                                   ' refused.
                                                                   For Each mesa In {"12", "14", "12"}
                                                                       Member(Of TextBox)(frm, "txtMesa").Text = mesa
                                                                       Key(frm, "txtMesa", Keys.Enter)
                                                                   Next
                                                                   ' Read after the loop, so it holds the repeat's
                                                                   ' message.
                                                                   refused = Member(Of ErrorProvider)(frm, "ErrorProv").GetError(Member(Of TextBox)(frm, "txtMesa"))
                                                               End Sub)
        Assert.Equal({"07|TERRAZA"}, Rows(fx.Db, "SELECT PdvZon_Cve, PdvZon_Des FROM PdvZon WHERE PdvZon_Cve = '07'"))
        ' Tables are stored with six digits, so 12 becomes "000012"; there are only two rows
        ' because the second 12 added nothing.
        Assert.Equal({"000012", "000014"}, Rows(fx.Db, "SELECT PdvZonCdx_Mes FROM PdvZonCdx WHERE PdvZonCdx_Zon = '07' ORDER BY PdvZonCdx_Mes"))
        Assert.Equal("La mesa ya está asignada", refused)
        ' The refusal shows on the ErrorProvider, not as a box.
        Assert.Empty(seen)
    End Sub

    <Fact>
    Public Sub A_group_takes_a_PLU_once()
        Exec(fx.Db, "DELETE PdvGpo WHERE PdvGpo_Cve IN ('031', '032')")
        Exec(fx.Db, "DELETE PdvGpl WHERE PdvGpl_Gpo IN ('031', '032')")
        Exec(fx.Db, "DELETE PdvPlu WHERE PdvPlu_Cve = '31001'")
        ' A PLU of this test's own, so the group assignments below start from none.
        Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1, PdvPlu_Tab, PdvPlu_Mod, PdvPlu_Vec, PdvPlu_Inv, PdvPlu_TabIva) VALUES ('31001', 'LIMONADA', 'LIMONADA', 30, '001', '0', @p0, 0, '1')", StrDup(100, "0"))
        Dim seen As New List(Of String)
        WithScreen(Of GallaDex.frmPdv_GruposPlu)(seen, {}, Sub(frm)
                                                                Member(Of TextBox)(frm, "txtCve").Text = "031"
                                                                Member(Of TextBox)(frm, "txtDes").Text = "BEBIDAS"
                                                                ' Enter in the description saves group 031.
                                                                Key(frm, "txtDes", Keys.Enter)
                                                                Dim grd = Member(Of DataGrid)(frm, "grdGpo")
                                                                Dim dav = CType(grd.DataSource, DataView)
                                                                grd.CurrentRowIndex = Enumerable.Range(0, dav.Count).First(Function(i) CStr(dav(i)("aCve")).Trim() = "031")
                                                                CallPrivate(frm, "grdGpo_Click", grd, EventArgs.Empty)
                                                                ' The PLU picked in the catalogue twice: the second time is refused.
                                                                Dim cat = Member(Of DataGrid)(frm, "grdCat")
                                                                Dim davCat = CType(cat.DataSource, DataView)
                                                                ' The catalogue row is found by its trimmed key.
                                                                cat.CurrentRowIndex = Enumerable.Range(0, davCat.Count).First(Function(i) CStr(davCat(i)("aCve")).Trim() = "31001")
                                                                ' The first click assigns the PLU to group 031.
                                                                CallPrivate(frm, "grdCat_Click", cat, EventArgs.Empty)
                                                                ' The second click is refused, raising the one box
                                                                ' recorded.
                                                                CallPrivate(frm, "grdCat_Click", cat, EventArgs.Empty)
                                                                ' Nuevo, then another group's key typed (not picked in the grid): the PLU goes to that group.
                                                                Exec(fx.Db, "INSERT INTO PdvGpo (PdvGpo_Cve, PdvGpo_Des) VALUES ('032', 'POSTRES')")
                                                                ' Nuevo clears the screen; the key typed next then
                                                                ' decides the group that the clicked PLU joins.
                                                                Member(Of ToolStripButton)(frm, "NuevoToolStripButton").PerformClick()
                                                                Member(Of TextBox)(frm, "txtCve").Text = "032"
                                                                ' The row is found again by key rather than by the
                                                                ' earlier index.
                                                                cat.CurrentRowIndex = Enumerable.Range(0, davCat.Count).First(Function(i) CStr(davCat(i)("aCve")).Trim() = "31001")
                                                                CallPrivate(frm, "grdCat_Click", cat, EventArgs.Empty)
                                                            End Sub)
        Assert.Equal({"031|BEBIDAS"}, Rows(fx.Db, "SELECT PdvGpo_Cve, PdvGpo_Des FROM PdvGpo WHERE PdvGpo_Cve = '031'"))
        ' The PLU ends up once in 031 and, next, once in 032.
        Assert.Equal({"31001"}, Rows(fx.Db, "SELECT PdvGpl_Plu FROM PdvGpl WHERE PdvGpl_Gpo = '031'"))
        Assert.Equal({"31001"}, Rows(fx.Db, "SELECT PdvGpl_Plu FROM PdvGpl WHERE PdvGpl_Gpo = '032'"))
        ' Only the repeat in 031 raised a box.
        Assert.Equal({"No autorizado..: OK"}, seen)
    End Sub

    ''' <summary>
    ''' Empties PdvPos and leaves only terminal 05, free, so the per-terminal rows below all carry
    ''' 05.
    ''' </summary>
    Private Sub OneTerminal()
        Exec(fx.Db, "DELETE PdvPos")
        Exec(fx.Db, "INSERT INTO PdvPos (PdvPos_Cve, PdvPos_Des, PdvPos_Sta) VALUES ('05', 'BARRA', '0')")
    End Sub

    <Fact>
    Public Sub The_hours_without_points_are_set_for_a_whole_week()
        OneTerminal()
        Exec(fx.Db, "DELETE PdvEstPun")
        Dim seen As New List(Of String)
        WithScreen(Of GallaDex.frmPdv_AltaEstPun)(seen, {}, Sub(frm)
                                                                 ' Index 7 comes after the seven days 0 to 6; the
                                                                 ' assertion shows that it stands for the whole week.
                                                                 Member(Of ComboBox)(frm, "cmbDiaSem").SelectedIndex = 7
                                                                 ' From 14:30 up to 17:00, set through the four
                                                                 ' spinners.
                                                                 Member(Of NumericUpDown)(frm, "nudHor").Value = 14
                                                                 Member(Of NumericUpDown)(frm, "nudMin").Value = 30
                                                                 Member(Of NumericUpDown)(frm, "nudHor2").Value = 17
                                                                 Member(Of NumericUpDown)(frm, "nudMin2").Value = 0
                                                                 Member(Of Button)(frm, "btnReg").PerformClick()
                                                             End Sub)
        Dim t = Rows(fx.Db, "SELECT PdvEstPun_Pos, PdvEstPun_Dia, PdvEstPun_Hor1, PdvEstPun_Hor2 FROM PdvEstPun ORDER BY PdvEstPun_Dia")
        ' Seven rows, days 0 through 6, each reading "05|day|14:30|17:00".
        Assert.Equal(Enumerable.Range(0, 7).Select(Function(d) "05|" & d & "|14:30|17:00"), t)
        Assert.Empty(seen)
    End Sub

    <Fact>
    Public Sub The_command_printers_are_programmed_for_a_day()
        OneTerminal()
        ' The programme table and both test printers start clean.
        Exec(fx.Db, "DELETE PdvPrgImp")
        Exec(fx.Db, "DELETE PdvImp WHERE PdvImp_Cve IN ('081', '082')")
        Exec(fx.Db, "INSERT INTO PdvImp (PdvImp_Cve, PdvImp_Des, PdvImp_Url, PdvImp_Env) VALUES ('081', 'COCINA', 'COCINA', 0), ('082', 'BARRA', 'BARRA', 0)")
        Dim seen As New List(Of String)
        WithScreen(Of GallaDex.frmPdv_AltaPrgImp)(seen, {}, Sub(frm)
                                                                 ' Index 2 is stored as day 2.
                                                                 Member(Of ComboBox)(frm, "cmbDiaSem").SelectedIndex = 2
                                                                 Member(Of NumericUpDown)(frm, "nudHor").Value = 18
                                                                 ' Minute 5 is stored zero-padded, giving "18:05".
                                                                 Member(Of NumericUpDown)(frm, "nudMin").Value = 5
                                                                 ' Combo items may carry padding, so the printer is
                                                                 ' found by its trimmed key.
                                                                 Member(Of ComboBox)(frm, "cmbImp1").SelectedItem = Member(Of ComboBox)(frm, "cmbImp1").Items.Cast(Of Object).First(Function(o) CStr(o).Trim() = "081")
                                                                 Member(Of ComboBox)(frm, "cmbImp2").SelectedItem = Member(Of ComboBox)(frm, "cmbImp2").Items.Cast(Of Object).First(Function(o) CStr(o).Trim() = "082")
                                                                 Member(Of Button)(frm, "btnReg").PerformClick()
                                                             End Sub)
        ' One row for terminal 05: day, time and both printers.
        Assert.Equal({"05|2|18:05|081|082"}, Rows(fx.Db, "SELECT PdvPrgImp_Pos, PdvPrgImp_Dia, PdvPrgImp_Hor, PdvPrgImp_Imp1, PdvPrgImp_Imp2 FROM PdvPrgImp"))
        Assert.Empty(seen)
    End Sub

    <Fact>
    Public Sub A_day_programmed_after_one_for_every_terminal_goes_to_the_terminal_picked()
        Exec(fx.Db, "DELETE PdvPos")
        ' Two free terminals, 05 and 06.
        Exec(fx.Db, "INSERT INTO PdvPos (PdvPos_Cve, PdvPos_Des, PdvPos_Sta) VALUES ('05', 'BARRA', '0'), ('06', 'TERRAZA', '0')")
        Exec(fx.Db, "DELETE PdvPrgImp")
        Exec(fx.Db, "DELETE PdvImp WHERE PdvImp_Cve IN ('081', '082')")
        Exec(fx.Db, "INSERT INTO PdvImp (PdvImp_Cve, PdvImp_Des, PdvImp_Url, PdvImp_Env) VALUES ('081', 'COCINA', 'COCINA', 0), ('082', 'BARRA', 'BARRA', 0)")
        Dim seen As New List(Of String)
        Dim picked As String = Nothing
        WithScreen(Of GallaDex.frmPdv_AltaPrgImp)(seen, {}, Sub(frm)
                                                                 ' The first two characters of the selected item are
                                                                 ' the terminal key, as the assertion uses it.
                                                                 picked = Mid(CStr(Member(Of ComboBox)(frm, "CmbPos").SelectedItem), 1, 2)
                                                                 Member(Of ComboBox)(frm, "cmbImp1").SelectedItem = Member(Of ComboBox)(frm, "cmbImp1").Items.Cast(Of Object).First(Function(o) CStr(o).Trim() = "081")
                                                                 Member(Of ComboBox)(frm, "cmbImp2").SelectedItem = Member(Of ComboBox)(frm, "cmbImp2").Items.Cast(Of Object).First(Function(o) CStr(o).Trim() = "082")
                                                                 ' Every terminal, the whole week, at 08:00.
                                                                 Member(Of NumericUpDown)(frm, "nudHor").Value = 8
                                                                 Member(Of NumericUpDown)(frm, "nudMin").Value = 0
                                                                 ' chkTodPos applies the schedule to every terminal.
                                                                 Member(Of CheckBox)(frm, "chkTodPos").Checked = True
                                                                 ' With the day left as the screen loaded it, this
                                                                 ' gives 14 rows at 08:00: 2 terminals × 7 days.
                                                                 Member(Of Button)(frm, "btnReg").PerformClick()
                                                                 ' Then Wednesday at 19:00 for the terminal shown.
                                                                 Member(Of CheckBox)(frm, "chkTodPos").Checked = False
                                                                 Member(Of ComboBox)(frm, "cmbDiaSem").SelectedIndex = 2
                                                                 Member(Of NumericUpDown)(frm, "nudHor").Value = 19
                                                                 ' The minute is still 0, so this row reads 19:00.
                                                                 Member(Of Button)(frm, "btnReg").PerformClick()
                                                             End Sub)
        Assert.Equal(14, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvPrgImp WHERE PdvPrgImp_Hor = '08:00'")))
        ' A single 19:00 row, for the terminal that was selected, on day 2.
        Assert.Equal({picked & "|2|19:00|081|082"}, Rows(fx.Db, "SELECT PdvPrgImp_Pos, PdvPrgImp_Dia, PdvPrgImp_Hor, PdvPrgImp_Imp1, PdvPrgImp_Imp2 FROM PdvPrgImp WHERE PdvPrgImp_Hor = '19:00'"))
        Assert.Empty(seen)
    End Sub
    <Fact>
    Public Sub A_reservation_is_saved_with_its_client_and_confirmed_by_mail()
        ' The client keyed by this phone is removed, so the save must create it.
        Exec(fx.Db, "DELETE PdvCli WHERE PdvCli_Cve = '5512345678'")
        ' A unique temporary folder per run, so envelopes from other runs are never counted.
        Dim mailDir = Path.Combine(Path.GetTempPath(), "galladex-e-mail-" & Guid.NewGuid().ToString("N").Substring(0, 8))
        ' A local SMTP listener on a free port that writes each mail it receives under mailDir.
        Dim smtp = TestSupport.SmtpStandIn.Start(mailDir)
        Try
            Dim port = smtp.Port
            ' The mail server globals point at loopback and at the listener's port.
            SetGlobal("mSvrSmtp", "127.0.0.1") : SetGlobal("mPtoSmtp", port) : SetGlobal("mSegSmtp", "1")
            ' The copy, subject and message globals are left empty.
            SetGlobal("mDeEmi", "reservas@example.com") : SetGlobal("mPswEmi", "x") : SetGlobal("mCopia", "") : SetGlobal("mAsuEmi", "") : SetGlobal("mMsgEmi", "") : SetGlobal("modNombreEmpresa", "LA FONDA")
            Dim seen As New List(Of String)
            Dim hora As String = Nothing
            WithScreen(Of GallaDex.frmPdv_AltaReservaciones)(seen, {}, Sub(frm)
                                                                            ' Nuevo comes first, so the fields belong to a new
                                                                            ' reservation.
                                                                            Member(Of ToolStripButton)(frm, "NuevoToolStripButton").PerformClick()
                                                                            Member(Of TextBox)(frm, "txtNom").Text = "FAMILIA PEREZ"
                                                                            Member(Of TextBox)(frm, "txtPer").Text = "6"
                                                                            Member(Of TextBox)(frm, "txtImp").Text = "1500"
                                                                            Member(Of TextBox)(frm, "txtTel").Text = "5512345678"
                                                                            ' Typed in mixed case; it is stored and mailed in
                                                                            ' lower case.
                                                                            Member(Of TextBox)(frm, "txtRef").Text = "Cliente@Example.com"
                                                                            ' The event is three days ahead.
                                                                            Member(Of DateTimePicker)(frm, "dtpFecEve").Value = Today.AddDays(3)
                                                                            ' The hour is whatever the combo selects by default,
                                                                            ' kept here for the comparison.
                                                                            hora = CStr(Member(Of ComboBox)(frm, "cmbHor").SelectedItem)
                                                                            Member(Of ToolStripButton)(frm, "GuardarToolStripButton").PerformClick()
                                                                        End Sub)
            ' Date as yyyyMMdd, hour trimmed, import with two decimals, status 0.
            Assert.Equal({Today.AddDays(3).ToString("yyyyMMdd") & "|" & hora & "|6|1500.00|cliente@example.com|0"},
                         fx.Db.Table("BDPdv", "SELECT PdvRsv_Fev, PdvRsv_Hor, PdvRsv_Per, PdvRsv_Imp, PdvRsv_Ref, PdvRsv_Sta FROM PdvRsv WHERE PdvRsv_Nom = 'FAMILIA PEREZ'").Rows.Cast(Of DataRow).
                         Select(Function(r) CDate(r(0)).ToString("yyyyMMdd") & "|" & CStr(r(1)).Trim() & "|" & CStr(r(2)) & "|" & CDec(r(3)).ToString("0.00") & "|" & CStr(r(4)).Trim() & "|" & CStr(r(5)).Trim()))
            ' A client row with the name and phone now exists.
            Assert.Equal({"FAMILIA PEREZ|5512345678"}, Rows(fx.Db, "SELECT PdvCli_Nom, PdvCli_Tel FROM PdvCli WHERE PdvCli_Cve = '5512345678'"))
            ' The confirmation goes to the client's address through the mail server of the parameters.
            Dim until = DateTime.Now.AddSeconds(10)
            ' Polls every 100 ms for up to ten seconds, since the mail file may appear after the
            ' save returns.
            While (Not Directory.Exists(mailDir) OrElse Directory.GetFiles(mailDir, "envelope.txt", SearchOption.AllDirectories).Length = 0) AndAlso DateTime.Now < until
                Thread.Sleep(100)
            End While
            ' If the folder never appeared, an empty array gives a count of 0 and a readable
            ' failure.
            Dim envs = If(Directory.Exists(mailDir), Directory.GetFiles(mailDir, "envelope.txt", SearchOption.AllDirectories), {})
            ' Exactly one mail was received.
            Assert.True(envs.Length = 1, "mails: " & envs.Length & "; seen: " & String.Join(" | ", seen))
            Dim env = File.ReadAllText(envs(0))
            ' Sent to the lower-cased address, with the reservation notice text in it.
            Assert.Contains("cliente@example.com", env)
            Assert.Contains("AVISO DE RESERVACION", env)
            Assert.Empty(seen)
        Finally
            ' Finally stops the listener even when an assertion fails.
            smtp.Dispose()
        End Try
    End Sub
End Class

''' <summary>
''' Sucursales: a branch added and changed (frmPdv_AltaSuc), and the branches' sales of a day
''' (frmPdv_CalcularVtaSuc), each read from the branch server's own BDAnv_&lt;licence&gt;_&lt;year&gt;,
''' here a second stand-in.
''' </summary>
<Collection("galladex")>
Public Class BranchTests

    Private ReadOnly fx As StandInFixture

    ''' <summary>
    ''' Same per-test setup as ParameterChildTests.
    ''' </summary>
    Public Sub New(fixture As StandInFixture)
        fx = fixture
        SetStart(fx)
        SetGlobal("modClaveUsuarioAcceso", "0001")
        SetGlobal("modNombreUsuarioAcceso", "GERENTE")
        SetGlobal("modOpciones", StrDup(100, "1"))
        PosPdv.claseRegistraSeguridad.CadenaConexion = fx.Db.ConnectionString("BDPdv")
    End Sub

    <Fact>
    Public Sub A_branch_is_added_then_changed_and_one_without_description_is_refused()
        ' Both keys are removed first, so the single-row assertion counts only this test's saves.
        Exec(fx.Db, "DELETE PdvSuc WHERE PdvSuc_Cve IN ('009', '010')")
        Dim seen As New List(Of String)
        Dim refused As String = Nothing
        OnUiThread(Sub()
                       Dim tmr = Answer(seen)
                       Dim frm As New GallaDex.frmPdv_AltaSuc
                       frm.Show()
                       Application.DoEvents()
                       ' The same key 009 is saved twice with different descriptions; the second
                       ' save must update the row, not add one.
                       For Each des In {"SUCURSAL SUR", "SUCURSAL SUR PONIENTE"}
                           Member(Of TextBox)(frm, "txtCve").Text = "009"
                           Member(Of TextBox)(frm, "txtDes").Text = des
                           ' Host and port separated by a comma, as SQL Server connection strings
                           ' write them.
                           Member(Of TextBox)(frm, "txtUrl").Text = "127.0.0.1,1433"
                           Member(Of TextBox)(frm, "txtLic").Text = "0009"
                           Member(Of ToolStripButton)(frm, "GuardarToolStripButton").PerformClick()
                       Next
                       Member(Of TextBox)(frm, "txtCve").Text = "010"
                       ' Key 010 with an empty description.
                       Member(Of TextBox)(frm, "txtDes").Text = ""
                       Member(Of ToolStripButton)(frm, "GuardarToolStripButton").PerformClick()
                       ' The refusal is read from the ErrorProvider on the description box.
                       refused = Member(Of ErrorProvider)(frm, "ErrorProv").GetError(Member(Of TextBox)(frm, "txtDes"))
                       tmr.Stop()
                       frm.Close()
                       frm.Dispose()
                   End Sub)
        ' One row: 009 with the second description, and no 010.
        Assert.Equal({"009|SUCURSAL SUR PONIENTE|127.0.0.1,1433|0009"}, Rows(fx.Db, "SELECT PdvSuc_Cve, PdvSuc_Des, PdvSuc_Url, PdvSuc_Lic FROM PdvSuc WHERE PdvSuc_Cve IN ('009', '010')"))
        Assert.Equal("Debe ingresar una descripción", refused)
        Assert.Empty(seen)
    End Sub

    <Fact>
    Public Sub The_branches_sales_of_a_day_come_from_each_branch_server()
        ' The day whose sales are asked for.
        Dim fecha As New Date(2026, 3, 5)
        ' A second server holding only the comparison database of licence 0002 for that year.
        Using suc = TestSupport.SqlStandIn.Start("BDAnv_0002_2026")
            ' On the day itself: subtotal 1000 and IVA 160.
            suc.Execute("BDAnv_0002_2026", "INSERT INTO AnvVtaTot (AnvVtaTot_Fecha, AnvVtaTot_Importe, AnvVtaTot_Uni, AnvVtaTot_Aju, AnvVtaTot_Cue, AnvVtaTot_Per, AnvVtaTot_Iva, AnvVtaTot_Abi) VALUES ('20260305', 1000, 40, 0, 12, 30, 160, 0)")
            ' The next day, with much larger figures, which must not leak into the day's totals.
            suc.Execute("BDAnv_0002_2026", "INSERT INTO AnvVtaTot (AnvVtaTot_Fecha, AnvVtaTot_Importe, AnvVtaTot_Uni, AnvVtaTot_Aju, AnvVtaTot_Cue, AnvVtaTot_Per, AnvVtaTot_Iva, AnvVtaTot_Abi) VALUES ('20260306', 9999, 1, 0, 1, 1, 9, 0)")
            Exec(fx.Db, "DELETE PdvSuc")
            ' Branch 0002 points at the second server.
            Exec(fx.Db, "INSERT INTO PdvSuc (PdvSuc_Cve, PdvSuc_Des, PdvSuc_Url, PdvSuc_Psw, PdvSuc_Lic) VALUES ('0002', 'SUCURSAL NORTE', @p0, '', '0002')", suc.Server)
            ' A branch whose server holds no comparison database of that year keeps zero.
            Exec(fx.Db, "INSERT INTO PdvSuc (PdvSuc_Cve, PdvSuc_Des, PdvSuc_Url, PdvSuc_Psw, PdvSuc_Lic) VALUES ('0003', 'SUCURSAL CENTRO', @p0, '', '0003')", fx.Db.Server)
            ' Set to a known string, so the end can check that connecting to the branches left
            ' this global alone.
            SetGlobal("modstrcnnBDAnv", "Data Source=local;Initial Catalog=BDAnv_0001_2026")
            Dim seen As New List(Of String)
            Dim sales As List(Of String) = Nothing
            OnUiThread(Sub()
                           Dim tmr = Answer(seen)
                           Dim frm As New GallaDex.frmPdv_CalcularVtaSuc
                           frm.Show()
                           Application.DoEvents()
                           Member(Of DateTimePicker)(frm, "dtpFec").Value = fecha
                           Member(Of Button)(frm, "btnAct").PerformClick()
                           Dim dav = CType(Member(Of DataGrid)(frm, "grdLoc").DataSource, DataView)
                           ' Each grid row becomes key|subtotal|IVA|total, with two decimals.
                           sales = dav.Cast(Of DataRowView).Select(Function(r) r("aCve").ToString().Trim() & "|" & CDec(r("aSub")).ToString("0.00") & "|" & CDec(r("aIva")).ToString("0.00") & "|" & CDec(r("aTot")).ToString("0.00")).ToList()
                           tmr.Stop()
                           frm.Close()
                           frm.Dispose()
                       End Sub)
            ' Branch 0002 gives 1000 + 160 = 1160. Branch 0003's server has no database for its
            ' licence, so it shows zeros.
            Assert.Equal({"0002|1000.00|160.00|1160.00", "0003|0.00|0.00|0.00"}, sales)
            ' The program's own comparison database is left as it was.
            Assert.Equal("Data Source=local;Initial Catalog=BDAnv_0001_2026", CStr(GetGlobal("modstrcnnBDAnv")))
            ' No box appears for the missing database.
            Assert.Empty(seen)
        End Using
    End Sub

    <Fact>
    Public Sub Branches_whose_server_does_not_answer_are_reported_once_not_shown_as_no_sales()
        ' A port nothing listens on: both branches' servers are off.
        Dim l As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0)
        ' Port 0 lets the operating system assign a free port.
        l.Start()
        ' The free port in SQL Server's host,port form.
        Dim url = "127.0.0.1," & CType(l.LocalEndpoint, System.Net.IPEndPoint).Port
        ' Stopped at once, so nothing listens there and connections are refused.
        l.Stop()
        Exec(fx.Db, "DELETE PdvSuc")
        For Each cve In {"0007", "0008"}
            ' The branch key is also used as its licence, since @p0 appears twice.
            Exec(fx.Db, "INSERT INTO PdvSuc (PdvSuc_Cve, PdvSuc_Des, PdvSuc_Url, PdvSuc_Psw, PdvSuc_Lic) VALUES (@p0, @p1, @p2, '', @p0)", cve, "SUCURSAL " & cve, url)
        Next
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       Dim tmr = Answer(seen)
                       Dim frm As New GallaDex.frmPdv_CalcularVtaSuc
                       frm.Show()
                       Application.DoEvents()
                       ' The date is left at the picker's default.
                       Member(Of Button)(frm, "btnAct").PerformClick()
                       tmr.Stop()
                       frm.Close()
                       frm.Dispose()
                   End Sub)
        ' One error message for the run, not silence (zeros as on a day without sales), not one per branch.
        Assert.Equal(1, seen.Count)
        ' The single entry is an error box.
        Assert.StartsWith("Error:", seen(0))
    End Sub

    <Fact>
    Public Sub A_double_click_on_a_branch_removes_that_branch_only()
        Exec(fx.Db, "DELETE PdvSuc")
        For Each cve In {"0004", "0005", "0006"}
            ' Three branches with empty server and password fields.
            Exec(fx.Db, "INSERT INTO PdvSuc (PdvSuc_Cve, PdvSuc_Des, PdvSuc_Url, PdvSuc_Psw, PdvSuc_Lic) VALUES (@p0, @p1, '', '', @p0)", cve, "SUCURSAL " & cve)
        Next
        Dim left As List(Of String) = Nothing
        ' OnScreen returns the boxes seen while the step ran.
        Dim seen = OnScreen(Of GallaDex.frmPdv_CalcularVtaSuc)(fx, Sub(frm)
                                                                     ' A double click on the first branch: the grid raises Click, then DoubleClick.
                                                                     Dim grd = Member(Of DataGrid)(frm, "grdLoc")
                                                                     ' OnClick and OnDoubleClick are protected, so they
                                                                     ' are reached through CallPrivate and raise the
                                                                     ' grid's events in the order a real double click
                                                                     ' does.
                                                                     CallPrivate(grd, "OnClick", EventArgs.Empty)
                                                                     CallPrivate(grd, "OnDoubleClick", EventArgs.Empty)
                                                                     ' The keys left in the grid after the removal.
                                                                     left = CType(grd.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("aCve").ToString().Trim()).ToList()
                                                                 End Sub)
        ' Only the first branch, 0004, is gone.
        Assert.Equal({"0005", "0006"}, left)
        Assert.Empty(seen)
    End Sub
End Class

''' <summary>
''' Mantenimiento > Administrador de mesas (frmPdv_AdmMesas): a table chosen in the list is placed on the
''' section's map by a click and taken off it with "Borrar"; the sections carry the names saved in
''' Modificar secciones (frmPdv_ManModSec).
''' </summary>
<Collection("galladex")>
Public Class TableMapTests

    Private ReadOnly fx As StandInFixture

    ''' <summary>
    ''' Per-test setup, with an all-zero mVecPdv for the map screen.
    ''' </summary>
    Public Sub New(fixture As StandInFixture)
        fx = fixture
        SetStart(fx)
        SetGlobal("modClaveUsuarioAcceso", "0001")
        SetGlobal("modNombreUsuarioAcceso", "GERENTE")
        SetGlobal("mVecPdv", StrDup(250, "0"))
        PosPdv.claseRegistraSeguridad.CadenaConexion = fx.Db.ConnectionString("BDPdv")
    End Sub

    <Fact>
    Public Sub A_table_is_placed_on_the_map_and_taken_off()
        ' Section 1's tables are removed so the map holds only the two below.
        Exec(fx.Db, "DELETE PdvMes WHERE PdvMes_Sec = '1'")
        ' Table 1012 is unplaced (status 0 at 0,0); table 1014 is placed (status 1 at 300,200).
        Exec(fx.Db, "INSERT INTO PdvMes (PdvMes_Cve, PdvMes_Sta, PdvMes_Sec, PdvMes_Mes, PdvMes_Px, PdvMes_Py) VALUES ('1012', '0', '1', '012', 0, 0), ('1014', '1', '1', '014', 300, 200)")
        Dim seen As New List(Of String)
        Dim placed, afterRemoval As List(Of String)
        ' state reads section 1 as key|status|x|y, ordered by key.
        Dim state = Function() Rows(fx.Db, "SELECT PdvMes_Cve, PdvMes_Sta, PdvMes_Px, PdvMes_Py FROM PdvMes WHERE PdvMes_Sec = '1' ORDER BY PdvMes_Cve")
        Dim labels As New List(Of String)
        OnUiThread(Sub()
                       Dim tmr = Answer(seen)
                       Dim frm As New GallaDex.frmPdv_AdmMesas
                       frm.Show()
                       Application.DoEvents()
                       Dim map = Member(Of PictureBox)(frm, "PictureBox1")
                       ' The table already placed shows where it stands.
                       labels.AddRange(map.Controls.OfType(Of Label).Select(Function(l) l.Text & "@" & l.Left & "," & l.Top))
                       ' The list shows "012", the table part of key 1012.
                       Member(Of ListBox)(frm, "lstMesas").SelectedItem = "012"
                       ' One left click at x 40, y 50 on the map, with no wheel delta.
                       CallPrivate(frm, "PictureBox1_MouseClick", map, New MouseEventArgs(MouseButtons.Left, 1, 40, 50, 0))
                       placed = state()
                       ' chkBorrar makes the next action on a label remove it.
                       Member(Of CheckBox)(frm, "chkBorrar").Checked = True
                       ' removeLbl is invoked with the 014 label as sender.
                       CallPrivate(frm, "removeLbl", map.Controls.OfType(Of Label).First(Function(l) l.Text = "014"), EventArgs.Empty)
                       afterRemoval = state()
                       tmr.Stop()
                       frm.Close()
                       frm.Dispose()
                   End Sub)
        ' Only the placed table shows, at its stored position.
        Assert.Equal({"014@300,200"}, labels)
        ' 1012 is now status 1 at 40,50.
        Assert.Equal({"1012|1|40|50", "1014|1|300|200"}, placed)
        ' 1014 is back to status 0 at 0,0, and 1012 is unchanged.
        Assert.Equal({"1012|1|40|50", "1014|0|0|0"}, afterRemoval)
        Assert.Empty(seen)
    End Sub

    <Fact>
    Public Sub The_section_names_saved_show_on_the_map()
        ' Only section 1, named SALON, exists before the save.
        Exec(fx.Db, "DELETE PdvSec")
        Exec(fx.Db, "INSERT INTO PdvSec (PdvSec_Cve, PdvSec_Des) VALUES (1, 'SALON')")
        Dim seen As New List(Of String)
        Dim shown As String = Nothing, buttons As String = Nothing
        OnUiThread(Sub()
                       Dim tmr = Answer(seen)
                       Dim sec As New GallaDex.frmPdv_ManModSec
                       sec.Show()
                       Application.DoEvents()
                       ' Controls("txtSec1") looks only among the form's direct children, so the
                       ' boxes must sit on the form itself.
                       shown = sec.Controls("txtSec1").Text
                       sec.Controls("txtSec1").Text = "SALON PRINCIPAL"
                       sec.Controls("txtSec2").Text = "TERRAZA"
                       Member(Of Button)(sec, "btnGrabar").PerformClick()
                       ' Disposed before the map screen opens, which then reads the saved names.
                       sec.Dispose()
                       Dim frm As New GallaDex.frmPdv_AdmMesas
                       frm.Show()
                       Application.DoEvents()
                       ' The texts of the first three section buttons, joined by "|".
                       buttons = String.Join("|", {"btnSec1", "btnSec2", "btnSec3"}.Select(Function(b) Member(Of Button)(frm, b).Text))
                       tmr.Stop()
                       frm.Close()
                       frm.Dispose()
                   End Sub)
        Assert.Equal("SALON", shown)
        ' The save wrote all five sections: the two typed names and three empty ones.
        Assert.Equal({"1|SALON PRINCIPAL", "2|TERRAZA", "3|", "4|", "5|"}, Rows(fx.Db, "SELECT PdvSec_Cve, PdvSec_Des FROM PdvSec ORDER BY PdvSec_Cve"))
        ' The third button is empty, matching section 3.
        Assert.Equal("SALON PRINCIPAL|TERRAZA|", buttons)
        Assert.Empty(seen)
    End Sub
End Class

''' <summary>
''' Correo > Consultar correos enviados (frmPdv_ConEnv): the sent-mail log filtered by name, and emptied on
''' confirmation, leaving the record of its own purge.
''' </summary>
<Collection("galladex")>
Public Class SentMailTests

    Private ReadOnly fx As StandInFixture

    ''' <summary>
    ''' Same per-test setup as ParameterChildTests.
    ''' </summary>
    Public Sub New(fixture As StandInFixture)
        fx = fixture
        SetStart(fx)
        SetGlobal("modClaveUsuarioAcceso", "0001")
        SetGlobal("modNombreUsuarioAcceso", "GERENTE")
        SetGlobal("modOpciones", StrDup(100, "1"))
        PosPdv.claseRegistraSeguridad.CadenaConexion = fx.Db.ConnectionString("BDPdv")
    End Sub

    <Fact>
    Public Sub The_sent_mail_log_is_filtered_by_name_and_emptied_when_confirmed()
        ' Emptied so the log holds only the three rows below.
        Exec(fx.Db, "DELETE PdvEnv")
        ' Two of the three names contain "GER".
        For Each nom In {"GERENTE GENERAL", "GERARDO LOPEZ", "ANA RUIZ"}
            Exec(fx.Db, "INSERT INTO PdvEnv (PdvEnv_Fec, PdvEnv_Sta, PdvEnv_Emp, PdvEnv_Nom, PdvEnv_Email, PdvEnv_Rep, PdvEnv_Msg) VALUES (@p0, '1', '0001', @p1, 'x@y.mx', 'Ventas del dia', 'Enviado')", Now, nom)
        Next
        Dim seen As New List(Of String)
        Dim filtered As Integer = -1
        ' No first, then Yes, on the same three rows.
        For Each yes In {False, True}
            OnUiThread(Sub()
                           Dim tmr = Answer(seen, yes)
                           Dim frm As New GallaDex.frmPdv_ConEnv
                           frm.Show()
                           Application.DoEvents()
                           ' Setting Text filters the grid at once, so the count can be read
                           ' straight after.
                           Member(Of TextBox)(frm, "txtNombre").Text = "GER"
                           filtered = CType(Member(Of DataGrid)(frm, "grdPrv").DataSource, DataView).Count
                           ' chkBor is ticked before Cortar, so the cut empties the log once
                           ' confirmed.
                           Member(Of CheckBox)(frm, "chkBor").Checked = True
                           Member(Of ToolStripButton)(frm, "CortarToolStripButton").PerformClick()
                           tmr.Stop()
                           frm.Close()
                           frm.Dispose()
                       End Sub)
            ' After No nothing is deleted and three rows remain.
            If Not yes Then Assert.Equal(3, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvEnv")))
        Next
        ' Two names matched the filter.
        Assert.Equal(2, filtered)
        ' One row remains: status 9, user 0001, action "Borrar correos enviados", the record of
        ' the purge.
        Assert.Equal({"9|0001|Borrar correos enviados"}, Rows(fx.Db, "SELECT PdvEnv_Sta, PdvEnv_Emp, PdvEnv_Rep FROM PdvEnv"))
    End Sub
End Class
