' 008 PosPdv: behind the licence check, minimising and closing the till from the main screen's menu
' (frmPos_MenuPrincipal's btnMin / btnCerApl): the employee number is keyed in frmPos_Usuario and the password in
' frmPos_Password; the employee's flags (64 minimise, 8 close) and password decide.

<Collection("till")>
Public Class TillCloseTests

    ''' <summary>
    ''' Fixture shared by the "till" collection; its Db is the database that every helper below
    ''' writes to and reads back.
    ''' </summary>
    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    ''' <summary>An employee with the given password and flags of PdvEmp_Vec set (1-based).</summary>
    Private Sub Employee(cve As String, password As String, ParamArray flags As Integer())
        ' The permission string starts as 200 zeros. Each given flag is 1-based, so
        ' Employee("1201", "4321", 64) sets index 63 and leaves every other character '0'.
        Dim v = StrDup(200, "0").ToCharArray()
        For Each f In flags : v(f - 1) = "1"c : Next
        ' The delete comes first, so a test can rerun with the same employee number without a
        ' duplicate row. The insert then stores status '0', level '9' and the password exactly as
        ' given, even an empty one.
        Exec(fx.Db, "DELETE FROM PdvEmp WHERE PdvEmp_Cve = @p0", cve)
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw, PdvEmp_UltCta, PdvEmp_Turno, PdvEmp_Email) VALUES (@p0, @p1, @p2, '0', '9', @p3, @p4, 0, '1', '')",
             cve, "GERENTE " & cve, "GER" & cve, New String(v), password)
    End Sub

    ''' <summary>
    ''' Answers the login dialogs as the user keys them on their keypads: the employee number in frmPos_Usuario,
    ''' then the password in frmPos_Password (each followed by Enter, unless the dialog took it already).
    ''' </summary>
    Private Function Login(seen As List(Of String), user As String, password As String) As System.Windows.Forms.Timer
        ' The extra tick handler sits on the same timer that answers message boxes, so one timer
        ' serves both kinds of dialog. The caller must stop the returned timer.
        Dim tmr = AnswerDialogs(seen)
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     ' Tag marks a dialog that has already been keyed, so a dialog
                                     ' still open on the next tick is not keyed a second time.
                                     ' Hidden forms are skipped.
                                     If Not f.Visible OrElse f.Tag IsNot Nothing Then Continue For
                                     Dim keys As String = Nothing
                                     ' Only the two login dialogs get keys. Any other open form,
                                     ' the main screen included, leaves keys Nothing and is passed
                                     ' over.
                                     Select Case f.GetType().Name
                                         Case "frmPos_Usuario" : keys = user
                                         Case "frmPos_Password" : keys = password
                                     End Select
                                     If keys Is Nothing Then Continue For
                                     f.Tag = "answered"
                                     ' Dialog type names go into seen in the order the dialogs
                                     ' appear, ahead of any message text recorded later. The tests
                                     ' compare against that order.
                                     seen.Add(f.GetType().Name)
                                     For Each ch In keys
                                         ' Each character presses the keypad button named "btn"
                                         ' plus that character. A character without such a button
                                         ' makes Find return an empty array, and indexing it
                                         ' throws. An empty password presses nothing.
                                         CType(f.Controls.Find("btn" & ch, True)(0), Button).PerformClick()
                                     Next
                                     ' Processing pending messages lets the dialog react to the
                                     ' last digit. If it has already closed itself it is no longer
                                     ' visible and Enter is not pressed; otherwise btnEnter
                                     ' submits the entry.
                                     Application.DoEvents()
                                     If f.Visible Then CType(f.Controls.Find("btnEnter", True)(0), Button).PerformClick()
                                 Next
                             End Sub
        Return tmr
    End Function

    ''' <summary>
    ''' Presses a button of the main screen's menu (runs its Click handler) as the start would have left the screen:
    ''' its Load (the start, which ends at the licence refusal) is not run; the test sets the globals it would have set.
    ''' </summary>
    Private Sub OnMenu(seen As List(Of String), user As String, password As String, button As String, after As Action(Of Form), Optional vecPos145 As Boolean = False)
        ' The form, the timer and the dialogs that the click opens are all created and driven
        ' inside the delegate given to OnUiThread.
        OnUiThread(Sub()
                       SetTerminal(fx)
                       ' mVecPos holds the terminal flags, and index 144 is the 1-based flag 145.
                       ' The string must have at least 145 characters, or the assignment to index
                       ' 144 throws.
                       If vecPos145 Then
                           Dim v = CStr(GetGlobal("mVecPos")).ToCharArray() : v(144) = "1"c
                           SetGlobal("mVecPos", New String(v))
                       End If
                       Using mp As New PosPdv.frmPos_MenuPrincipal
                           ' The window exists (not shown, so no Load): closing it raises FormClosed.
                           Dim h = mp.Handle
                           ' closed records whether the clicked handler closed the main screen. A
                           ' close needs the window handle created above.
                           Dim closed = False
                           AddHandler mp.FormClosed, Sub() closed = True
                           ' The timer is armed before the click. The handler opens modal login
                           ' dialogs and does not return until they close, so only ticks running
                           ' inside their message loop can answer them.
                           Dim tmr = Login(seen, user, password)
                           ' The Click handlers are private, so reflection finds them by name
                           ' ("btnMin" gives btnMin_Click). Each is called with a null sender and
                           ' empty arguments, since the screen's Load never runs.
                           mp.GetType().GetMethod(button & "_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(mp, {Nothing, EventArgs.Empty})
                           ' The timer stops as soon as the handler returns, so it cannot answer
                           ' dialogs from a later OnMenu call in the same test.
                           tmr.Stop()
                           ' "closed" is added after the handler has finished, so it always comes
                           ' after the dialog names and messages in seen.
                           If closed Then seen.Add("closed")
                           ' after reads the form before Using disposes it. The minimise tests
                           ' capture WindowState here.
                           after(mp)
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub Minimise_asks_user_and_password_and_refuses_a_wrong_password()
        ' Flag 64 allows minimising. The correct password is tried first, then a wrong one for the
        ' same employee.
        Employee("1201", "4321", 64)
        Dim seen As New List(Of String)
        Dim state As FormWindowState = FormWindowState.Normal
        OnMenu(seen, "1201", "4321", "btnMin", Sub(mp) state = mp.WindowState)
        ' A correct password raises no message box, so seen holds only the two dialog names.
        Assert.Equal({"frmPos_Usuario", "frmPos_Password"}, seen.ToArray())
        Assert.Equal(FormWindowState.Minimized, state)
        seen.Clear()
        OnMenu(seen, "1201", "1111", "btnMin", Sub(mp) state = mp.WindowState)
        ' The refusal text follows the two dialogs, and the window is left in its Normal state.
        Assert.Equal({"frmPos_Usuario", "frmPos_Password", "La contraseña de 1201,  es incorrecta."}, seen.ToArray())
        Assert.Equal(FormWindowState.Normal, state)
    End Sub

    <Fact>
    Public Sub Close_asks_user_and_password_and_refuses_a_wrong_password()
        ' Flag 8 allows closing. The wrong password comes first, so both outcomes are checked on
        ' one employee.
        Employee("1202", "4321", 8)
        Dim seen As New List(Of String)
        OnMenu(seen, "1202", "1111", "btnCerApl", Sub(mp) Return)
        Assert.Equal({"frmPos_Usuario", "frmPos_Password", "La contraseña de 1202,  es incorrecta."}, seen.ToArray())
        seen.Clear()
        OnMenu(seen, "1202", "4321", "btnCerApl", Sub(mp) Return)
        Assert.Equal({"frmPos_Usuario", "frmPos_Password", "closed"}, seen.ToArray())
    End Sub

    <Fact>
    Public Sub Close_refuses_an_unknown_employee_and_one_without_the_permission()
        Employee("1203", "4321", 64)
        ' Deleting 1299 makes sure that number does not exist. Employee 1203 has flag 64 but not
        ' 8, so it may minimise but not close.
        Exec(fx.Db, "DELETE FROM PdvEmp WHERE PdvEmp_Cve = '1299'")
        Dim seen As New List(Of String)
        OnMenu(seen, "1299", "4321", "btnCerApl", Sub(mp) Return)
        OnMenu(seen, "1203", "4321", "btnCerApl", Sub(mp) Return)
        ' Both refusals come right after frmPos_Usuario, so frmPos_Password never opens for either
        ' employee.
        Assert.Equal({"frmPos_Usuario", "El número de empleado 1299,  no existe.", "frmPos_Usuario", "Opción no autorizada para el 1203"}, seen.ToArray())
    End Sub

    <Fact>
    Public Sub An_employee_without_a_password_is_warned_and_the_till_still_closes()
        ' With an empty password, Login presses no digit on frmPos_Password, only btnEnter. The
        ' recommendation message then comes before the close.
        Employee("1204", "", 8)
        Dim seen As New List(Of String)
        OnMenu(seen, "1204", "", "btnCerApl", Sub(mp) Return)
        Assert.Equal({"frmPos_Usuario", "frmPos_Password", "Se recomienda utilizar contraseña", "closed"}, seen.ToArray())
    End Sub

    <Fact>
    Public Sub A_terminal_with_flag_145_minimises_without_a_login()
        Dim seen As New List(Of String)
        Dim state As FormWindowState = FormWindowState.Normal
        ' No employee row is created. Flag 145 makes the handler minimise without opening any
        ' dialog, so seen stays empty even though Login's timer is running.
        OnMenu(seen, "1201", "4321", "btnMin", Sub(mp) state = mp.WindowState, vecPos145:=True)
        Assert.Empty(seen)
        Assert.Equal(FormWindowState.Minimized, state)
    End Sub
End Class

' 008 PosPdv: behind the licence check, the manager's jobs from Cuenta: sold-out PLUs (frmPos_PluAgotado marks a
' PLU sold out, position 5 of PdvPlu_Vec, and the order screen then refuses it; a second touch releases it, and
' "Activar todo" releases them all) and releasing concurrency (every employee, account and terminal left "in use"
' is freed). Reprints are in ClosedAccountTests and KitchenOrderTests.
<Collection("till")>
Public Class ManagerTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    ''' <summary>PLU 10180 on button 1 of board T80.</summary>
    Private Sub Board()
        ' PLU 10180 is recreated on every call with 100 zeros as its flags, so position 5, the
        ' sold-out mark, always starts clear.
        Exec(fx.Db, "DELETE FROM PdvPlu WHERE PdvPlu_Cve = '10180'")
        Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1, PdvPlu_Tab, PdvPlu_Mod, PdvPlu_Pre2, PdvPlu_Pre3, PdvPlu_Pre4, PdvPlu_Pre5, PdvPlu_Pre6, PdvPlu_Pre7, PdvPlu_Pre8, PdvPlu_Pre9, PdvPlu_Vec, PdvPlu_Inv, PdvPlu_TabIva) VALUES ('10180', 'PASTEL DE CHOCOLATE', 'PASTEL CHOCOLATE', 60.00, '', '0', 0,0,0,0,0,0,0,0, @p0, 0, '1')", StrDup(100, "0"))
        ' The board and its buttons are created only once. Later calls keep them, since only the
        ' PLU is reset.
        If CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvTbt WHERE PdvTbt_Cve = 'T80'")) > 0 Then Exit Sub
        Exec(fx.Db, "INSERT INTO PdvTbt (PdvTbt_Cve, PdvTbt_Des, PdvTbt_Exh, PdvTbt_Cua) VALUES ('T80', 'POSTRES', @p0, @p0)", StrDup(100, "0"))
        ' Button keys run from T80001 to T80100, with b formatted to three digits. Only button 1
        ' carries the PLU and a caption; the other 99 are empty.
        For b = 1 To 100
            Exec(fx.Db, "INSERT INTO PdvTbc (PdvTbc_Cve, PdvTbc_Tab, PdvTbc_Btn, PdvTbc_Plu, PdvTbc_Txt, PdvTbc_Img, PdvTbc_NegBla, PdvTbc_TamLet, PdvTbc_NorNeg, PdvTbc_Mod) VALUES (@p0, 'T80', @p1, @p2, @p3, '', 0, 4, 0, '0')",
                 "T80" & b.ToString("000"), b.ToString(), If(b = 1, "10180", ""), If(b = 1, "PASTEL", ""))
        Next
    End Sub

    ''' <summary>The terminal after the start (its catalogues read by the start's own routines) and a manager logged in
    ''' to sell with the given flags of PdvEmp_Vec (1-based).</summary>
    Private Sub Terminal(ParamArray flags As Integer())
        ' StartTerminal runs first, and the globals set afterwards override what it left. Both the
        ' start board and the payment board point at T80.
        StartTerminal(fx)
        SetGlobal("mTabIni", "T80") : SetGlobal("mTabPag", "T80")
        ' This is the same 1-based mapping as Employee, over 250 characters, so Terminal(63) sets
        ' index 62 and Terminal() sets none.
        Dim v = StrDup(250, "0").ToCharArray()
        For Each f In flags : v(f - 1) = "1"c : Next
        SetGlobal("mVecEmp", New String(v))
        ' Employee 1401 at level 9 is both the logged-in user and the access user. The
        ' account-related globals are cleared so Cuenta opens with no account in progress.
        SetGlobal("mEmp", "1401") : SetGlobal("mAut", "9") : SetGlobal("mNomEmpL", "GERENTE 1401")
        SetGlobal("modClaveUsuarioAcceso", "1401") : SetGlobal("modNombreUsuarioAcceso", "GERENTE 1401")
        SetGlobal("mCli", "") : SetGlobal("mTip", 0) : SetGlobal("mCdx", 0) : SetGlobal("mbolES", False) : SetGlobal("mbolCobNotSep", False)
    End Sub

    ''' <summary>Shows Cuenta, presses <paramref name="button"/> as the waiter would, and closes it.</summary>
    Private Sub Press(button As String)
        ' Show followed by DoEvents lets Cuenta finish loading before the click. The second
        ' DoEvents runs whatever the click queued. Using disposes the screen, so each Press starts
        ' from a fresh Cuenta.
        Using frm As New PosPdv.frmPos_Cuenta
            frm.Show()
            Application.DoEvents()
            CType(frm.Controls.Find(button, True)(0), Button).PerformClick()
            Application.DoEvents()
        End Using
    End Sub

    ''' <summary>Touches the row of PLU 10180 in the sold-out screen (after the tick that found it).</summary>
    Private Shared Sub TouchPlu(f As Form, states As List(Of String))
        ' The touch is queued with BeginInvoke, so it runs after the current tick handler returns,
        ' on the sold-out screen's thread.
        f.BeginInvoke(New Action(Sub()
                                     Dim grd = CType(f.Controls.Find("grdPlu", True)(0), DataGridView)
                                     ' The row is found by its trimmed PLU code. First throws if
                                     ' 10180 is not listed.
                                     Dim row = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Plu").Value).Trim() = "10180")
                                     grd.CurrentCell = row.Cells("Plu")
                                     ' The private click handler is called with column 0 and the
                                     ' row's index, as a touch on that row would call it.
                                     f.GetType().GetMethod("grdPlu_CellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {grd, New DataGridViewCellEventArgs(0, row.Index)})
                                     ' The row is looked up again after the handler runs. Its
                                     ' trimmed PluAgo cell is then recorded in brackets: "[A]"
                                     ' after marking, "[]" after releasing.
                                     Dim now = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Plu").Value).Trim() = "10180")
                                     states.Add("[" & CStr(now.Cells("PluAgo").Value).Trim() & "]")
                                     ' Leaving by btnSalir is what closes the screen. By the
                                     ' test's own comment, that is also when the boards are
                                     ' reloaded.
                                     CType(f.Controls.Find("btnSalir", True)(0), Button).PerformClick()
                                 End Sub))
    End Sub

    <Fact>
    Public Sub A_PLU_marked_sold_out_is_refused_on_the_order_screen_and_released_again()
        Board()
        Exec(fx.Db, "DELETE FROM PdvCta WHERE PdvCta_Cta = @p0", "000781")
        ' Account 000781 is opened by 1401 for two people, as the account the order screen will
        ' work on.
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_NumImp, PdvCta_StaAbi, PdvCta_NomCta, PdvCta_Tip) VALUES ('14:10', GETDATE(), '01', @p0, 2, 1, '1401', 0, 0, '0', 'MESA 781', 1)", "000781")
        ' The account's pointer is the highest PdvCta_Con for that number. The delete above leaves
        ' only the new row.
        Dim ptr = CInt(Scalar(fx.Db, "SELECT MAX(PdvCta_Con) FROM PdvCta WHERE PdvCta_Cta = @p0", "000781"))
        Dim seen As New List(Of String), states As New List(Of String), lines As New List(Of String)
        Dim vecMarked As String = Nothing
        OnUiThread(Sub()
                       Dim tmr = AnswerDialogs(seen)
                       AddHandler tmr.Tick, Sub()
                                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                    ' Every sold-out screen that opens is touched once.
                                                    ' Tag stops a screen that is still open from being
                                                    ' touched again on a later tick.
                                                    If f.GetType().Name = "frmPos_PluAgotado" AndAlso f.Visible AndAlso f.Tag Is Nothing Then f.Tag = "answered" : TouchPlu(f, states)
                                                Next
                                            End Sub
                       ' Without flag 63 Cuenta refuses the screen; with it the PLU is touched once: sold out.
                       Terminal()
                       Press("btnPluAgotado")
                       Terminal(63)
                       Press("btnPluAgotado")
                       ' The flags are read right after the first touch and before the order
                       ' screen or the second touch, so position 5 shows the mark itself.
                       vecMarked = CStr(Scalar(fx.Db, "SELECT PdvPlu_Vec FROM PdvPlu WHERE PdvPlu_Cve = '10180'"))
                       ' The order screen, on the boards the sold-out screen reloaded on leaving: button 1 is refused.
                       SetGlobal("mAbr", "1401") : SetGlobal("mPtr", ptr) : SetGlobal("mCta", "000781")
                       ' mNot, mPer and mTip mirror the account row inserted above: one note, two
                       ' people, type 1.
                       SetGlobal("mNot", "1") : SetGlobal("mPer", "2") : SetGlobal("mTip", 1)
                       Dim ord As New PosPdv.frmPos_Ordenar
                       ' With AllowUserToAddRows off, the grid holds only real lines, and no empty
                       ' new row is read as a PLU.
                       CType(ord.Controls.Find("grdCdx", True)(0), DataGridView).AllowUserToAddRows = False
                       ' Shown fires inside ShowDialog. BeginInvoke defers the clicks until the
                       ' dialog's own message loop runs them.
                       AddHandler ord.Shown, Sub() ord.BeginInvoke(New Action(Sub()
                                                                                  CType(ord.Controls.Find("btn01", True)(0), Button).PerformClick()
                                                                                  ' Ten rounds of DoEvents with short sleeps give the
                                                                                  ' timer time to answer the "Plu Agotado" box that
                                                                                  ' the refused button raises.
                                                                                  For i = 1 To 10 : Application.DoEvents() : Thread.Sleep(30) : Next
                                                                                  ' Every line's PLU is collected. The assert expects
                                                                                  ' 10180 to be absent, since button 1 was refused.
                                                                                  For Each r As DataGridViewRow In CType(ord.Controls.Find("grdCdx", True)(0), DataGridView).Rows
                                                                                      lines.Add(Convert.ToString(r.Cells("Plu").Value).Trim())
                                                                                  Next
                                                                                  ord.Close()
                                                                              End Sub))
                       ' ShowDialog blocks until Close in the Shown callback. No Using wraps this
                       ' form, so it is disposed by hand.
                       ord.ShowDialog()
                       ord.Dispose()
                       ' Touched again, it is released.
                       Press("btnPluAgotado")
                       tmr.Stop()
                   End Sub)
        ' Cuenta's refusal without flag 63 comes first, then the order screen's sold-out message.
        ' The sold-out screen itself raises no message box.
        Assert.Equal({"Opción no autorizada", "Plu Agotado"}, seen.ToArray())
        ' One entry per touch: the first marks the PLU ("[A]") and the second releases it ("[]").
        ' The refused Press opened no screen and added nothing.
        Assert.Equal({"[A]", "[]"}, states.ToArray())
        Assert.Equal("1", Mid(vecMarked, 5, 1))
        Assert.DoesNotContain("10180", lines)
        Assert.Equal("0", Mid(CStr(Scalar(fx.Db, "SELECT PdvPlu_Vec FROM PdvPlu WHERE PdvPlu_Cve = '10180'")), 5, 1))
    End Sub

    <Fact>
    Public Sub Releasing_concurrency_frees_employees_accounts_and_terminals_for_a_manager_only()
        Exec(fx.Db, "DELETE FROM PdvEmp WHERE PdvEmp_Cve = '1402'")
        ' Waiter 1402 is stored with status '1', in use, so the release has an employee to free.
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw, PdvEmp_UltCta, PdvEmp_Turno, PdvEmp_Email) VALUES ('1402', 'MESERO 1402', 'MES1402', '1', '0', @p0, '1234', 0, '1', '')", StrDup(200, "0"))
        Exec(fx.Db, "DELETE FROM PdvCta WHERE PdvCta_Cta = @p0", "000782")
        ' Account 000782 is stored with PdvCta_Sta '1', in use by a terminal.
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_NumImp, PdvCta_StaAbi, PdvCta_Sta, PdvCta_NomCta, PdvCta_Tip) VALUES ('14:10', GETDATE(), '01', @p0, 2, 1, '1402', 0, 0, '0', '1', 'MESA 782', 1)", "000782")
        ' Another terminal, left in use by a till that stopped.
        Exec(fx.Db, "DELETE FROM PdvPos WHERE PdvPos_Cve = '79'")
        Exec(fx.Db, "INSERT INTO PdvPos (PdvPos_Cve, PdvPos_Des, PdvPos_Sta, PdvPos_Ip) VALUES ('79', 'CAJA 79', '1', '127.0.0.1')")
        Dim seen As New List(Of String)
        Dim inUse As String = Nothing
        ' check packs the three in-use counts into one number: employee × 100 + account × 10 +
        ' terminal. All three in use gives "111"; all freed gives "0".
        Dim check = Function() CStr(Scalar(fx.Db, "SELECT (SELECT COUNT(*) FROM PdvEmp WHERE PdvEmp_Cve = '1402' AND PdvEmp_Sta = '1') * 100 + (SELECT COUNT(*) FROM PdvCta WHERE PdvCta_Cta = '000782' AND PdvCta_Sta = '1') * 10 + (SELECT COUNT(*) FROM PdvPos WHERE PdvPos_Cve = '79' AND PdvPos_Sta = '1')"))
        OnUiThread(Sub()
                       Dim tmr = AnswerDialogs(seen)
                       Terminal()
                       Press("btnLibConcEmp")
                       ' The first Press has no flag 66 and is refused, so check still reads "111"
                       ' here.
                       inUse = check()
                       ' Flag 66: may release concurrency.
                       Terminal(66)
                       Press("btnLibConcEmp")
                       tmr.Stop()
                   End Sub)
        Assert.Equal({"Llame al gerente para liberar concurrencia", "Concurrencia liberada"}, seen.ToArray())
        Assert.Equal("111", inUse)
        Assert.Equal("0", check())
        ' The release is logged once in PdvSeguridad under manager 1401, the employee set by
        ' Terminal.
        Assert.Equal(1, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvSeguridad WHERE PdvSeguridad_Num = '1401' AND PdvSeguridad_Act LIKE 'Se liberó concurrencia%'")))
    End Sub

    <Fact>
    Public Sub Activar_todo_releases_every_sold_out_PLU()
        Board()
        Exec(fx.Db, "DELETE FROM PdvPlu WHERE PdvPlu_Cve = '10183'")
        Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1, PdvPlu_Tab, PdvPlu_Mod, PdvPlu_Pre2, PdvPlu_Pre3, PdvPlu_Pre4, PdvPlu_Pre5, PdvPlu_Pre6, PdvPlu_Pre7, PdvPlu_Pre8, PdvPlu_Pre9, PdvPlu_Vec, PdvPlu_Inv, PdvPlu_TabIva) VALUES ('10183', 'PAY DE QUESO', 'PAY QUESO', 55.00, '', '0', 0,0,0,0,0,0,0,0, @p0, 0, '1')", StrDup(100, "0"))
        ' "00001" followed by 95 zeros sets position 5 on both PLUs, so the screen opens with both
        ' marked sold out.
        Exec(fx.Db, "UPDATE PdvPlu SET PdvPlu_Vec = @p0 WHERE PdvPlu_Cve IN ('10180', '10183')", "00001" & StrDup(95, "0"))
        Dim shown As String = Nothing
        OnUiThread(Sub()
                       Terminal(63)
                       Using f As New PosPdv.frmPos_PluAgotado
                           f.Show()
                           Application.DoEvents()
                           Dim grd = CType(f.Controls.Find("grdPlu", True)(0), DataGridView)
                           ' state joins the trimmed PluAgo cells of the two PLUs with a comma.
                           ' "A,A" means both are marked; "," means two empty cells, both
                           ' released.
                           Dim state = Function() String.Join(",", grd.Rows.Cast(Of DataGridViewRow).Where(Function(r) {"10180", "10183"}.Contains(CStr(r.Cells("Plu").Value).Trim())).Select(Function(r) CStr(r.Cells("PluAgo").Value).Trim()))
                           shown = state()
                           CType(f.Controls.Find("btnActTodo", True)(0), Button).PerformClick()
                           Application.DoEvents()
                           ' The state before and after the button is kept in one string, so a
                           ' single assert checks both.
                           shown &= " -> " & state()
                       End Using
                   End Sub)
        Assert.Equal("A,A -> ,", shown)
        ' The database has to agree with the grid: neither PLU keeps a '1' in position 5.
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvPlu WHERE PdvPlu_Cve IN ('10180', '10183') AND SUBSTRING(PdvPlu_Vec, 5, 1) = '1'")))
    End Sub

    <Fact>
    Public Sub A_click_on_a_column_header_of_the_sold_out_list_marks_no_PLU()
        Board()
        ' The snapshot lists every PLU as code=flag, using position 5 of its flags and sorted by
        ' code. A change to any PLU alters the string.
        Dim states = Function() String.Join(",", fx.Db.Table("BDPdv", "SELECT PdvPlu_Cve, SUBSTRING(PdvPlu_Vec, 5, 1) FROM PdvPlu ORDER BY PdvPlu_Cve").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).Trim() & "=" & Convert.ToString(r(1))))
        Dim before = states()
        OnUiThread(Sub()
                       Terminal(63)
                       Using f As New PosPdv.frmPos_PluAgotado
                           f.Show()
                           Application.DoEvents()
                           ' The tooltip invites a click on a column to sort: the grid raises CellClick for the header (row -1).
                           Dim grd = CType(f.Controls.Find("grdPlu", True)(0), DataGridView)
                           ' Row index -1 is a header cell. The test expects the handler to change
                           ' no PLU's flag when given one.
                           f.GetType().GetMethod("grdPlu_CellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {grd, New DataGridViewCellEventArgs(1, -1)})
                           Application.DoEvents()
                       End Using
                   End Sub)
        Assert.Equal(before, states())
    End Sub
End Class
