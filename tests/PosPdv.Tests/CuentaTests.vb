' 008 PosPdv: the open-accounts screen (frmPos_Cuenta) behind the licence check: the test sets what the start and
' the login leave (terminal, employee) and opens the screen; its own routines open or resume an account (guests
' asked by frmPos_Personas, sale type by frmPos_AsignarTipo, the account row in PdvCta) and lead to the order
' screen (frmPos_Ordenar), which the test notes and leaves by its own "Salir" as the waiter would. Also from
' Cuenta: credit customers (frmPos_AsignarCredito), transfers (frmPos_Transferencias), the table map
' (FrmPos_AdmMesas, frmPos_OpcAm), cash in/out; and the fingerprint reader (frmPos_AltaHuellas, frmPos_AccesoHd).

<Collection("till")>
Public Class CuentaTests

    Private ReadOnly fx As StandInFixture

    ''' <summary>
    ''' xUnit passes the fixture to this constructor each time it builds an instance for a test, and
    ''' every test below reads its database through the field.
    ''' </summary>
    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    ''' <summary>The terminal after the start: its catalogues read by the start's own routines.</summary>
    Private Sub Terminal()
        ' The two globals are set after StartTerminal, so the value T90 replaces whatever the
        ' start left in them for every screen opened later.
        StartTerminal(fx)
        SetGlobal("mTabIni", "T90") : SetGlobal("mTabPag", "T90")
    End Sub

    Private Sub Waiter(cve As String, aut As String)
        ' The delete comes first, so repeated runs, or two tests that use the same key (1108 and
        ' 1111 each appear twice), never insert a duplicate employee row.
        Exec(fx.Db, "DELETE FROM PdvEmp WHERE PdvEmp_Cve = @p0", cve)
        ' Parameters go in order: cve, the long name, the short name, aut and 200 zero flags, so
        ' Waiter("1101", "1") gives "MESERO 1101" and "MES1101". Turno starts at '1', and the
        ' fingerprint test sets it to '0' so the clock-in is seen to change it.
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw, PdvEmp_UltCta, PdvEmp_Turno, PdvEmp_Email) VALUES (@p0, @p1, @p2, '0', @p3, @p4, '1234', 0, '1', '')",
             cve, "MESERO " & cve, "MES" & cve, aut, StrDup(200, "0"))
    End Sub

    ''' <summary>The login to sell: the employee's globals as the main screen leaves them (flag 4: ask the guests).</summary>
    Private Sub LogIn(cve As String, aut As String)
        ' The whole 200-flag vector is rebuilt from zeros, so each LogIn clears any flag an
        ' earlier LogIn or test set. This is why the tests set their extra flags only after
        ' calling LogIn.
        Dim vecEmp = StrDup(200, "0").ToCharArray()
        ' Index 3 is the fourth position of the zero-based array, which is flag 4. The same offset
        ' holds for every flag below: index n sets flag n+1.
        vecEmp(3) = "1"c
        SetGlobal("mVecEmp", New String(vecEmp))
        ' The long name matches the one Waiter wrote to PdvEmp, so the globals and the table
        ' agree.
        SetGlobal("mEmp", cve) : SetGlobal("mAut", aut) : SetGlobal("mNomEmpL", "MESERO " & cve)
        ' The customer is left empty, so a credit account shows the customer through mCli only if
        ' AsignarCredito sets it (the credit test expects "20001" there afterwards).
        SetGlobal("mCli", "") : SetGlobal("mTip", 0) : SetGlobal("mTel", 0) : SetGlobal("mPan", 0) : SetGlobal("mCdx", 0)
        ' No charge of separate notes, single ticket or closing left pending by an earlier screen.
        SetGlobal("mbolCobNotSep", False) : SetGlobal("mNotSep", 0) : SetGlobal("mbolES", False) : SetGlobal("mStaCtaAut", False)
        SetGlobal("mSalirOrd", 0) : SetGlobal("mCerApl", 0) : SetGlobal("mintMaxCta", 0)
    End Sub

    ''' <summary>Answers the dialogs on the way: the guests (keys <paramref name="guests"/> and Enter), the sale type and the order
    ''' screen (noted with the account it opened on, then left).</summary>
    Private Function Answer(seen As List(Of String), guests As String, orders As List(Of String), Optional onOrder As Action = Nothing) As System.Windows.Forms.Timer
        ' Answer takes the timer from AnswerDialogs and adds a second Tick handler to it, so each
        ' tick runs both handlers. ToList copies the open forms first, because clicking a button
        ' can close a form and change Application.OpenForms while the loop is still running over
        ' it.
        Dim tmr = AnswerDialogs(seen)
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     Select Case f.GetType().Name
                                         Case "frmPos_Personas"
                                             ' Each character of guests becomes a keypad button
                                             ' name, so "3" clicks btn3 and "12" would click btn1
                                             ' and then btn2 before Enter.
                                             For Each ch In guests
                                                 CType(f.Controls.Find("btn" & ch, True)(0), Button).PerformClick()
                                             Next
                                             CType(f.Controls.Find("btnEnter", True)(0), Button).PerformClick()
                                         Case "frmPos_AsignarTipo"
                                             ' The sale type: "Mostrador" (type 3).
                                             If f.Visible AndAlso f.Tag Is Nothing Then f.Tag = "answered" : CType(f.Controls.Find("btnMos", True)(0), Button).PerformClick()
                                         Case "frmPos_Ordenar"
                                             ' The form's hash code stands for this instance. One
                                             ' order screen is therefore recorded once even if it
                                             ' is still visible at later ticks.
                                             If f.Visible AndAlso Not orders.Contains(f.GetHashCode().ToString()) Then
                                                 orders.Add(f.GetHashCode().ToString())
                                                 ' Each order screen adds two entries, its hash and
                                                 ' then "account/guests". This is why the tests
                                                 ' expect a count of 2 and read orders(1), for
                                                 ' example "000042/3".
                                                 orders.Add(CStr(GetGlobal("mCta")) & "/" & CStr(GetGlobal("mPer")))
                                                 ' The callback runs before Salir is pressed, so any
                                                 ' database check in it sees the account while the
                                                 ' order screen still holds it.
                                                 If onOrder IsNot Nothing Then onOrder()
                                                 CType(f.Controls.Find("btnSalir", True)(0), Button).PerformClick()
                                                 ' If Salir leaves the form showing, Close takes it
                                                 ' down, so the screen does not stay up into later
                                                 ' ticks.
                                                 If f.Visible Then f.Close()
                                             End If
                                     End Select
                                 Next
                             End Sub
        Return tmr
    End Function

    Private Sub Key(frm As Form, cta As String)
        ' The account is typed straight into txtCve and the private Proceso_Enter is called,
        ' instead of clicking the keypad as the profile-2 test does.
        CType(frm.Controls.Find("txtCve", True)(0), TextBox).Text = cta
        CallPrivate(frm, "Proceso_Enter")
        ' DoEvents lets messages that are still queued run before the form is disposed. A dialog
        ' shown modally from inside Proceso_Enter pumps its own messages, so the timer's ticks
        ' still fire and answer it.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub A_new_account_asks_the_guests_and_sale_type_and_leads_to_the_order_screen()
        AccountsBoard(fx) : Waiter("1101", "1")
        ' The row is deleted first so that 42 is a new account and the guests and sale-type
        ' dialogs appear.
        Exec(fx.Db, "DELETE FROM PdvCta WHERE PdvCta_Cta = @p0", "000042")
        Dim seen As New List(Of String), orders As New List(Of String)
        ' The -1 values remain if the order screen never appears and onOrder never runs, so the
        ' asserts fail on -1 instead of passing on a stale value.
        Dim rows As Integer = -1, guests As Integer = -1, tip As Integer = -1
        OnUiThread(Sub()
                       Terminal()
                       ' Terminal flag 13: each new account asks its sale type.
                       Dim vecPos = CStr(GetGlobal("mVecPos")).ToCharArray() : vecPos(12) = "1"c
                       SetGlobal("mVecPos", New String(vecPos))
                       LogIn("1101", "1")
                       ' While the order screen is up, the account row is there, in use, with its guests.
                       Dim tmr = Answer(seen, "3", orders, Sub()
                                                                ' The count is taken while the order screen is up:
                                                                ' one row for 000042, opened by 1101 and with status
                                                                ' '1'.
                                                                rows = CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCta WHERE PdvCta_Cta = @p0 AND PdvCta_Abr = @p1 AND PdvCta_Sta = '1'", "000042", "1101"))
                                                                guests = CInt(Scalar(fx.Db, "SELECT MAX(PdvCta_Per) FROM PdvCta WHERE PdvCta_Cta = @p0", "000042"))
                                                                tip = CInt(Scalar(fx.Db, "SELECT MAX(PdvCta_Tip) FROM PdvCta WHERE PdvCta_Cta = @p0", "000042"))
                                                            End Sub)
                       Using frm As New PosPdv.frmPos_Cuenta
                           frm.Show()
                           Application.DoEvents()
                           ' "42" is keyed without padding. The account is found as 000042, padded
                           ' to six digits because flag 28 is off in this test.
                           Key(frm, "42")
                       End Using
                       tmr.Stop()
                   End Sub)
        ' An empty list means no message appeared on the way from keying to the order screen.
        Assert.Empty(seen)
        Assert.Equal(2, orders.Count)
        ' The 3 after the slash is the guest count keyed into frmPos_Personas, read from mPer
        ' while the order screen was open.
        Assert.Equal("000042/3", orders(1))
        Assert.Equal(1, rows)
        Assert.Equal(3, guests)
        ' 3 is the type that the AsignarTipo answer picked, stored in the account row.
        Assert.Equal(3, tip)
        ' Left with nothing ordered, the order screen drops the account.
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCta WHERE PdvCta_Cta = @p0", "000042")))
    End Sub

    <Fact>
    Public Sub A_profile_2_waiter_keying_one_digit_opens_his_account_with_that_digit()
        AccountsBoard(fx) : Waiter("1108", "2")
        ' Every account opened by 1108 is removed, so the account keyed next is a new one for him.
        Exec(fx.Db, "DELETE FROM PdvCta WHERE PdvCta_Abr = @p0", "1108")
        Dim seen As New List(Of String), orders As New List(Of String)
        OnUiThread(Sub()
                       Terminal()
                       ' Terminal flag 28: account numbers are kept as keyed, not padded to six digits.
                       Dim vecPos = CStr(GetGlobal("mVecPos")).ToCharArray() : vecPos(27) = "1"c
                       SetGlobal("mVecPos", New String(vecPos))
                       LogIn("1108", "2")
                       Dim tmr = Answer(seen, "2", orders)
                       Using frm As New PosPdv.frmPos_Cuenta
                           frm.Show()
                           Application.DoEvents()
                           ' This time the digit comes from the screen's own btn5 keypad button
                           ' rather than being written into txtCve.
                           CType(frm.Controls.Find("btn5", True)(0), Button).PerformClick()
                           CallPrivate(frm, "Proceso_Enter")
                           Application.DoEvents()
                       End Using
                       tmr.Stop()
                   End Sub)
        Assert.Empty(seen)
        ' Profile 2: the waiter's number, then the digit keyed.
        Assert.Equal(2, orders.Count)
        ' Worked: waiter 1108 followed by the digit 5 gives 11085, not padded because flag 28 is
        ' on. The 2 after the slash is the guests answer "2".
        Assert.Equal("11085/2", orders(1))
    End Sub

    <Fact>
    Public Sub An_open_account_is_resumed_by_its_opener_and_refused_to_another_waiter()
        ' Both waiters have profile 0, so the only difference between the two tries is who opened
        ' the account.
        AccountsBoard(fx) : Waiter("1102", "0") : Waiter("1103", "0")
        Exec(fx.Db, "DELETE FROM PdvCta WHERE PdvCta_Cta = @p0", "000043")
        ' The row is inserted directly as opened by 1102 with 2 guests, so resuming it reads those
        ' values instead of asking for them.
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_NumImp, PdvCta_StaAbi, PdvCta_Sta, PdvCta_NomCta, PdvCta_Tip) VALUES ('14:10', GETDATE(), '01', @p0, 2, 1, '1102', 0, 0, '0', '0', @p1, 1)", "000043", "MESA 43")
        Dim seen As New List(Of String), orders As New List(Of String)
        OnUiThread(Sub()
                       Terminal()
                       ' The timer starts before either try, so the refusal message from the first
                       ' try is recorded in seen. If guests were asked, orders(1) would end in /9.
                       Dim tmr = Answer(seen, "9", orders)
                       LogIn("1103", "0")
                       Using frm As New PosPdv.frmPos_Cuenta
                           frm.Show()
                           Application.DoEvents()
                           Key(frm, "43")
                       End Using
                       LogIn("1102", "0")
                       Using frm As New PosPdv.frmPos_Cuenta
                           frm.Show()
                           Application.DoEvents()
                           Key(frm, "43")
                       End Using
                       tmr.Stop()
                   End Sub)
        ' Exactly one message, the refusal naming the opener, so the opener's own resume showed
        ' none.
        Assert.Equal({"Cuenta abierta por el número 1102"}, seen.ToArray())
        ' The opener resumes it: no guests asked again (mPer stays the account's 2), straight to the order screen.
        Assert.Equal(2, orders.Count)
        Assert.Equal("000043/2", orders(1))
    End Sub

    <Fact>
    Public Sub A_credit_account_takes_the_customer_chosen_in_AsignarCredito()
        AccountsBoard(fx) : Waiter("1104", "1")
        Exec(fx.Db, "DELETE FROM PdvCta WHERE PdvCta_Cta = @p0", "000044")
        ' The customer row is rebuilt on each run, so its credit status and vector are always the
        ' ones inserted below.
        Exec(fx.Db, "DELETE FROM PdvCli WHERE PdvCli_Cve = @p0", "20001")
        ' A customer with credit granted (StaCre 1) and no PIN (vector positions 97-100 "0000").
        Exec(fx.Db, "INSERT INTO PdvCli (PdvCli_Cve, PdvCli_Nom, PdvCli_Dom, PdvCli_Col, PdvCli_Ciu, PdvCli_Cp, PdvCli_Email, PdvCli_Tel, PdvCli_Cel, PdvCli_Vec, PdvCli_FecAlt, PdvCli_Lin1, PdvCli_Lin2, PdvCli_Lin3, PdvCli_Lin4, PdvCli_StaCre) VALUES (@p0, 'CLIENTE CREDITO', 'CALLE 1', 'CENTRO', 'CIUDAD', '12345', '', '5550001111', '5550002222', @p1, GETDATE(), '', '', '', '', '1')",
             "20001", StrDup(100, "0"))
        Dim seen As New List(Of String), orders As New List(Of String)
        Dim cli As String = Nothing
        OnUiThread(Sub()
                       Terminal()
                       ' Terminal flag 146: every new account asks whether it is on credit.
                       Dim vecPos = CStr(GetGlobal("mVecPos")).ToCharArray() : vecPos(145) = "1"c
                       SetGlobal("mVecPos", New String(vecPos))
                       LogIn("1104", "1")
                       ' The customer key is read from the account row while the order screen is
                       ' up. Trim removes trailing blanks so the value compares to "20001".
                       Dim tmr = Answer(seen, "2", orders, Sub() cli = CStr(Scalar(fx.Db, "SELECT PdvCta_Cli FROM PdvCta WHERE PdvCta_Cta = @p0", "000044")).Trim())
                       ' This is a third Tick handler on the same timer. Within one tick it keys
                       ' the customer, runs the private lookup and then presses the credit-yes
                       ' button, and the Tag keeps it from doing so again.
                       AddHandler tmr.Tick, Sub()
                                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                    If f.GetType().Name = "frmPos_AsignarCredito" AndAlso f.Visible AndAlso f.Tag Is Nothing Then
                                                        f.Tag = "answered"
                                                        CType(f.Controls.Find("txtCve", True)(0), TextBox).Text = "20001"
                                                        CallPrivate(f, "Proceso_Enter")
                                                        CType(f.Controls.Find("btnCreSi", True)(0), Button).PerformClick()
                                                    End If
                                                Next
                                            End Sub
                       Using frm As New PosPdv.frmPos_Cuenta
                           frm.Show()
                           Application.DoEvents()
                           Key(frm, "44")
                       End Using
                       tmr.Stop()
                   End Sub)
        Assert.Empty(seen)
        ' mCli was cleared to "" by LogIn, so "20001" here can only come from the credit dialog.
        Assert.Equal("20001", CStr(GetGlobal("mCli")).Trim())
        Assert.Equal(2, orders.Count)
        Assert.Equal("20001", cli)
    End Sub

    ''' <summary>
    ''' Keys clicks one keypad button per digit and then Enter on the given form, the same way
    ''' Answer keys the guests.
    ''' </summary>
    Private Sub Keys(f As Form, digits As String)
        For Each ch In digits
            CType(f.Controls.Find("btn" & ch, True)(0), Button).PerformClick()
        Next
        CType(f.Controls.Find("btnEnter", True)(0), Button).PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub A_manager_moves_an_account_to_another_waiter()
        ' No AccountsBoard call is made here. 1107 is given level 9, the level this test logs in
        ' with.
        Waiter("1105", "0") : Waiter("1106", "0") : Waiter("1107", "9")
        Exec(fx.Db, "DELETE FROM PdvCta WHERE PdvCta_Cta = @p0", "000045")
        ' The subtotal of 50 matches the single detail line of 1 unit at 50 inserted below.
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_NumImp, PdvCta_StaAbi, PdvCta_Sta, PdvCta_NomCta, PdvCta_Tip) VALUES ('14:10', GETDATE(), '01', @p0, 2, 1, '1105', 50, 0, '0', '0', @p1, 1)", "000045", "MESA 45")
        ' Every 000045 row was deleted first, so MAX returns PdvCta_Con of the row just inserted.
        ' It then links the detail line through PdvCdx_Ptr.
        Dim ptr = CInt(Scalar(fx.Db, "SELECT MAX(PdvCta_Con) FROM PdvCta WHERE PdvCta_Cta = @p0", "000045"))
        ' The detail line also names 1105 as opener, so the test can check that the transfer moves
        ' the line as well as the account row.
        Exec(fx.Db, "INSERT INTO PdvCdx (PdvCdx_Ptr, PdvCdx_Hor, PdvCdx_Fec, PdvCdx_Pos, PdvCdx_Cta, PdvCdx_Not, PdvCdx_StaEnv, PdvCdx_Can, PdvCdx_Uni, PdvCdx_Sub, PdvCdx_Vod, PdvCdx_Plu, PdvCdx_Iva, PdvCdx_Abr, PdvCdx_Ord, PdvCdx_Loc, PdvCdx_Reo, PdvCdx_NomL, PdvCdx_NomC, PdvCdx_StaAbi) VALUES (@p0, '14:12', GETDATE(), '01', @p1, 1, 's', 1, 50, 50, '0', '10101', 0, '1105', '0001', '1', '0', 'REFRESCO', 'REFRESCO', '0')",
             ptr, "000045")
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       Terminal()
                       ' A manager (level 9) allowed to transfer (flag 3), as Cuenta's "Transferir" button opens the screen.
                       LogIn("1107", "9")
                       ' Index 2 is flag 3. It is set after LogIn because LogIn rebuilds the whole
                       ' vector.
                       Dim v = CStr(GetGlobal("mVecEmp")).ToCharArray() : v(2) = "1"c
                       SetGlobal("mVecEmp", New String(v))
                       Dim tmr = AnswerDialogs(seen)
                       Using frm As New PosPdv.frmPos_Transferencias
                           frm.Show()
                           Application.DoEvents()
                           Dim grd = CType(frm.Controls.Find("grdCta", True)(0), DataGridView)
                           ' First throws if 000045 is not listed in grdCta, so the test fails at
                           ' this point.
                           Dim row = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Cta").Value).Trim() = "000045")
                           grd.CurrentCell = row.Cells("Cta")
                           ' CurrentCell is set before the private click handler is called through
                           ' reflection with column 0 and the row's index. Anything the handler
                           ' reads from the grid's current cell then points at the same row as the
                           ' event arguments.
                           frm.GetType().GetMethod("grdCta_CellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {grd, New DataGridViewCellEventArgs(0, row.Index)})
                           ' The same account, then the waiter it goes to; the arrow moves it.
                           Keys(frm, "45")
                           Keys(frm, "1106")
                           CallPrivate(frm, "Flecha_Transferir")
                           Application.DoEvents()
                       End Using
                       tmr.Stop()
                   End Sub)
        Assert.Empty(seen)
        ' Both lookups use ptr, so they check the same account row and its detail line and not
        ' some other 000045.
        Assert.Equal("1106", CStr(Scalar(fx.Db, "SELECT PdvCta_Abr FROM PdvCta WHERE PdvCta_Con = @p0", ptr)).Trim())
        Assert.Equal("1106", CStr(Scalar(fx.Db, "SELECT PdvCdx_Abr FROM PdvCdx WHERE PdvCdx_Ptr = @p0", ptr)).Trim())
    End Sub

    Private Sub Finger(ctl As Control, n As Integer)
        ' The reader's finger is pressed by clicking the button named Finger plus the number, so
        ' Finger(ctl, 3) clicks Finger3.
        CType(ctl.Controls.Find("Finger" & n, True)(0), Button).PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub A_finger_enrolled_in_AltaHuellas_clocks_its_employee_in_and_another_is_refused()
        Waiter("1108", "0")
        ' Turno '0' marks the employee as not clocked in, so the '1' asserted at the end must come
        ' from this clock-in.
        Exec(fx.Db, "UPDATE PdvEmp SET PdvEmp_Turno = '0' WHERE PdvEmp_Cve = @p0", "1108")
        Exec(fx.Db, "DELETE FROM PdvFgr WHERE PdvFgr_Cve = @p0", "1108")
        ' Earlier fingerprints and PdvEys rows are deleted, so the counts of 1 asserted at the end
        ' belong to this run.
        Exec(fx.Db, "DELETE FROM PdvEys WHERE PdvEys_Cve = @p0", "1108")
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       SetTerminal(fx)
                       Dim tmr = AnswerDialogs(seen)
                       ' Enrolment (MasOpcCta's fingerprints): pick the employee, put finger 3 on the reader.
                       Using frm As New PosPdv.frmPos_AltaHuellas
                           frm.Show()
                           Application.DoEvents()
                           Dim grd = CType(frm.Controls.Find("grdPlu", True)(0), DataGridView)
                           ' The row is found by any cell whose value is 1108, so the test does
                           ' not depend on which column holds the key.
                           Dim row = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells.Cast(Of DataGridViewCell).Any(Function(c) Convert.ToString(c.Value).Trim() = "1108"))
                           Dim cell = row.Cells.Cast(Of DataGridViewCell).First(Function(c) Convert.ToString(c.Value).Trim() = "1108")
                           grd.ClearSelection() : grd.CurrentCell = cell : cell.Selected = True
                           ' The handler gets the real column and row of the cell just selected,
                           ' matching what a mouse click on it would pass.
                           frm.GetType().GetMethod("grdPlu_CellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {grd, New DataGridViewCellEventArgs(cell.ColumnIndex, row.Index)})
                           ' Finger 3 is enrolled, and the assert on PdvFgr_f3 later checks that
                           ' it was stored.
                           Finger(frm.Controls.Find("EnrollmentControl", True)(0), 3)
                       End Using
                       ' A fingerprint terminal (flag 68): the clock-in asks for the finger. Finger 4 is no one's.
                       Dim vecPdv = CStr(GetGlobal("mVecPdv")).ToCharArray() : vecPdv(67) = "1"c
                       SetGlobal("mVecPdv", New String(vecPdv))
                       ' The Tick lambda captures put as a variable, not its value. Setting put to
                       ' 3 before the second call changes which finger the reader presses next.
                       Dim put = 4
                       ' This timer ticks every 300 ms and presses the finger on any visible
                       ' frmPos_AccesoHd.
                       Dim reader As New System.Windows.Forms.Timer With {.Interval = 300}
                       AddHandler reader.Tick, Sub()
                                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                       If f.GetType().Name = "frmPos_AccesoHd" AndAlso f.Visible Then Finger(f.Controls.Find("VerificationControl", True)(0), put)
                                                   Next
                                               End Sub
                       reader.Start()
                       ' The main menu is never shown; only its private Proceso_Enter is run,
                       ' twice.
                       Using frm As New PosPdv.frmPos_MenuPrincipal
                           SetGlobal("mEmp", "1108")
                           ' The first clock-in gets finger 4, which is not enrolled, and gives
                           ' the one message asserted below.
                           CallPrivate(frm, "Proceso_Enter")
                           put = 3
                           ' mEmp is set again, so the second try does not depend on what the
                           ' first left in it.
                           SetGlobal("mEmp", "1108")
                           CallPrivate(frm, "Proceso_Enter")
                       End Using
                       reader.Stop() : tmr.Stop()
                   End Sub)
        Assert.Equal(1, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvFgr WHERE PdvFgr_Cve = @p0 AND PdvFgr_f3 IS NOT NULL", "1108")))
        ' Only the wrong finger produced a message, and the enrolment showed none.
        Assert.Equal({"Error en lectura de huella digital"}, seen.ToArray())
        ' One PdvEys row, and Turno at '1' in the next check, both come from the second clock-in,
        ' the one done with finger 3.
        Assert.Equal(1, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvEys WHERE PdvEys_Cve = @p0", "1108")))
        Assert.Equal("1", CStr(Scalar(fx.Db, "SELECT PdvEmp_Turno FROM PdvEmp WHERE PdvEmp_Cve = @p0", "1108")).Trim())
    End Sub

    <Fact>
    Public Sub A_double_click_on_an_employee_in_AltaHuellas_leaves_none_chosen()
        Waiter("1111", "0")
        ' The starting values are the opposite of the expected ones, so the asserts cannot pass
        ' unless the values are read from the form.
        Dim numero As String = Nothing, enrolling As Boolean = True
        OnUiThread(Sub()
                       SetTerminal(fx)
                       Using frm As New PosPdv.frmPos_AltaHuellas
                           frm.Show()
                           Application.DoEvents()
                           Dim grd = CType(frm.Controls.Find("grdPlu", True)(0), DataGridView)
                           Dim row = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells.Cast(Of DataGridViewCell).Any(Function(c) Convert.ToString(c.Value).Trim() = "1111"))
                           Dim cell = row.Cells.Cast(Of DataGridViewCell).First(Function(c) Convert.ToString(c.Value).Trim() = "1111")
                           grd.ClearSelection() : grd.CurrentCell = cell : cell.Selected = True
                           ' The grid's events of a double-click on the employee: a click, then the double-click and the
                           ' second click.
                           For Each ev In {"OnCellClick", "OnCellDoubleClick", "OnCellClick"}
                               ' Calling DataGridView's protected On methods raises the events to
                               ' every handler the form attached, unlike calling a single handler
                               ' of the form directly.
                               GetType(DataGridView).GetMethod(ev, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grd, {New DataGridViewCellEventArgs(cell.ColumnIndex, row.Index)})
                               Application.DoEvents()
                           Next
                           ' "0000" is what the number label shows once the double-click has left
                           ' no employee chosen.
                           numero = CType(frm.Controls.Find("lblNumero", True)(0), Label).Text
                           enrolling = frm.Controls.Find("EnrollmentControl", True)(0).Enabled
                       End Using
                   End Sub)
        Assert.Equal("0000", numero)
        Assert.False(enrolling)
    End Sub

    <Fact>
    Public Sub A_table_picked_on_the_map_opens_its_account()
        AccountsBoard(fx) : Waiter("1109", "1")
        Exec(fx.Db, "DELETE FROM PdvCta WHERE PdvCta_Cta = @p0", "000015")
        Exec(fx.Db, "DELETE FROM PdvMes WHERE PdvMes_Cve = @p0", "1015")
        ' Table 1015, in section 1 to match mSec, has PdvMes_Mes '015' and is placed at 20,20 on
        ' the map.
        Exec(fx.Db, "INSERT INTO PdvMes (PdvMes_Cve, PdvMes_Sta, PdvMes_Sec, PdvMes_Mes, PdvMes_Px, PdvMes_Py) VALUES (@p0, '1', '1', '015', 20, 20)", "1015")
        Dim seen As New List(Of String), orders As New List(Of String), steps As New List(Of String)
        OnUiThread(Sub()
                       Terminal()
                       ' Behind the table-manager licence (position 1 of the licence string the start reads); the map
                       ' shows each table's summary first (terminal flag 103); section 1.
                       SetGlobal("mAutPdv", "1" & StrDup(99, "0"))
                       ' Index 102 is flag 103.
                       Dim vecPos = CStr(GetGlobal("mVecPos")).ToCharArray() : vecPos(102) = "1"c
                       SetGlobal("mVecPos", New String(vecPos))
                       SetGlobal("mSec", 1)
                       LogIn("1109", "1")
                       ' Index 74 is employee flag 75. It is set after LogIn, which rebuilds the
                       ' vector.
                       Dim v = CStr(GetGlobal("mVecEmp")).ToCharArray() : v(74) = "1"c
                       SetGlobal("mVecEmp", New String(v))
                       Dim tmr = Answer(seen, "2", orders)
                       AddHandler tmr.Tick, Sub()
                                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                    ' Hidden forms, and forms already tagged as
                                                    ' answered, are skipped for both cases below.
                                                    If Not f.Visible OrElse f.Tag IsNot Nothing Then Continue For
                                                    Select Case f.GetType().Name
                                                        Case "FrmPos_AdmMesas"
                                                            f.Tag = "answered"
                                                            ' The map label is looked up by the name m015, which
                                                            ' matches the table's PdvMes_Mes '015'.
                                                            Dim lbl = f.Controls.Find("m015", True)
                                                            ' The number of labels found is recorded, so a
                                                            ' missing label shows up in steps as "map 0".
                                                            steps.Add("map " & lbl.Length)
                                                            If lbl.Length > 0 Then
                                                                ' After this tick: the click opens the options dialog, which the next ticks answer.
                                                                Dim map = f
                                                                ' GetMethod without binding flags finds only public
                                                                ' instance methods, so removeLbl must be public on
                                                                ' the map form. It is given the table's label as the
                                                                ' sender.
                                                                f.BeginInvoke(New Action(Sub() map.GetType().GetMethod("removeLbl").Invoke(map, {lbl(0), EventArgs.Empty})))
                                                            Else
                                                                ' With no label there is nothing to pick, so the map
                                                                ' is closed and the test can end.
                                                                f.Close()
                                                            End If
                                                        Case "frmPos_OpcAm"
                                                            f.Tag = "answered"
                                                            ' The account in the options dialog is recorded, and
                                                            ' the later assert expects 000015, the account of
                                                            ' table 015.
                                                            steps.Add("options " & CType(f.Controls.Find("lblCta", True)(0), Label).Text)
                                                            CType(f.Controls.Find("btnCta", True)(0), Button).PerformClick()
                                                    End Select
                                                Next
                                            End Sub
                       ' A modal form still open at the next tick (3 s on) is stray; one that just opened is left to the answers.
                       Dim stray As New System.Windows.Forms.Timer With {.Interval = 3000}, modals As New List(Of Form)
                       AddHandler stray.Tick, Sub()
                                                  For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                      ' Closing the stray form lets the test go on, and
                                                      ' its entry together with the steps so far makes the
                                                      ' empty-seen assert fail with that detail.
                                                      If f.Modal AndAlso modals.Contains(f) Then seen.Add("modal: " & f.GetType().Name & " " & String.Join(",", steps)) : f.Close()
                                                  Next
                                                  modals = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                              End Sub
                       stray.Start()
                       Using frm As New PosPdv.frmPos_Cuenta
                           frm.Show()
                           Application.DoEvents()
                           CType(frm.Controls.Find("btnAdmMesas", True)(0), Button).PerformClick()
                           Application.DoEvents()
                       End Using
                       tmr.Stop() : stray.Stop()
                   End Sub)
        Assert.Empty(seen)
        Assert.Equal({"map 1", "options 000015"}, steps.ToArray())
        Assert.Equal(2, orders.Count)
        Assert.Equal("000015/2", orders(1))
    End Sub

    <Fact>
    Public Sub Cash_in_out_gets_an_automatic_account_or_is_refused_while_accounts_are_open()
        AccountsBoard(fx) : Waiter("1110", "1")
        ' An open account keeps a waiter without the automatic-account flags out of cash in/out.
        Exec(fx.Db, "DELETE FROM PdvCta WHERE PdvCta_Cta = @p0", "000046")
        ' The open account belongs to 1110, the waiter who tries cash in/out first without the
        ' automatic-account flags.
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_NumImp, PdvCta_StaAbi, PdvCta_Sta, PdvCta_NomCta, PdvCta_Tip) VALUES ('14:10', GETDATE(), '01', @p0, 2, 1, '1110', 0, 0, '0', '0', @p1, 1)", "000046", "MESA 46")
        Dim seen As New List(Of String), orders As New List(Of String)
        Dim rows As Integer = -1
        OnUiThread(Sub()
                       Terminal()
                       ' The count uses whatever account mCta holds while the order screen is up,
                       ' so it checks that the automatic account is stored and opened by 1110.
                       Dim tmr = Answer(seen, "5", orders, Sub() rows = CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCta WHERE PdvCta_Cta = @p0 AND PdvCta_Abr = @p1", CStr(GetGlobal("mCta")), "1110")))
                       LogIn("1110", "1")
                       Using frm As New PosPdv.frmPos_Cuenta
                           frm.Show()
                           Application.DoEvents()
                           ' This first try is refused with "Opción no autorizada", and no order
                           ' screen appears.
                           CType(frm.Controls.Find("btnESefectivo", True)(0), Button).PerformClick()
                           Application.DoEvents()
                       End Using
                       ' Flags 2 (automatic accounts) and 76 (cash in/out by automatic account).
                       LogIn("1110", "1")
                       ' Index 1 is flag 2 and index 75 is flag 76.
                       Dim v = CStr(GetGlobal("mVecEmp")).ToCharArray() : v(1) = "1"c : v(75) = "1"c
                       SetGlobal("mVecEmp", New String(v))
                       Using frm As New PosPdv.frmPos_Cuenta
                           frm.Show()
                           Application.DoEvents()
                           CType(frm.Controls.Find("btnESefectivo", True)(0), Button).PerformClick()
                           Application.DoEvents()
                       End Using
                       tmr.Stop()
                   End Sub)
        ' Distinct keeps the check to the text alone, whether the refusal was shown once or more.
        Assert.Equal({"Opción no autorizada"}, seen.Distinct().ToArray())
        ' A single ticket: no guests asked (one guest, note 1), on a numbered account of its own.
        Assert.Equal(2, orders.Count)
        ' Six digits, a slash and "01": the automatic account with one guest, here written with
        ' two digits.
        Assert.Matches("^\d{6}/01$", orders(1))
        Assert.NotEqual("000046/01", orders(1))
        Assert.Equal(1, rows)
    End Sub

    <Fact>
    Public Sub A_bill_count_that_cannot_be_saved_is_reported()
        ' The notes screen (frmPos_Notas, asked after the guests) writes the bill count to the account; with the
        ' connection lost (a database the server does not have), the failed write is shown, not dropped.
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       Terminal()
                       ' mPtr and mNot are set before frmPos_Notas opens.
                       SetGlobal("mPtr", 0) : SetGlobal("mNot", "1")
                       SetGlobal("modstrcnnBDPdv", fx.Db.ConnectionString("BDPdvPerdida"))
                       ' This timer is separate from Answer's, because here it must answer
                       ' frmPos_Notas and record message boxes, which Answer does not handle.
                       Dim tmr As New System.Windows.Forms.Timer With {.Interval = 250}
                       AddHandler tmr.Tick, Sub()
                                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                    Select Case f.GetType().Name
                                                        Case "frmPos_Notas"
                                                            ' BeginInvoke runs the click after this tick's
                                                            ' handler returns. The message box it leads to then
                                                            ' runs its own loop, in which the next tick records
                                                            ' it.
                                                            If f.Visible AndAlso f.Tag Is Nothing Then f.Tag = "answered" : f.BeginInvoke(New Action(AddressOf CType(f.Controls.Find("btn2", True)(0), Button).PerformClick))
                                                        Case "MessageBoxForm"
                                                            seen.Add(f.Text)
                                                            ' The mnemonic ampersand is removed before the
                                                            ' comparison, so OK is found whether its text is
                                                            ' "OK" or "&OK".
                                                            f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                                                    End Select
                                                Next
                                            End Sub
                       tmr.Start()
                       ' In the Finally block the timer is stopped and the terminal is set up
                       ' again even if ShowDialog throws, since this test changed the connection
                       ' global.
                       Try
                           Using frm As New PosPdv.frmPos_Notas
                               frm.ShowDialog()
                           End Using
                       Finally
                           tmr.Stop()
                           SetTerminal(fx)
                       End Try
                   End Sub)
        ' The single entry is the title of the one message box that reported the failed write.
        Assert.Equal({"Error"}, seen)
    End Sub

    <Fact>
    Public Sub When_the_account_folio_cannot_be_drawn_no_account_is_opened()
        AccountsBoard(fx) : Waiter("1111", "1")
        ' Rows of account '000000' are cleared first, so the count at the end reflects only this
        ' run.
        Exec(fx.Db, "DELETE FROM PdvCta WHERE PdvCta_Cta = '000000'")
        ' The folio procedure fails: it reads a table this database does not have.
        Exec(fx.Db, "ALTER PROCEDURE sp_FolioCta AS SELECT PdvFol_FolCta FROM PdvFolPerdida")
        Dim seen As New List(Of String), orders As New List(Of String)
        Try
            OnUiThread(Sub()
                           Terminal()
                           ' Any order screen would add entries to orders, and the test expects it
                           ' to stay empty.
                           Dim tmr = Answer(seen, "5", orders)
                           ' Flags 2 and 76: cash in/out takes an automatic account.
                           LogIn("1111", "1")
                           Dim v = CStr(GetGlobal("mVecEmp")).ToCharArray() : v(1) = "1"c : v(75) = "1"c
                           SetGlobal("mVecEmp", New String(v))
                           Using frm As New PosPdv.frmPos_Cuenta
                               frm.Show()
                               Application.DoEvents()
                               CType(frm.Controls.Find("btnESefectivo", True)(0), Button).PerformClick()
                               Application.DoEvents()
                           End Using
                           tmr.Stop()
                       End Sub)
        Finally
            ' The folio procedure is restored in Finally, so later tests can draw folios even if
            ' this one fails. It raises PdvFol_FolCta for key '0001' inside a serializable
            ' transaction and returns the new value, so 41 becomes 42 and 42 is returned.
            Exec(fx.Db, String.Join(vbLf, "ALTER PROCEDURE sp_FolioCta AS", "SET TRANSACTION ISOLATION LEVEL SERIALIZABLE", "BEGIN TRANSACTION",
                 "UPDATE PdvFol SET PdvFol_FolCta = PdvFol_FolCta + 1 WHERE PdvFol_Cve = '0001'", "SELECT PdvFol_FolCta FROM PdvFol WHERE PdvFol_Cve = '0001'", "COMMIT TRANSACTION"))
        End Try
        ' No order screen, and no account numbered from a folio that was never drawn.
        Assert.Empty(orders)
        ' '000000' is what a folio of zero would give once padded to six digits, so no such row
        ' means no account was opened without a folio.
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCta WHERE PdvCta_Cta = '000000'")))
    End Sub
End Class
