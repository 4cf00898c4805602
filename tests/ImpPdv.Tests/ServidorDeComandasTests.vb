' 009's print server as its timer runs it: Form1 is created, the state Form1_Load leaves after its start-up
' checks is set (connection, parameters, printers, routes, sale types), then Timer1_Tick runs its pass
' (every sixth tick): orders queued in vwCtaTab, bills queued in vwImpTab and vwImpTabC.
' Printing goes to the printer stand-in: one folder per printer under POS_SPOOL_DIR.

Public Class ImpPdvFixture
    Implements IDisposable

    Public ReadOnly Db As TestSupport.SqlStandIn
    Public ReadOnly Spool As String
    ''' <summary>A scratch folder standing for Program Files: the report files the forms load.</summary>
    Public ReadOnly Work As String

    Public Sub New()
        Db = TestSupport.SqlStandIn.Start("BDPdv")
        ' A BDPdv as an installation has it: the base script brought forward by 010, as 012 does at start.
        Assert.Equal("False", New dllActualizaBDPdv.claActBDPdv().AutVerPdv(Db.ConnectionString("BDPdv")))
        Spool = Path.Combine(Path.GetTempPath(), "imppdv-spool-" & Guid.NewGuid().ToString("N").Substring(0, 10))
        Directory.CreateDirectory(Spool)
        Environment.SetEnvironmentVariable("POS_SPOOL_DIR", Spool)
        ' The installed report files (the stand-in reads only their names); both spellings, so the code's
        ' backslash paths resolve with or without MONO_IOMAP.
        Work = Path.Combine(Path.GetTempPath(), "imppdv-pf-" & Guid.NewGuid().ToString("N").Substring(0, 10))
        For Each rpt In {"\Soluciones Vega\Punto de Venta\Reps\cyrComanda000.rpt", "\Vendora Soft\Punto de Venta\Reps\cyrNotaC000.rpt"}
            Dim f = Path.Combine(Work, rpt.TrimStart("\"c).Replace("\"c, Path.DirectorySeparatorChar))
            Directory.CreateDirectory(Path.GetDirectoryName(f))
            File.WriteAllText(f, "")
            File.WriteAllText(Work & rpt, "")
        Next
        Environment.SetEnvironmentVariable("processor_architecture", Nothing)
        Environment.SetEnvironmentVariable("programfiles", Work)
        ' Two kitchen printers: 01 prints (COCINA), 02 is an electronic display (type 1) for 013.
        Exec("INSERT INTO PdvImp (PdvImp_Cve, PdvImp_Des, PdvImp_Url, PdvImp_Vec, PdvImp_TipImp, PdvImp_Alt) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", "01", "COCINA", "COCINA", StrDup(50, "0"), 0, "01")
        Exec("INSERT INTO PdvImp (PdvImp_Cve, PdvImp_Des, PdvImp_Url, PdvImp_Vec, PdvImp_TipImp, PdvImp_Alt) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", "02", "PANTALLA", "PANTALLA", StrDup(50, "0"), 1, "02")
        Exec("INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Mod, PdvPlu_Pre1) VALUES (@p0, @p1, @p2, @p3, @p4)", "10001", "TACOS AL PASTOR", "TACOS", "0", 50D)
        Exec("INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Mod, PdvPlu_Pre1) VALUES (@p0, @p1, @p2, @p3, @p4)", "10002", "SOPA DE TORTILLA", "SOPA", "0", 40D)
        Exec("INSERT INTO PdvRef (PdvRef_Cve, PdvRef_Pos, PdvRef_Plu, PdvRef_Imp, PdvRef_Imp2, PdvRef_Sta) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", 1, "01", "10001", "01", "", "1")
        Exec("INSERT INTO PdvRef (PdvRef_Cve, PdvRef_Pos, PdvRef_Plu, PdvRef_Imp, PdvRef_Imp2, PdvRef_Sta) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", 2, "01", "10002", "02", "", "1")
        Exec("INSERT INTO PdvEmp (PdvEmp_Cve, PdvEmp_NomL, PdvEmp_NomC) VALUES (@p0, @p1, @p2)", "0001", "JUAN PEREZ", "JUAN")
        If CInt(Db.Scalar("BDPdv", "SELECT COUNT(*) FROM PdvTpo WHERE PdvTpo_Cve = 1")) = 0 Then
            Exec("INSERT INTO PdvTpo (PdvTpo_Cve, PdvTpo_Des) VALUES (@p0, @p1)", 1, "COMEDOR")
        End If
        If CInt(Db.Scalar("BDPdv", "SELECT COUNT(*) FROM PdvPos WHERE PdvPos_Cve = '01'")) = 0 Then
            Exec("INSERT INTO PdvPos (PdvPos_Cve, PdvPos_Des, PdvPos_Url) VALUES (@p0, @p1, @p2)", "01", "CAJA 1", "CAJA")
        Else
            Exec("UPDATE PdvPos SET PdvPos_Url = @p0 WHERE PdvPos_Cve = '01'", "CAJA")
        End If
    End Sub

    Public Function Exec(sql As String, ParamArray values As Object()) As Integer
        Return Db.Execute("BDPdv", sql, values)
    End Function

    ''' <summary>Every job printed so far on a printer of the stand-in, oldest first.</summary>
    Public Function Printed(printer As String) As List(Of String)
        Dim d = Path.Combine(Spool, printer)
        If Not Directory.Exists(d) Then Return New List(Of String)
        Return Directory.GetFiles(d).OrderBy(Function(f) f).Select(Function(f) File.ReadAllText(f)).ToList()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Db.Dispose()
        Try
            Directory.Delete(Spool, True)
            Directory.Delete(Work, True)
        Catch
        End Try
    End Sub
