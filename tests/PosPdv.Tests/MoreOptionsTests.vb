' 008 PosPdv: Cuenta's "more options" (frmPos_MasOpcCta) and the order screen's (frmPos_MasOpciones), behind the
' licence check as Behind.vb opens them: printer redirection (frmPos_Redireccionar), the cash drawer, table
' reservations (frmPos_Reservaciones) and the reservations list (frmPos_Reservas), 012 (GallaDex.exe) started in
' modes 4/5/6 and waited for, and the notes of an account: their number (frmPos_MasOpcNot), the guests
' (frmPos_MasOpcPer) and the lines split among them (frmPos_SepararNotas).

<Collection("till")>
Public Class MoreOptionsTests

    Private ReadOnly fx As StandInFixture

    ''' <summary>
    ''' xUnit passes in the fixture shared by the "till" collection: its database (fx.Db) and
    ''' working folder (fx.Work).
    ''' </summary>
    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    ''' <summary>The terminal after the start: its catalogues read by the start's own routines.</summary>
    Private Sub Terminal()
        ' Both the start board and the payment board are set to T90 after the start routines.
        StartTerminal(fx)
        SetGlobal("mTabIni", "T90") : SetGlobal("mTabPag", "T90")
    End Sub

    ''' <summary>An employee clocked in, logged in to sell with the flags given (1-based positions of PdvEmp_Vec).</summary>
    Private Sub LogIn(cve As String, aut As String, ParamArray flags As Integer())
        ' The employee row is rewritten with status '0', the given authority, password '1234' and
        ' an all-zero flag string. The flags passed to LogIn reach only the mVecEmp global.
        Exec(fx.Db, "DELETE FROM PdvEmp WHERE PdvEmp_Cve = @p0", cve)
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw, PdvEmp_UltCta, PdvEmp_Turno, PdvEmp_Email) VALUES (@p0, @p1, @p2, '0', @p3, @p4, '1234', 0, '1', '')",
             cve, "MESERO " & cve, "MES" & cve, aut, StrDup(200, "0"))
        Dim vecEmp = StrDup(200, "0").ToCharArray()
        For Each f In flags
            ' Positions are 1-based: flag 91 sets index 90. A position of 0 or above 200 throws.
            vecEmp(f - 1) = "1"c
        Next
        SetGlobal("mVecEmp", New String(vecEmp))
        ' On shift (mTur 1): an employee off shift is clocked in by the login instead.
        SetGlobal("mEmp", cve) : SetGlobal("mAut", aut) : SetGlobal("mNomEmpL", "MESERO " & cve) : SetGlobal("mTur", "1")
        ' The session globals are reset, so a customer, sale type, separated note or exit state
        ' left by an earlier test does not carry over.
        SetGlobal("mCli", "") : SetGlobal("mTip", 0) : SetGlobal("mTel", 0) : SetGlobal("mPan", 0) : SetGlobal("mCdx", 0)
        SetGlobal("mbolCobNotSep", False) : SetGlobal("mNotSep", 0) : SetGlobal("mbolES", False) : SetGlobal("mStaCtaAut", False)
        SetGlobal("mSalirOrd", 0) : SetGlobal("mCerApl", 0) : SetGlobal("mintMaxCta", 0)
    End Sub

    ''' <summary>Sets 1-based positions of one of the flag vectors to "1".</summary>
    Private Sub Flags(name As String, ParamArray positions As Integer())
        ' Flags edits the current value of the global, so it must run after whatever sets that
        ' vector (Terminal). Repeated calls add flags to one another; for example, 35 sets index
        ' 34.
        Dim v = CStr(GetGlobal(name)).ToCharArray()
        For Each p In positions
            v(p - 1) = "1"c
        Next
        SetGlobal(name, New String(v))
    End Sub

    ''' <summary>
    ''' Answers the messages (noted in <paramref name="seen"/>) and, once each, the screens named in
    ''' <paramref name="screens"/> as the user would (the action clicks what the user clicks).
    ''' </summary>
    Private Function Answer(seen As List(Of String), screens As Dictionary(Of String, Action(Of Form))) As System.Windows.Forms.Timer
        ' Answer adds a second Tick handler to the AnswerDialogs timer: messages are still noted,
        ' and listed screens are handled as well.
        Dim tmr = AnswerDialogs(seen)
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     ' The Tag marks a form as handled. A form is skipped when it
                                     ' is hidden, already tagged or not in the dictionary; a new
                                     ' instance of the same screen starts with no Tag and is
                                     ' handled again.
                                     If Not f.Visible OrElse f.Tag IsNot Nothing OrElse Not screens.ContainsKey(f.GetType().Name) Then Continue For
                                     f.Tag = "answered"
                                     Dim frm = f
                                     ' After this tick: the action may open modal dialogs of its own.
                                     f.BeginInvoke(New Action(Sub() screens(frm.GetType().Name)(frm)))
                                 Next
                             End Sub
        Return tmr
    End Function

    ''' <summary>
    ''' Find returns the first control with that name anywhere below f, cast to T; indexing the
    ''' empty result throws when there is none.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Sub Press(f As Control, name As String)
        ' Press pumps messages once; a modal screen opened by the click blocks inside PerformClick
        ' until it closes.
        Find(Of Button)(f, name).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Cuenta open for the employee; its "Más opciones" opens frmPos_MasOpcCta.</summary>
    Private Sub FromCuenta()
        ' The Cuenta button opens frmPos_MasOpcCta modally, so Press returns only after that
        ' screen closes. The Answer timer must already be running, or the test would hang.
        Using frm As New PosPdv.frmPos_Cuenta
            frm.Show()
            Application.DoEvents()
            Press(frm, "btnMasOpciones")
        End Using
    End Sub

    Private Sub Printer(cve As String, des As String, alt As String)
        ' Each printer is rewritten with an all-zero flag string and the given alternate; the
        ' tests start each printer as its own alternate.
        Exec(fx.Db, "DELETE FROM PdvImp WHERE PdvImp_Cve = @p0", cve)
        Exec(fx.Db, "INSERT INTO PdvImp (PdvImp_Cve, PdvImp_Des, PdvImp_Url, PdvImp_Env, PdvImp_Vec, PdvImp_TipImp, PdvImp_Min, PdvImp_Fmt, PdvImp_Alt) VALUES (@p0, @p1, @p1, 0, @p2, 0, 0, 0, @p3)",
             cve, des, StrDup(50, "0"), alt)
    End Sub

    <Fact>
    Public Sub Redirection_sends_a_printer_to_its_alternate_and_logs_it()
        AccountsBoard(fx)
        Printer("081", "BARRA", "081") : Printer("082", "TERRAZA", "082")
        ' Earlier redirections of 081 are removed, so the count of one below holds across runs.
        Exec(fx.Db, "DELETE FROM PdvRed WHERE PdvRed_Imp = @p0", "081")
        Dim seen As New List(Of String)
        Dim shown As New List(Of String)
        OnUiThread(Sub()
                       Terminal()
                       ' Terminal option 35 (redirect) and the employee's flag 91.
                       Flags("mVecPdv", 35)
                       LogIn("1201", "1", 91)
                       ' The options screen opens redirection. The redirection screen records the
                       ' keys it lists, selects 081, picks 082 as its alternate, saves with the
                       ' arrow and exits.
                       Dim tmr = Answer(seen, New Dictionary(Of String, Action(Of Form)) From {
                           {"frmPos_MasOpcCta", Sub(f) Press(f, "btnRedImp")},
                           {"frmPos_Redireccionar", Sub(f)
                                                        Dim grd = Find(Of DataGrid)(f, "grdImp")
                                                        Dim view = CType(grd.DataSource, DataView)
                                                        shown.Add(String.Join(",", view.Cast(Of DataRowView).Select(Function(r) CStr(r("aCve")).Trim())))
                                                        Dim row = view.Cast(Of DataRowView).ToList().FindIndex(Function(r) CStr(r("aCve")).Trim() = "081")
                                                        ' grdImp_Click is called directly rather than
                                                        ' clicked, so the row it should act on is made
                                                        ' current first.
                                                        grd.CurrentRowIndex = row
                                                        CallPrivateArgs(f, "grdImp_Click", grd, EventArgs.Empty)
                                                        Find(Of ComboBox)(f, "cmbAlt").SelectedItem = "082"
                                                        ' The arrow saves (its button twin is hidden).
                                                        CallPrivateArgs(f, "picFlecha_Click", Find(Of PictureBox)(f, "picFlecha"), EventArgs.Empty)
                                                        Press(f, "btnSalir")
                                                    End Sub}})
                       FromCuenta()
                       tmr.Stop()
                   End Sub)
        Assert.Empty(seen)
        ' Single also confirms that the redirection screen was handled exactly once.
        Assert.Contains("081", shown.Single().Split(","c))
        Assert.Equal("082", CStr(Scalar(fx.Db, "SELECT PdvImp_Alt FROM PdvImp WHERE PdvImp_Cve = @p0", "081")).Trim())
        Dim red = fx.Db.Table("BDPdv", "SELECT PdvRed_Num, PdvRed_Pos, PdvRed_Imp, PdvRed_Alt FROM PdvRed WHERE PdvRed_Imp = '081'")
        Assert.Equal(1, red.Rows.Count)
        ' The redirection log row holds the employee (1201), the terminal (01), the printer (081)
        ' and its new alternate (082).
        Assert.Equal({"1201", "01", "081", "082"}, red.Rows(0).ItemArray.Select(Function(v) CStr(v).Trim()).ToArray())
    End Sub

    <Fact>
    Public Sub A_printer_redirection_is_written_to_the_security_log()
        AccountsBoard(fx)
        Printer("083", "COCINA", "083") : Printer("084", "PARRILLA", "084")
        ' Security rows from earlier runs are removed by the same text, including the two spaces
        ' after the colon.
        Exec(fx.Db, "DELETE FROM PdvSeguridad WHERE PdvSeguridad_Act LIKE @p0", "Redireccionar impresora:  De 083%")
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       Terminal()
                       Flags("mVecPdv", 35)
                       LogIn("1202", "1", 91)
                       ' The main screen's login names the user that the security log records.
                       SetGlobal("modClaveUsuarioAcceso", "1202") : SetGlobal("modNombreUsuarioAcceso", "MESERO 1202")
                       ' The screens are handled as in the previous test, this time moving printer
                       ' 083 to 084.
                       Dim tmr = Answer(seen, New Dictionary(Of String, Action(Of Form)) From {
                           {"frmPos_MasOpcCta", Sub(f) Press(f, "btnRedImp")},
                           {"frmPos_Redireccionar", Sub(f)
                                                        Dim grd = Find(Of DataGrid)(f, "grdImp")
                                                        Dim view = CType(grd.DataSource, DataView)
                                                        grd.CurrentRowIndex = view.Cast(Of DataRowView).ToList().FindIndex(Function(r) CStr(r("aCve")).Trim() = "083")
                                                        CallPrivateArgs(f, "grdImp_Click", grd, EventArgs.Empty)
                                                        Find(Of ComboBox)(f, "cmbAlt").SelectedItem = "084"
                                                        CallPrivateArgs(f, "picFlecha_Click", Find(Of PictureBox)(f, "picFlecha"), EventArgs.Empty)
                                                        Press(f, "btnSalir")
                                                    End Sub}})
                       FromCuenta()
                       tmr.Stop()
                   End Sub)
        Assert.Empty(seen)
        Assert.Equal("084", CStr(Scalar(fx.Db, "SELECT PdvImp_Alt FROM PdvImp WHERE PdvImp_Cve = @p0", "083")).Trim())
        Dim log = fx.Db.Table("BDPdv", "SELECT PdvSeguridad_Num, PdvSeguridad_Tip, PdvSeguridad_Act FROM PdvSeguridad WHERE PdvSeguridad_Act LIKE 'Redireccionar impresora:  De 083%'")
        Assert.Equal(1, log.Rows.Count)
        ' The security log records the access user 1202, type "M" and the text naming both
        ' printers.
        Assert.Equal({"1202", "M", "Redireccionar impresora:  De 083 a 084"}, log.Rows(0).ItemArray.Select(Function(v) CStr(v).Trim()).ToArray())
    End Sub

    Private Shared Sub CallPrivateArgs(target As Object, name As String, ParamArray args As Object())
        ' CallPrivateArgs looks for an instance method of any visibility on the form's own type,
        ' then on its base types in turn.
        Dim t = target.GetType()
        Dim m = t.GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
        While m Is Nothing AndAlso t.BaseType IsNot Nothing
            t = t.BaseType
            m = t.GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
        End While
        ' If no type declares the method, m stays Nothing and Invoke throws
        ' NullReferenceException. A handler's own exception is unwrapped from
        ' TargetInvocationException, so the test sees the original error.
        Try
            m.Invoke(target, args)
        Catch ex As Reflection.TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

    Private Function Spooled(printer As String) As String()
        Dim d = Path.Combine(fx.Work, "spool", printer)
        ' Spooled lists the jobs under spool/<printer> in the working folder, or an empty array
        ' when the folder does not exist yet.
        Return If(Directory.Exists(d), Directory.GetFiles(d), New String() {})
    End Function

    <Fact>
    Public Sub The_drawer_opens_for_an_employee_with_its_flag_and_not_for_another()
        AccountsBoard(fx)
        Dim seen As New List(Of String)
        ' The NOTAS jobs already spooled are listed first, so only the drawer's job is compared.
        Dim before = Spooled("NOTAS")
        Dim opened As String() = Nothing
        OnUiThread(Sub()
                       Terminal()
                       ' Flag 142 (open the drawer), 114 (the drawer on connector 0).
                       LogIn("1203", "1", 142, 114)
                       Dim tmr = Answer(seen, New Dictionary(Of String, Action(Of Form)) From {{"frmPos_MasOpcCta", Sub(f) Press(f, "BtnAbrCaja")}})
                       FromCuenta()
                       ' The new jobs are taken right after the first employee's run, before the
                       ' second employee logs in.
                       opened = Spooled("NOTAS").Except(before).ToArray()
                       tmr.Stop()
                       ' Employee 1204 has flag 114 but lacks 142, so the drawer button is
                       ' refused.
                       LogIn("1204", "1", 114)
                       tmr = Answer(seen, New Dictionary(Of String, Action(Of Form)) From {{"frmPos_MasOpcCta", Sub(f) Press(f, "BtnAbrCaja")}})
                       FromCuenta()
                       tmr.Stop()
                   End Sub)
        ' The first run spools exactly one job, holding exactly these five bytes.
        Assert.Single(opened)
        Assert.Equal(New Byte() {&H1B, &H70, 0, &H19, &HFA}, File.ReadAllBytes(opened(0)))
        ' The refusal is the only message, and the second run spools nothing: the new jobs are
        ' still just the first one.
        Assert.Equal({"Opción no autorizada"}, seen.ToArray())
        Assert.Equal(opened, Spooled("NOTAS").Except(before).ToArray())
    End Sub

    <Fact>
    Public Sub More_options_refuse_what_the_terminal_or_the_employee_does_not_allow()
        AccountsBoard(fx)
        Dim seen As New List(Of String), runs As New List(Of String), screens As New List(Of String)
        OnUiThread(Sub()
                       Terminal()
                       ' The employee may redirect (91) but the terminal has no redirection (35); no reservation (128,
                       ' 131), UPC (139) or PLU (150) flags.
                       LogIn("1205", "1", 91)
                       Dim tmr = Answer(seen, New Dictionary(Of String, Action(Of Form)) From {
                           {"frmPos_MasOpcCta", Sub(f)
                                                    ' The buttons are pressed in this order, and the
                                                    ' expected messages follow the same order: the first
                                                    ' four give "Opción no autorizada", and btnRedImp
                                                    ' gives "Opción no habilitada" because the terminal
                                                    ' lacks flag 35.
                                                    For Each b In {"btnResMes", "btnReserva", "btnSku", "Button2", "btnRedImp"}
                                                        Press(f, b)
                                                    Next
                                                End Sub}})
                       ' A further Tick handler records any visible reservation or redirection
                       ' screen; an empty list proves that none opened.
                       AddHandler tmr.Tick, Sub()
                                                For Each f As Form In Application.OpenForms
                                                    If f.Visible AndAlso {"frmPos_Reservaciones", "frmPos_Reservas", "frmPos_Redireccionar"}.Contains(f.GetType().Name) Then screens.Add(f.GetType().Name)
                                                Next
                                            End Sub
                       FromCuenta()
                       tmr.Stop()
                       ' Invoicing allowed (terminal 26, employee 88) but its program (ZalvirioKio) is not installed.
                       Flags("mVecPdv", 26)
                       ' Terminal is not called again, so flag 26 is added to the current terminal
                       ' vector. LogIn replaces mVecEmp, so 91 is gone and only 88 is set.
                       LogIn("1205", "1", 88)
                       tmr = Answer(seen, New Dictionary(Of String, Action(Of Form)) From {{"frmPos_MasOpcCta", Sub(f) Press(f, "btnFac")}})
                       FromCuenta()
                       tmr.Stop()
                   End Sub)
        ' The sixth message comes from btnFac in the second run.
        Assert.Equal({"Opción no autorizada", "Opción no autorizada", "Opción no autorizada", "Opción no autorizada", "Opción no habilitada",
                      "Sistema de Facturación no instalado"}, seen.ToArray())
        Assert.Empty(screens)
    End Sub

    <Fact>
    Public Sub A_manager_ends_another_employees_shift_from_more_options()
        AccountsBoard(fx)
        ' The waiter 1216 clocked in three hours ago, no account open.
        LogIn("1216", "0")
        ' Any earlier shift record of the waiter is replaced, and the LogIn above has just
        ' rewritten the waiter's row.
        Exec(fx.Db, "DELETE FROM PdvEys WHERE PdvEys_Cve = @p0", "1216")
        ' The clock-in is dated three hours back, with no exit and no worked time, so ending the
        ' shift now records "03:00".
        Exec(fx.Db, "INSERT INTO PdvEys (PdvEys_Cve, PdvEys_FecE, PdvEys_HorE, PdvEys_PosE, PdvEys_FecS, PdvEys_HorS, PdvEys_PosS, PdvEys_Trab, PdvEys_Sta) VALUES (@p0, @p1, @p2, '01', @p1, NULL, NULL, NULL, '0')",
             "1216", DateTime.Now.AddHours(-3), DateTime.Now.AddHours(-3).ToString("HH:mm"))
        Dim seen As New List(Of String), after As New List(Of String)
        OnUiThread(Sub()
                       Terminal()
                       ' The end-of-shift report goes to the printer named here, whose spool
                       ' folder spool/TURNOS2 is read at the end.
                       SetGlobal("mNomImpNot", "TURNOS2")
                       ' The manager, flag 94 (employee's exit); keys his own number, one that doesn't exist, then the waiter's.
                       For Each keyed In {"1215", "7777", "1216"}
                           ' Each round logs the manager in again and starts its own timer, so the
                           ' options and cashier screens are fresh forms that get handled again.
                           LogIn("1215", "9", 94)
                           Dim number = keyed
                           Dim tmr = Answer(seen, New Dictionary(Of String, Action(Of Form)) From {
                               {"frmPos_MasOpcCta", Sub(f) Press(f, "btnSalEmp")},
                               {"frmPos_AsignarCajero", Sub(f) Keys(f, number, "btnEnter")}})
                           FromCuenta()
                           tmr.Stop()
                           ' mEmp is recorded after each round to show that the manager is never
                           ' replaced by the keyed employee.
                           after.Add(CStr(GetGlobal("mEmp")))
                       Next
                   End Sub)
        ' Keying the manager's own number and then an unknown number gives the first two messages;
        ' the third round, for 1216, gives a message starting "Fin de turno".
        Assert.Equal({"Es el mismo número", "El empleado no existe"}, seen.Take(2).ToArray())
        Assert.Contains(seen, Function(m) m.StartsWith("Fin de turno"))
        ' The manager stays logged in.
        Assert.Equal({"1215", "1215", "1215"}, after.ToArray())
        ' The waiter is taken off shift with 03:00 worked, while the manager stays on shift.
        Assert.Equal("0", CStr(Scalar(fx.Db, "SELECT PdvEmp_Turno FROM PdvEmp WHERE PdvEmp_Cve = @p0", "1216")).Trim())
        Assert.Equal("03:00", CStr(Scalar(fx.Db, "SELECT PdvEys_Trab FROM PdvEys WHERE PdvEys_Cve = @p0", "1216")).Trim())
        Assert.Equal("1", CStr(Scalar(fx.Db, "SELECT PdvEmp_Turno FROM PdvEmp WHERE PdvEmp_Cve = @p0", "1215")).Trim())
        ' The report job must start with the cyrFinTur report and mention 1216.
        Dim jobs = Directory.GetFiles(Path.Combine(fx.Work, "spool", "TURNOS2")).Select(Function(f) File.ReadAllText(f)).ToList()
        Assert.Contains(jobs, Function(j) j.StartsWith("Report: cyrFinTur") AndAlso j.Contains("1216"))
    End Sub

    Private Sub Keys(f As Form, text As String, button As String)
        ' Keys presses one button per character, btn plus the character, then the closing button;
        ' for example, "71" with btnEnter presses btn7, btn1, btnEnter.
        For Each ch In text
            Press(f, "btn" & ch)
        Next
        Press(f, button)
    End Sub

    <Fact>
    Public Sub A_table_is_reserved_and_released_but_not_one_in_use()
        AccountsBoard(fx)
        ' Reservations and accounts of the four tables are cleared, so only this test's actions
        ' count.
        For Each t In {"000071", "000072", "000073", "000074"}
            Exec(fx.Db, "DELETE FROM PdvRes WHERE PdvRes_Cve = @p0", t)
            Exec(fx.Db, "DELETE FROM PdvCta WHERE PdvCta_Cta = @p0", t)
        Next
        ' Table 72 has its account open.
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_NumImp, PdvCta_StaAbi, PdvCta_Sta, PdvCta_NomCta, PdvCta_Tip) VALUES ('14:10', GETDATE(), '01', @p0, 2, 1, '1206', 0, 0, '0', '0', @p1, 1)", "000072", "MESA 72")
        Dim seen As New List(Of String), listed As New List(Of String)
        Dim hour As String = Nothing
        OnUiThread(Sub()
                       Terminal()
                       LogIn("1206", "1", 128)
                       Dim tmr = Answer(seen, New Dictionary(Of String, Action(Of Form)) From {
                           {"frmPos_MasOpcCta", Sub(f)
                                                    Press(f, "btnResMes")
                                                    Press(f, "btnSalir")
                                                End Sub},
                           {"frmPos_Reservaciones", Sub(f)
                                                        ' The time is read from the screen's spinners before
                                                        ' any key, formatted as HH:MM, and later compared
                                                        ' with PdvRes_Hor.
                                                        hour = CInt(Find(Of NumericUpDown)(f, "nudHor").Value).ToString("00") & ":" & CInt(Find(Of NumericUpDown)(f, "nudMin").Value).ToString("00")
                                                        ' In order: 71 is reserved, 72 is refused because
                                                        ' its account is open, and 73 is reserved. The keyed
                                                        ' number shows up padded to six digits, as in
                                                        ' "000072", in the messages.
                                                        Keys(f, "71", "btnEnter")
                                                        Keys(f, "72", "btnEnter")
                                                        Keys(f, "73", "btnEnter")
                                                        ' 73 is released again. 74 has no account, so
                                                        ' releasing it is refused with "no existe".
                                                        Keys(f, "73", "btnBor")
                                                        Keys(f, "74", "btnBor")
                                                        Dim grd = Find(Of DataGridView)(f, "grdPlu")
                                                        ' The grid at the end lists 000071 but not 000073.
                                                        listed.AddRange(grd.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Plu").Value).Trim()))
                                                        Press(f, "btnSalir")
                                                    End Sub}})
                       FromCuenta()
                       tmr.Stop()
                   End Sub)
        ' Exactly two messages: table 72 in use and table 74 missing.
        Assert.Equal({"La cuenta 000072 está en uso", "La cuenta 000074 no existe"}, seen.ToArray())
        Dim res = fx.Db.Table("BDPdv", "SELECT PdvRes_Cve, PdvRes_Num, PdvRes_Hor FROM PdvRes WHERE PdvRes_Cve IN ('000071', '000072', '000073', '000074')")
        ' Only 000071 stays reserved, by employee 1206 at the time read from the spinners.
        Assert.Equal(1, res.Rows.Count)
        Assert.Equal({"000071", "1206", hour}, res.Rows(0).ItemArray.Select(Function(v) CStr(v).Trim()).ToArray())
        Assert.Contains("000071", listed)
        Assert.DoesNotContain("000073", listed)
    End Sub

    <Fact>
    Public Sub A_zone_reserves_its_free_tables_and_names_those_in_use()
        AccountsBoard(fx)
        For Each t In {"000091", "000092", "000093"}
            Exec(fx.Db, "DELETE FROM PdvRes WHERE PdvRes_Cve = @p0", t)
            Exec(fx.Db, "DELETE FROM PdvCta WHERE PdvCta_Cta = @p0", t)
        Next
        ' Zone 09 is rebuilt with the three tables, and table 92 is given an open account.
        Exec(fx.Db, "DELETE FROM PdvZon WHERE PdvZon_Cve = '09'")
        Exec(fx.Db, "DELETE FROM PdvZonCdx WHERE PdvZonCdx_Zon = '09'")
        Exec(fx.Db, "INSERT INTO PdvZon (PdvZon_Cve, PdvZon_Des) VALUES ('09', 'TERRAZA')")
        For Each t In {"000091", "000092", "000093"}
            Exec(fx.Db, "INSERT INTO PdvZonCdx (PdvZonCdx_Zon, PdvZonCdx_Mes) VALUES ('09', @p0)", t)
        Next
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_NumImp, PdvCta_StaAbi, PdvCta_Sta, PdvCta_NomCta, PdvCta_Tip) VALUES ('14:10', GETDATE(), '01', @p0, 2, 1, '1213', 0, 0, '0', '0', @p1, 1)", "000092", "MESA 92")
        Dim seen As New List(Of String), reserved As New List(Of String)
        OnUiThread(Sub()
                       Terminal()
                       ' Flags 128 (reservations) and 129 (by zone).
                       LogIn("1213", "1", 128, 129)
                       Dim tmr = Answer(seen, New Dictionary(Of String, Action(Of Form)) From {
                           {"frmPos_MasOpcCta", Sub(f)
                                                    Press(f, "btnResMes")
                                                    Press(f, "btnSalir")
                                                End Sub},
                           {"frmPos_Reservaciones", Sub(f)
                                                        Dim zona = Find(Of ComboBox)(f, "cmbZona")
                                                        ' The first zone entry whose text contains TERRAZA
                                                        ' is selected.
                                                        zona.SelectedItem = zona.Items.Cast(Of String).First(Function(z) z.Contains("TERRAZA"))
                                                        Press(f, "btnEnter")
                                                        ' The reservations are read right after Enter,
                                                        ' before btnBor releases them.
                                                        reserved.Add(String.Join(",", fx.Db.Table("BDPdv", "SELECT PdvRes_Cve FROM PdvRes WHERE PdvRes_Cve IN ('000091', '000092', '000093') ORDER BY PdvRes_Cve").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).Trim())))
                                                        ' The zone's reservations released at once.
                                                        Press(f, "btnBor")
                                                        Press(f, "btnSalir")
                                                    End Sub}})
                       FromCuenta()
                       tmr.Stop()
                   End Sub)
        ' Enter reserves only 91 and 93 and reports one table in use; mMsg1Aut names it as "Mesas
        ' 000092".
        Assert.Equal({"Se encontró 1 mesa en uso"}, seen.ToArray())
        Assert.Equal("Mesas 000092", CStr(GetGlobal("mMsg1Aut")).Trim())
        Assert.Equal({"000091,000093"}, reserved.ToArray())
        ' After btnBor, none of the zone's tables remains reserved.
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvRes WHERE PdvRes_Cve IN ('000091', '000092', '000093')")))
    End Sub

    <Fact>
    Public Sub The_reservations_list_shows_today_or_all_and_a_booking_in_full()
        AccountsBoard(fx)
        ' All bookings are cleared, so the list counts are exact.
        Exec(fx.Db, "DELETE FROM PdvRsv")
        Dim ins = "INSERT INTO PdvRsv (PdvRsv_Fec, PdvRsv_Fev, PdvRsv_Ref, PdvRsv_Hor, PdvRsv_Per, PdvRsv_Nom, PdvRsv_Tel, PdvRsv_Imp, PdvRsv_Des, PdvRsv_Ant, PdvRsv_Sta) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10)"
        ' The first booking was made three days ago for today, for 6 guests with 500.00 paid
        ' ahead, status "1".
        Exec(fx.Db, ins, Date.Today.AddDays(-3), Date.Today, "CUMPLEAÑOS", "20:30", 6, "ANA LOPEZ", "5551112222", 1500D, "MESA JUNTO A LA VENTANA", 500D, "1")
        ' The second was made today for two days ahead, status "0". The default list shows only
        ' the first, so "today" goes by PdvRsv_Fev, the booked date, not PdvRsv_Fec.
        Exec(fx.Db, ins, Date.Today, Date.Today.AddDays(2), "CENA", "21:00", 2, "LUIS PEREZ", "5553334444", 800D, "", 0D, "0")
        Dim seen As New List(Of String), counts As New List(Of String), detail As New List(Of String)
        OnUiThread(Sub()
                       Terminal()
                       LogIn("1207", "1", 131)
                       Dim tmr = Answer(seen, New Dictionary(Of String, Action(Of Form)) From {
                           {"frmPos_MasOpcCta", Sub(f)
                                                    Press(f, "btnReserva")
                                                    Press(f, "btnSalir")
                                                End Sub},
                           {"frmPos_Reservas", Sub(f)
                                                   Dim grd = Find(Of DataGridView)(f, "grdRsv")
                                                   ' Each count is the record label followed by the
                                                   ' names in grid order, for example "1:ANA LOPEZ".
                                                   counts.Add(Find(Of Label)(f, "lblReg").Text & ":" & String.Join(",", grd.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(CType(r.DataBoundItem, DataRowView)("aNom")).Trim())))
                                                   ' A booking's text opens it in full.
                                                   grd.CurrentCell = grd.Rows(0).Cells(0)
                                                   ' The handler is invoked with row 0 and column 0
                                                   ' after that cell is made current; it fills the
                                                   ' detail boxes read below.
                                                   CallPrivateArgs(f, "grdRsv_CellContentClick", grd, New DataGridViewCellEventArgs(0, 0))
                                                   For Each t In {"txtNom", "txtTel", "txtHor", "txtPer", "txtImp", "txtAnt", "txtSta", "txtRef", "txtDes"}
                                                       detail.Add(Find(Of TextBox)(f, t).Text)
                                                   Next
                                                   ' btnTodas lists every booking: the label becomes 2,
                                                   ' with both names.
                                                   Press(f, "btnTodas")
                                                   counts.Add(Find(Of Label)(f, "lblReg").Text & ":" & String.Join(",", grd.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(CType(r.DataBoundItem, DataRowView)("aNom")).Trim())))
                                                   Press(f, "btnSalir")
                                               End Sub}})
                       FromCuenta()
                       tmr.Stop()
                   End Sub)
        Assert.Empty(seen)
        ' The detail boxes show amounts with thousands separators and two decimals (1500 becomes
        ' "1,500.00"), and status "1" appears as "Si".
        Assert.Equal({"ANA LOPEZ", "5551112222", "20:30", "6", "1,500.00", "500.00", "Si", "CUMPLEAÑOS", "MESA JUNTO A LA VENTANA"}, detail.ToArray())
        Assert.Equal({"1:ANA LOPEZ", "2:ANA LOPEZ,LUIS PEREZ"}, counts.ToArray())
    End Sub

    ''' <summary>An open account on terminal 01 with its lines (sent unless <paramref name="unsent"/>), all in note 1.</summary>
    Private Function Account(cta As String, abr As String, ParamArray lines As (Plu As String, Nom As String, Pre As Decimal)()) As Integer
        ' Account deletes any lines and account under this number, then opens a fresh account with
        ' Nota '1' and one note.
        Exec(fx.Db, "DELETE FROM PdvCdx WHERE PdvCdx_Cta = @p0", cta)
        Exec(fx.Db, "DELETE FROM PdvCta WHERE PdvCta_Cta = @p0", cta)
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_NumImp, PdvCta_StaAbi, PdvCta_Sta, PdvCta_NomCta, PdvCta_Tip, PdvCta_Nota) VALUES ('14:10', GETDATE(), '01', @p0, 2, 1, @p1, 0, 0, '0', '0', @p2, 1, '1')", cta, abr, "MESA " & cta)
        Dim ptr = CInt(Scalar(fx.Db, "SELECT MAX(PdvCta_Con) FROM PdvCta WHERE PdvCta_Cta = @p0", cta))
        For Each l In lines
            ' Each line is sent ('s'), quantity 1, price as both unit and subtotal, note 1, opened
            ' by abr, with the name as both long and short name.
            Exec(fx.Db, "INSERT INTO PdvCdx (PdvCdx_Ptr, PdvCdx_Hor, PdvCdx_Fec, PdvCdx_Pos, PdvCdx_Cta, PdvCdx_Not, PdvCdx_StaEnv, PdvCdx_Can, PdvCdx_Uni, PdvCdx_Sub, PdvCdx_Vod, PdvCdx_GteCanc, PdvCdx_HorCanc, PdvCdx_Plu, PdvCdx_Iva, PdvCdx_Abr, PdvCdx_Ord, PdvCdx_Loc, PdvCdx_Mca, PdvCdx_Reo, PdvCdx_NomL, PdvCdx_NomC, PdvCdx_VodImp, PdvCdx_StaAbi, PdvCdx_Fwd, PdvCdx_Sku, PdvCdx_NumVen, PdvCdx_Bono, PdvCdx_StaCort, PdvCdx_TabIva, PdvCdx_SubCalc, PdvCdx_IvaCalc, PdvCdx_DscCalc) " &
                 "VALUES (@p0, '14:12', GETDATE(), '01', @p1, 1, 's', 1, @p2, @p2, '.', '.', '.', @p3, 0, @p4, @p4, '1', '', '1', @p5, @p5, '0', '0', '0', '', '', 0, '0', '1', @p2, 0, 0)",
                 ptr, cta, l.Pre, l.Plu, abr, l.Nom)
        Next
        Return ptr
    End Function

    ''' <summary>
    ''' The order screen on the account as Cuenta opens it (modal, on board T90); <paramref name="body"/> works it once it
    ''' shows, then it is closed. Screens named in <paramref name="screens"/> are answered once each, messages noted.
    ''' </summary>
    Private Sub OnOrderScreen(cta As String, ptr As Integer, emp As String, flags As Integer(), seen As List(Of String), screens As Dictionary(Of String, Action(Of Form)), body As Action(Of Form), Optional setup As Action = Nothing)
        ' This variant opens the order screen directly, with no main-menu start, after Terminal
        ' and a LogIn with the given flags.
        AccountsBoard(fx)
        OnUiThread(Sub()
                       Terminal()
                       LogIn(emp, "1", flags)
                       SetGlobal("mAbr", emp) : SetGlobal("mPtr", ptr) : SetGlobal("mCta", cta)
                       SetGlobal("mNot", "1") : SetGlobal("mPer", "2") : SetGlobal("mTip", 1) : SetGlobal("mMasOpc", 0)
                       ' setup runs after LogIn and the account globals, so it can change mNot or
                       ' add terminal flags over them.
                       If setup IsNot Nothing Then setup()
                       ' The screens are handled by the Answer timer, which also notes the
                       ' messages.
                       Dim tmr = Answer(seen, screens)
                       Dim frm As New PosPdv.frmPos_Ordenar
                       Dim failed As Exception = Nothing
                       ' Mono's DataGridView drops a row a bound view adds while the new-row line is on; Load turns it off
                       ' only after listing the lines (as OrderTests does).
                       Find(Of DataGridView)(frm, "grdCdx").AllowUserToAddRows = False
                       ' body runs once the form is shown, inside its modal loop. An exception is
                       ' kept, and the form is closed so ShowDialog returns.
                       AddHandler frm.Shown, Sub() frm.BeginInvoke(Sub()
                                                                       Try
                                                                           Application.DoEvents()
                                                                           body(frm)
                                                                       Catch ex As Exception
                                                                           failed = ex
                                                                       End Try
                                                                       If frm.Visible Then frm.Close()
                                                                   End Sub)
                       frm.ShowDialog()
                       tmr.Stop()
                       frm.Dispose()
                       ' The failure is rethrown on the UI thread after cleanup, wrapping its full
                       ' text.
                       If failed IsNot Nothing Then Throw New Exception(failed.ToString(), failed)
                   End Sub)
    End Sub

    Private Shared Function Notes(ptr As Integer, db As TestSupport.SqlStandIn) As String
        ' Notes renders the account's lines as "plu:note", ordered by PdvCdx_Cve; for example,
        ' "10281:1,10282:2,10283:1".
        Return String.Join(",", db.Table("BDPdv", "SELECT PdvCdx_Plu, PdvCdx_Not FROM PdvCdx WHERE PdvCdx_Ptr = " & ptr & " ORDER BY PdvCdx_Cve").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).Trim() & ":" & CStr(r(1))))
    End Function

    <Fact>
    Public Sub Separar_notas_moves_a_line_to_another_note_and_the_account_takes_the_notes_used()
        ' The three lines total 50 + 200 + 30 = 280.00, all in note 1.
        Dim ptr = Account("000081", "1208", ("10281", "SOPA", 50D), ("10282", "FILETE", 200D), ("10283", "REFRESCO", 30D))
        Dim seen As New List(Of String), totals As New List(Of String)
        Dim lblNot As String = Nothing
        ' Flag 9: separate notes.
        OnOrderScreen("000081", ptr, "1208", {9}, seen, New Dictionary(Of String, Action(Of Form)) From {
            {"frmPos_MasOpciones", Sub(f) Press(f, "btnSepNot")},
            {"frmPos_SepararNotas", Sub(f)
                                        ' Note 2, then the line FILETE (second of note 1) goes to it.
                                        Press(f, "btn2")
                                        Dim grd = Find(Of DataGrid)(f, "DataGrid1")
                                        ' Row index 1 is FILETE, the second line of note 1.
                                        grd.CurrentRowIndex = 1
                                        CallPrivateArgs(f, "Grid_Click", grd, EventArgs.Empty)
                                        ' Note 1 keeps SOPA and REFRESCO (50 + 30 = 80.00), note 2
                                        ' holds FILETE (200.00), and the account still totals
                                        ' 280.00.
                                        totals.Add(Find(Of Label)(f, "lblTot1").Text & "/" & Find(Of Label)(f, "lblTot2").Text & "/" & Find(Of Label)(f, "lblTot").Text)
                                        Press(f, "btnAsigNot")
                                    End Sub}},
            Sub(frm)
                ' lblNot is read after the options and separation screens close and control
                ' returns to the order screen.
                Press(frm, "btnMasOpc")
                lblNot = Find(Of Label)(frm, "lblNot").Text
            End Sub)
        Assert.Empty(seen)
        Assert.Equal({"80.00/200.00/280.00"}, totals.ToArray())
        ' Only FILETE moves to note 2, and the account and the mNot global both take 2 notes.
        Assert.Equal("10281:1,10282:2,10283:1", Notes(ptr, fx.Db))
        Assert.Equal(2, CInt(Scalar(fx.Db, "SELECT PdvCta_Not FROM PdvCta WHERE PdvCta_Con = @p0", ptr)))
        Assert.Equal("2", CStr(GetGlobal("mNot")))
    End Sub

    <Fact>
    Public Sub A_split_account_is_charged_one_note_at_a_time_chosen_in_SepararNotas2()
        Dim ptr = Account("000085", "1212", ("10281", "SOPA", 50D), ("10282", "FILETE", 200D), ("10283", "REFRESCO", 30D))
        ' FILETE is placed in note 2, and the account is set to 2 notes with Nota '0'.
        Exec(fx.Db, "UPDATE PdvCdx SET PdvCdx_Not = 2 WHERE PdvCdx_Ptr = @p0 AND PdvCdx_Plu = '10282'", ptr)
        Exec(fx.Db, "UPDATE PdvCta SET PdvCta_Not = 2, PdvCta_Nota = '0' WHERE PdvCta_Con = @p0", ptr)
        Dim seen As New List(Of String), listed As New List(Of String)
        Dim after As String = Nothing
        ' Flag 5: charge. Terminal flag 142: the separated notes are chosen in SepararNotas2.
        OnOrderScreen("000085", ptr, "1212", {5}, seen, New Dictionary(Of String, Action(Of Form)) From {
            {"frmPos_SepararNotas2", Sub(f)
                                         Dim grd = Find(Of DataGridView)(f, "grdCdx")
                                         For Each r As DataGridViewRow In grd.Rows
                                             ' Each note is listed as "note:total" from the
                                             ' SepararNotas2 grid.
                                             listed.Add(CStr(r.Cells("Nota").Value) & ":" & Format(CDec(r.Cells("Total").Value), "0.00"))
                                         Next
                                         Dim two = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Nota").Value) = "2")
                                         grd.CurrentCell = two.Cells("Nota")
                                         ' Note 2 is made current before its click handler is
                                         ' invoked, so the handler charges that note.
                                         CallPrivateArgs(f, "grdCdx_Click", grd, EventArgs.Empty)
                                     End Sub}},
            Sub(frm)
                ' Total opens SepararNotas2, because terminal flag 142 is set in setup.
                Press(frm, "btnTotal")
                ' after joins the payment label and the private total the order screen is
                ' charging.
                after = Find(Of Label)(frm, "lblSelPlu").Text & " " & Format(CDec(frm.GetType().GetField("decTotCta", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm)), "0.00")
            End Sub,
            Sub()
                ' setup runs before the screen opens: the account has 2 notes, and terminal flag
                ' 142 is added.
                SetGlobal("mNot", "2")
                Flags("mVecPos", 142)
            End Sub)
        Assert.Empty(seen)
        ' The listing is sorted first, so the grid's row order does not matter: note 1 is 80.00
        ' and note 2 is 200.00.
        Assert.Equal({"1:80.00", "2:200.00"}, listed.OrderBy(Function(l) l).ToArray())
        Assert.Equal("SELECCIONAR PAGO 200.00", after)
        ' Only note 2's 200.00 is charged, and the note chosen is kept in mNota.
        Assert.Equal("2", CStr(GetGlobal("mNota")).Trim())
    End Sub

    <Fact>
    Public Sub Separar_notas_is_refused_with_unsent_lines_or_prepayments()
        Dim ptr = Account("000082", "1209", ("10281", "SOPA", 50D), ("10282", "FILETE", 200D))
        ' FILETE is marked unsent ('n'), so the first run must be refused.
        Exec(fx.Db, "UPDATE PdvCdx SET PdvCdx_StaEnv = 'n' WHERE PdvCdx_Ptr = @p0 AND PdvCdx_Plu = '10282'", ptr)
        Dim seen As New List(Of String), opened As New List(Of String)
        Dim screens As New Dictionary(Of String, Action(Of Form)) From {
            {"frmPos_MasOpciones", Sub(f) Press(f, "btnSepNot")},
            {"frmPos_SepararNotas", Sub(f)
                                        opened.Add("SepararNotas")
                                        Press(f, "btnSalir")
                                    End Sub}}
        ' First run: the unsent line refuses separation before SepararNotas opens.
        OnOrderScreen("000082", ptr, "1209", {9}, seen, screens, Sub(frm) Press(frm, "btnMasOpc"))
        ' All sent, but a prepayment is on the account.
        Exec(fx.Db, "UPDATE PdvCdx SET PdvCdx_StaEnv = 's' WHERE PdvCdx_Ptr = @p0", ptr)
        ' A prepayment of 100 with PLU 91101 is put on the account for the second run.
        Exec(fx.Db, "DELETE FROM PdvPag WHERE PdvPag_Ptr = @p0", ptr)
        Exec(fx.Db, "INSERT INTO PdvPag (PdvPag_Ptr, PdvPag_Cta, PdvPag_Plu, PdvPag_Imp) VALUES (@p0, '000082', '91101', 100)", ptr)
        OnOrderScreen("000082", ptr, "1209", {9}, seen, screens, Sub(frm) Press(frm, "btnMasOpc"))
        ' Each run gives one refusal, SepararNotas never opens, and every line stays in note 1.
        Assert.Equal({"Enviar primero los plus", "La cuenta tiene PrePagos"}, seen.ToArray())
        Assert.Empty(opened)
        Assert.Equal("10281:1,10282:1", Notes(ptr, fx.Db))
    End Sub

    <Fact>
    Public Sub The_number_of_notes_and_of_guests_change_from_the_order_screen()
        ' Two notes, the second one in use.
        Dim ptr = Account("000083", "1210", ("10281", "SOPA", 50D), ("10282", "FILETE", 200D))
        ' FILETE is in note 2 of a 2-note account, and earlier note-change log rows of 000083 are
        ' removed.
        Exec(fx.Db, "UPDATE PdvCdx SET PdvCdx_Not = 2 WHERE PdvCdx_Ptr = @p0 AND PdvCdx_Plu = '10282'", ptr)
        Exec(fx.Db, "UPDATE PdvCta SET PdvCta_Not = 2, PdvCta_Nota = '0' WHERE PdvCta_Con = @p0", ptr)
        Exec(fx.Db, "DELETE FROM PdvNot WHERE PdvNot_Cta = @p0", "000083")
        Dim seen As New List(Of String), labels As New List(Of String), keys As New List(Of Boolean)
        ' Flags 56 (notes) and 55 (guests).
        Dim screens As New Dictionary(Of String, Action(Of Form)) From {
            {"frmPos_MasOpcNot", Sub(f)
                                     ' Fewer notes than those in use can't be chosen.
                                     keys.AddRange({"btn1", "btn2", "btn3"}.Select(Function(b) Find(Of Button)(f, b).Enabled))
                                     ' 3 is chosen as the new number of notes.
                                     Press(f, "btn3")
                                 End Sub},
            {"frmPos_MasOpcPer", Sub(f)
                                     ' btnBack clears the current guest count before 4 is keyed.
                                     Press(f, "btnBack")
                                     Press(f, "btn4")
                                     Press(f, "btnEnter")
                                 End Sub}}
        ' pass counts the options screens: the first changes the notes and the second the guests,
        ' each a new form that gets handled again.
        Dim pass = 0
        screens("frmPos_MasOpciones") = Sub(f)
                                            pass += 1
                                            Press(f, If(pass = 1, "btnModNot", "btnModPer"))
                                        End Sub
        OnOrderScreen("000083", ptr, "1210", {55, 56}, seen, screens,
                      Sub(frm)
                          Press(frm, "btnMasOpc")
                          labels.Add(Find(Of Label)(frm, "lblNot").Text)
                          ' The options screen is answered once per instance: the next one is a new form.
                          Press(frm, "btnMasOpc")
                          labels.Add(Find(Of Label)(frm, "lblPer").Text)
                      End Sub,
                      Sub() SetGlobal("mNot", "2"))
        Assert.Empty(seen)
        ' With 2 notes in use, key 1 is disabled while 2 and 3 stay enabled.
        Assert.Equal({False, True, True}, keys.ToArray())
        ' The labels show 3 notes ("3n") and 4 guests ("4p").
        Assert.Equal({"3n", "4p"}, labels.ToArray())
        Dim cta = fx.Db.Table("BDPdv", "SELECT PdvCta_Not, PdvCta_Nota, PdvCta_Per, PdvCta_Hom FROM PdvCta WHERE PdvCta_Con = " & ptr)
        ' The account has 3 notes, Nota '0', and 4 in both PdvCta_Per and PdvCta_Hom.
        Assert.Equal({"3", "0", "4", "4"}, cta.Rows(0).ItemArray.Select(Function(v) CStr(v).Trim()).ToArray())
        Dim log = fx.Db.Table("BDPdv", "SELECT PdvNot_Emp, PdvNot_Cta, PdvNot_NotAnt, PdvNot_Not FROM PdvNot WHERE PdvNot_Cta = '000083'")
        Assert.Equal(1, log.Rows.Count)
        ' The note change is logged once, with the employee, the account, the old count 2 and the
        ' new count 3.
        Assert.Equal({"1210", "000083", "2", "3"}, log.Rows(0).ItemArray.Select(Function(v) CStr(v).Trim()).ToArray())
    End Sub

    <Fact>
    Public Sub A_terminal_printing_one_consolidated_note_refuses_separate_notes()
        Dim ptr = Account("000084", "1211", ("10281", "SOPA", 50D))
        Dim seen As New List(Of String), labels As New List(Of String)
        OnOrderScreen("000084", ptr, "1211", {56}, seen, New Dictionary(Of String, Action(Of Form)) From {
            {"frmPos_MasOpciones", Sub(f) Press(f, "btnModNot")},
            {"frmPos_MasOpcNot", Sub(f) Press(f, "btn2")}},
            Sub(frm)
                Press(frm, "btnMasOpc")
                labels.Add(Find(Of Label)(frm, "lblNot").Text)
            End Sub,
            Sub() Flags("mVecPos", 15))
        ' Terminal flag 15 (added in setup) refuses 2 notes with this message, spelled with double
        ' spaces. The label stays "1n", and the account keeps 1 note.
        Assert.Equal({"Opción  no  autorizada"}, seen.ToArray())
        Assert.Equal({"1n"}, labels.ToArray())
        Assert.Equal(1, CInt(Scalar(fx.Db, "SELECT PdvCta_Not FROM PdvCta WHERE PdvCta_Con = @p0", ptr)))
    End Sub

    ''' <summary>
    ''' The built 012 where the till looks for it (%programfiles%\<vendor>\Punto de Venta\GallaDex.exe): a link to
    ''' 012's build output.
    ''' </summary>
    Private Sub InstallGallaDex(vendor As String)
        ' InstallGallaDex fails the test at once if 012's build output is missing.
        Dim bin = Path.Combine(TestSupport.Paths.RepoRoot, "012_GallaDex", "src", "bin", "Debug")
        Assert.True(File.Exists(Path.Combine(bin, "GallaDex.exe")), "012 is not built: " & bin)
        ' Mono takes the folder of an exe started by a Windows path ("...\Punto de Venta\GallaDex.exe") as it is written
        ' and finds none of its libraries there; MONO_PATH (inherited by the process the till starts) names them.
        Environment.SetEnvironmentVariable("MONO_PATH", bin)
        ' The vendor folder is created under the working folder, where the till looks for it.
        Dim dir = Path.Combine(fx.Work, vendor)
        Directory.CreateDirectory(dir)
        ' The link is made only once; later calls find GallaDex.exe through it and stop here.
        If File.Exists(Path.Combine(dir, "Punto de Venta", "GallaDex.exe")) Then Exit Sub
        ' "Punto de Venta" becomes a symbolic link to the build folder; ln is waited for, so the
        ' link exists before the till looks.
        Using ln = Process.Start(New ProcessStartInfo("ln", "-s """ & bin & """ """ & Path.Combine(dir, "Punto de Venta") & """") With {.UseShellExecute = False})
            ln.WaitForExit()
        End Using
    End Sub

    ''' <summary>
    ''' Watches, off the UI thread, for the 012 the till starts (known by the server in its arguments): notes its
    ''' arguments, waits until its window named <paramref name="title"/> shows when one is given, then ends it as the
    ''' user would close it, noting when.
    ''' </summary>
    Private Function Watch012(runs As List(Of String), title As String, killed As List(Of Date), stopped As Func(Of Boolean)) As Thread
        Dim t As New Thread(Sub()
                                ' The watcher gives up after 100 s, or earlier once stopped
                                ' returns True.
                                Dim until = Date.Now.AddSeconds(100)
                                Dim done As New HashSet(Of Integer)
                                While Date.Now < until AndAlso Not stopped()
                                    ' Each numeric folder in /proc is a process; a process already
                                    ' handled is skipped.
                                    For Each d In Directory.GetDirectories("/proc")
                                        Dim pid As Integer
                                        If Not Integer.TryParse(Path.GetFileName(d), pid) OrElse done.Contains(pid) Then Continue For
                                        Dim args() As String
                                        Try
                                            ' A process may end between listing and reading, so a
                                            ' failed read of its cmdline just skips it.
                                            args = File.ReadAllText(Path.Combine(d, "cmdline")).Split(ChrW(0))
                                        Catch
                                            Continue For
                                        End Try
                                        Dim exe = Array.FindIndex(args, Function(a) a.EndsWith("GallaDex.exe"))
                                        ' A run of 012 started by the till is recognised by a
                                        ' GallaDex.exe argument together with this test's server
                                        ' name.
                                        If exe < 0 OrElse Not args.Contains(fx.Db.Server) Then Continue For
                                        done.Add(pid)
                                        SyncLock runs
                                            ' Only the arguments after the exe are recorded; the
                                            ' empty entries left by the NUL separators are
                                            ' dropped.
                                            runs.Add(String.Join(" ", args.Skip(exe + 1).Where(Function(a) a <> "")))
                                        End SyncLock
                                        If title IsNot Nothing Then
                                            ' The watcher waits up to 60 s for an X11 window whose
                                            ' title starts with title, then notes whether it
                                            ' appeared.
                                            Dim shown = Date.Now.AddSeconds(60)
                                            Do Until Date.Now > shown OrElse TestSupport.X11.WindowTitles().Any(Function(w) w.StartsWith(title))
                                                Thread.Sleep(200)
                                            Loop
                                            SyncLock runs
                                                runs.Add(If(TestSupport.X11.WindowTitles().Any(Function(w) w.StartsWith(title)), "shown: " & title, "not shown: " & title))
                                            End SyncLock
                                        End If
                                        Try
                                            ' The process is killed as if the user closed it; a
                                            ' process that has already exited is ignored, and the
                                            ' kill time is still recorded.
                                            Process.GetProcessById(pid).Kill()
                                        Catch
                                        End Try
                                        SyncLock killed
                                            killed.Add(Date.Now)
                                        End SyncLock
                                    Next
                                    Thread.Sleep(100)
                                End While
                            End Sub)
        t.IsBackground = True
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub Upc_Plu_and_customer_options_start_012_in_modes_4_6_and_5_and_wait_for_it()
        AccountsBoard(fx)
        InstallGallaDex("BraveMex") : InstallGallaDex("Grupo Alfa")
        Dim seen As New List(Of String), runs As New List(Of String), killed As New List(Of Date), back As New List(Of Date)
        Dim cwd = Environment.CurrentDirectory
        ' 012 runs from the till's folder (drive /g); no licence file there: 012's own check refuses it.
        Directory.CreateDirectory("/g")
        ' 012 runs from the current folder, /g, which is restored in Finally.
        Environment.CurrentDirectory = "/g"
        Dim done = False
        ' done is read by the watcher through stopped; each 012 is expected to show the "Acceso no
        ' autorizado" window.
        Dim watcher = Watch012(runs, "Acceso no autorizado", killed, Function() done)
        Try
            OnUiThread(Sub()
                           Terminal()
                           ' The back-office licence number the start reads from PdvPrm (a name, no key).
                           SetGlobal("mLicZalvirio", "0777")
                           ' Flags 139 (UPCs/SKUs), 150 (PLUs), 72 (customers).
                           LogIn("1202", "1", 139, 150, 72)
                           ' The options screen presses UPC/SKU (btnSku), then PLU (Button2). A
                           ' time is taken as each Press returns, which happens only after the
                           ' till's 012 has been killed.
                           Dim tmr = Answer(seen, New Dictionary(Of String, Action(Of Form)) From {
                               {"frmPos_MasOpcCta", Sub(f)
                                                        Press(f, "btnSku")
                                                        back.Add(Date.Now)
                                                        Press(f, "Button2")
                                                        back.Add(Date.Now)
                                                        Press(f, "btnSalir")
                                                    End Sub}})
                           FromCuenta()
                           ' The credit customers' screen (Cuenta's credit) adds a customer in 012's mode 5.
                           Using frm As New PosPdv.frmPos_AsignarCredito
                               ' The credit screen's add-customer button starts the third run, and
                               ' its return time is taken the same way.
                               frm.Show()
                               Application.DoEvents()
                               Press(frm, "btnAltCli")
                               back.Add(Date.Now)
                           End Using
                           tmr.Stop()
                       End Sub)
        Finally
            Environment.CurrentDirectory = cwd
            Environment.SetEnvironmentVariable("MONO_PATH", Nothing)
            ' done stops the watcher, and the test waits up to 5 s for it to finish.
            done = True
            watcher.Join(TimeSpan.FromSeconds(5))
        End Try
        Assert.Empty(seen)
        Assert.True(runs.Count > 0, "012 never started; installed: " & File.Exists(Path.Combine(fx.Work, "BraveMex", "Punto de Venta", "GallaDex.exe")))
        ' The first two runs pass "000999", modes 4 and 6, and employee 1202. The third, from the
        ' credit screen, passes the licence 0777 and mode 5. Each run shows its window.
        Assert.Equal({"000999 " & fx.Db.Server & " 4 1202", "shown: Acceso no autorizado",
                      "000999 " & fx.Db.Server & " 6 1202", "shown: Acceso no autorizado",
                      "0777 " & fx.Db.Server & " 5 1202", "shown: Acceso no autorizado"}, runs.ToArray())
        ' Each option came back only once its 012 had ended.
        Assert.Equal(3, killed.Count)
        ' Each option returned no earlier than the kill of its own 012, so the till waited for
        ' every run.
        For i = 0 To 2
            Assert.True(back(i) >= killed(i), "the till did not wait for 012 (run " & i & ")")
        Next
    End Sub
End Class
