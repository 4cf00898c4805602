' Airtime sale through 011 as the till's Autorizar_TiempoAire calls it: GlobalCfg set, then
' tiempoAire_m3rcurio.VentaTiempoAire(phone, PLU, payment PLU, cashier, pointer, account, folio, amount,
' production). BDTAire is created by the library itself on the SQL Server stand-in; the testing endpoint of
' its seed is pointed at the provider stand-in of this test and terminal 01 gets its provider account.

Public Class TiempoAireFixture
    Implements IDisposable

    Public ReadOnly Db As TestSupport.SqlStandIn
    Public ReadOnly Ws As TAireWs.TAireWsServer

    Public Sub New()
        Db = TestSupport.SqlStandIn.Start("BDPdv")
        ' Port 0 picks a free loopback port, and the listener is stopped so TAireWsServer can bind
        ' that port.
        Dim l As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, System.Net.IPEndPoint).Port
        l.Stop()
        Ws = New TAireWs.TAireWsServer(port)
        ' The till's PLUs: two airtime packages (short name = provider product code) and a payment PLU.
        Exec("BDPdv", "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1) VALUES (@p0, @p1, @p2, @p3)", "88701", "TIEMPO AIRE TELCEL 100", "TEL100", 100D)
        Exec("BDPdv", "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1) VALUES (@p0, @p1, @p2, @p3)", "88702", "TIEMPO AIRE SIN PAQUETE", "XXX999", 30D)
        Exec("BDPdv", "INSERT INTO PdvPlu (PdvPlu_Cve, PdvPlu_NomL, PdvPlu_NomC, PdvPlu_Pre1) VALUES (@p0, @p1, @p2, @p3)", "92001", "PAGO EFECTIVO", "EFECTIVO", 0D)
        ' GlobalCfg is process-wide static state that the library reads. A test that changes a
        ' value must restore it.
        dll_m3rcurio.GlobalCfg.modSvrSQL = Db.Server
        dll_m3rcurio.GlobalCfg.modStrCnnBDPdv = Db.ConnectionString("BDPdv")
        dll_m3rcurio.GlobalCfg.mPos = "01"
        dll_m3rcurio.GlobalCfg.mLoc = "1"
        dll_m3rcurio.GlobalCfg.mdecTc = 1D
        dll_m3rcurio.GlobalCfg.mdatFecVta = Today
        ' The library creates and seeds BDTAire on first use; do it now so the test can set its endpoint.
        Assert.True(New dll_selnetra.SqlTiempoAireSelnetra().RevisarYCrearBDTAire(), "BDTAire not created: " & Db.Output)
        ' Only the endpoint with Produccion = 0 is redirected, matching the final 0 argument that
        ' Vender passes.
        Exec("BDTAire", "UPDATE BDTAireM3rCatEndPoint SET BDTAireM3rCatEndPoint_Url = @p0 WHERE BDTAireM3rCatEndPoint_Produccion = 0", Ws.Url)
        ' Only terminal "01" gets an account, which matches mPos. The terminal-02 test relies on
        ' there being no row for "02".
        Exec("BDTAire", "INSERT INTO BDTAireM3rCfg (BDTAireM3rCfg_Pos, BDTAireM3rCfg_idServicio, BDTAireM3rCfg_Usuario, BDTAireM3rCfg_Contraseña) VALUES (@p0, @p1, @p2, @p3)", "01", 0, "PDV01", "prueba")
    End Sub

    Public Function Exec(dbName As String, sql As String, ParamArray values As Object()) As Integer
        Return Db.Execute(dbName, sql, values)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Ws.Dispose()
        Db.Dispose()
    End Sub
End Class