End Class

<Collection("ImpPdv")>
Public Class ServidorDeComandasTests
    Implements IClassFixture(Of ImpPdvFixture)

    Private ReadOnly fx As ImpPdvFixture

    Public Sub New(fx As ImpPdvFixture)
        Me.fx = fx
    End Sub

    Private Shared Sub Invoke(f As Object, name As String, ParamArray args As Object())
        Dim m = f.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Try
            m.Invoke(f, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

    ''' <summary>Form1 after Form1_Load's start-up, then one pass of its timer; returns the counters shown.</summary>
    Private Function UnaPasada() As String()
        Dim shown As String() = Nothing
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    Using f As New ImpPdv.Form1()
                                        ImpPdv.Module1.modSvrSql = fx.Db.Server
                                        ImpPdv.Module1.modstrBDPdv = "BDPdv"
                                        ImpPdv.Module1.modstrcnnBDPdv = fx.Db.ConnectionString("BDPdv")
                                        For Each paso In {"Leer_Prm", "Leer_Suc", "Leer_DatGrl", "Exhibe_Comandas", "Cargar_Pos", "Cargar_VistaEnrutamientos",
                                                          "Cargar_VistaImp", "Leer_CliGrl", "Exhibe_Tpo", "Exhibe_Emp"}
                                            Invoke(f, paso)
                                        Next
                                        For i = 1 To 6
                                            Invoke(f, "Timer1_Tick", f, EventArgs.Empty)
                                        Next
                                        shown = {f.lblEnv.Text, f.lblPlu.Text, f.lblCta.Text.Trim()}
                                    End Using
                                Catch ex As Exception
                                    failure = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("Form1's pass did not finish")
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
        Return shown
    End Function

    ''' <summary>An order as the till's Registrar_Comanda queues it; each line is PLU, quantity, name, void mark.</summary>
    Private Sub QueueOrder(cve As Integer, cta As String, ParamArray lines As Object())
        ' PdvCtaTab_Vta (not read by 009) takes the order number.
        fx.Exec("INSERT INTO PdvCtaTab (PdvCtaTab_Cve, PdvCtaTab_Cta, PdvCtaTab_Emp, PdvCtaTab_Per, PdvCtaTab_Not, PdvCtaTab_Pos, PdvCtaTab_Tip, PdvCtaTab_Sta, PdvCtaTab_Cli, PdvCtaTab_Vta) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9)",
                cve, cta, "0001", 2, 1, "01", 1, "0", "", cve)
        fx.Exec("INSERT INTO PdvCtaTabX (PdvCtaTabX_PtrTab, PdvCtaTabX_PtrCta, PdvCtaTabX_NumImp) VALUES (@p0, @p1, @p2)", cve, cve, 0)
        For i = 0 To lines.Length - 1 Step 4
            fx.Exec("INSERT INTO PdvCdxTab (PdvCdxTab_Cve, PdvCdxTab_Plu, PdvCdxTab_Can, PdvCdxTab_NomL, PdvCdxTab_Vod, PdvCdxTab_Not) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                    cve, lines(i), lines(i + 1), lines(i + 2), lines(i + 3), 1)
        Next
    End Sub

    ''' <summary>An account of the till with one line of PLU 10001 (2 x 50.00); returns its pointer.</summary>
    Private Function OpenAccount(cta As String) As Integer
        fx.Exec("INSERT INTO PdvCta (PdvCta_Fec, PdvCta_Pos, PdvCta_Cta, PdvCta_Per, PdvCta_Not, PdvCta_Abr, PdvCta_Cli, PdvCta_StaAbi, PdvCta_FolTxt, PdvCta_Tip) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9)",
                Today, "01", cta, 2, 1, "0001", "", "0", "F-" & cta, 1)
        Dim ptr = CInt(fx.Db.Scalar("BDPdv", "SELECT MAX(PdvCta_Con) FROM PdvCta WHERE PdvCta_Cta = '" & cta & "'"))
        fx.Exec("INSERT INTO PdvCdx (PdvCdx_Ptr, PdvCdx_Fec, PdvCdx_Pos, PdvCdx_Cta, PdvCdx_Not, PdvCdx_Can, PdvCdx_Uni, PdvCdx_Sub, PdvCdx_Vod, PdvCdx_Plu, PdvCdx_NomL, PdvCdx_NomC, PdvCdx_Abr, PdvCdx_StaEnv) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13)",
                ptr, Today, "01", cta, "1", 2, 50D, 100D, ".", "10001", "TACOS AL PASTOR", "TACOS", "0001", "s")
        Return ptr
    End Function

    <Fact>
    Public Sub Queued_order_is_printed_in_the_kitchen_shown_on_the_display_and_marked()
        QueueOrder(500, "A1", "10001", 2, "TACOS AL PASTOR", ".", "10002", 1, "SOPA DE TORTILLA", ".")
        Dim before = fx.Printed("COCINA").Count
        Dim cmcBefore = fx.Db.Table("BDPdv", "SELECT * FROM PdvCmc").Rows.Count

        Dim shown = UnaPasada()

        ' Marked sent and counted as printed once.
        Assert.Equal("1", fx.Db.Scalar("BDPdv", "SELECT PdvCtaTab_Sta FROM PdvCtaTab WHERE PdvCtaTab_Cve = 500").ToString().Trim())
        Assert.Equal(1, CInt(fx.Db.Scalar("BDPdv", "SELECT PdvCtaTabX_NumImp FROM PdvCtaTabX WHERE PdvCtaTabX_PtrTab = 500")))
        ' The kitchen printer got the tacos (routed to 01), not the soup (routed to the display).
        Dim cocina = fx.Printed("COCINA").Skip(before).ToList()
        Assert.Single(cocina)
        Assert.Contains("TACOS AL PASTOR", cocina(0))
        Assert.Contains("A1", cocina(0))
        Assert.DoesNotContain("SOPA DE TORTILLA", cocina(0))
        ' The display printer (type 1) got the order in PdvCmc / PdvCmx for 013, and no paper.
        Assert.Empty(fx.Printed("PANTALLA"))
        Dim cmc = fx.Db.Table("BDPdv", "SELECT * FROM PdvCmc")
        Assert.Equal(cmcBefore + 1, cmc.Rows.Count)
        Dim cmcRow = cmc.Rows(cmc.Rows.Count - 1).ItemArray.Select(Function(v) v.ToString().Trim()).ToList()
        Assert.Contains("A1", cmcRow)
        Assert.Contains("02", cmcRow)
        Dim folio = cmcRow(0)
        Dim cmx = fx.Db.Table("BDPdv", "SELECT * FROM PdvCmx WHERE PdvCmx_Cve = " & folio)
        Assert.Equal(1, cmx.Rows.Count)
        Assert.Contains("10002", cmx.Rows(0).ItemArray.Select(Function(v) v.ToString().Trim()))
        ' Counters: one order sent, its two lines; the account last sent.
        Assert.Equal({"1", "2", "A1"}, shown)
    End Sub

    <Fact>
    Public Sub Queued_bill_is_printed_on_the_point_of_sale_printer_and_marked()
        ' Queued by the till as a bill to collect.
        Dim ptr = OpenAccount("B2")
        fx.Exec("INSERT INTO PdvImpTabC (PdvImpTabC_Ptr, PdvImpTabC_Pos, PdvImpTabC_Emp, PdvImpTabC_Sta, PdvImpTabC_Not) VALUES (@p0, @p1, @p2, @p3, @p4)", ptr, "01", "0001", "0", "1")
        Dim before = fx.Printed("CAJA").Count

        UnaPasada()

        Assert.Equal("1", fx.Db.Scalar("BDPdv", "SELECT PdvImpTabC_Sta FROM PdvImpTabC WHERE PdvImpTabC_Ptr = " & ptr).ToString().Trim())
        Dim caja = fx.Printed("CAJA").Skip(before).ToList()
        Assert.Single(caja)
        Assert.Contains("B2", caja(0))
        Assert.Contains("TACOS AL PASTOR", caja(0))
        Assert.Contains("(CIEN PESOS 00/100 M.N.)", caja(0))
    End Sub

    <Fact>
    Public Sub An_order_whose_account_is_no_longer_open_prints_no_envelope_number()
        ' The first order's account is open, its last envelope 6: the order goes out as envelope 7.
        Dim ptr = OpenAccount("E5")
        fx.Exec("UPDATE PdvCta SET PdvCta_Env = 6 WHERE PdvCta_Con = @p0", ptr)
        QueueOrder(520, "E5", "10001", 1, "TACOS AL PASTOR", ".")
        ' The second's account was paid and closed before the order printed.
        QueueOrder(521, "F6", "10001", 2, "TACOS AL PASTOR", ".")
        Dim before = fx.Printed("COCINA").Count

        UnaPasada()

        Dim cocina = fx.Printed("COCINA").Skip(before).ToList()
        Assert.Equal(2, cocina.Count)
        Dim envelope = Function(job As String) job.Split({vbCrLf, vbLf}, StringSplitOptions.None).First(Function(l) l.Trim().StartsWith("Td04 =")).Trim()
        Assert.Equal("Td04 = 007", envelope(cocina(0)))
        Assert.Equal("Td04 =", envelope(cocina(1)))
        Assert.Equal(7, CInt(fx.Db.Scalar("BDPdv", "SELECT PdvCta_Env FROM PdvCta WHERE PdvCta_Con = " & ptr)))
    End Sub

    <Fact>
    Public Sub Voided_lines_are_printed_as_cancelled_before_the_new_ones()
        QueueOrder(510, "C3", "10001", 1, "TACOS AL PASTOR", "V", "10001", 3, "TACOS AL PASTOR", ".")
        Dim before = fx.Printed("COCINA").Count

        UnaPasada()

        Dim cocina = fx.Printed("COCINA").Skip(before).ToList()
        Assert.Equal(2, cocina.Count)
        Assert.Contains("__ C A N C E L A D O __", cocina(0))
        Assert.Contains("| V |", cocina(0))
        Assert.DoesNotContain("C A N C E L A D O", cocina(1))
        Assert.Contains("| 3 | 3", cocina(1))
        Assert.Equal(1, CInt(fx.Db.Scalar("BDPdv", "SELECT PdvCtaTabX_NumImp FROM PdvCtaTabX WHERE PdvCtaTabX_PtrTab = 510")))
    End Sub

    <Fact>
    Public Sub A_kitchen_ticket_or_bill_the_printer_refuses_is_logged()
        ' The spool folders of printer 03 and of till 02 are taken by files, so the stand-in cannot print there (printers offline).
        fx.Exec("INSERT INTO PdvImp (PdvImp_Cve, PdvImp_Des, PdvImp_Url, PdvImp_Vec, PdvImp_TipImp, PdvImp_Alt) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", "03", "BARRA", "BARRA", StrDup(50, "0"), 0, "03")
        fx.Exec("INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Mod, PdvPlu_Pre1) VALUES (@p0, @p1, @p2, @p3, @p4)", "10003", "CAFE DE OLLA", "CAFE", "0", 20D)
        fx.Exec("INSERT INTO PdvRef (PdvRef_Cve, PdvRef_Pos, PdvRef_Plu, PdvRef_Imp, PdvRef_Imp2, PdvRef_Sta) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", 4, "01", "10003", "03", "", "1")
        fx.Exec("INSERT INTO PdvPos (PdvPos_Cve, PdvPos_Des, PdvPos_Url) VALUES (@p0, @p1, @p2)", "02", "CAJA 2", "PAGO")
        File.WriteAllText(Path.Combine(fx.Spool, "BARRA"), "")
        File.WriteAllText(Path.Combine(fx.Spool, "PAGO"), "")
        Dim log = Directory.GetCurrentDirectory().Substring(0, 2) & "/SierraDocs/Bitacoras/Pdv"
        Directory.CreateDirectory(log)
        log &= "/Bitacora_ImpPdv.log"
        Dim before = If(File.Exists(log), File.ReadAllLines(log).Length, 0)
        QueueOrder(540, "K9", "10003", 1, "CAFE DE OLLA", ".")
        fx.Exec("INSERT INTO PdvImpTab (PdvImpTab_Ptr, PdvImpTab_Pos, PdvImpTab_Emp, PdvImpTab_Sta, PdvImpTab_Not) VALUES (@p0, @p1, @p2, @p3, @p4)", OpenAccount("M1"), "02", "0001", "0", "1")

        UnaPasada()

        Dim lines = File.ReadAllLines(log).Skip(before)
        Assert.Contains(lines, Function(l) l.Contains("ERROR al imprimir comanda - K9 - BARRA"))
        Assert.Contains(lines, Function(l) l.Contains("ERROR al imprimir nota - M1 - PAGO"))
    End Sub

    <Fact>
    Public Sub Bill_queued_after_payment_is_printed_and_marked()
        ' Queued by the till's Grabar_ImpTab (PdvImpTab) instead of opening its print form.
        Dim ptr = OpenAccount("D4")
        fx.Exec("INSERT INTO PdvImpTab (PdvImpTab_Ptr, PdvImpTab_Pos, PdvImpTab_Emp, PdvImpTab_Sta, PdvImpTab_Not) VALUES (@p0, @p1, @p2, @p3, @p4)", ptr, "01", "0001", "0", "1")
        Dim before = fx.Printed("CAJA").Count

        UnaPasada()

        Assert.Equal("1", fx.Db.Scalar("BDPdv", "SELECT PdvImpTab_Sta FROM PdvImpTab WHERE PdvImpTab_Ptr = " & ptr).ToString().Trim())
        Dim caja = fx.Printed("CAJA").Skip(before).ToList()
        Assert.Single(caja)
        Assert.Contains("Cuenta  D4", caja(0))
        Assert.Contains("(CIEN PESOS 00/100 M.N.)", caja(0))
    End Sub

    <Fact>
    Public Sub A_bill_without_a_customer_takes_no_agreement_from_another_order_on_the_display()
        ' PLU 93010 is routed to the electronic display; its order goes out in the same pass as a bill
        ' to collect, without a customer, of another account.
        fx.Exec("INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Mod, PdvPlu_Pre1) VALUES (@p0, @p1, @p2, @p3, @p4)", "93010", "CREDITO CASA", "CREDITO", "0", 0D)
        fx.Exec("INSERT INTO PdvRef (PdvRef_Cve, PdvRef_Pos, PdvRef_Plu, PdvRef_Imp, PdvRef_Imp2, PdvRef_Sta) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", 3, "01", "93010", "02", "", "1")
        QueueOrder(530, "G7", "93010", 1, "CREDITO CASA", ".")
        Dim ptr = OpenAccount("H8")
        fx.Exec("INSERT INTO PdvImpTabC (PdvImpTabC_Ptr, PdvImpTabC_Pos, PdvImpTabC_Emp, PdvImpTabC_Sta, PdvImpTabC_Not) VALUES (@p0, @p1, @p2, @p3, @p4)", ptr, "01", "0001", "0", "1")
        Dim before = fx.Printed("CAJA").Count

        UnaPasada()

        Dim caja = fx.Printed("CAJA").Skip(before).ToList()
        Assert.Single(caja)
        Assert.Contains("H8", caja(0))
        Assert.DoesNotContain("Estoy de acuerdo", caja(0))
    End Sub
End Class
