' Sells prepaid airtime through a SOAP web service and records each attempt. VentaTiempoAire
' checks the database setup, resolves the airtime and payment PLUs and the catalogue product
' through the sqlM3rcurio helper, then hands off to M3rcurioCargaTiempoAire. That method picks the
' terminal's credentials and the test or production endpoint, sends an XML request and parses the
' reply into a TAireResponse. VentaTiempoAire saves the attempt with SaveTAireCdx before mapping
' that response into a TAireRespuesta. The produccion argument selects both the endpoint row and
' which generated client, with its security mode, is built.
Imports System.ServiceModel

Namespace dll_m3rcurio
Public Class tiempoAire_m3rcurio
    ''' <summary>
    ''' Created with the instance and shared by both methods for catalogue lookups, configuration
    ''' reads and the final save.
    ''' </summary>
    Private sqlM3rcurio As New SqlTiempoAireSelnetra
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The product code and the airtime PLU price are copied from the lookups, so on early failures
    ''' they keep the empty or zero defaults set below. Resultado ends True only when the provider
    ''' answered code 00.
    ''' </summary>
    Public Function VentaTiempoAire(telefono As String, pluTa As String, pluPag As String, cajero As String, pointer As String, cuenta As String, folio As String, pago As Decimal, produccion As Integer) As TAireRespuesta
        Dim mResultado As New TAireRespuesta
        Dim mDatos As New TAireResponse
        ' Defaults reported when no provider call happens: confirmation 99, authorization 0, not
        ' successful.
        mDatos.Confirmacion = "99"
        mDatos.Autorizacion = 0
        mDatos.RequestXml = String.Empty
        mDatos.ResponseXml = String.Empty
        mDatos.Resultado = False
        Dim fecha As Date = Date.Now
        'DATOS PARA EL PROCESAMIENTO DE CDX
        Dim plu As New TAirePlu
        plu.NomC = String.Empty
        plu.NomL = String.Empty
        plu.Precio = 0
        plu.Plu = String.Empty
        Dim pluPagoC As New TAirePlu
        pluPagoC.NomC = String.Empty
        pluPagoC.NomL = String.Empty
        pluPagoC.Precio = 0
        pluPagoC.Plu = String.Empty
        Dim producto As New TAireProducto
        producto.Codigo = String.Empty
        producto.IdServicio = 0
        producto.Id = 0
        producto.IdMarcaTelefonica = 0
        producto.MarcaTelefonica = String.Empty
        producto.Nombre = String.Empty
        producto.PrecioVenta = 0
        'CREAR TABLA SI NO EXISTE
        If sqlM3rcurio.RevisarYCrearBDTAire = True Then
            plu = sqlM3rcurio.GetTAireDataFromPlu(pluTa)
            pluPagoC = sqlM3rcurio.GetTAireDataFromPlu(pluPag)
            Dim mMsg As String = "", mDescripcion As String = ""
            ' Both checks run in order, so if both PLUs are missing, the payment-PLU message
            ' overwrites the first one.
            If String.IsNullOrEmpty(plu.NomC) Then mMsg = "Error en Plu" : mDescripcion = "Error en busqueda de plu"
            If String.IsNullOrEmpty(pluPagoC.NomC) Then mMsg = "Error en Plu de Pago" : mDescripcion = "Error en busqueda de plu de pago"
            If String.IsNullOrEmpty(mMsg) = False Then
                mDatos.Titulo = mMsg
                mDatos.Descripcion = mDescripcion
            Else
                ' The product is found by the airtime PLU's NomC; an empty Codigo means no
                ' catalogue entry.
                producto = sqlM3rcurio.GetTAireProductoData(plu.NomC)
                If String.IsNullOrEmpty(producto.Codigo) = False Then
                    mDatos = M3rcurioCargaTiempoAire(telefono, producto.Codigo, folio, fecha, GlobalCfg.mPos, producto.IdServicio, produccion)
                Else
                    mDatos.Titulo = "Error en Paquete"
                    mDatos.Descripcion = "No se encuentra paquete en catalogo"
                End If
            End If
        Else
            mDatos.Titulo = "Error en BD"
            mDatos.Descripcion = "No se ha Configurado Venta Tiempo Aire M3rcurio"
        End If

        ' Runs on every path through the checks above, so the attempt is logged with whatever plu,
        ' product and response were reached.
        sqlM3rcurio.SaveTAireCdx(telefono, plu, cajero, pointer, cuenta, folio, fecha, pluPagoC, pago, produccion, mDatos, producto)

        mResultado.Descripcion = mDatos.Descripcion
        mResultado.Autorizacion = mDatos.Autorizacion
        mResultado.CodigoConfirmacion = mDatos.Confirmacion
        mResultado.Titulo = mDatos.Titulo
        mResultado.Codigo = producto.Codigo
        ' Total is the airtime PLU price, not the pago argument.
        mResultado.Total = plu.Precio
        mResultado.Resultado = mDatos.Resultado
        Return mResultado
    End Function

    ''' <summary>
    ''' Errors raised inside the Try come back as a response with Resultado False and a Descripcion
    ''' prefixed "Error en recarga - ". Configuration gaps return early with Descripcion
    ''' "Configuracion".
    ''' </summary>
    Function M3rcurioCargaTiempoAire(ByVal telefono As String, ByVal producto As String, ByVal folio As String, _
                                ByVal fecha As DateTime, ByVal pos As String, ByVal servicio As Integer, ByVal produccion As Integer) As TAireResponse
        Dim mRes As New TAireResponse
        mRes.Confirmacion = String.Empty
        mRes.Descripcion = "Error"
        mRes.Autorizacion = 0
        mRes.Titulo = String.Empty
        mRes.Resultado = False
        mRes.RequestXml = String.Empty
        mRes.ResponseXml = String.Empty

        Try
            Dim mError As Boolean = False
            Dim mTextOpeErr As String = String.Empty
            ' Declared without a type, so it is Object and the Usuario and Contrasena accesses
            ' below are late-bound.
            Dim ResMR = Nothing

            Dim serr As String = String.Empty
            Dim mMidConf As String = String.Empty
            Dim mLstCfg As List(Of TAireCfg)
            mLstCfg = sqlM3rcurio.GetTAireCfg(pos)
            If mLstCfg.Count > 0 Then
                ' Takes the first configuration row of this terminal whose Servicio matches the
                ' product's service id.
                ResMR = mLstCfg.Find(Function(i) i.Servicio = servicio)
            Else
                ' A terminal with no configuration rows returns immediately, before any request is
                ' built.
                mRes.Confirmacion = String.Empty
                mRes.Descripcion = "Configuracion"
                mRes.Autorizacion = 0
                mRes.Titulo = "No se ha Configurado Terminal " & pos & " para Venta Tiempo Aire M3rcurio"
                mRes.Resultado = False
                mRes.RequestXml = String.Empty
                mRes.ResponseXml = String.Empty
                Return mRes
            End If

            ' The request is assembled by string concatenation; the sale date and the start date
            ' are the same fecha, formatted day/month/year with 24-hour time.
            Dim strReq = "<?xml version=""1.0"" encoding=""utf-8""?>" & _
            "<SOLICITARTRANSACCION>" & _
                "<PuntoVenta>" & ResMR.Usuario & "</PuntoVenta>" & _
                    "<Password>" & ResMR.Contrasena & "</Password>" & _
                    "<Producto>" & producto.Trim & "</Producto>" & _
                    "<FechaVenta>" & fecha.ToString("dd/MM/yyyy HH:mm:ss") & "</FechaVenta>" & _
                    "<Telefono>" & telefono.Trim & "</Telefono>" & _
                    "<Folio>" & folio.Trim & "</Folio>" & _
                    "<FechaInicio>" & fecha.ToString("dd/MM/yyyy HH:mm:ss") & "</FechaInicio>" & _
            "</SOLICITARTRANSACCION>"
            ' Stored before sending, so the request is still reported if the call or parsing
            ' fails.
            mRes.RequestXml = strReq
            Dim strRes As String = String.Empty
            Dim mIsValidEndpoint As Boolean = False
            Dim mEndPoint As New TAireEndpoint
            Dim mEndPointP As New TAireEndpoint
            Dim mLstEndPoints As List(Of TAireEndpoint)
            mLstEndPoints = sqlM3rcurio.GetTAireEndpoints
            If mLstEndPoints.Count > 0 Then
                ' The row with Produccion 0 is the test endpoint and Produccion 1 the production
                ' one; Find returns Nothing when a row is absent.
                mEndPoint = mLstEndPoints.Find(Function(i) i.Produccion = 0)
                mEndPointP = mLstEndPoints.Find(Function(i) i.Produccion = 1)
                ' The endpoint counts as valid only when the row for the requested mode exists and
                ' has a non-empty Url. A produccion other than 0 or 1 matches no Case and stays
                ' invalid.
                Select Case produccion
                    Case 0
                        If mEndPoint IsNot Nothing Then
                            If String.IsNullOrEmpty(mEndPoint.Url) Then
                                mIsValidEndpoint = False
                            Else
                                mIsValidEndpoint = True
                            End If
                        End If
                    Case 1
                        If mEndPointP IsNot Nothing Then
                            If String.IsNullOrEmpty(mEndPointP.Url) Then
                                mIsValidEndpoint = False
                            Else
                                mIsValidEndpoint = True
                            End If
                        End If
                End Select
            Else
                mIsValidEndpoint = False
            End If

            If mIsValidEndpoint Then

                Select Case produccion
                    Case 0
                        Try
                            Dim address As EndpointAddress = New EndpointAddress(mEndPoint.Url)
                            ' Both branches use the same binding: one-minute timeouts and a
                            ' 65536-byte cap on received messages, so a larger reply fails and is
                            ' reported through mTextOpeErr.
                            Dim bind As BasicHttpBinding = New BasicHttpBinding() With
                                {
                                    .CloseTimeout = TimeSpan.FromMinutes(1),
                                    .OpenTimeout = TimeSpan.FromMinutes(1),
                                    .ReceiveTimeout = TimeSpan.FromMinutes(1),
                                    .SendTimeout = TimeSpan.FromMinutes(1),
                                    .AllowCookies = False,
                                    .BypassProxyOnLocal = False,
                                    .HostNameComparisonMode = HostNameComparisonMode.StrongWildcard,
                                    .MaxBufferSize = 65536,
                                    .MaxBufferPoolSize = 524288,
                                    .MaxReceivedMessageSize = 65536,
                                    .MessageEncoding = WSMessageEncoding.Text,
                                    .TextEncoding = System.Text.Encoding.UTF8,
                                    .TransferMode = TransferMode.Buffered,
                                    .UseDefaultWebProxy = True
                                }
                            ' Test mode sends plain HTTP with no security, through the client
                            ' generated in the testing namespace.
                            bind.Security.Mode = BasicHttpSecurityMode.None
                            bind.Security.Transport.ClientCredentialType = HttpClientCredentialType.None
                            bind.Security.Message.ClientCredentialType = BasicHttpMessageCredentialType.UserName

                            Using client As New dll_m3rcurio.testing.com.m3rcurio.ws.wsTransactionsSoapClient(bind, address)
                                Try
                                    strRes = client.wsTransaction(strReq)
                                    ' Despite its name, mError True means the call returned and
                                    ' the reply should be parsed.
                                    mError = True
                                Catch ex As Exception
                                    mError = False
                                    mTextOpeErr = ex.Message
                                    ' Aborting the faulted channel keeps the Using block's Dispose
                                    ' from throwing again while closing it.
                                    client.Abort()
                                End Try
                            End Using
                        Catch ex As Exception
                            mError = False
                            mTextOpeErr = ex.Message
                        End Try
                    Case 1
                        Try
                            Dim address As EndpointAddress = New EndpointAddress(mEndPointP.Url)
                            Dim bind As BasicHttpBinding = New BasicHttpBinding() With
                            {
                                .CloseTimeout = TimeSpan.FromMinutes(1),
                                .OpenTimeout = TimeSpan.FromMinutes(1),
                                .ReceiveTimeout = TimeSpan.FromMinutes(1),
                                .SendTimeout = TimeSpan.FromMinutes(1),
                                .AllowCookies = False,
                                .BypassProxyOnLocal = False,
                                .HostNameComparisonMode = HostNameComparisonMode.StrongWildcard,
                                .MaxBufferSize = 65536,
                                .MaxBufferPoolSize = 524288,
                                .MaxReceivedMessageSize = 65536,
                                .MessageEncoding = WSMessageEncoding.Text,
                                .TextEncoding = System.Text.Encoding.UTF8,
                                .TransferMode = TransferMode.Buffered,
                                .UseDefaultWebProxy = True
                            }
                            ' Production uses Transport security, which makes WCF require an https
                            ' Url, and the client from the non-testing namespace.
                            bind.Security.Mode = BasicHttpSecurityMode.Transport
                            bind.Security.Transport.ClientCredentialType = HttpClientCredentialType.None
                            bind.Security.Message.ClientCredentialType = BasicHttpMessageCredentialType.UserName

                            Using client As New dll_m3rcurio.com.m3rcurio.ws.wsTransactionsSoapClient(bind, address)
                                Try
                                    strRes = client.wsTransaction(strReq)
                                    mError = True
                                Catch ex As Exception
                                    mError = False
                                    mTextOpeErr = ex.Message
                                    client.Abort()
                                End Try
                            End Using
                        Catch ex As Exception
                            mError = False
                            mTextOpeErr = ex.Message
                        End Try
                End Select

                If mError Then
                    ' Saved before parsing, so the raw reply is still returned if parsing throws
                    ' into the outer Catch.
                    mRes.ResponseXml = strRes
                    If String.IsNullOrEmpty(strRes) = False Then
                        Dim mDocX As New Xml.XmlDocument
                        ' Clearing the resolver stops the loader from fetching external DTDs or
                        ' entities referenced by the reply.
                        mDocX.XmlResolver = Nothing
                        mDocX.LoadXml(strRes)
                        mDocX.PreserveWhitespace = False

                        ' Only the first RESPUESTA element is read, and its children are read by
                        ' position: code, description, then authorization. A reply lacking that
                        ' element or those children throws, and the outer Catch turns this into an
                        ' "Error en recarga" description.
                        Dim list As Xml.XmlNodeList = mDocX.GetElementsByTagName("RESPUESTA")

                        Dim mCodigo As String = list.Item(0).ChildNodes(0).InnerText
                        Dim mDescripcion As String = list.Item(0).ChildNodes(1).InnerText
                        Dim mAut As String = list.Item(0).ChildNodes(2).InnerText

                        Dim mAutorizacion As Integer
                        ' A non-numeric authorization leaves mAutorizacion at 0.
                        Integer.TryParse(mAut, mAutorizacion)

                        Dim mTitulo As String = If(Object.Equals(list.Item(0).ChildNodes(0).InnerText, "00"), "Exito", "Operacion Denegada")

                        ' Example: code 05, authorization 000000 and an empty description get a
                        ' fixed message saying the service may be unavailable or suspended, and
                        ' the title is forced to denial.
                        If Object.Equals(mAut, "000000") AndAlso Object.Equals(mDescripcion, "") Then
                            mDescripcion = "Es posible que el servicio no este disponible o que este suspendido por falta de pago. Favor de Contactar a la señora Laura."
                            mTitulo = "Operacion Denegada"
                        End If

                        mRes.Confirmacion = mCodigo
                        mRes.Descripcion = mDescripcion
                        mRes.Autorizacion = mAutorizacion
                        mRes.Titulo = mTitulo
                        ' Only code 00 marks the sale as successful.
                        If mCodigo = "00" Then
                            mRes.Resultado = True
                        End If
                    End If
                Else
                    ' A failed call keeps Resultado False and carries the exception message.
                    mRes.Descripcion = "Error en recarga - " & mTextOpeErr
                End If
            Else
                ' Example: produccion = 2 leaves mProd empty, so the title reads "No se ha
                ' Configurado Servidor de  para..." with a blank mode.
                Dim mProd As String = String.Empty
                Select Case produccion
                    Case 0
                        mProd = "Pruebas"
                    Case 1
                        mProd = "Produccion"
                End Select
                mRes.Confirmacion = String.Empty
                mRes.Descripcion = "Configuracion"
                mRes.Autorizacion = 0
                mRes.Titulo = "No se ha Configurado Servidor de " & mProd & " para Venta Tiempo Aire M3rcurio"
                mRes.Resultado = False
                ' The request built above is cleared, so none is logged when no endpoint is
                ' configured.
                mRes.RequestXml = String.Empty
                mRes.ResponseXml = String.Empty
                Return mRes
            End If
        Catch ex As Exception
            ' Catches later failures, such as a terminal with no row for this service or malformed
            ' reply XML; fields already set, like RequestXml and ResponseXml, are kept.
            mRes.Descripcion = "Error en recarga - " & ex.Message
        End Try
        Return mRes
    End Function


End Class
End Namespace