''' <summary>
''' Classes in the same xUnit collection do not run in parallel, which keeps the shared GlobalCfg
''' and the request list stable during each test.
''' </summary>
<Collection("TiempoAire")>
Public Class VentaTiempoAireTests
    Implements IClassFixture(Of TiempoAireFixture)

    Private ReadOnly fx As TiempoAireFixture

    Public Sub New(fx As TiempoAireFixture)
        Me.fx = fx
    End Sub

    Private Function Vender(telefono As String, pluTa As String, pluPag As String, folio As String) As dll_m3rcurio.TAireRespuesta
        ' The folio is passed both as the pointer and as the folio. The amount is fixed at 100,
        ' and the final 0 is the production argument.
        Return New dll_m3rcurio.tiempoAire_m3rcurio().VentaTiempoAire(telefono, pluTa, pluPag, "0001", folio, "A1", folio, 100D, 0)
    End Function

    Private Function Logged(folio As Integer) As DataTable
        ' The folio is an Integer concatenated into the SQL. The columns are read by ordinal: 0
        ' status, 1 confirmation, 2 product, 3 phone, 4 provider folio, 5 terminal, 6 request XML.
        Return fx.Db.Table("BDTAire", "SELECT BDTAireM3rCdx_Status, BDTAireM3rCdx_ResConfirmacion, BDTAireM3rCdx_EnvProducto, BDTAireM3rCdx_EnvTelefono, BDTAireM3rCdx_ResFolio, BDTAireM3rCdx_Pos, BDTAireM3rCdx_XmlEnvio FROM BDTAireM3rCdx WHERE BDTAireM3rCdx_Folio = " & folio)
    End Function

    <Fact>
    Public Sub Sale_is_authorised_by_the_provider_and_logged()
        Dim r = Vender("5512345678", "88701", "92001", "101")

        Assert.True(r.Resultado, r.Titulo & " / " & r.Descripcion)
        Assert.Equal("00", r.CodigoConfirmacion)
        Assert.Equal("Exito", r.Titulo)
        Assert.Equal("TEL100", r.Codigo)
        Assert.Equal(100D, r.Total)
        Assert.True(CInt(r.Autorizacion) > 0)
        ' The provider got the terminal's account, the product and the phone.
        Dim req = fx.Ws.Requests.Last()
        Assert.Contains("<PuntoVenta>PDV01</PuntoVenta>", req)
        Assert.Contains("<Producto>TEL100</Producto>", req)
        Assert.Contains("<Telefono>5512345678</Telefono>", req)
        Dim t = Logged(101)
        Assert.Equal(1, t.Rows.Count)
        ' Status is 1 for an authorised sale and 0 for a denied one, as the next test checks.
        Assert.Equal(1, CInt(t.Rows(0)(0)))
        Assert.Equal("00", t.Rows(0)(1).ToString().Trim())
        Assert.Equal("TEL100", t.Rows(0)(2).ToString().Trim())
        ' The provider's authorisation number is the value stored as the logged provider folio.
        Assert.Equal(CInt(r.Autorizacion), CInt(t.Rows(0)(4)))
        Assert.Equal("01", t.Rows(0)(5).ToString().Trim())
    End Sub

    <Fact>
    Public Sub Wrong_phone_length_is_denied_and_logged_as_failed()
        ' A 5-digit phone, instead of the 10 digits used in the passing test, is denied with code
        ' 03 and is still logged.
        Dim r = Vender("55123", "88701", "92001", "102")

        Assert.False(r.Resultado)
        Assert.Equal("03", r.CodigoConfirmacion)
        Assert.Equal("Operacion Denegada", r.Titulo)
        Assert.Equal("Telefono invalido", r.Descripcion)
        Dim t = Logged(102)
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal(0, CInt(t.Rows(0)(0)))
        Assert.Equal("03", t.Rows(0)(1).ToString().Trim())
    End Sub

    <Fact>
    Public Sub Unknown_payment_plu_stops_before_the_provider()
        ' The count is taken before the sale, so an unchanged count afterwards shows nothing
        ' reached the provider.
        Dim sent = fx.Ws.Requests.Count
        Dim r = Vender("5512345678", "88701", "99999", "103")

        Assert.False(r.Resultado)
        Assert.Equal("Error en Plu de Pago", r.Titulo)
        Assert.Equal("99", r.CodigoConfirmacion)
        Assert.Equal(sent, fx.Ws.Requests.Count)
    End Sub

    <Fact>
    Public Sub Plu_without_package_in_the_catalog_is_reported()
        Dim r = Vender("5512345678", "88702", "92001", "104")

        Assert.False(r.Resultado)
        Assert.Equal("Error en Paquete", r.Titulo)
        Assert.Equal("No se encuentra paquete en catalogo", r.Descripcion)
    End Sub

    <Fact>
    Public Sub Terminal_without_provider_account_is_not_sent()
        Dim sent = fx.Ws.Requests.Count
        ' Terminal 02 has no BDTAireM3rCfg row. The Finally block restores "01" because the
        ' fixture and GlobalCfg are shared by the other tests.
        dll_m3rcurio.GlobalCfg.mPos = "02"
        Try
            Dim r = Vender("5512345678", "88701", "92001", "105")
            Assert.False(r.Resultado)
            Assert.Equal("No se ha Configurado Terminal 02 para Venta Tiempo Aire M3rcurio", r.Titulo)
            Assert.Equal(sent, fx.Ws.Requests.Count)
        Finally
            dll_m3rcurio.GlobalCfg.mPos = "01"
        End Try
    End Sub
End Class
