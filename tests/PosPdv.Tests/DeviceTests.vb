' 008 PosPdv: the order screen's device and service paths, begun behind the licence check as in
' OrderTests: the card charge through the pinpad (EvoPayments against stubs/Pinpad), the airtime top-up
' (Autorizar_TiempoAire through 011 against stubs/TAireWs), a weighed PLU read from the scale (dllBascula).

<Collection("till")>
Public Class DeviceTests

    Private ReadOnly fx As StandInFixture

    ''' <summary>
    ''' xUnit passes in the fixture shared by every test class of the "till" collection, so these
    ''' tests use one database (fx.Db) and one working folder (fx.Work) with the others.
    ''' </summary>
    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    ''' <summary>Board T21 (button 1: PLU 10101) and payment board T22 (button 1: the pinpad card PLU 93102,
    ''' flag 18 card, flag 45 pinpad).</summary>
    Private Sub Catalogue()
        ' Board T21 stands for the whole catalogue: once T21 exists, every later step is skipped,
        ' including boards T22 to T24 and PLUs 93102, 10701 and 10801. This guard matters because
        ' the board lambda only inserts and never deletes, so running the steps twice would
        ' duplicate every button row.
        If CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvTbt WHERE PdvTbt_Cve = 'T21'")) > 0 Then Exit Sub
        ' plu replaces a PLU: it deletes any row with that key, then inserts one with nom as both
        ' long and short name, pre as price 1, the other eight prices 0, vec as the flag string
        ' and tax table '1'.
        Dim plu = Sub(cve As String, nom As String, pre As Decimal, vec As String)
                      Exec(fx.Db, "DELETE FROM PdvPlu WHERE PdvPlu_Cve = @p0", cve)
                      Exec(fx.Db, "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1, PdvPlu_Tab, PdvPlu_Mod, PdvPlu_Pre2, PdvPlu_Pre3, PdvPlu_Pre4, PdvPlu_Pre5, PdvPlu_Pre6, PdvPlu_Pre7, PdvPlu_Pre8, PdvPlu_Pre9, PdvPlu_Vec, PdvPlu_Inv, PdvPlu_TabIva) VALUES (@p0, @p1, @p1, @p2, '', '0', 0,0,0,0,0,0,0,0, @p3, 0, '1')", cve, nom, pre, vec)
                  End Sub
        ' Only 10101 here, and 91101 below, are created when missing; plu always rewrites 93102,
        ' 10701 and 10801.
        If CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvPlu WHERE PdvPlu_Cve = '10101'")) = 0 Then plu("10101", "HAMBURGUESA", 120D, StrDup(100, "0"))
        ' Flag vectors are strings of "0"/"1" read by position, so the zero-based indices 17 and
        ' 44 are the 1-based flags 18 and 45 named in the summary.
        Dim vecCard = StrDup(100, "0").ToCharArray() : vecCard(17) = "1"c : vecCard(44) = "1"c
        plu("93102", "TARJETA PINPAD", 0D, New String(vecCard))
        ' board inserts a board header and its 100 buttons, keyed by the board plus the
        ' three-digit button number (T21001 to T21100). Only button 1 carries a PLU, also used as
        ' its text; the other buttons are blank.
        Dim board = Sub(tab As String, first As String)
                        Exec(fx.Db, "INSERT INTO PdvTbt (PdvTbt_Cve, PdvTbt_Des, PdvTbt_Exh, PdvTbt_Cua) VALUES (@p0, @p0, @p1, @p1)", tab, StrDup(100, "0"))
                        For b = 1 To 100
                            Exec(fx.Db, "INSERT INTO PdvTbc (PdvTbc_Cve, PdvTbc_Tab, PdvTbc_Btn, PdvTbc_Plu, PdvTbc_Txt, PdvTbc_Img, PdvTbc_NegBla, PdvTbc_TamLet, PdvTbc_NorNeg, PdvTbc_Mod) VALUES (@p0, @p1, @p2, @p3, @p3, '', 0, 4, 0, '0')",
                                 tab & b.ToString("000"), tab, b.ToString(), If(b = 1, first, ""))
                        Next
                    End Sub
        ' Airtime: 10701, flag 115 (the only PLU of its account), short name = the provider's product code.
        Dim vecTa = StrDup(200, "0").ToCharArray() : vecTa(114) = "1"c
        ' The airtime vector is 200 long, with index 114 set, which is flag 115.
        plu("10701", "TIEMPO AIRE TELCEL 100", 100D, New String(vecTa))
        ' The short name is overwritten after the insert because plu writes nom into both name
        ' columns.
        Exec(fx.Db, "UPDATE PdvPlu SET PdvPlu_NomC = 'TEL100' WHERE PdvPlu_Cve = '10701'")
        If CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvPlu WHERE PdvPlu_Cve = '91101'")) = 0 Then plu("91101", "EFECTIVO", 0D, StrDup(100, "0"))
        ' T21 and T23 are boards a sale starts on (mTabIni); T22 is the payment board that
        ' OnOrderScreen always sets as mTabPag.
        board("T21", "10101")
        board("T22", "93102")
        board("T23", "10701")
        ' A weighed PLU (flag 10), priced per kilo.
        Dim vecKg = StrDup(200, "0").ToCharArray() : vecKg(9) = "1"c
        ' Index 9 of the vector is flag 10; the price of 200.00 is per kilo, so 1.250 kg comes to
        ' 250.00 in the weighed-PLU test.
        plu("10801", "QUESO OAXACA KG", 200D, New String(vecKg))
        board("T24", "10801")
    End Sub

    ''' <summary>
    ''' Template leaves an empty report file at two spellings of the same folder: the backslash path
    ''' joined to fx.Work as a plain string, and a nested folder built with slashes.
    ''' </summary>
    Private Sub Template(folder As String, name As String)
        ' Trimming the outer backslashes keeps Path.Combine from treating the folder as rooted
        ' once it uses slashes; for example, "\X\Reps" becomes fx.Work combined with "X/Reps".
        Dim d = Path.Combine(fx.Work, folder.Trim("\"c).Replace("\"c, "/"c))
        Directory.CreateDirectory(d)
        File.WriteAllText(fx.Work & folder & "\" & name, "")
        File.WriteAllText(Path.Combine(d, name), "")
    End Sub

    ''' <summary>
    ''' OpenAccount first makes sure the catalogue exists, then opens the account the order screen
    ''' works on.
    ''' </summary>
    Private Function OpenAccount(cta As String) As Integer
        Catalogue()
        ' The account is open (StaAbi '0') on terminal '01', opened by employee 1001, with 2
        ' guests, 1 note, type 1 and the name "MESA " plus the number.
        Exec(fx.Db, "INSERT INTO PdvCta (PdvCta_Hor, PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Sub, PdvCta_NumImp, PdvCta_StaAbi, PdvCta_NomCta, PdvCta_Tip) VALUES ('14:10', GETDATE(), '01', @p0, 2, 1, '1001', 0, 0, '0', @p1, 1)", cta, "MESA " & cta)
        ' The largest PdvCta_Con for this account number is the pointer that OnOrderScreen hands
        ' on as mPtr.
        Return CInt(Scalar(fx.Db, "SELECT MAX(PdvCta_Con) FROM PdvCta WHERE PdvCta_Cta = @p0", cta))
    End Function

    ''' <summary>Opens the order screen on a new account as Cuenta does (OrderTests.OnOrderScreen, shortened), after
    ''' <paramref name="setup"/> on the UI thread; dialogs are answered and their texts noted in seen.</summary>
    Private Sub OnOrderScreen(cta As String, seen As List(Of String), body As Action(Of Form), Optional setup As Action(Of Form) = Nothing, Optional answer As Func(Of Form, Boolean) = Nothing, Optional board As String = "T21")
        ' The account is written before switching to the UI thread.
        Dim ptr = OpenAccount(cta)
        OnUiThread(Sub()
                       SetTerminal(fx)
                       Using mp As New PosPdv.frmPos_MenuPrincipal
                           ' The main menu's start routines run by reflection, in this order, to
                           ' fill the till's globals; the menu is never shown and is disposed at
                           ' End Using.
                           For Each r In {"Leer_Prm", "Leer_Dat", "Leer_Pos", "Cargar_Catalogos"}
                               CallPrivate(mp, r)
                           Next
                           ' SetTerminal is applied again after the start routines, so its
                           ' terminal settings win over what they loaded.
                           SetTerminal(fx)
                           ' setup runs while the menu instance is still alive, because it may
                           ' call the menu's private routines (PinpadAt calls Leer_Credenciales).
                           If setup IsNot Nothing Then setup(mp)
                       End Using
                       SetGlobal("mTabIni", board) : SetGlobal("mTabPag", "T22")
                       ' This is a 250-long employee vector with zero-based indices 4, 52 and 113
                       ' set, which are the 1-based flags 5, 53 and 114.
                       Dim vecEmp = StrDup(250, "0").ToCharArray() : vecEmp(4) = "1"c : vecEmp(52) = "1"c : vecEmp(113) = "1"c
                       SetGlobal("mVecEmp", New String(vecEmp))
                       ' These globals are the ones Cuenta hands the order screen: the employee
                       ' and opener 1001, the account's pointer and number, note 1, 2 guests, type
                       ' 1 and no customer.
                       SetGlobal("mEmp", "1001") : SetGlobal("mAbr", "1001") : SetGlobal("mPtr", ptr) : SetGlobal("mCta", cta)
                       SetGlobal("mNot", "1") : SetGlobal("mPer", "2") : SetGlobal("mTip", 1) : SetGlobal("mCli", "")
                       ' AnswerDialogs answers the till's message dialogs and records their texts
                       ' in seen.
                       Dim tmr = AnswerDialogs(seen)
                       ' Every 700 ms the stray timer checks the open modal forms. answer handles
                       ' a form first. Any other modal that is not the order screen, a
                       ' confirmation or a message is noted as "modal: <type> <title>" and closed,
                       ' so an unexpected dialog fails the test instead of blocking ShowDialog
                       ' forever.
                       Dim stray As New System.Windows.Forms.Timer With {.Interval = 700}
                       AddHandler stray.Tick, Sub()
                                                  ' OpenForms is copied first because closing a form
                                                  ' changes the collection during the loop.
                                                  For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                      If f.Modal AndAlso answer IsNot Nothing AndAlso answer(f) Then Continue For
                                                      If f.Modal AndAlso Not {"frmPos_Ordenar", "frmPos_Confirmar", "frmPos_Mensaje"}.Contains(f.GetType().Name) Then
                                                          seen.Add("modal: " & f.GetType().Name & " " & f.Text)
                                                          f.Close()
                                                      End If
                                                  Next
                                              End Sub
                       stray.Start()
                       Dim frm As New PosPdv.frmPos_Ordenar
                       Dim failed As Exception = Nothing
                       ' The new-row line is switched off before ShowDialog runs Load, so the grid
                       ' lists only the account's own lines.
                       CType(frm.Controls.Find("grdCdx", True)(0), DataGridView).AllowUserToAddRows = False
                       ' body is queued with BeginInvoke from Shown, so it runs inside the modal
                       ' loop. The Pump before and after lets handlers and timers settle. An
                       ' exception is kept and the form closed either way, so ShowDialog always
                       ' returns.
                       AddHandler frm.Shown, Sub() frm.BeginInvoke(Sub()
                                                                       Try
                                                                           Pump()
                                                                           body(frm)
                                                                           Pump()
                                                                       Catch ex As Exception
                                                                           failed = ex
                                                                       End Try
                                                                       If frm.Visible Then frm.Close()
                                                                   End Sub)
                       frm.ShowDialog()
                       stray.Stop() : tmr.Stop()
                       frm.Dispose()
                       ' The failure is rethrown on the UI thread after cleanup, wrapping the full
                       ' text so the original stack trace survives.
                       If failed IsNot Nothing Then Throw New Exception(failed.ToString(), failed)
                   End Sub)
    End Sub

    ''' <summary>
    ''' Pump runs ten rounds of DoEvents with a 30 ms sleep each, about 300 ms of message
    ''' processing.
    ''' </summary>
    Private Shared Sub Pump()
        For i = 1 To 10 : Application.DoEvents() : Thread.Sleep(30) : Next
    End Sub

    ''' <summary>
    ''' Press finds the button anywhere in the form's control tree; indexing the empty result throws
    ''' when no control has that name.
    ''' </summary>
    Private Shared Sub Press(frm As Form, name As String)
        CType(frm.Controls.Find(name, True)(0), Button).PerformClick()
        Pump()
    End Sub

    ''' <summary>Starts a stand-in process and returns it with the port it printed ("listening on 127.0.0.1:N").</summary>
    Private Shared Function StartPinpad(ByRef port As Integer) As Process
        ' Pinpad.dll runs under dotnet with port 0, so it binds a free port and reports it on its
        ' first output line.
        Dim psi As New ProcessStartInfo("dotnet", """" & Path.Combine(TestSupport.Paths.RepoRoot, "stubs", "Pinpad", "bin", "Debug", "Pinpad.dll") & """ --port 0") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Dim p = Process.Start(psi)
        Dim line = p.StandardOutput.ReadLine()
        port = Integer.Parse(line.Substring(line.LastIndexOf(":"c) + 1))
        ' Keep draining its log so it never blocks on a full pipe.
        p.BeginErrorReadLine()
        ' The loop ends when ReadLine returns Nothing at end of stream; errors after the process
        ' is killed are swallowed. IsBackground keeps the thread from holding the test run open.
        Dim t As New Thread(Sub()
                                Try
                                    While p.StandardOutput.ReadLine() IsNot Nothing : End While
                                Catch
                                End Try
                            End Sub) With {.IsBackground = True}
        t.Start()
        Return p
    End Function

    Private Shared Sub CallEvo(name As String, ParamArray args As Object())
        ' EvoPayments is found by name in the till's assembly, and the method is looked up among
        ' static members of any visibility.
        Dim m = GetType(PosPdv.frmPos_MenuPrincipal).Assembly.GetType("PosPdv.EvoPayments").GetMethod(name, Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        m.Invoke(Nothing, args)
    End Sub

    <Fact>
    Public Sub A_pinpad_card_payment_is_approved_logged_and_closes_the_account()
        ' The receipt report file must exist under both folders for the closing note to print.
        Template("\Sistemas JALSANIX\Punto de Venta\Reps", "cyrNotaC000.rpt")
        Template("\Sistemas SIERRA\Punto de Venta\Reps", "cyrNotaC000.rpt")
        Dim port As Integer
        Dim pinpad = StartPinpad(port)
        Try
            Dim seen As New List(Of String)
            ' The keys run as follows: button 1 of T21 (10101 at 120.00), Total, button 1 of
            ' payment board T22 (card PLU 93102), then 1, 2, 0 and Enter, a charge of 120 that
            ' matches the 120.00 expected in the log.
            OnOrderScreen("000731", seen, Sub(frm)
                                              Press(frm, "btn01")
                                              Press(frm, "btnTotal")
                                              Press(frm, "btn01")
                                              For Each k In {"btn1", "btn2", "btn0", "btnEnter"}
                                                  Press(frm, k)
                                              Next
                                          End Sub,
                          setup:=PinpadAt(port))
            ' An empty list means no message and no unexpected modal appeared during the sale.
            Assert.Empty(seen)
        Finally
            ' Killing in Finally stops the pinpad process even when the order screen throws.
            pinpad.Kill()
        End Try
        ' The attempt logged by EvoPayments: approved (-1) for the amount, with the account's pointer.
        Dim ptr = CInt(Scalar(fx.Db, "SELECT MAX(PdvCta_Con) FROM PdvCta WHERE PdvCta_Cta = @p0", "000731"))
        ' Only the response code, amount and account are checked; the authorisation code is read
        ' but not asserted.
        Dim log = fx.Db.Table("BDPdv", "SELECT PdvEvoCdx_trn_internal_respcode, PdvEvoCdx_trn_amount, PdvEvoCdx_Cuenta, PdvEvoCdx_trn_auth_code FROM PdvEvoCdx WHERE PdvEvoCdx_CtaPtr = " & ptr)
        Assert.Equal(1, log.Rows.Count)
        Assert.Equal(-1, CInt(log.Rows(0)(0)))
        Assert.Equal(120D, CDec(log.Rows(0)(1)))
        Assert.Equal("000731", CStr(log.Rows(0)(2)).Trim())
        ' The payment line and the closed account with its folio.
        Assert.Equal(1, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvPag WHERE PdvPag_Cta = @p0 AND PdvPag_Plu = '93102'", "000731")))
        Dim t = fx.Db.Table("BDPdv", "SELECT PdvCta_StaAbi, PdvCta_Fol FROM PdvCta WHERE PdvCta_Cta = '000731'")
        ' StaAbi changes from the '0' written at opening to "1", and the account receives a
        ' positive folio.
        Assert.Equal("1", CStr(t.Rows(0)(0)).Trim())
        Assert.True(CInt(t.Rows(0)(1)) > 0, "no folio")
    End Sub

    <Fact>
    Public Sub A_contactless_sale_above_the_no_signature_limit_asks_for_a_signature()
        ' The method is public, so GetMethod needs no binding flags.
        Dim sig = GetType(PosPdv.frmPos_MenuPrincipal).Assembly.GetType("PosPdv.EvoPayments").GetMethod("GetSignatureText")
        ' Input mode 5 (contactless), limit 250.00: 120.00 goes without signature, 300.00 asks for one.
        Assert.Equal("SIN FIRMA", sig.Invoke(Nothing, {5, 0, 120D, False, False, 250D, "", "SIN FIRMA", "FIRMA:___"}))
        Assert.Equal("FIRMA:___", sig.Invoke(Nothing, {5, 0, 300D, False, False, 250D, "", "SIN FIRMA", "FIRMA:___"}))
    End Sub

    ''' <summary>The pinpad's tables as EvoPayments creates them and terminal 01's row pointing at the stand-in,
    ''' with its user; the start then reads the credentials (Leer_Credenciales).</summary>
    Private Function PinpadAt(port As Integer) As Action(Of Form)
        ' Order matters in this action: RevisarBDPdv creates the pinpad's tables before terminal
        ' 01's row is replaced, and Leer_Credenciales must read that row after it is written.
        Return Sub(mp)
                   CallEvo("RevisarBDPdv")
                   Exec(fx.Db, "DELETE FROM PdvEvoCfg WHERE PdvEvoCfg_POS = '01'")
                   Exec(fx.Db, "INSERT INTO PdvEvoCfg (PdvEvoCfg_POS, PdvEvoCfg_IP, PdvEvoCfg_Puerto, PdvEvoCfg_Timeout, PdvEvoCfg_IP_2, PdvEvoCfg_Puerto_2, PdvEvoCfg_Usuario, PdvEvoCfg_Contraseña, PdvEvoCfg_TunnelTimeout) VALUES ('01', '127.0.0.1', @p0, '60000', '127.0.0.1', @p0, 'cajero01', 'clave01', 15000)", port.ToString())
                   CallPrivate(mp, "Leer_Credenciales")
               End Sub
    End Function

    <Fact>
    Public Sub A_pinpad_charge_the_bank_declines_is_logged_and_leaves_the_account_open()
        Dim port As Integer
        Dim pinpad = StartPinpad(port)
        Dim seen As New List(Of String)
        Try
            ' A partial charge of 50.99: the stand-in's bank declines amounts ending in .99 (code 5).
            OnOrderScreen("000734", seen, Sub(frm)
                                              Press(frm, "btn01")
                                              Press(frm, "btnTotal")
                                              Press(frm, "btn01")
                                              ' The keys 5, 0, point, 9, 9 enter 50.99, a partial
                                              ' charge of the 120.00 total; by the comment above,
                                              ' the bank declines amounts ending in .99.
                                              For Each k In {"btn5", "btn0", "btnPun", "btn9", "btn9", "btnEnter"}
                                                  Press(frm, k)
                                              Next
                                          End Sub, setup:=PinpadAt(port))
        Finally
            pinpad.Kill()
        End Try
        ' The decline is the only message, and nothing else is shown.
        Assert.Equal(1, seen.Count)
        Assert.Contains("Cargo no autorizado", seen(0))
        Dim ptr = CInt(Scalar(fx.Db, "SELECT MAX(PdvCta_Con) FROM PdvCta WHERE PdvCta_Cta = @p0", "000734"))
        ' The attempt is still logged, with response code 5.
        Assert.Equal(5, CInt(Scalar(fx.Db, "SELECT PdvEvoCdx_trn_internal_respcode FROM PdvEvoCdx WHERE PdvEvoCdx_CtaPtr = @p0", ptr)))
        ' No payment line is written, and the account stays open ('0').
        Assert.Equal(0, CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvPag WHERE PdvPag_Cta = @p0", "000734")))
        Assert.Equal("0", CStr(Scalar(fx.Db, "SELECT PdvCta_StaAbi FROM PdvCta WHERE PdvCta_Con = @p0", ptr)).Trim())
    End Sub

    ''' <summary>The phone dialog (frmPos_AsignarTel), asked twice: the number, then Enter.</summary>
    Private Shared Function Phone(f As Form) As Boolean
        ' Only the phone dialog is handled here. Returning False lets the stray check deal with
        ' any other modal, and returning True keeps this dialog from being noted or closed. Both
        ' times the dialog appears, it gets the same answer.
        If f.GetType().Name <> "frmPos_AsignarTel" Then Return False
        CType(f.Controls.Find("txtCve", True)(0), TextBox).Text = "5512345678"
        CType(f.Controls.Find("btnEnter", True)(0), Button).PerformClick()
        Return True
    End Function

    <Fact>
    Public Sub An_airtime_top_up_is_authorised_logged_and_its_reference_printed()
        Template("\Sistemas JALSANIX\Punto de Venta\Reps", "cyrNotaC000.rpt")
        Template("\Sistemas SIERRA\Punto de Venta\Reps", "cyrNotaC000.rpt")
        ' The provider stand-in on a free loopback port.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ' Binding a listener to port 0 and reading its endpoint gives a free loopback port, which
        ' is released again so the provider process can bind it.
        l.Start()
        Dim port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        ' The provider process runs under mono and takes the port as its argument.
        Dim ws = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(TestSupport.Paths.RepoRoot, "stubs", "TAireWs", "bin", "Debug", "TAireWs.exe") & """ " & port) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        ' The first output line is read and discarded; this waits until the process has started
        ' writing, before the sale begins.
        ws.StandardOutput.ReadLine()
        ' Draining the rest of the output keeps the process from blocking on a full pipe.
        Dim drain As New Thread(Sub()
                                    Try
                                        While ws.StandardOutput.ReadLine() IsNot Nothing : End While
                                    Catch
                                    End Try
                                End Sub) With {.IsBackground = True}
        drain.Start()
        Dim notas = Path.Combine(fx.Work, "spool", "NOTAS")
        ' The receipt files already in the NOTAS spool are listed first, so only the jobs this
        ' sale adds are examined later.
        Dim before = If(Directory.Exists(notas), Directory.GetFiles(notas).ToList(), New List(Of String))
        Dim seen As New List(Of String)
        Dim refGiven As String = Nothing
        Try
            ' Button 1 of T23 adds airtime PLU 10701, Total follows, then payment in cash
            ' (btnEfectivo).
            OnOrderScreen("000732", seen, Sub(frm)
                                              Press(frm, "btn01")
                                              Press(frm, "btnTotal")
                                              Press(frm, "btnEfectivo")
                                              ' The reference is read while the order screen is
                                              ' still open, before the account's globals can
                                              ' change.
                                              refGiven = CStr(GetGlobal("mRefTieAir"))
                                          End Sub,
                          setup:=Sub(mp)
                                     ' BDTAire as 011 creates it on first use, its testing endpoint pointed at the stand-in
                                     ' and terminal 01's provider account.
                                     dll_m3rcurio.GlobalCfg.modSvrSQL = fx.Db.Server
                                     ' The library's global settings are pointed at the test
                                     ' server, the BDPdv connection and terminal 01 before
                                     ' RevisarYCrearBDTAire, which must return True.
                                     dll_m3rcurio.GlobalCfg.modStrCnnBDPdv = fx.Db.ConnectionString("BDPdv")
                                     dll_m3rcurio.GlobalCfg.mPos = "01"
                                     Assert.True(New dll_selnetra.SqlTiempoAireSelnetra().RevisarYCrearBDTAire(), "BDTAire not created")
                                     ' Only the non-production endpoint row (Produccion = 0) is
                                     ' redirected to the provider process.
                                     fx.Db.Execute("BDTAire", "UPDATE BDTAireM3rCatEndPoint SET BDTAireM3rCatEndPoint_Url = 'http://127.0.0.1:" & port & "/wsTransactions.asmx' WHERE BDTAireM3rCatEndPoint_Produccion = 0")
                                     fx.Db.Execute("BDTAire", "DELETE FROM BDTAireM3rCfg WHERE BDTAireM3rCfg_Pos = '01'")
                                     fx.Db.Execute("BDTAire", "INSERT INTO BDTAireM3rCfg (BDTAireM3rCfg_Pos, BDTAireM3rCfg_idServicio, BDTAireM3rCfg_Usuario, BDTAireM3rCfg_Contraseña) VALUES ('01', 0, 'PDV01', 'prueba')")
                                     ' The airtime phone global starts empty; the number then
                                     ' comes from the phone dialog that Phone answers.
                                     SetGlobal("mTelTieAir", "")
                                 End Sub, answer:=AddressOf Phone, board:="T23")
        Finally
            ws.Kill()
        End Try
        Assert.Empty(seen)
        Dim ptr = CInt(Scalar(fx.Db, "SELECT MAX(PdvCta_Con) FROM PdvCta WHERE PdvCta_Cta = @p0", "000732"))
        ' The provider log's folio is the account pointer.
        Dim t = fx.Db.Table("BDTAire", "SELECT BDTAireM3rCdx_Status, BDTAireM3rCdx_ResConfirmacion, BDTAireM3rCdx_EnvTelefono, BDTAireM3rCdx_ResFolio FROM BDTAireM3rCdx WHERE BDTAireM3rCdx_Folio = " & ptr)
        Assert.Equal(1, t.Rows.Count)
        ' The log entry shows status 1, confirmation "00", the keyed phone, and a provider folio
        ' equal to the reference read from mRefTieAir.
        Assert.Equal(1, CInt(t.Rows(0)(0)))
        Assert.Equal("00", t.Rows(0)(1).ToString().Trim())
        Assert.Equal("5512345678", t.Rows(0)(2).ToString().Trim())
        Assert.Equal(CInt(t.Rows(0)(3)), CInt(refGiven))
        ' The account closed and its ticket carries the phone and the provider's reference.
        Assert.Equal("1", CStr(Scalar(fx.Db, "SELECT PdvCta_StaAbi FROM PdvCta WHERE PdvCta_Con = @p0", ptr)).Trim())
        ' New spool files containing "cyrNotaC" are the receipt jobs; the last one must show both
        ' the phone and the reference.
        Dim jobs = Directory.GetFiles(notas).Except(before).Where(Function(j) File.ReadAllText(j).Contains("cyrNotaC")).ToList()
        Assert.True(jobs.Count > 0, "no ticket spooled")
        Dim text = File.ReadAllText(jobs.Last())
        Assert.Contains("5512345678", text)
        Assert.Contains(refGiven.Trim(), text)
    End Sub

    ''' <summary>
    ''' Mono ignores the weight form's own Close during its Load while frmPos_Ordenar is still the active
    ''' modal form; a form that already shows the weight read is closed here, as it asked.
    ''' </summary>
    Private Shared Function WeightShown(f As Form) As Boolean
        ' Only a weight form already showing 1.250, the reading set in POS_SCALE_WEIGHT, is closed
        ' here. A weight form that shows anything else is not handled, so the stray check notes
        ' and closes it, and the test fails.
        If f.GetType().Name <> "frmPos_AsignarImporte" OrElse f.Controls.Find("txtCve", True)(0).Text <> "1.250" Then Return False
        f.Close()
        Return True
    End Function

    <Fact>
    Public Sub A_weighed_PLU_takes_its_weight_from_the_scale()
        Dim seen As New List(Of String)
        Dim rows As New List(Of String)
        ' The scale reading comes from POS_SCALE_WEIGHT; Finally clears it so later tests see no
        ' value.
        Environment.SetEnvironmentVariable("POS_SCALE_WEIGHT", "1.250")
        Try
            OnOrderScreen("000733", seen, Sub(frm)
                                              Press(frm, "btn01")
                                              ' davCdx is the order screen's private view of its
                                              ' lines. Each line is noted as
                                              ' "plu|quantity|extension" in invariant culture, so
                                              ' the decimal separator does not depend on the
                                              ' machine's culture.
                                              Dim dav = CType(frm.GetType().GetField("davCdx", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm), DataView)
                                              For Each r As DataRowView In dav
                                                  rows.Add(CStr(r("aPlu")).Trim() & "|" & CDec(r("aCan")).ToString("0.000", Globalization.CultureInfo.InvariantCulture) & "|" & CDec(r("aExt")).ToString("0.00", Globalization.CultureInfo.InvariantCulture))
                                              Next
                                          End Sub,
                          setup:=Sub(mp)
                                     ' The terminal's scale on COM1, read automatically (not typed: mBasMan 0).
                                     SetGlobal("mComBascula", 1) : SetGlobal("mBasMan", 0)
                                 End Sub, answer:=AddressOf WeightShown, board:="T24")
        Finally
            Environment.SetEnvironmentVariable("POS_SCALE_WEIGHT", Nothing)
        End Try
        Assert.Empty(seen)
        ' The expected line works out as 1.250 kg × 200.00 = 250.00, which gives the single row
        ' "10801|1.250|250.00".
        Assert.Equal({"10801|1.250|250.00"}, rows.ToArray())
    End Sub
End Class
