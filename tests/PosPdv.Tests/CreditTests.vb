' 008 PosPdv: behind the licence check, the refusals of the credit-customer dialog (frmPos_AsignarCredito) as
' Cuenta opens it: a customer without credit granted (Cuenta then opens no account), a wrong NIP, overdue
' documents in accounts receivable (BDCxc), an unknown or short number; and, on the order screen, the item that
' would take a credit account over the customer's daily limit.

<Collection("till")>
Public Class CreditTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    ''' <summary>A customer: credit granted or not (PdvCli_StaCre), its NIP at positions 97-100 of PdvCli_Vec.</summary>
    Private Sub Customer(cve As String, staCre As String, nip As String)
        ' Deleting the number first lets each test re-seed the same customer on every run, so the
        ' insert below leaves exactly one row for that number.
        Exec(fx.Db, "DELETE FROM PdvCli WHERE PdvCli_Cve = @p0", cve)
        ' The vector is 96 zeros followed by the NIP, so a four-character NIP fills 1-based
        ' positions 97-100; for example, nip "4321" gives a 100-character string ending in 4321.
        ' The name becomes "CLIENTE " plus the number, and staCre is stored as given: the tests
        ' pass "0" for no credit and "1" for credit granted.
        Exec(fx.Db, "INSERT INTO PdvCli (PdvCli_Cve, PdvCli_Nom, PdvCli_Dom, PdvCli_Col, PdvCli_Ciu, PdvCli_Cp, PdvCli_Email, PdvCli_Tel, PdvCli_Cel, PdvCli_Vec, PdvCli_FecAlt, PdvCli_Lin1, PdvCli_Lin2, PdvCli_Lin3, PdvCli_Lin4, PdvCli_StaCre) VALUES (@p0, @p1, 'CALLE 2', 'CENTRO', 'CIUDAD', '12345', '', '5550001111', '5550002222', @p2, GETDATE(), '', '', '', '', @p3)",
             cve, "CLIENTE " & cve, StrDup(96, "0") & nip, staCre)
    End Sub

    ''' <summary>The state the start and the login to sell leave; employee flags (1-based) set as given.</summary>
    Private Sub Terminal(ParamArray empFlags As Integer())
        Exec(fx.Db, "DELETE FROM PdvEmp WHERE PdvEmp_Cve = '1301'")
        ' Employee 1301 is recreated with all 200 vector positions at "0" and password 1234; the
        ' flags a test needs are set afterwards in mVecEmp only, not in this row.
        Exec(fx.Db, "INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC, PdvEmp_Sta, PdvEmp_Aut, PdvEmp_Vec, PdvEmp_Psw, PdvEmp_UltCta, PdvEmp_Turno, PdvEmp_Email) VALUES ('1301', 'MESERO 1301', 'MES1301', '0', '1', @p0, '1234', 0, '1', '')", StrDup(200, "0"))
        ' The globals below are set after the start, so they hold the values given here whatever
        ' the start left in them.
        StartTerminal(fx)
        SetGlobal("mTabIni", "T90") : SetGlobal("mTabPag", "T90")
        ' The loop indexes the vector 1-based: Terminal(72) sets index 71. With no arguments every
        ' position stays "0", and a flag outside 1-200 would throw on the array index.
        Dim v = StrDup(200, "0").ToCharArray()
        For Each f In empFlags : v(f - 1) = "1"c : Next
        SetGlobal("mVecEmp", New String(v))
        SetGlobal("mEmp", "1301") : SetGlobal("mAut", "1") : SetGlobal("mNomEmpL", "MESERO 1301")
        ' Customer, type and counters are zeroed so each test begins without a customer assigned;
        ' the credit tests then read mCli to see whether the dialog assigned one.
        SetGlobal("mCli", "") : SetGlobal("mNomCli", "") : SetGlobal("mTip", 0) : SetGlobal("mTel", 0) : SetGlobal("mPan", 0) : SetGlobal("mCdx", 0)
        SetGlobal("mbolCobNotSep", False) : SetGlobal("mNotSep", 0) : SetGlobal("mbolES", False) : SetGlobal("mStaCtaAut", False)
        ' mCnxBdCxc at 0 leaves accounts receivable unconnected; only the tests that want the
        ' overdue or document checks set it to 1 and give a connection string.
        SetGlobal("mSalirOrd", 0) : SetGlobal("mCerApl", 0) : SetGlobal("mintMaxCta", 0) : SetGlobal("mCnxBdCxc", 0)
    End Sub

    ''' <summary>
    ''' Opens the dialog as Cuenta's "Crédito" button does (mCli cleared, then the dialog) and runs <paramref name="body"/>
    ''' on it; messages are answered and noted in <paramref name="seen"/>, the NIP dialog is keyed <paramref name="nip"/>.
    ''' </summary>
    Private Sub OnCredit(seen As List(Of String), body As Action(Of Form), Optional nip As String = Nothing)
        ' The timer from AnswerDialogs gets a second Tick handler, so on each tick it answers
        ' messages into seen and also keys any NIP dialog that has appeared.
        Dim tmr = AnswerDialogs(seen)
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     ' The Tag marks a NIP dialog already keyed, so a later tick
                                     ' does not key the same instance again while it is still
                                     ' visible.
                                     If f.GetType().Name = "frmPos_AsignarNip" AndAlso f.Visible AndAlso f.Tag Is Nothing Then
                                         f.Tag = "answered"
                                         seen.Add("NIP")
                                         ' Each character clicks the button named "btn" plus that
                                         ' character: "4321" clicks btn4, btn3, btn2, btn1, and
                                         ' then Enter.
                                         For Each ch In nip
                                             CType(f.Controls.Find("btn" & ch, True)(0), Button).PerformClick()
                                         Next
                                         CType(f.Controls.Find("btnEnter", True)(0), Button).PerformClick()
                                     End If
                                 Next
                             End Sub
        Dim stray = Strays(seen)
        ' mCli is cleared before every opening, so after the dialog closes, mCli holds only what
        ' this opening assigned.
        SetGlobal("mCli", "")
        Using frm As New PosPdv.frmPos_AsignarCredito
            ' The dialog is shown modeless. The DoEvents before body lets its load run first, and
            ' the one after body drains what body queued before Using disposes the form.
            frm.Show()
            Application.DoEvents()
            body(frm)
            Application.DoEvents()
        End Using
        ' Both timers are stopped here so they cannot act on windows of the caller's next step or
        ' of the next test.
        tmr.Stop() : stray.Stop()
    End Sub

    ''' <summary>Notes and closes any other modal window left open (a hang), every two seconds.</summary>
    Private Shared Function Strays(seen As List(Of String)) As System.Windows.Forms.Timer
        Dim stray As New System.Windows.Forms.Timer With {.Interval = 2000}
        AddHandler stray.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       ' The five names listed are the windows the tests answer or
                                       ' open themselves; any other modal window counts as a stray
                                       ' and is noted.
                                       If f.Modal AndAlso Not {"frmPos_Confirmar", "frmPos_Mensaje", "frmPos_AsignarNip", "frmPos_AsignarCredito", "frmPos_Personas"}.Contains(f.GetType().Name) Then
                                           ' Where the window's type has a private msgbox_text
                                           ' field, its text is noted; otherwise the window
                                           ' caption is noted.
                                           Dim txt = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                           seen.Add("modal: " & f.GetType().Name & " " & If(txt IsNot Nothing, CStr(txt.GetValue(f)), f.Text))
                                           ' Closing the stray lets the modal call that opened it
                                           ' return, so the UI thread goes on and the test fails
                                           ' on its asserts instead of hanging.
                                           f.Close()
                                       End If
                                   Next
                               End Sub
        stray.Start()
        Return stray
    End Function

    Private Shared Sub Key(frm As Form, cve As String)
        ' A full five-digit number looks the customer up by itself (txtCve's MaxLength); a shorter one needs Enter.
        CType(frm.Controls.Find("txtCve", True)(0), TextBox).Text = cve
        ' For example, "123" has three characters, so Proceso_Enter is called; "20103" has five
        ' and is looked up from the text alone.
        If cve.Length < 5 Then CallPrivate(frm, "Proceso_Enter")
        ' This lets the lookup, and any message it raises, run before the caller reads or clicks
        ' the dialog's buttons.
        Application.DoEvents()
    End Sub

    Private Shared Function Button(frm As Form, name As String) As Button
        ' Find searches child controls at every depth; (0) throws if no control has that name, so
        ' a renamed button fails the test at once.
        Return CType(frm.Controls.Find(name, True)(0), Button)
    End Function

    <Fact>
    Public Sub A_customer_without_credit_granted_is_refused_and_Cuenta_opens_no_account()
        Customer("20101", "0", "0000")
        ' Account 000047 is removed first, so the final count of zero shows that Cuenta created no
        ' account in this run.
        Exec(fx.Db, "DELETE FROM PdvCta WHERE PdvCta_Cta = @p0", "000047")
        Dim seen As New List(Of String)
        ' This stays Nothing unless the dialog is reached, so the later Assert.False also fails
        ' when the credit dialog never opened.
        Dim creSi As Boolean? = Nothing
        Dim orders = 0
        OnUiThread(Sub()
                       Terminal()
                       ' Terminal flag 146: a new account asks whether it is on credit.
                       Dim vecPos = CStr(GetGlobal("mVecPos")).ToCharArray() : vecPos(145) = "1"c
                       SetGlobal("mVecPos", New String(vecPos))
                       ' Both timers start before Cuenta is shown, because Proceso_Enter runs
                       ' synchronously below and the dialogs it opens can only be acted on from
                       ' timer ticks.
                       Dim tmr = AnswerDialogs(seen), stray = Strays(seen)
                       AddHandler tmr.Tick, Sub()
                                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                    ' Hidden windows and windows already tagged are
                                                    ' skipped, so each window instance is handled once
                                                    ' across ticks.
                                                    If Not f.Visible OrElse f.Tag IsNot Nothing Then Continue For
                                                    Select Case f.GetType().Name
                                                        Case "frmPos_AsignarCredito"
                                                            f.Tag = "answered"
                                                            ' After this tick, so that the timer answers the messages on the way.
                                                            Dim dlg = f
                                                            f.BeginInvoke(New Action(Sub()
                                                                                         Key(dlg, "20101")
                                                                                         ' This is read right after the lookup, while the
                                                                                         ' dialog is still open; a refused customer leaves
                                                                                         ' btnCreSi disabled, which the test expects.
                                                                                         creSi = Button(dlg, "btnCreSi").Enabled
                                                                                         ' Refused, the waiter leaves with "No".
                                                                                         Button(dlg, "btnCreNo").PerformClick()
                                                                                     End Sub))
                                                        Case "frmPos_Ordenar"
                                                            ' Any order screen is counted and closed; the test
                                                            ' expects zero, since Cuenta must open nothing for a
                                                            ' refused customer.
                                                            f.Tag = "seen" : orders += 1 : f.Close()
                                                        Case "frmPos_Personas"
                                                            f.Tag = "seen"
                                                            ' A persons dialog, if one comes up, is answered by
                                                            ' keying 2 and Enter, so Cuenta can carry on without
                                                            ' a stray.
                                                            CType(f.Controls.Find("btn2", True)(0), Button).PerformClick()
                                                            CType(f.Controls.Find("btnEnter", True)(0), Button).PerformClick()
                                                    End Select
                                                Next
                                            End Sub
                       Using frm As New PosPdv.frmPos_Cuenta
                           frm.Show()
                           Application.DoEvents()
                           ' The asserts expect the number 47 to become account 000047 in PdvCta.
                           CType(frm.Controls.Find("txtCve", True)(0), TextBox).Text = "47"
                           CallPrivate(frm, "Proceso_Enter")
                           Application.DoEvents()
                       End Using
                       tmr.Stop() : stray.Stop()
                   End Sub)
        ' The only note must be the refusal: no NIP dialog and no stray modal window appeared.
        Assert.True({"El cliente no tiene autorizado crédito"}.SequenceEqual(seen), String.Join(" / ", seen))
        Assert.False(creSi)
        Assert.Equal("", CStr(GetGlobal("mCli")))
        Assert.Equal(0, orders)
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCta WHERE PdvCta_Cta = @p0", "000047")))
    End Sub

    <Fact>
    Public Sub A_customer_with_a_NIP_is_given_only_with_the_right_NIP()
        Customer("20102", "1", "4321")
        Dim seen As New List(Of String)
        Dim cliAfterWrong As String = Nothing
        OnUiThread(Sub()
                       Terminal()
                       ' The first opening keys the wrong NIP, 1111, against the stored 4321.
                       OnCredit(seen, Sub(frm)
                                          Key(frm, "20102")
                                          Button(frm, "btnCreSi").PerformClick()
                                          Application.DoEvents()
                                      End Sub, "1111")
                       ' mCli is read between the two openings, so a wrong NIP is shown to leave
                       ' no customer assigned.
                       cliAfterWrong = CStr(GetGlobal("mCli"))
                       OnCredit(seen, Sub(frm)
                                          Key(frm, "20102")
                                          Button(frm, "btnCreSi").PerformClick()
                                          Application.DoEvents()
                                      End Sub, "4321")
                   End Sub)
        ' The expected order is: NIP dialog, rejection, then NIP dialog again, with no message
        ' after the right NIP.
        Assert.Equal({"NIP", "NIP inválido", "NIP"}, seen.ToArray())
        Assert.Equal("", cliAfterWrong)
        ' Trim allows for padding in the stored number.
        Assert.Equal("20102", CStr(GetGlobal("mCli")).Trim())
    End Sub

    <Fact>
    Public Sub An_unknown_or_short_number_gets_no_credit()
        ' Both numbers are deleted, so each one is free when it is keyed.
        Exec(fx.Db, "DELETE FROM PdvCli WHERE PdvCli_Cve IN ('20103', '20105')")
        ' The invoicing (BDRfc) and accounts (BDOpe) databases where a free number is reserved.
        Using other = TestSupport.SqlStandIn.Start("BDRfc_01", "BDOpe_01")
            Dim seen As New List(Of String)
            OnUiThread(Sub()
                           Terminal()
                           ' The two connection strings are set after Terminal, so they hold
                           ' whatever the start leaves; they are set again after the second
                           ' Terminal call.
                           SetGlobal("modstrcnnBDRfc", other.ConnectionString("BDRfc_01")) : SetGlobal("modstrcnnBDOpe", other.ConnectionString("BDOpe_01"))
                           ' A waiter who may not register customers (no flag 72).
                           OnCredit(seen, Sub(frm)
                                              ' "123" has only three digits, so it is rejected
                                              ' before any lookup.
                                              Key(frm, "123")
                                              ' "20103" is free, but the waiter lacks flag 72, so
                                              ' it is refused; the later count still expects this
                                              ' number reserved in BDOpe_01.
                                              Key(frm, "20103")
                                          End Sub)
                           ' One who may (72): the number is free, but credit needs the customer saved first.
                           Terminal(72)
                           SetGlobal("modstrcnnBDRfc", other.ConnectionString("BDRfc_01")) : SetGlobal("modstrcnnBDOpe", other.ConnectionString("BDOpe_01"))
                           OnCredit(seen, Sub(frm)
                                              Key(frm, "20105")
                                              CType(frm.Controls.Find("txtNom", True)(0), TextBox).Text = "CLIENTE NUEVO"
                                              CType(frm.Controls.Find("txtDom", True)(0), TextBox).Text = "CALLE 3"
                                              ' Name and address are typed but never saved, so Sí
                                              ' is refused until the customer is saved.
                                              Button(frm, "btnCreSi").PerformClick()
                                              Application.DoEvents()
                                          End Sub)
                           ' The strings are cleared so later tests do not reach databases that
                           ' are disposed when this Using ends.
                           SetGlobal("modstrcnnBDRfc", "") : SetGlobal("modstrcnnBDOpe", "")
                       End Sub)
            ' Exactly three messages, in this order: the short number, the missing permission, and
            ' the unsaved customer.
            Assert.True({"El cliente debe ser de 5 dígitos", "Opción no autorizada", "Grabar cliente antes de asignar"}.SequenceEqual(seen), String.Join(" / ", seen))
            Assert.Equal("", CStr(GetGlobal("mCli")))
            ' Neither number was written to PdvCli, although both were reserved elsewhere.
            Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvCli WHERE PdvCli_Cve IN ('20103', '20105')")))
            ' Each free number was reserved in accounts receivable.
            Assert.Equal(2, CInt(other.Scalar("BDOpe_01", "SELECT COUNT(*) FROM OpeCli WHERE OpeCli_Cve IN ('20103', '20105') AND OpeCli_Nom = 'RESERVADO'")))
        End Using
    End Sub

    <Fact>
    Public Sub A_customer_with_overdue_documents_is_refused_when_the_terminal_checks_them()
        Customer("20104", "1", "0000")
        Using cxc = TestSupport.SqlStandIn.Start("BDCxc_01")
            ' A charge due a week ago, half paid.
            Using cn As New SqlConnection(cxc.ConnectionString("BDCxc_01"))
                cn.Open()
                ' There are two movements on document F0001: a sale debiting 500.00 dated 37 days
                ' ago, and a payment crediting 250.00 dated 20 days ago. Both carry a due date of
                ' 7 days ago, so 250.00 remains owed past due.
                For Each m In {New Object() {"Venta", "0", 500D, 0D, Today.AddDays(-37)}, New Object() {"Abono", "1", 0D, 250D, Today.AddDays(-20)}}
                    Using cmd As New SqlCommand("INSERT INTO CxcCdx (CxcCdx_Cve, CxcCdx_Doc, CxcCdx_Cli, CxcCdx_Nat, CxcCdx_Deb, CxcCdx_Hab, CxcCdx_Fec, CxcCdx_Ven) VALUES (@Cve, 'F0001', '20104', @Nat, @Deb, @Hab, @Fec, @Ven)", cn)
                        cmd.Parameters.AddWithValue("@Cve", m(0)) : cmd.Parameters.AddWithValue("@Nat", m(1))
                        cmd.Parameters.AddWithValue("@Deb", m(2)) : cmd.Parameters.AddWithValue("@Hab", m(3))
                        cmd.Parameters.AddWithValue("@Fec", m(4)) : cmd.Parameters.AddWithValue("@Ven", Today.AddDays(-7))
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End Using
            Dim seen As New List(Of String)
            Dim cliBefore As String = Nothing
            OnUiThread(Sub()
                           Terminal()
                           ' Without the terminal's check (mVecPdv 123) the customer is given.
                           OnCredit(seen, Sub(frm)
                                              Key(frm, "20104")
                                              Button(frm, "btnCreSi").PerformClick()
                                          End Sub)
                           cliBefore = CStr(GetGlobal("mCli")).Trim()
                           ' With it, and accounts receivable connected (as the start leaves it), refused.
                           Dim vecPdv = CStr(GetGlobal("mVecPdv")).ToCharArray() : vecPdv(122) = "1"c
                           SetGlobal("mVecPdv", New String(vecPdv))
                           ' The check needs all three: mCnxBdCxc at 1, the database name, and its
                           ' connection string.
                           SetGlobal("mCnxBdCxc", 1) : SetGlobal("modstrBDCxc", "BDCxc_01") : SetGlobal("modstrcnnBDCxc", cxc.ConnectionString("BDCxc_01"))
                           OnCredit(seen, Sub(frm)
                                              Key(frm, "20104")
                                              Button(frm, "btnCreSi").PerformClick()
                                          End Sub)
                           ' Connection and flag are reset so later tests find accounts receivable
                           ' unconnected.
                           SetGlobal("mCnxBdCxc", 0) : SetGlobal("modstrcnnBDCxc", "")
                       End Sub)
            Assert.Equal("20104", cliBefore)
            ' Over both openings only one message appears: the first opening raised none.
            Assert.True({"Tiene documentos vencidos"}.SequenceEqual(seen), String.Join(" / ", seen))
            ' OnCredit clears mCli before each opening, so an empty value here shows the second
            ' opening assigned no customer.
            Assert.Equal("", CStr(GetGlobal("mCli")))
        End Using
    End Sub

    <Fact>
    Public Sub A_credit_account_refuses_the_item_that_would_take_it_over_the_customers_daily_limit()
        ' Board T81: a 60.00 dessert on button 1.
        Exec(fx.Db, "DELETE FROM PdvPlu WHERE PdvPlu_Cve = '10181'")
        ' PLU 10181 is priced 60.00 in Pre1, with all other prices at 0.
        Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1, PdvPlu_Tab, PdvPlu_Mod, PdvPlu_Pre2, PdvPlu_Pre3, PdvPlu_Pre4, PdvPlu_Pre5, PdvPlu_Pre6, PdvPlu_Pre7, PdvPlu_Pre8, PdvPlu_Pre9, PdvPlu_Vec, PdvPlu_Inv, PdvPlu_TabIva) VALUES ('10181', 'FLAN NAPOLITANO', 'FLAN', 60.00, '', '0', 0,0,0,0,0,0,0,0, @p0, 0, '0')", StrDup(100, "0"))
        ' Board T81 is built only when it is missing, so repeated runs do not insert its 100
        ' buttons again.
        If CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvTbt WHERE PdvTbt_Cve = 'T81'")) = 0 Then
            Exec(fx.Db, "INSERT INTO PdvTbt (PdvTbt_Cve, PdvTbt_Des, PdvTbt_Exh, PdvTbt_Cua) VALUES ('T81', 'CREDITO', @p0, @p0)", StrDup(100, "0"))
            ' Buttons T81001 to T81100 are created, and only button 1 carries PLU 10181; the rest
            ' are empty.
            For b = 1 To 100
                Exec(fx.Db, "INSERT INTO PdvTbc (PdvTbc_Cve, PdvTbc_Tab, PdvTbc_Btn, PdvTbc_Plu, PdvTbc_Txt, PdvTbc_Img, PdvTbc_NegBla, PdvTbc_TamLet, PdvTbc_NorNeg, PdvTbc_Mod) VALUES (@p0, 'T81', @p1, @p2, '', '', 0, 4, 0, '0')",
                     "T81" & b.ToString("000"), b.ToString(), If(b = 1, "10181", ""))
            Next
        End If
        ' A customer with credit and a daily limit of 100.00 (PdvCli_MaxCreDia, added by 010).
        Customer("20106", "1", "0000")
        ' This sets a daily limit of 100.00: one 60.00 dessert fits, and two come to 120.00.
        Exec(fx.Db, "UPDATE PdvCli SET PdvCli_MaxCreDia = 100 WHERE PdvCli_Cve = '20106'")
        ' Account 000049 is deleted so Cuenta opens it new, which brings up the on-credit question
        ' through flag 146.
        Exec(fx.Db, "DELETE FROM PdvCta WHERE PdvCta_Cta = @p0", "000049")
        Dim seen As New List(Of String), lines As New List(Of String), credit As String = Nothing
        OnUiThread(Sub()
                       Terminal()
                       ' Both boards point at T81 so the order screen shows the dessert on btn01.
                       SetGlobal("mTabIni", "T81") : SetGlobal("mTabPag", "T81")
                       Dim vecPos = CStr(GetGlobal("mVecPos")).ToCharArray() : vecPos(145) = "1"c
                       SetGlobal("mVecPos", New String(vecPos))
                       Dim tmr = AnswerDialogs(seen), stray = Strays(seen)
                       AddHandler tmr.Tick, Sub()
                                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                    If Not f.Visible OrElse f.Tag IsNot Nothing Then Continue For
                                                    Dim dlg = f
                                                    Select Case f.GetType().Name
                                                        Case "frmPos_AsignarCredito"
                                                            f.Tag = "answered"
                                                            f.BeginInvoke(New Action(Sub()
                                                                                         Key(dlg, "20106")
                                                                                         Button(dlg, "btnCreSi").PerformClick()
                                                                                     End Sub))
                                                        Case "frmPos_Ordenar"
                                                            ' Two desserts: the second (120.00 in all) is over the limit.
                                                            f.Tag = "answered"
                                                            f.BeginInvoke(New Action(Sub()
                                                                                         ' The same button is clicked twice. The first line
                                                                                         ' brings the total to 60.00, under 100.00; the
                                                                                         ' second would bring it to 120.00, over the limit,
                                                                                         ' so it is refused.
                                                                                         For Each b In {"btn01", "btn01"}
                                                                                             Button(dlg, b).PerformClick()
                                                                                             ' Five rounds of DoEvents with 30 ms pauses let each
                                                                                             ' click finish, and let the timer answer its
                                                                                             ' message, before the next click or the grid read.
                                                                                             For i = 1 To 5 : Application.DoEvents() : Thread.Sleep(30) : Next
                                                                                         Next
                                                                                         ' The string is recorded as mCre/mCli; after the
                                                                                         ' refusal the test expects "1/20106", meaning the
                                                                                         ' account is still on credit to that customer.
                                                                                         credit = CStr(GetGlobal("mCre")) & "/" & CStr(GetGlobal("mCli")).Trim()
                                                                                         For Each r As DataGridViewRow In CType(dlg.Controls.Find("grdCdx", True)(0), DataGridView).Rows
                                                                                             ' (Mono's grid shows a blank row under the lines: skipped.)
                                                                                             If Convert.ToString(r.Cells("Plu").Value).Trim() <> "" Then lines.Add(Convert.ToString(r.Cells("Plu").Value).Trim())
                                                                                         Next
                                                                                         ' Closing the order screen lets Proceso_Enter in
                                                                                         ' Cuenta return, so the Using block below can end.
                                                                                         dlg.Close()
                                                                                     End Sub))
                                                    End Select
                                                Next
                                            End Sub
                       Using frm As New PosPdv.frmPos_Cuenta
                           frm.Show()
                           Application.DoEvents()
                           CType(frm.Controls.Find("txtCve", True)(0), TextBox).Text = "49"
                           CallPrivate(frm, "Proceso_Enter")
                           Application.DoEvents()
                       End Using
                       tmr.Stop() : stray.Stop()
                   End Sub)
        Assert.True({"Excede límite de crédito diario"}.SequenceEqual(seen), String.Join(" / ", seen))
        ' Only one line, 10181, is in the grid: the refused second dessert was not added.
        Assert.Equal({"10181"}, lines.ToArray())
        ' The account stays on credit to 20106.
        Assert.Equal("1/20106", credit)
    End Sub

    <Fact>
    Public Sub A_payment_on_the_document_list_sorted_by_a_column_goes_to_the_document_clicked()
        ' Two open documents of customer 20107 in accounts receivable: F0001 owes 100.00, F0002 owes 300.00.
        Using cxc = TestSupport.SqlStandIn.Start("BDCxc_01")
            Using cn As New SqlConnection(cxc.ConnectionString("BDCxc_01"))
                cn.Open()
                ' There are two documents for customer 20107: C0001/F0001 for 100.00 and
                ' C0002/F0002 for 300.00. Abo is 0, so each owes its full amount, and both are
                ' dated and due today.
                For Each d In {New Object() {"C0001", "F0001", 100D}, New Object() {"C0002", "F0002", 300D}}
                    Using cmd As New SqlCommand("INSERT INTO CxcDoc (CxcDoc_Cve, CxcDoc_Doc, CxcDoc_Par, CxcDoc_Cli, CxcDoc_Nom, CxcDoc_Imp, CxcDoc_Abo, CxcDoc_Fec, CxcDoc_Ven, CxcDoc_Tca, CxcDoc_Sta) VALUES (@Cve, @Doc, '01', '20107', 'CLIENTE 20107', @Imp, 0, @Fec, @Fec, 1, 0)", cn)
                        cmd.Parameters.AddWithValue("@Cve", d(0)) : cmd.Parameters.AddWithValue("@Doc", d(1))
                        cmd.Parameters.AddWithValue("@Imp", d(2)) : cmd.Parameters.AddWithValue("@Fec", Today)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End Using
            Dim paid As New Dictionary(Of String, Decimal)
            Dim res As Integer = -1
            OnUiThread(Sub()
                           Terminal()
                           SetGlobal("mCnxBdCxc", 1) : SetGlobal("modstrBDCxc", "BDCxc_01") : SetGlobal("modstrcnnBDCxc", cxc.ConnectionString("BDCxc_01"))
                           ' A payment of 300.00 received from the customer, to apply on the document list.
                           SetGlobal("mCli", "20107") : SetGlobal("mNomCli", "CLIENTE 20107") : SetGlobal("mdecImp", 300D) : SetGlobal("mintBtnRes", 0)
                           Using frm As New PosPdv.frmPos_ConsultarDocCxc
                               frm.Show()
                               Application.DoEvents()
                               Dim grd = CType(frm.Controls.Find("grdDoc", True)(0), DataGridView)
                               ' The cashier sorts the list by document, newest first (header clicks), and touches the top row, F0002.
                               grd.Sort(grd.Columns("Plu"), System.ComponentModel.ListSortDirection.Descending)
                               Application.DoEvents()
                               grd.CurrentCell = grd.Rows(0).Cells("Plu")
                               ' OnCellClick is protected on DataGridView, so it is invoked by
                               ' reflection with column Plu, row 0, as a mouse click on that cell
                               ' would raise it.
                               GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grd, {New DataGridViewCellEventArgs(grd.Columns("Plu").Index, 0)})
                               Application.DoEvents()
                           End Using
                           ' mintBtnRes and mdatDoc are read after the form is disposed, so they
                           ' hold what the list left when it closed.
                           res = CInt(GetGlobal("mintBtnRes"))
                           For Each r As DataRow In CType(GetGlobal("mdatDoc"), DataTable).Rows
                               ' Payments are keyed by the trimmed document number, so the asserts
                               ' can look up F0001 and F0002 whatever their row order.
                               paid(CStr(r("aDoc")).Trim()) = CDec(r("aPago"))
                           Next
                           SetGlobal("mCnxBdCxc", 0) : SetGlobal("modstrcnnBDCxc", "")
                       End Sub)
            ' The whole payment went to F0002, which the order screen then records; the list closed as confirmed.
            Assert.Equal(300D, paid("F0002"))
            Assert.Equal(0D, paid("F0001"))
            Assert.Equal(1, res)
        End Using
    End Sub
End Class
