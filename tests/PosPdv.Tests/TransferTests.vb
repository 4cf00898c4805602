' 008 PosPdv: the transfers screen (frmPos_Transferencias, opened from Cuenta's "Transferir" button and from
' the table map) behind the licence check. The test sets what the start and the login leave (terminal,
' employee allowed to transfer) and opens the screen; the user's picks are the screen's own handlers: the
' account in the list, the keypad (account, then waiter), the lines picked one touch at a time in the source
' grid, the arrow. Modes: a new number for the account (waiter), a new number and waiter (manager), all of
' one account into another open one (manager), the picked lines into another open one (manager), the shift
' change (every open account of one waiter to another), the table map's two-click transfer; Cuenta's button;
' and the refusals the screen checks.

<Collection("till")>
Public Class TransferTests

    ''' <summary>
    ''' Fixture shared by the "till" collection; its Db is the database every helper reads and
    ''' writes.
    ''' </summary>
    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    ''' <summary>
    ''' Recreates the employee with the given level and shift. Every waiter gets status '0', all 200
    ''' flags off and password 1234. A turno of "0" means off shift.
    ''' </summary>
    Private Sub Waiter(cve As String, aut As String, Optional turno As String = "1")
        Exec(fx.Db, "DELETE FROM PdvEmp WHERE PdvEmp_Cve = @p0", cve)
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw, PdvEmp_UltCta, PdvEmp_Turno, PdvEmp_Email) VALUES (@p0, @p1, @p2, '0', @p3, @p4, '1234', 0, @p5, '')",
             cve, "MESERO " & cve, "MES" & cve, aut, StrDup(200, "0"), turno)
    End Sub

    ''' <summary>An open account (status <paramref name="sta"/>: "1" while a terminal has it open) with one line per PLU
    ''' (quantity 1, price 10); returns its pointer (PdvCta_Con).</summary>
    Private Function Account(cta As String, abr As String, sta As String, ParamArray plus As String()) As Integer
        ' Lines and payments hang off the pointer, not the account number. The rows of every
        ' earlier pointer for this number are deleted first, then the account rows themselves.
        For Each ptr In Table("SELECT PdvCta_Con FROM PdvCta WHERE PdvCta_Cta = @p0", cta)
            Exec(fx.Db, "DELETE FROM PdvCdx WHERE PdvCdx_Ptr = @p0", ptr)
            Exec(fx.Db, "DELETE FROM PdvPag WHERE PdvPag_Ptr = @p0", ptr)
        Next
        Exec(fx.Db, "DELETE FROM PdvCta WHERE PdvCta_Cta = @p0", cta)
        ' PdvCta_Sub is 10 per PLU, matching each line's quantity 1 at price 10. Three PLUs give a
        ' subtotal of 30.
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_NumImp, PdvCta_StaAbi, PdvCta_Sta, PdvCta_NomCta, PdvCta_Tip) VALUES ('14:10', GETDATE(), '01', @p0, 2, 1, @p1, @p2, 0, '0', @p3, @p4, 1)",
             cta, abr, 10 * plus.Length, sta, "MESA " & cta)
        ' The new row's pointer is read back as the highest PdvCta_Con for its number. The delete
        ' above leaves only this row.
        Dim con = CInt(Scalar(fx.Db, "SELECT MAX(PdvCta_Con) FROM PdvCta WHERE PdvCta_Cta = @p0", cta))
        For Each plu In plus
            ' Each PLU becomes one line under the same pointer and account, with the waiter in
            ' both Abr and Ord. An account given no PLUs gets no lines.
            Exec(fx.Db, "INSERT INTO PdvCdx (PdvCdx_Ptr, PdvCdx_Hor, PdvCdx_Fec, PdvCdx_Pos, PdvCdx_Cta, PdvCdx_Not, PdvCdx_StaEnv, PdvCdx_Can, PdvCdx_Uni, PdvCdx_Sub, PdvCdx_Vod, PdvCdx_Plu, PdvCdx_Iva, PdvCdx_Abr, PdvCdx_Ord, PdvCdx_Loc, PdvCdx_Reo, PdvCdx_NomL, PdvCdx_NomC, PdvCdx_StaAbi) VALUES (@p0, '14:12', GETDATE(), '01', @p1, 1, 's', 1, 10, 10, '0', @p2, 0, @p3, @p3, '1', '0', @p4, @p4, '0')",
                 con, cta, plu, abr, "PLATILLO " & plu)
        Next
        Return con
    End Function

    Private Sub Payment(ptr As Integer, cta As String, plu As String, imp As Decimal)
        ' The payment row sits under the account's pointer. plu is the payment's code (the tests
        ' use 929.. and 930..) and imp is its amount.
        Exec(fx.Db, "INSERT INTO PdvPag (PdvPag_Ptr, PdvPag_Hor, PdvPag_Fec, PdvPag_Pos, PdvPag_Cta, PdvPag_Not, PdvPag_StaEnv, PdvPag_Abr, PdvPag_Ord, PdvPag_Loc, PdvPag_Plu, PdvPag_NomL, PdvPag_NomC, PdvPag_Imp) VALUES (@p0, '14:20', GETDATE(), '01', @p1, 1, 's', '', '', '1', @p2, 'PAGO', 'PAGO', @p3)",
             ptr, cta, plu, imp)
    End Sub

    Private Function Table(sql As String, ParamArray values As Object()) As List(Of Object)
        Dim rows As New List(Of Object)
        Using cn As New SqlConnection(fx.Db.ConnectionString("BDPdv"))
            cn.Open()
            Using cmd As New SqlCommand(sql, cn)
                For i = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Using rd = cmd.ExecuteReader()
                    While rd.Read()
                        rows.Add(rd.GetValue(0))
                    End While
                End Using
            End Using
        End Using
        Return rows
    End Function

    Private Function Str(sql As String, ParamArray values As Object()) As String
        ' Convert.ToString turns a null or DBNull result into an empty string, so a missing value
        ' compares as "" instead of throwing.
        Return Convert.ToString(Scalar(fx.Db, sql, values)).Trim()
    End Function

    ''' <summary>The login as the start leaves it: employee, level, flag 3 (transfers) and no pending table-map transfer.</summary>
    Private Sub LogIn(cve As String, aut As String)
        SetTerminal(fx)
        Dim vecEmp = StrDup(200, "0").ToCharArray()
        ' Index 2 is the 1-based flag 3. No other flag is set.
        vecEmp(2) = "1"c
        SetGlobal("mVecEmp", New String(vecEmp))
        SetGlobal("mEmp", cve) : SetGlobal("mAut", aut) : SetGlobal("mNomEmpL", "MESERO " & cve)
        SetGlobal("mOpcAm", 0) : SetGlobal("mCta", "") : SetGlobal("mCta2", "")
    End Sub

    ''' <summary>A touch on the account in the list of open accounts.</summary>
    Private Sub Pick(frm As Form, cta As String)
        Dim grd = CType(frm.Controls.Find("grdCta", True)(0), DataGridView)
        ' First throws if the account is not in the list. An account that the list leaves out
        ' therefore fails the test here, not as a refusal message.
        Dim row = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Cta").Value).Trim() = cta)
        grd.CurrentCell = row.Cells("Cta")
        ' The row is made current first, then the private CellClick handler runs with column 0 and
        ' the row's index.
        Invoke(frm, "grdCta_CellClick", grd, New DataGridViewCellEventArgs(0, row.Index))
    End Sub

    ''' <summary>A touch on the source line of PLU <paramref name="plu"/> (the grid picks and drops rows one touch at a time).</summary>
    Private Sub Touch(frm As Form, plu As String)
        Dim grd = CType(frm.Controls.Find("grdCdxF", True)(0), DataGridView)
        Dim row = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) Convert.ToString(r.Cells("Plu").Value).Trim() = plu)
        ' OnCellMouseDown is protected on DataGridView, so reflection raises it. The event is a
        ' left press on column 1 of the line at offset 2,2, and the same call both picks and drops
        ' a line.
        Dim down = GetType(DataGridView).GetMethod("OnCellMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        down.Invoke(grd, {New DataGridViewCellMouseEventArgs(1, row.Index, 2, 2, New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))})
        Application.DoEvents()
    End Sub

    Private Sub Keys(frm As Form, digits As String)
        For Each ch In digits
            ' Letters use the same naming as digits: "B07" presses btnB, btn0 and btn7.
            CType(frm.Controls.Find("btn" & ch, True)(0), Button).PerformClick()
        Next
        ' Every call finishes with btnEnter, so each Keys call submits exactly one entry for the
        ' screen to check.
        CType(frm.Controls.Find("btnEnter", True)(0), Button).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>The arrow, a picture the user touches once it is enabled; False when it was not.</summary>
    Private Function Arrow(frm As Form) As Boolean
        Dim pic = frm.Controls.Find("picTransf", True)(0)
        ' A hidden or disabled arrow returns False without a click. True only means the click was
        ' made; in the manager refusal test it is True twice with nothing moved.
        If Not (pic.Visible AndAlso pic.Enabled) Then Return False
        Invoke(frm, "picTransf_Click", pic, EventArgs.Empty)
        Application.DoEvents()
        Return True
    End Function

    Private Sub Press(frm As Form, name As String)
        CType(frm.Controls.Find(name, True)(0), Button).PerformClick()
        Application.DoEvents()
    End Sub

    Private Shared Sub Invoke(frm As Form, name As String, ParamArray args As Object())
        ' If no private instance method has that name, m is Nothing and the call below throws.
        Dim m = frm.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Try
            m.Invoke(frm, args)
        Catch ex As Reflection.TargetInvocationException
            ' A handler's own exception is rethrown in place of the reflection wrapper, so the
            ' test reports the screen's error.
            Throw ex.InnerException
        End Try
    End Sub

    ''' <summary>Opens the screen (Cuenta's button shows it modal; here it is shown and driven from this thread), runs
    ''' <paramref name="steps"/> once it shows, and leaves it by its "Salir".</summary>
    Private Sub Screen(seen As List(Of String), steps As Action(Of Form), Optional more As Action(Of Form) = Nothing)
        Dim tmr = AnswerDialogs(seen)
        If more IsNot Nothing Then
            ' more is given every open form on every tick, so it must skip forms it has already
            ' answered; Lookups does this with Tag.
            AddHandler tmr.Tick, Sub()
                                     For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         more(f)
                                     Next
                                 End Sub
        End If
        Using frm As New PosPdv.frmPos_Transferencias
            frm.Show()
            Application.DoEvents()
            ' steps start after Show and one DoEvents, so the list of open accounts is filled by
            ' the time they run.
            steps(frm)
            ' Leaving by "Salir" frees the accounts the screen held.
            Press(frm, "btnSalir")
        End Using
        ' The timer stops only after Salir and disposal, so any message raised while leaving is
        ' still answered and recorded.
        tmr.Stop()
    End Sub

    <Fact>
    Public Sub A_waiter_moves_his_account_to_a_new_number()
        Waiter("1701", "1")
        ' Account 000301 is closed ('0') under level-1 waiter 1701 and holds two lines.
        Dim ptr = Account("000301", "1701", "0", "10101", "10102")
        Dim seen As New List(Of String)
        Dim moved As Boolean
        OnUiThread(Sub()
                       LogIn("1701", "1")
                       Screen(seen, Sub(frm)
                                        Pick(frm, "000301")
                                        ' "302" is keyed, and the asserts read the account back as
                                        ' 000302, a six-digit number.
                                        Keys(frm, "302")
                                        moved = Arrow(frm)
                                    End Sub)
                   End Sub)
        Assert.Empty(seen)
        Assert.True(moved)
        Assert.Equal("000302", Str("SELECT PdvCta_Cta FROM PdvCta WHERE PdvCta_Con = @p0", ptr))
        Assert.Equal("1701", Str("SELECT PdvCta_Abr FROM PdvCta WHERE PdvCta_Con = @p0", ptr))
        ' After Salir the moved account is back at status '0', free for any terminal.
        Assert.Equal("0", Str("SELECT PdvCta_Sta FROM PdvCta WHERE PdvCta_Con = @p0", ptr))
        Assert.Equal(2, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCdx WHERE PdvCdx_Ptr = @p0 AND PdvCdx_Cta = '000302'", ptr)))
        ' The transfer is recorded: one row per line, one for the account (type 0: the whole account).
        Assert.Equal(2, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvTfp WHERE PdvTfp_Ct1 = '000301' AND PdvTfp_Ct2 = '000302' AND PdvTfp_Gte = '1701'")))
        ' PdvTfc_Plu is 2 here, the number of lines the moved account holds.
        Assert.Equal("2", Str("SELECT PdvTfc_Plu FROM PdvTfc WHERE PdvTfc_Ct1 = '000301' AND PdvTfc_Ct2 = '000302' AND PdvTfc_Tip = '0'"))
    End Sub

    <Fact>
    Public Sub A_manager_moves_an_account_to_a_new_number_and_waiter()
        Waiter("1711", "1") : Waiter("1712", "1") : Waiter("1719", "9")
        Dim ptr = Account("000311", "1711", "0", "10101")
        Dim seen As New List(Of String), asked As New List(Of String)
        ' The new waiter is not keyed. The employee lookup picks 1712, and Lookups takes it from
        ' this queue.
        Dim picks As New Queue(Of String)({"1712"})
        OnUiThread(Sub()
                       LogIn("1719", "9")
                       SetGlobal("mTipAut", "")
                       Screen(seen, Sub(frm)
                                        Pick(frm, "000311")
                                        Keys(frm, "312")
                                        ' The waiter picked from the employee list rather than keyed.
                                        Press(frm, "btnProRep")
                                        Arrow(frm)
                                    End Sub, Sub(f) Lookups(f, picks, asked))
                   End Sub)
        Assert.Empty(seen)
        ' An empty queue shows that the lookup opened and its only pick was used.
        Assert.Empty(picks)
        Assert.Equal("000312", Str("SELECT PdvCta_Cta FROM PdvCta WHERE PdvCta_Con = @p0", ptr))
        Assert.Equal("1712", Str("SELECT PdvCta_Abr FROM PdvCta WHERE PdvCta_Con = @p0", ptr))
        ' The line follows the account to both the new number and the new waiter.
        Assert.Equal("000312/1712", Str("SELECT PdvCdx_Cta + '/' + PdvCdx_Abr FROM PdvCdx WHERE PdvCdx_Ptr = @p0", ptr))
    End Sub

    <Fact>
    Public Sub A_manager_joins_an_account_into_another_open_one()
        Waiter("1721", "1") : Waiter("1722", "1") : Waiter("1729", "9")
        Dim src = Account("000321", "1721", "0", "10101", "10102")
        Dim dst = Account("000322", "1722", "0", "10103")
        ' A partial payment on each (PLU 929...) and a tip on the source.
        Payment(src, "000321", "92901", 5) : Payment(src, "000321", "93001", 2)
        Payment(dst, "000322", "92901", 5)
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       LogIn("1729", "9")
                       Screen(seen, Sub(frm)
                                        Pick(frm, "000321")
                                        Keys(frm, "322")
                                        Arrow(frm)
                                    End Sub)
                   End Sub)
        Assert.Empty(seen)
        ' Every line and payment goes to the destination under its waiter; the emptied source is deleted.
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCdx WHERE PdvCdx_Ptr = @p0", src)))
        ' The destination ends with three lines (its own and the two moved), all under its waiter
        ' 1722.
        Assert.Equal(3, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCdx WHERE PdvCdx_Ptr = @p0 AND PdvCdx_Cta = '000322' AND PdvCdx_Abr = '1722'", dst)))
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCta WHERE PdvCta_Con = @p0", src)))
        ' Of the two 929 payments one stays; the other payment follows.
        Assert.Equal(1, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvPag WHERE PdvPag_Ptr = @p0 AND PdvPag_Plu = '92901'", dst)))
        Assert.Equal(1, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvPag WHERE PdvPag_Ptr = @p0 AND PdvPag_Plu = '93001'", dst)))
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvPag WHERE PdvPag_Ptr = @p0", src)))
        ' The destination is left at status '0' after Salir.
        Assert.Equal("0", Str("SELECT PdvCta_Sta FROM PdvCta WHERE PdvCta_Con = @p0", dst))
    End Sub

    <Fact>
    Public Sub A_manager_moves_the_lines_picked_into_another_open_account()
        Waiter("1731", "1") : Waiter("1732", "1") : Waiter("1739", "9")
        Dim src = Account("000331", "1731", "0", "10101", "10102", "10103")
        Dim dst = Account("000332", "1732", "0", "10104")
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       LogIn("1739", "9")
                       Screen(seen, Sub(frm)
                                        Pick(frm, "000331")
                                        Keys(frm, "332")
                                        ' Two lines picked, one dropped again: only 10103 goes.
                                        Touch(frm, "10102")
                                        Touch(frm, "10103")
                                        Touch(frm, "10102")
                                        Arrow(frm)
                                    End Sub)
                   End Sub)
        Assert.Empty(seen)
        ' The source keeps 10101 and 10102; 10102 was picked and then dropped.
        Assert.Equal({"10101", "10102"}, Table("SELECT PdvCdx_Plu FROM PdvCdx WHERE PdvCdx_Ptr = @p0 ORDER BY PdvCdx_Plu", src).Select(Function(o) CStr(o).Trim()).ToArray())
        Assert.Equal({"10103", "10104"}, Table("SELECT PdvCdx_Plu FROM PdvCdx WHERE PdvCdx_Ptr = @p0 ORDER BY PdvCdx_Plu", dst).Select(Function(o) CStr(o).Trim()).ToArray())
        Assert.Equal("000332/1732", Str("SELECT PdvCdx_Cta + '/' + PdvCdx_Abr FROM PdvCdx WHERE PdvCdx_Ptr = @p0 AND PdvCdx_Plu = '10103'", dst))
        ' The source stays open with what is left; the move is recorded as type 1 (picked lines).
        Assert.Equal("000331", Str("SELECT PdvCta_Cta FROM PdvCta WHERE PdvCta_Con = @p0", src))
        ' PdvTfp holds one row for each line moved, here only 10103, and PdvTfc_Plu counts them:
        ' 1.
        Assert.Equal("10103", Str("SELECT PdvTfp_Plu FROM PdvTfp WHERE PdvTfp_Ct1 = '000331' AND PdvTfp_Ct2 = '000332' AND PdvTfp_Tip = '1'"))
        Assert.Equal("1", Str("SELECT PdvTfc_Plu FROM PdvTfc WHERE PdvTfc_Ct1 = '000331' AND PdvTfc_Ct2 = '000332' AND PdvTfc_Tip = '1'"))
    End Sub

    ''' <summary>Answers the employee lookup (frmPos_ConsultarEmp) by touching the next employee of <paramref name="picks"/>
    ''' (the confirmation that follows is answered by AnswerDialogs), and the shift change's Yes/No question with Yes.</summary>
    Private Sub Lookups(f As Form, picks As Queue(Of String), asked As List(Of String))
        ' Hidden forms and forms already tagged are skipped, so each lookup and each question is
        ' answered once.
        If Not f.Visible OrElse f.Tag IsNot Nothing Then Exit Sub
        Select Case f.GetType().Name
            Case "frmPos_ConsultarEmp"
                ' Once the queue is empty, a further lookup is left untagged and untouched.
                If picks.Count = 0 Then Exit Sub
                f.Tag = "answered"
                Dim cve = picks.Dequeue()
                Dim grd = CType(f.Controls.Find("grdPlu", True)(0), DataGridView)
                ' The number is searched in every cell of every row, trimmed. First throws if it
                ' is not listed.
                Dim cell = grd.Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell)).First(Function(c) Convert.ToString(c.Value).Trim() = cve)
                ' The pick is queued with BeginInvoke, so the lookup's handler runs after this
                ' tick returns.
                f.BeginInvoke(New Action(Sub()
                                             grd.CurrentCell = cell
                                             Invoke(f, "grdPlu_CellClick", grd, New DataGridViewCellEventArgs(cell.ColumnIndex, cell.RowIndex))
                                         End Sub))
            ' A form of type MessageBoxForm is taken as the Yes/No question. Its title goes to
            ' asked, and setting DialogResult to Yes closes the modal box.
            Case "MessageBoxForm"
                f.Tag = "answered"
                asked.Add(f.Text)
                f.DialogResult = DialogResult.Yes
        End Select
    End Sub

    <Fact>
    Public Sub A_shift_change_moves_every_open_account_of_one_waiter_to_another()
        Waiter("1741", "1") : Waiter("1742", "1") : Waiter("1743", "1") : Waiter("1749", "9")
        Dim a = Account("000341", "1741", "0", "10101")
        Dim b = Account("000342", "1741", "0", "10102", "10103")
        Dim seen As New List(Of String), asked As New List(Of String)
        ' The lookups are answered in this order: 1743 as the first source waiter, who has no
        ' accounts, then 1741 as the source and 1742 as the target.
        Dim picks As New Queue(Of String)({"1743", "1741", "1742"})
        OnUiThread(Sub()
                       LogIn("1749", "9")
                       SetGlobal("mTipAut", "")
                       Screen(seen, Sub(frm)
                                        ' First a waiter with no open account: refused.
                                        Press(frm, "btnCambTur")
                                        ' The refusal for 1743 comes before any question is asked,
                                        ' so asked ends with only the one question from the second
                                        ' attempt.
                                        Press(frm, "btnDeMes")
                                        ' Then from 1741 to 1742.
                                        Press(frm, "btnCambTur")
                                        Press(frm, "btnDeMes")
                                        Press(frm, "btnAmes")
                                    End Sub, Sub(f) Lookups(f, picks, asked))
                   End Sub)
        Assert.Equal({"No tiene cuentas abiertas"}, seen.ToArray())
        Assert.Equal({"Cambio de turno - Transferir cuentas."}, asked.ToArray())
        Assert.Equal("1742", Str("SELECT PdvCta_Abr FROM PdvCta WHERE PdvCta_Con = @p0", a))
        Assert.Equal("1742", Str("SELECT PdvCta_Abr FROM PdvCta WHERE PdvCta_Con = @p0", b))
        ' One PdvTfp row per line moved: 1 + 2 = 3.
        Assert.Equal(3, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvTfp WHERE PdvTfp_Me1 = '1741' AND PdvTfp_Me2 = '1742'")))
        ' PdvTfc has one row per account, with its line count. The numbers stay the same, so Ct2
        ' is the account itself: 000341 with 1 line, 000342 with 2.
        Assert.Equal({"000341 1", "000342 2"}, Table("SELECT PdvTfc_Ct2 + ' ' + CAST(PdvTfc_Plu AS varchar(5)) FROM PdvTfc WHERE PdvTfc_Me1 = '1741' AND PdvTfc_Me2 = '1742' ORDER BY PdvTfc_Ct2").Select(Function(o) CStr(o)).ToArray())
    End Sub

    <Fact>
    Public Sub A_waiter_is_refused_a_zero_the_same_an_existing_or_an_open_account()
        Waiter("1751", "1") : Waiter("1752", "1")
        ' 000350 is marked open ('1') under 1751, so picking it is refused even though 1751 is the
        ' one logged in.
        Account("000350", "1751", "1", "10101")
        Dim ptr = Account("000351", "1751", "0", "10101")
        ' 000352 exists and is closed, and 000353 is open under 1752. As targets they test
        ' "already exists" and "open".
        Account("000352", "1752", "0", "10102")
        Account("000353", "1752", "1", "10103")
        Dim seen As New List(Of String)
        Dim armed As Boolean
        OnUiThread(Sub()
                       LogIn("1751", "1")
                       Screen(seen, Sub(frm)
                                        ' An account another terminal has open can't be picked.
                                        Pick(frm, "000350")
                                        Pick(frm, "000351")
                                        ' The entries are refused in turn: zero, the picked
                                        ' account itself, an existing account, an account held
                                        ' open. No entry is accepted.
                                        Keys(frm, "0")
                                        Keys(frm, "351")
                                        Keys(frm, "352")
                                        Keys(frm, "353")
                                        armed = Arrow(frm)
                                    End Sub)
                   End Sub)
        Assert.Equal({"Cuenta abierta por el número 1751", "El valor cero no es permitido", "Es la misma cuenta.", "La cuenta ya existe.", "Cuenta abierta por el número 1752"}, seen.ToArray())
        ' After the refusals the arrow is not enabled, so Arrow returns False and no transfer is
        ' recorded.
        Assert.False(armed)
        Assert.Equal("000351/1751", Str("SELECT PdvCta_Cta + '/' + PdvCta_Abr FROM PdvCta WHERE PdvCta_Con = @p0", ptr))
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvTfc WHERE PdvTfc_Ct1 = '000351'")))
    End Sub

    <Fact>
    Public Sub A_manager_is_refused_a_bad_waiter_picked_lines_for_a_new_account_and_an_account_opened_meanwhile()
        ' 1763 is off shift, and 1760 is deleted so that it does not exist. Both are keyed as the
        ' new waiter.
        Waiter("1761", "1") : Waiter("1762", "1") : Waiter("1763", "1", "0") : Waiter("1769", "9")
        Exec(fx.Db, "DELETE FROM PdvEmp WHERE PdvEmp_Cve = '1760'")
        Dim ptr = Account("000361", "1761", "0", "10101", "10102")
        Dim seen As New List(Of String)
        Dim arrows As New List(Of Boolean)
        OnUiThread(Sub()
                       LogIn("1769", "9")
                       Screen(seen, Sub(frm)
                                        Pick(frm, "000361")
                                        ' A new account: the waiter it goes to.
                                        Keys(frm, "362")
                                        Keys(frm, "1760")
                                        Keys(frm, "1763")
                                        ' The same account and waiter.
                                        Press(frm, "btnNvaTransf")
                                        Pick(frm, "000361")
                                        Keys(frm, "361")
                                        Keys(frm, "1761")
                                        ' Lines picked can only go to an account that exists.
                                        Press(frm, "btnNvaTransf")
                                        Pick(frm, "000361")
                                        Keys(frm, "362")
                                        Keys(frm, "1762")
                                        ' A picked line makes the move to 000362 a lines move,
                                        ' which the screen refuses because that account does not
                                        ' exist yet.
                                        Touch(frm, "10102")
                                        arrows.Add(Arrow(frm))
                                        ' Another terminal opens the new account before the arrow.
                                        Press(frm, "btnNvaTransf")
                                        Pick(frm, "000361")
                                        Keys(frm, "362")
                                        Keys(frm, "1762")
                                        ' The account is created open ('1') under 1762 after the
                                        ' keys but before the arrow, as another terminal would
                                        ' have done it.
                                        Account("000362", "1762", "1")
                                        arrows.Add(Arrow(frm))
                                    End Sub)
                   End Sub)
        Assert.Equal({"Número de empleado inválido.", "El empleado no está en turno.", "Es la misma cuenta y mesero.", "Cuenta 000362 no existe ", "Cuenta abierta por el número 1762"}, seen.ToArray())
        ' Both arrows were clickable. The refusals came from the arrow's click itself, and the
        ' asserts below show nothing moved.
        Assert.Equal({True, True}, arrows.ToArray())
        Assert.Equal("000361/1761", Str("SELECT PdvCta_Cta + '/' + PdvCta_Abr FROM PdvCta WHERE PdvCta_Con = @p0", ptr))
        Assert.Equal(2, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCdx WHERE PdvCdx_Ptr = @p0 AND PdvCdx_Cta = '000361'", ptr)))
        ' No transfer was recorded for 000361 by any of the four attempts.
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvTfc WHERE PdvTfc_Ct1 = '000361'")))
    End Sub

    <Fact>
    Public Sub A_waiter_number_keyed_with_a_digit_too_many_is_refused_and_the_move_goes_on()
        Waiter("1771", "1") : Waiter("1779", "9")
        Dim ptr = Account("000375", "1771", "0", "10101")
        Dim seen As New List(Of String)
        Dim moved As Boolean
        OnUiThread(Sub()
                       LogIn("1779", "9")
                       Screen(seen, Sub(frm)
                                        Pick(frm, "000375")
                                        Keys(frm, "376")
                                        ' Five digits where the number has four.
                                        Keys(frm, "17712")
                                        Keys(frm, "1771")
                                        moved = Arrow(frm)
                                    End Sub)
                   End Sub)
        ' Only the five-digit entry is refused. The four-digit one that follows is accepted, and
        ' the arrow moves the account.
        Assert.Equal({"Número de empleado inválido."}, seen.ToArray())
        Assert.True(moved)
        Assert.Equal("000376/1771", Str("SELECT PdvCta_Cta + '/' + PdvCta_Abr FROM PdvCta WHERE PdvCta_Con = @p0", ptr))
    End Sub

    <Fact>
    Public Sub A_waiter_moves_a_table_to_a_free_one_on_the_map()
        Waiter("1781", "1")
        For Each mes In {"381", "382"}
            ' Tables 1381 and 1382 are in section 1, status '1', and placed at 40,40 so they
            ' appear on the map.
            Exec(fx.Db, "DELETE FROM PdvMes WHERE PdvMes_Cve = @p0", "1" & mes)
            Exec(fx.Db, "INSERT INTO PdvMes (PdvMes_Cve, PdvMes_Sta, PdvMes_Sec, PdvMes_Mes, PdvMes_Px, PdvMes_Py) VALUES (@p0, '1', '1', @p1, 40, 40)", "1" & mes, mes)
        Next
        Dim ptr = Account("000381", "1781", "0", "10101", "10102")
        Dim seen As New List(Of String), steps As New List(Of String)
        OnUiThread(Sub()
                       LogIn("1781", "1")
                       ' Behind the table-manager licence (position 1 of the licence string); each table's summary
                       ' and options first (terminal flag 103); section 1; the map as Cuenta opens it.
                       SetGlobal("mAutPdv", "1" & StrDup(99, "0"))
                       Dim vecPos = CStr(GetGlobal("mVecPos")).ToCharArray() : vecPos(102) = "1"c
                       SetGlobal("mVecPos", New String(vecPos))
                       ' mSec selects section 1, the one that holds both tables.
                       SetGlobal("mSec", 1) : SetGlobal("mAdmMes", 1)
                       Dim tmr = AnswerDialogs(seen)
                       AddHandler tmr.Tick, Sub()
                                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                    ' The options screen for the source table records
                                                    ' the account on its label, then presses its
                                                    ' transfer button, the first of the two clicks.
                                                    If f.Visible AndAlso f.Tag Is Nothing AndAlso f.GetType().Name = "frmPos_OpcAm" Then
                                                        f.Tag = "answered"
                                                        steps.Add("options " & CType(f.Controls.Find("lblCta", True)(0), Label).Text)
                                                        CType(f.Controls.Find("btnTransf", True)(0), Button).PerformClick()
                                                    End If
                                                Next
                                            End Sub
                       Using map As New PosPdv.FrmPos_AdmMesas
                           map.Show()
                           Application.DoEvents()
                           ' The source table (options: transfer), then the free table it goes to.
                           For Each mes In {"m381", "m382"}
                               Dim lbl = map.Controls.Find(mes, True)
                               ' The number of labels found goes into steps, so a missing table
                               ' shows up in the assert instead of as an exception.
                               steps.Add(mes & " " & lbl.Length)
                               ' removeLbl is called as the click on the table's label: the first
                               ' click picks the source, the second the free target.
                               If lbl.Length > 0 Then map.removeLbl(lbl(0), EventArgs.Empty)
                               Application.DoEvents()
                           Next
                       End Using
                       tmr.Stop()
                   End Sub)
        Assert.Empty(seen)
        Assert.Equal({"m381 1", "options 000381", "m382 1"}, steps.ToArray())
        Assert.Equal("000382/1781", Str("SELECT PdvCta_Cta + '/' + PdvCta_Abr FROM PdvCta WHERE PdvCta_Con = @p0", ptr))
        Assert.Equal(2, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCdx WHERE PdvCdx_Ptr = @p0 AND PdvCdx_Cta = '000382'", ptr)))
        ' Type '0' means the whole account, and PdvTfc_Plu holds its 2 lines.
        Assert.Equal("2", Str("SELECT PdvTfc_Plu FROM PdvTfc WHERE PdvTfc_Ct1 = '000381' AND PdvTfc_Ct2 = '000382' AND PdvTfc_Tip = '0'"))
    End Sub

    <Fact>
    Public Sub A_terminal_with_a_table_map_or_letter_accounts_takes_only_those()
        Waiter("1791", "1")
        Exec(fx.Db, "DELETE FROM PdvMes WHERE PdvMes_Cve IN ('1392', '1393')")
        Exec(fx.Db, "INSERT INTO PdvMes (PdvMes_Cve, PdvMes_Sta, PdvMes_Sec, PdvMes_Mes, PdvMes_Px, PdvMes_Py) VALUES ('1392', '1', '1', '392', 40, 40)")
        ' Table 393 is in the manager but never placed on the map.
        Exec(fx.Db, "INSERT INTO PdvMes (PdvMes_Cve, PdvMes_Sta, PdvMes_Sec, PdvMes_Mes, PdvMes_Px, PdvMes_Py) VALUES ('1393', '1', '1', '393', 0, 0)")
        Dim tables = Account("000391", "1791", "0", "10101")
        Dim letters = Account("000394", "1791", "0", "10102")
        ' B07 is deleted so that the letter number is new for the second screen.
        Exec(fx.Db, "DELETE FROM PdvCta WHERE PdvCta_Cta = 'B07'")
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       LogIn("1791", "1")
                       ' Flag 117: accounts are tables of the table manager.
                       Dim vecPos = CStr(GetGlobal("mVecPos")).ToCharArray() : vecPos(116) = "1"c
                       SetGlobal("mVecPos", New String(vecPos))
                       Screen(seen, Sub(frm)
                                        Pick(frm, "000391")
                                        ' 395 is not a table and 393 is not on the map, so both
                                        ' are refused as not existing. 392 is accepted and the
                                        ' arrow moves the account there.
                                        Keys(frm, "395")
                                        Keys(frm, "393")
                                        Keys(frm, "392")
                                        Arrow(frm)
                                    End Sub)
                       ' Flag 28: accounts are a letter and two digits.
                       vecPos(116) = "0"c : vecPos(27) = "1"c
                       SetGlobal("mVecPos", New String(vecPos))
                       Screen(seen, Sub(frm)
                                        Pick(frm, "000394")
                                        ' "B00" and "7B" are refused as invalid. "B07", a letter
                                        ' followed by two digits, is accepted.
                                        Keys(frm, "B00")
                                        Keys(frm, "7B")
                                        Keys(frm, "B07")
                                        Arrow(frm)
                                    End Sub)
                   End Sub)
        Assert.Equal({"La cuenta 000395 no existe", "La cuenta 000393 no existe", "Cuenta inválida", "Cuenta inválida"}, seen.ToArray())
        Assert.Equal("000392", Str("SELECT PdvCta_Cta FROM PdvCta WHERE PdvCta_Con = @p0", tables))
        Assert.Equal("B07", Str("SELECT PdvCta_Cta FROM PdvCta WHERE PdvCta_Con = @p0", letters))
        Assert.Equal("B07", Str("SELECT PdvCdx_Cta FROM PdvCdx WHERE PdvCdx_Ptr = @p0", letters))
    End Sub

    <Fact>
    Public Sub Cuenta_opens_transfers_for_an_employee_allowed_to_with_his_own_accounts()
        Waiter("1801", "1") : Waiter("1802", "1")
        Account("000371", "1801", "0", "10101")
        Account("000372", "1802", "0", "10102")
        Dim seen As New List(Of String), listed As New List(Of String)
        OnUiThread(Sub()
                       ' StartTerminal runs before LogIn, so LogIn's globals override whatever the
                       ' start left.
                       StartTerminal(fx)
                       LogIn("1801", "1")
                       SetGlobal("mCli", "") : SetGlobal("mTip", 0) : SetGlobal("mTel", 0) : SetGlobal("mPan", 0) : SetGlobal("mCdx", 0)
                       SetGlobal("mbolCobNotSep", False) : SetGlobal("mNotSep", 0) : SetGlobal("mbolES", False) : SetGlobal("mStaCtaAut", False)
                       SetGlobal("mSalirOrd", 0) : SetGlobal("mCerApl", 0) : SetGlobal("mintMaxCta", 0)
                       ' LogIn's flags are saved and then cleared, so the first press of Cuenta's
                       ' button is refused.
                       Dim allowed = CStr(GetGlobal("mVecEmp"))
                       SetGlobal("mVecEmp", StrDup(200, "0"))
                       Dim tmr = AnswerDialogs(seen)
                       AddHandler tmr.Tick, Sub()
                                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                    If f.Visible AndAlso f.Tag Is Nothing AndAlso f.GetType().Name = "frmPos_Transferencias" Then
                                                        f.Tag = "answered"
                                                        Dim grd = CType(f.Controls.Find("grdCta", True)(0), DataGridView)
                                                        ' The screen's list of accounts is read as soon as
                                                        ' it appears, and the screen is then left by Salir.
                                                        listed.AddRange(grd.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Cta").Value).Trim()))
                                                        CType(f.Controls.Find("btnSalir", True)(0), Button).PerformClick()
                                                    End If
                                                Next
                                            End Sub
                       Using frm As New PosPdv.frmPos_Cuenta
                           frm.Show()
                           Application.DoEvents()
                           CType(frm.Controls.Find("btnTrfCta", True)(0), Button).PerformClick()
                           Application.DoEvents()
                           ' Flag 3: transfers.
                           SetGlobal("mVecEmp", allowed)
                           CType(frm.Controls.Find("btnTrfCta", True)(0), Button).PerformClick()
                           Application.DoEvents()
                       End Using
                       tmr.Stop()
                   End Sub)
        Assert.Equal({"Opción no autorizada"}, seen.ToArray())
        ' Only 1801's own account is listed; 1802's open account is not.
        Assert.Equal({"000371"}, listed.ToArray())
    End Sub
End Class
