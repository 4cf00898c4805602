' Drives a payment terminal link over TCP and keeps its settings and transaction log in the BDPdv
' SQL database. Each operation builds a pipe-separated key=value request and sends it through
' EvoPaymentsStartClient, which adds a four-digit length prefix and reads until the reply holds
' both a Respuesta section and a dcs_form section. RespuestaAClase then turns the reply into a
' result object, and EvoPaymentsGrabarTransaccionBDPdv inserts that object into PdvEvoCdx and
' copies its fields into shared ticket globals. Connection settings live in the shared
' ConfiguracionEvoPayments, which is loaded per POS from PdvEvoCfg. RevisarBDPdv creates or
' extends both tables before most database work, and every step is written to daily rotating log
' files.
Imports System.Threading
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports System.Text.RegularExpressions
Imports System.Globalization
Module EvoPayments
    ''' <summary>
    ''' Both service managers are built only inside EvoPaymentsInicializarPinpadStunnel, and only
    ''' when mtestEnv is "1" and modPort is True. They are used only under that same condition, each
    ''' with a 10-second timeout, so they stay Nothing in normal runs.
    ''' </summary>
    Dim svcStunnel As WindowsServiceManager
    Dim svcUPayService As WindowsServiceManager

    ''' <summary>
    ''' Tunnel configuration file that CambiarPuertoStunnelConf reads and rewrites in full. If the
    ''' file is missing or cannot be written, that function returns False.
    ''' </summary>
    Dim confFilePath = "C:\PelviLor\RelaySinPantallas\StunnelIC2\stunnel.conf"
    ''' <summary>
    ''' Milliseconds taken by the most recent exchange, set in the Finally block of
    ''' EvoPaymentsStartClientv5. Callers read it right after a send to stamp their response log
    ''' line, so it holds the duration of whichever send finished last.
    ''' </summary>
    Public elapsedTime As Long
    ''' <summary>
    ''' Settings file read by LeerArchivoDat, one value per line in this order: SQL server, POS,
    ''' mEmp, test-environment flag, initialization port and sales port. It is created with defaults
    ''' when absent.
    ''' </summary>
    Public strDatFile As String = "C:\SybeDex\Pdv\EvoCfg.dat"
    Public mVtasPortDefault As String = "30173"
    ''' <summary>
    ''' Both ports are overwritten from lines five and six of the settings file. In test mode the
    ''' tunnel is switched to mInitPort for key initialization and then back to mVtasPort for sales.
    ''' </summary>
    Public mInitPort As String = "30171"
    Public mVtasPort As String = "30173"
    ''' <summary>
    ''' Shared settings used by every send. EvoPaymentsVenta reloads them for its POS. Cancellation,
    ''' reprint, initialization and the tunnel configuration read use whatever they currently hold,
    ''' so those calls need the settings loaded first, for example by an earlier sale.
    ''' </summary>
    Public ConfiguracionEvoPayments As New EvoPaymentsConfiguracion
    ''' <summary>
    ''' Invariant culture keeps a dot as the decimal separator in request amounts. So 123.45 is sent
    ''' as "123.45" even on a machine whose culture writes "123,45".
    ''' </summary>
    Private ci As System.Globalization.CultureInfo =
        System.Globalization.CultureInfo.InvariantCulture

    ''' <summary>
    ''' Sends a sale (T060S000) for venta with tip propina and parses the reply. On approval it
    ''' fills the ticket signature, CTLS label and FII fields. It then records the attempt in
    ''' PdvEvoCdx together with the cashier, account and account pointer, whether the send succeeded
    ''' or threw.
    ''' </summary>
    Public Function EvoPaymentsVenta(venta As Decimal, propina As Decimal, pos As String, cajero As String,
                            cuenta As String, ctaPtr As Integer, Optional referencia1 As String = "",
                            Optional referencia2 As String = "") As EvoPaymentRespuestaTransaccion
        Dim RespuestaTransaccionEvoPayments As New EvoPaymentRespuestaTransaccion
        ' The preset 405 survives only if something throws before RespuestaAClase replaces this
        ' object. A parsed reply carries the host's own code, and a transport failure arrives as a
        ' parsed 404.
        RespuestaTransaccionEvoPayments.trn_internal_respcode = 405
        Dim respRawString As String
        Dim TramaDataStringPersonalizada1 As String
        ' Joins the two references with one comma. For example "A1" and "B2" give "A1,B2".
        Dim referencias = referencia1 & "," & referencia2

        ' Reloading per call makes this POS's IP_2, Puerto_2, credentials, debug flag, CVM limit
        ' and signature texts the shared settings. Later cancellations, reprints and
        ' initializations use them too.
        ConfiguracionEvoPayments = EvoPaymentsLeerConfiguracionBDPdv(pos)

        Try

            ' The two request shapes differ only in the trn_referencia_1 field, which sits between
            ' the tip and the user fields. Both start with the same form code and the same
            ' currency field.
            If referencias = "" Then
                TramaDataStringPersonalizada1 = "dcs_form=T060S000" & "|trn_cur_id1=484" & "|trn_amount=" & venta.ToString(ci) &
                                                "|trn_tip_amount=" & propina.ToString(ci) & "|trn_usr_id=" &
                                                ConfiguracionEvoPayments.Usuario & "|trn_password=" & ConfiguracionEvoPayments.Contraseña


            Else
                ' Eight extra commas pad the reference list. With "A1" and "B2" the field sent is
                ' "A1,B2,,,,,,,,".
                referencias = referencias & ",,,,,,,,"
                TramaDataStringPersonalizada1 = "dcs_form=T060S000" & "|trn_cur_id1=484" & "|trn_amount=" & venta.ToString(ci) &
                                               "|trn_tip_amount=" & propina.ToString(ci) & "|trn_referencia_1=" & referencias & "|trn_usr_id=" &
                                               ConfiguracionEvoPayments.Usuario & "|trn_password=" & ConfiguracionEvoPayments.Contraseña
            End If

            '-- Activar o desactivar DEBUG v5
            If ConfiguracionEvoPayments.Debug = 0 Then
                ' Debug 0 turns the TX and RX body dumps off, and any other value turns them on.
                ' The flag stays set for every later send, including cancellations and reprints,
                ' until the next sale reloads it.
                enableDebugv5 = False
            Else
                enableDebugv5 = True
            End If



            ' Logging before the send leaves a line even if the exchange never returns. The
            ' "000000" argument converts to an elapsed value of 0.
            LogInfo("Enviando  venta, total: " & venta & ", propina: " & propina & ", cajero: " & cajero & ", cuenta: " & cuenta & ", ptr: " & ctaPtr, pos, "T060S000", "000000")
            ' Always returns a string. Connection, timeout, size-cap and missing-dcs_form failures
            ' come back as a synthetic reply with trn_internal_respcode=404, so the parse below
            ' still runs.
            respRawString = EvoPaymentsStartClient(TramaDataStringPersonalizada1, ConfiguracionEvoPayments.IP_2, ConfiguracionEvoPayments.Puerto_2)
            ' Replaces the preset object, so every field now comes from the reply or from the
            ' result type's initial values.
            RespuestaTransaccionEvoPayments = RespuestaAClase(respRawString)
            LogInfo("Respuesta venta, total: " & venta & ", propina: " & propina & ", cajero: " & cajero & ", cuenta: " & cuenta & ", ptr: " & ctaPtr & ", " & RespuestaTransaccionEvoPayments.trn_msg_host, pos, "T060S000", elapsedTime)
            ' Keeping the raw reply and the exact request on the result lets PdvEvoCdx store both
            ' texts next to the parsed fields.
            RespuestaTransaccionEvoPayments.trn_string_respuesta = respRawString
            RespuestaTransaccionEvoPayments.trn_trama = TramaDataStringPersonalizada1
            RespuestaTransaccionEvoPayments.documento = "T060S000"
            RespuestaTransaccionEvoPayments.documentoDesc = BuscarDocumento("T060S000")

            ' -1 is the only code treated as approved here. The signature amount is sale plus tip,
            ' so a sale of 200 with a tip of 60 is checked as 260. Against a CvmLimit of 250 with
            ' input mode 5, that gives the normal signature line instead of the contactless one.
            If RespuestaTransaccionEvoPayments.trn_internal_respcode = -1 Then
                ' Parametros de Firma en Configuración BDPdv
                RespuestaTransaccionEvoPayments.firma = GetSignatureText(
                    RespuestaTransaccionEvoPayments.trn_input_mode,
                    RespuestaTransaccionEvoPayments.trn_fe,
                    venta + propina,
                    False, False,
                    ConfiguracionEvoPayments.CvmLimit,
                    ConfiguracionEvoPayments.FirmaChip,
                    ConfiguracionEvoPayments.FirmaCtls,
                    ConfiguracionEvoPayments.FirmaNormal
                )

                ' The FII line and the configured CTLS label are set only for input mode 5 with a
                ' non-empty trn_fii. Any other approved read clears both.
                If RespuestaTransaccionEvoPayments.trn_input_mode = 5 AndAlso
                   Not String.IsNullOrEmpty(RespuestaTransaccionEvoPayments.trn_fii) Then
                    RespuestaTransaccionEvoPayments.fii = "FII: " & RespuestaTransaccionEvoPayments.trn_fii
                    ' Nombre de la forma de fondeo configurable en parámetros de configuracion de BDPdv
                    RespuestaTransaccionEvoPayments.ctlsString = ConfiguracionEvoPayments.CtlsLabel
                Else
                    RespuestaTransaccionEvoPayments.ctlsString = String.Empty
                    RespuestaTransaccionEvoPayments.fii = String.Empty
                End If
            Else
                ' Non-approved replies leave the signature, CTLS label and FII empty, so a ticket
                ' prints none of them.
                RespuestaTransaccionEvoPayments.firma = String.Empty
                RespuestaTransaccionEvoPayments.ctlsString = String.Empty
                RespuestaTransaccionEvoPayments.fii = String.Empty
            End If

        Catch ex As Exception
            ' The catch keeps 405 and puts the exception text into trn_msg_host, which is what
            ' gets stored in PdvEvoCdx below.
            RespuestaTransaccionEvoPayments.trn_internal_respcode = 405
            RespuestaTransaccionEvoPayments.trn_msg_host = "Error - " & ex.Message
            LogError(ex.Message, ex, pos, "T060S000", elapsedTime)
        End Try

        ' Runs after the Try so that failed sends are recorded too. The 0 passed as tracking
        ' number is replaced by trn_id inside the recorder for T060S000.
        EvoPaymentsGrabarTransaccionBDPdv(RespuestaTransaccionEvoPayments, pos, cajero, 0, cuenta, ctaPtr)
        EvoPaymentsVenta = RespuestaTransaccionEvoPayments

    End Function

    ''' <summary>
    ''' Cancels the transaction whose tracking number is noSeguimiento, sent as trn_orig_id, using
    ''' the settings already loaded. The function declares no return type, so callers receive the
    ''' result object as Object.
    ''' </summary>
    Public Function EvoPaymentsCancelacion(noSeguimiento As Long, pos As String, cajero As String)
        Dim RespuestaTransaccionEvoPayments As New EvoPaymentRespuestaTransaccion
        RespuestaTransaccionEvoPayments.trn_internal_respcode = 405
        Dim respRawString As String

        Try
            Dim TramaDataStringPersonalizada1 As String =
                "dcs_form=T120S000" &
                "|trn_cur_id1=484" &
                "|trn_orig_id=" & noSeguimiento.ToString() &
                "|trn_usr_id=" & ConfiguracionEvoPayments.Usuario &
                "|trn_password=" & ConfiguracionEvoPayments.Contraseña

            LogInfo("Enviando cancelacion seguimiento: " & noSeguimiento.ToString(), pos, "T120S000", 0)
            respRawString = EvoPaymentsStartClient(TramaDataStringPersonalizada1, ConfiguracionEvoPayments.IP_2, ConfiguracionEvoPayments.Puerto_2)
            RespuestaTransaccionEvoPayments = RespuestaAClase(respRawString)
            LogInfo("Respuesta cancelacion seguimiento: " & noSeguimiento.ToString() & ", " & RespuestaTransaccionEvoPayments.trn_msg_host, pos, "T120S000", elapsedTime)
            RespuestaTransaccionEvoPayments.trn_string_respuesta = respRawString
            RespuestaTransaccionEvoPayments.trn_trama = TramaDataStringPersonalizada1
            RespuestaTransaccionEvoPayments.documento = "T120S000"
            RespuestaTransaccionEvoPayments.documentoDesc = BuscarDocumento("T120S000")

            ' On approval the cancellation flag makes GetSignatureText return the normal signature
            ' text. The amount is passed as zero because that path never compares it with the
            ' limit.
            If RespuestaTransaccionEvoPayments.trn_internal_respcode = -1 Then
                ' Parámetros de firma desde BDPdv
                RespuestaTransaccionEvoPayments.firma = GetSignatureText(
                    RespuestaTransaccionEvoPayments.trn_input_mode,
                    RespuestaTransaccionEvoPayments.trn_fe,
                    0D, True, False,
                    ConfiguracionEvoPayments.CvmLimit,
                    ConfiguracionEvoPayments.FirmaChip,
                    ConfiguracionEvoPayments.FirmaCtls,
                    ConfiguracionEvoPayments.FirmaNormal
                )

                ' Unlike a sale, only the CTLS label is set here. The fii field is not assigned on
                ' this path.
                If RespuestaTransaccionEvoPayments.trn_input_mode = 5 AndAlso
                   Not String.IsNullOrEmpty(RespuestaTransaccionEvoPayments.trn_fii) Then
                    RespuestaTransaccionEvoPayments.ctlsString = ConfiguracionEvoPayments.CtlsLabel
                Else
                    RespuestaTransaccionEvoPayments.ctlsString = String.Empty
                End If
            Else
                RespuestaTransaccionEvoPayments.firma = String.Empty
                RespuestaTransaccionEvoPayments.ctlsString = String.Empty
            End If

        Catch ex As Exception
            ' Failures on this path are recorded with 404, while a sale uses 405.
            RespuestaTransaccionEvoPayments.trn_internal_respcode = 404
            RespuestaTransaccionEvoPayments.trn_msg_host = "Error - " & ex.Message
            LogError(ex.Message, ex, pos, "T120S000", elapsedTime)
        End Try

        ' The recorder keeps the passed tracking number for T120S000, so the cancellation row
        ' stores the original transaction's number in PdvEvoCdx_NoSeguimiento.
        EvoPaymentsGrabarTransaccionBDPdv(RespuestaTransaccionEvoPayments, pos, cajero, noSeguimiento)
        EvoPaymentsCancelacion = RespuestaTransaccionEvoPayments
    End Function

    ''' <summary>
    ''' Requests a reprint of noSeguimiento with dcs_form PRINT. Like cancellation, it relies on
    ''' settings already loaded and returns its result as Object.
    ''' </summary>
    Public Function EvoPaymentsReimpresion(noSeguimiento As Long, pos As String, cajero As String)
        Dim RespuestaTransaccionEvoPayments As New EvoPaymentRespuestaTransaccion
        RespuestaTransaccionEvoPayments.trn_internal_respcode = 405
        Dim respRawString As String

        Try
            Dim TramaDataStringPersonalizada1 As String =
                "dcs_form=PRINT" &
                "|trn_cur_id1=484" &
                "|trn_orig_id=" & noSeguimiento.ToString() &
                "|trn_usr_id=" & ConfiguracionEvoPayments.Usuario &
                "|trn_password=" & ConfiguracionEvoPayments.Contraseña

            LogInfo("Enviando reimpresion seguimiento: " & noSeguimiento.ToString(), pos, "PRINT", 0)
            respRawString = EvoPaymentsStartClient(TramaDataStringPersonalizada1, ConfiguracionEvoPayments.IP_2, ConfiguracionEvoPayments.Puerto_2)
            RespuestaTransaccionEvoPayments = RespuestaAClase(respRawString)
            LogInfo("Respuesta seguimiento: " & noSeguimiento.ToString() & ", " & RespuestaTransaccionEvoPayments.trn_msg_host, pos, "PRINT", elapsedTime)
            RespuestaTransaccionEvoPayments.trn_string_respuesta = respRawString
            RespuestaTransaccionEvoPayments.trn_trama = TramaDataStringPersonalizada1
            RespuestaTransaccionEvoPayments.documento = "PRINT"
            RespuestaTransaccionEvoPayments.documentoDesc = BuscarDocumento("PRINT")

            ' The reprint flag makes GetSignatureText return the normal signature text regardless
            ' of input mode.
            If RespuestaTransaccionEvoPayments.trn_internal_respcode = -1 Then
                ' Parámetros de firma desde BDPdv
                RespuestaTransaccionEvoPayments.firma = GetSignatureText(
                    RespuestaTransaccionEvoPayments.trn_input_mode,
                    RespuestaTransaccionEvoPayments.trn_fe,
                    0D, False, True,
                    ConfiguracionEvoPayments.CvmLimit,
                    ConfiguracionEvoPayments.FirmaChip,
                    ConfiguracionEvoPayments.FirmaCtls,
                    ConfiguracionEvoPayments.FirmaNormal
                )

                If RespuestaTransaccionEvoPayments.trn_input_mode = 5 AndAlso
                   Not String.IsNullOrEmpty(RespuestaTransaccionEvoPayments.trn_fii) Then
                    RespuestaTransaccionEvoPayments.ctlsString = ConfiguracionEvoPayments.CtlsLabel
                Else
                    RespuestaTransaccionEvoPayments.ctlsString = String.Empty
                End If
            Else
                RespuestaTransaccionEvoPayments.firma = String.Empty
                RespuestaTransaccionEvoPayments.ctlsString = String.Empty
            End If

        Catch ex As Exception
            RespuestaTransaccionEvoPayments.trn_internal_respcode = 404
            RespuestaTransaccionEvoPayments.trn_msg_host = "Error - " & ex.Message
            LogError(ex.Message, ex, pos, "PRINT", elapsedTime)
        End Try

        ' For PRINT the recorder swaps the passed number for the trn_id parsed from the reply. The
        ' stored tracking number is therefore the reply's trn_id, not noSeguimiento.
        EvoPaymentsGrabarTransaccionBDPdv(RespuestaTransaccionEvoPayments, pos, cajero, noSeguimiento)
        EvoPaymentsReimpresion = RespuestaTransaccionEvoPayments
    End Function


    ''' <summary>
    ''' Sends INIKEY to load terminal keys and returns only the raw request and reply. The parsed
    ''' result is recorded in PdvEvoCdx but not returned. In test mode with modPort, the tunnel is
    ''' pointed at mInitPort for this one send and restored to mVtasPort afterwards.
    ''' </summary>
    Public Function EvoPaymentsInicializarPinpadStunnel(pos As String, cajero As String, Optional modPort As Boolean = False) As EvoPaymentsRespuestaPinpad
        Dim RespuestaPinpadEvoPayments As New EvoPaymentsRespuestaPinpad
        Dim RespuestaTransaccionEvoPayments As New EvoPaymentRespuestaTransaccion
        ' The service managers are built fresh on each call that takes this path, replacing any
        ' earlier instances.
        If (mtestEnv = "1" And modPort = True) Then
            svcStunnel = New WindowsServiceManager("stunnel", TimeSpan.FromSeconds(10))
            svcUPayService = New WindowsServiceManager("upayservice", TimeSpan.FromSeconds(10))
        End If
        Dim respRawString As String
        Dim TramaDataStringPersonalizada1 As String = "dcs_form=INIKEY|trn_usr_id=" & ConfiguracionEvoPayments.Usuario & "|trn_password=" & ConfiguracionEvoPayments.Contraseña
        LogInfo("Inicializando pinpad", pos, "INIKEY", -1)
        ' Stop, rewrite, restart must happen in this order so the tunnel starts again with the
        ' changed connect port. Any failure is swallowed and the send goes to whatever port is
        ' then active.
        If (mtestEnv = "1" And modPort = True) Then
            Try
                svcStunnel.Stop()
                CambiarPuertoStunnelConf(mInitPort)
                svcStunnel.StartOrRestart()
            Catch ex As Exception
            End Try
        End If
        ' EvoPaymentsStartClient catches every exception itself, so the port restore below always
        ' runs after the send, even when the send failed.
        respRawString = EvoPaymentsStartClient(TramaDataStringPersonalizada1, ConfiguracionEvoPayments.IP_2, ConfiguracionEvoPayments.Puerto_2)

        RespuestaPinpadEvoPayments.response = respRawString
        RespuestaPinpadEvoPayments.trama = TramaDataStringPersonalizada1
        ' Restoring mVtasPort and restarting both services returns the machine to sales mode. Each
        ' restart has its own Try, so a failure in the tunnel restore does not skip the second
        ' service.
        If (mtestEnv = "1" And modPort = True) Then
            Try
                svcStunnel.Stop()
                CambiarPuertoStunnelConf(mVtasPort)
                svcStunnel.StartOrRestart()
            Catch ex As Exception

            End Try
            Try
                Dim upayController As New ServiceController("upayservice")
                svcUPayService.StartOrRestart()
            Catch ex As Exception

            End Try

        End If

        ' Parsing happens only after the port restore, so an unreadable reply cannot leave the
        ' tunnel on the initialization port.
        RespuestaTransaccionEvoPayments = RespuestaAClase(respRawString)
        RespuestaTransaccionEvoPayments.trn_string_respuesta = respRawString
        RespuestaTransaccionEvoPayments.trn_trama = TramaDataStringPersonalizada1
        RespuestaTransaccionEvoPayments.documento = "INIKEY"
        RespuestaTransaccionEvoPayments.documentoDesc = BuscarDocumento("INIKEY")
        ' No account data is passed, so the row gets tracking number 0, an empty account and
        ' pointer 0.
        EvoPaymentsGrabarTransaccionBDPdv(RespuestaTransaccionEvoPayments, pos, cajero)
        LogInfo("Respuesta: " & RespuestaTransaccionEvoPayments.trn_msg_host, pos, "INIKEY", elapsedTime)
        EvoPaymentsInicializarPinpadStunnel = RespuestaPinpadEvoPayments

    End Function

    ''' <summary>
    ''' Asks the tunnel side for its current settings with SHOWCONF and maps the reply through
    ''' RespuestaConfiguracionAClase. The request carries no credentials and goes to IP_2 and
    ''' Puerto_2 of the shared settings. On an exception the empty settings object is returned.
    ''' </summary>
    Public Function EvoPaymentsLeerConfiguracionStunnel() As EvoPaymentsConfiguracion
        Dim ConfEvoPayments As New EvoPaymentsConfiguracion
        Try
            Dim respRawString As String
            Dim TramaDataStringPersonalizada1 As String = "dcs_form=SHOWCONF"

            LogInfo("Inicializando pinpad", mPos, "SHOWCONF", -1)
            respRawString = EvoPaymentsStartClient(TramaDataStringPersonalizada1, ConfiguracionEvoPayments.IP_2, ConfiguracionEvoPayments.Puerto_2)
            ConfEvoPayments = RespuestaConfiguracionAClase(respRawString)
            ConfEvoPayments.Response = respRawString
            ConfEvoPayments.Trama = TramaDataStringPersonalizada1
            LogInfo("Respuesta: " & ConfEvoPayments.Trama, mPos, "SHOWCONF", elapsedTime)
        Catch ex As Exception
            LogError(ex.Message, ex, mPos, "SHOWCONF", elapsedTime)
        End Try
        EvoPaymentsLeerConfiguracionStunnel = ConfEvoPayments
    End Function

    ''' <summary>
    ''' The parameter shadows the module field of the same name. The send therefore goes to the IP_2
    ''' and Puerto_2 inside the passed settings, not the shared ones.
    ''' </summary>
    Public Function EvoPaymentsGrabarConfiguracionStunnel(ConfiguracionEvoPayments As EvoPaymentsConfiguracion) As EvoPaymentsConfiguracion
        Dim ConfEvoPayments As New EvoPaymentsConfiguracion
        Dim respRawString As String
        Dim TramaDataStringPersonalizada1 As String
        Dim terminalCOM1 As String

        Try

            ' TerminalCOM holds only the port number: "5" becomes "COM5", and
            ' RespuestaConfiguracionAClase strips "COM" on the way back.
            terminalCOM1 = "COM" & ConfiguracionEvoPayments.TerminalCOM

            ' Values are joined raw into the request. None of them may contain "|", because the
            ' pipe separates fields, and the tunnel reads each field by the name before its "=".
            TramaDataStringPersonalizada1 =
                "dcs_form=UPDATECONF" &
                "|HOST=" & ConfiguracionEvoPayments.IP &
                "|PORT=" & ConfiguracionEvoPayments.Puerto &
                "|TIMEOUT=" & ConfiguracionEvoPayments.Timeout &
                "|llave=" & ConfiguracionEvoPayments.Llave &
                "|mer_id=" & ConfiguracionEvoPayments.NegocioPesos &
                "|ter_id=" & ConfiguracionEvoPayments.TerminalPesos &
                "|merUSD_id=" & ConfiguracionEvoPayments.NegocioDolares &
                "|terUSD_id=" & ConfiguracionEvoPayments.TerminalDolares &
                "|puertoCom=" & terminalCOM1 &
                "|socketIp=" & ConfiguracionEvoPayments.SocketIP &
                "|socketPort=" & ConfiguracionEvoPayments.SocketPort &
                "|http_address=" & ConfiguracionEvoPayments.HTTP_Address &
                "|http_port=" & ConfiguracionEvoPayments.HTTP_Port &
                "|cashback=" & ConfiguracionEvoPayments.Cashback

            ' The UPDATECONF reply is parsed with the same mapping as SHOWCONF, so the returned
            ' object holds whatever settings that reply lists.
            respRawString = EvoPaymentsStartClient(TramaDataStringPersonalizada1, ConfiguracionEvoPayments.IP_2, ConfiguracionEvoPayments.Puerto_2)
            ConfEvoPayments = RespuestaConfiguracionAClase(respRawString)
            ConfEvoPayments.Response = respRawString
            ConfEvoPayments.Trama = TramaDataStringPersonalizada1
        Catch ex As Exception
            LogError(ex.Message, ex, mPos, "UPDATECONF", 0)
        End Try

        EvoPaymentsGrabarConfiguracionStunnel = ConfEvoPayments

    End Function

    ''' <summary>
    ''' Entry point for every send in the module. Each operation calls this, and it passes straight
    ''' through to the v5 client.
    ''' </summary>
    Public Function EvoPaymentsStartClient(data As String, ipHost As String, portHost As String) As String

        EvoPaymentsStartClient = EvoPaymentsStartClientv5(data, ipHost, portHost)
    End Function

    ''' <summary>
    ''' Set only by EvoPaymentsVenta from the POS Debug column. When True, EvoPaymentsStartClientv5
    ''' logs the request with trn_password and llave masked, plus the full reply with its size and
    ''' duration.
    ''' </summary>
    Private enableDebugv5 As Boolean = False

    ''' <summary>
    ''' Opens one TCP connection per request, writes the framed data and lets
    ''' ReadFinalTransactionResponsev5 decide when the reply is complete. Any failure becomes a
    ''' synthetic reply string: connect errors, read errors, the 512 KB cap or a reply without
    ''' dcs_form. So callers never see an exception from here.
    ''' </summary>
    Public Function EvoPaymentsStartClientv5(data As String, ipHost As String, portHost As String) As String
        Dim respServer As String = ""
        Dim dcsForm As String = ""

        ' Timing / timeouts
        Dim totalTimeoutMs As Integer = ConfiguracionEvoPayments.TunnelTimeout
        ' The stopwatch starts before the connection is opened, so connect time counts against the
        ' TunnelTimeout budget the reader checks. With the column default of 65000 the budget is
        ' 65 seconds.
        Dim sw As Stopwatch = Stopwatch.StartNew()

        Try
            ' Obtener dcs_form antes de enviar (Parseo con valores separados por pipe)
            Try
                ' The request's dcs_form is used only for log tags and for choosing the per-read
                ' timeout. Keys match case-insensitively, and a value keeps everything after its
                ' first "=". A parse failure just leaves dcsForm empty.
                Dim kv = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For Each token In data.Split("|"c)
                    Dim parts = token.Split({"="c}, 2)
                    If parts.Length = 2 Then kv(parts(0).Trim()) = parts(1)
                Next
                If kv.ContainsKey("dcs_form") Then
                    dcsForm = kv("dcs_form")
                End If
            Catch
                ' No crítico si falla
            End Try

            ' Construir payload
            Dim dataLen As Integer = data.Length + 5
            ' The frame is a four-digit length, a pipe, then the data, and the length counts the
            ' prefix and the pipe too. So 20 characters of data give "0025|" followed by the data,
            ' 25 characters in all. Data longer than 9994 characters gives a prefix of five
            ' digits.
            Dim dataMessageSend As String = dataLen.ToString().PadLeft(4, "0"c) & "|" & data
            ' ASCII encoding turns any non-ASCII character, such as an accented letter in a
            ' reference or a cashier name, into "?" before sending.
            Dim bytesDatos As Byte() = Encoding.ASCII.GetBytes(dataMessageSend)

            ' Diagnostico
            If enableDebugv5 Then
                ' The mask covers each value up to the next pipe, so "llave=ABC|..." is logged as
                ' "llave=****|...". Other fields are logged as they are.
                LogDebug("[EVO] TX: " & Regex.Replace(dataMessageSend, "(trn_password|llave)=[^|]*", "$1=****", RegexOptions.IgnoreCase), mPos, dcsForm, elapsedTime)
            End If

            ' Puerto
            Dim tcpPort As Integer
            ' A missing or non-numeric Puerto_2 falls back to port 11000 instead of failing the
            ' send.
            If Not Integer.TryParse(portHost, tcpPort) Then tcpPort = 11000

            ' Ventanas adaptativas (decidir según dcs_form)
            Dim isInteractive As Boolean = IsInteractiveOperationv5(dcsForm)
            ' This value becomes the stream's ReadTimeout and is never changed afterwards. So it
            ' bounds every blocking read in the reader loop, not only the first: 1000 ms for
            ' administrative forms such as PRINT or INIKEY, 1500 ms for forms starting with T0 or
            ' T120.
            Dim firstTimeout As Integer = 1000 ' para tarjeta
            ' Par pruebas Ingenico, administrativas suelen responder rápido
            If isInteractive Then firstTimeout = 1500 ' 1.5s Par pruebas para EMV/lecturas

            Using client As New TcpClient()
                ' Performance (socket options)
                client.NoDelay = True   ' Validar efecto en MobilePos
                ' The stream timeouts set below write the same socket timeouts, so reads end up
                ' bounded by firstTimeout. The total budget is enforced by the stopwatch instead.
                client.ReceiveTimeout = totalTimeoutMs
                client.SendTimeout = totalTimeoutMs

                ' Conectar
                client.Connect(ipHost, tcpPort)

                Using ns As NetworkStream = client.GetStream()
                    ' Socket options del stream
                    ns.ReadTimeout = firstTimeout     ' primer eco
                    ns.WriteTimeout = totalTimeoutMs

                    ' Enviar
                    ns.Write(bytesDatos, 0, bytesDatos.Length)
                    ns.Flush()

                    ' loop lector
                    respServer = ReadFinalTransactionResponsev5(ns, totalTimeoutMs, sw, dcsForm)
                End Using
            End Using

        Catch ex As Exception
            ' The synthetic reply copies the terminal format so that RespuestaAClase can parse it.
            ' For example, the message "No connection" with form PRINT gives
            ' "|Respuesta=trn_internal_respcode=404&trn_msg_host=No connection|dcs_form=PRINT|",
            ' which parses to code 404 with that message.
            respServer = "|Respuesta=trn_internal_respcode=404&trn_msg_host=" & ex.Message & "|dcs_form=" & dcsForm & "|"
        Finally
            sw.Stop()
            ' elapsedTime is written in Finally, so failed exchanges also report their duration to
            ' the caller's log line.
            elapsedTime = sw.ElapsedMilliseconds
            If enableDebugv5 Then
                Dim rxLen As Integer = If(respServer IsNot Nothing, respServer.Length, 0)
                LogDebug("[EVO] RX done in " & elapsedTime.ToString() & " ms, size=" & rxLen.ToString() & "|" & respServer, mPos, dcsForm, elapsedTime)
            End If
        End Try

        sw.Stop()
        Return respServer
    End Function

    ' Lee solo hasta que se cierre el socket o se llene buffer
    Private Function ReadResponseWithoutHeaderv5(ns As NetworkStream, totalTimeoutMs As Integer,
                                        sw As Stopwatch, Optional idleMs As Integer = 200) As String

        ' Polls DataAvailable instead of blocking. It returns as soon as a "|dcs_form=" marker is
        ' followed by another pipe; otherwise it stops at the total budget or after idleMs without
        ' data. The idle clock starts on the first empty poll whether or not any byte has arrived,
        ' so a silent stream ends after about idleMs.
        Dim result As String
        Dim acc As New MemoryStream()
        Dim buf(8191) As Byte
        ' -1 means the idle clock is not running. Each chunk of data resets it, so idleMs is
        ' measured from the last empty poll that followed data.
        Dim lastByteTick As Long = -1

        Do
            ' corta por timeout global
            If sw.ElapsedMilliseconds >= totalTimeoutMs Then Exit Do

            ' intenta leer sin bloquear: DataAvailable
            Dim n As Integer = 0
            Try
                If ns.DataAvailable Then
                    n = ns.Read(buf, 0, buf.Length)
                Else
                    n = 0
                End If
            Catch ioex As IO.IOException
                n = 0
            End Try

            If n > 0 Then
                acc.Write(buf, 0, n)
                lastByteTick = -1

                ' Intentar parsear y ver si ya llegó un json valido
                Dim accBuffer = acc.GetBuffer()
                Dim accLength = acc.Length
                Dim stringAcc = Encoding.ASCII.GetString(accBuffer, 0, accLength)

                ' For example, "...|Respuesta=a=1|dcs_form=PRINT|" returns here once the pipe
                ' after PRINT is in the buffer. "...|dcs_form=PRINT" without that pipe keeps
                ' reading.
                Dim accRespuesta = stringAcc.IndexOf("|dcs_form=", StringComparison.OrdinalIgnoreCase)
                If accRespuesta >= 0 Then
                    Dim accEndDcs = stringAcc.IndexOf("|"c, accRespuesta + 1)

                    If accEndDcs >= 0 Then
                        result = CleanupResponsev5(stringAcc)
                        Return result
                    End If
                End If

            Else
                ' No hay nada ahora. si ya hubo datos (lastByteTick>0)
                ' y hemos estado idle >= idleMs => salimos
                If lastByteTick < 0 Then lastByteTick = sw.ElapsedMilliseconds
                ' Sleeping 50 ms between polls keeps the loop from spinning. With idleMs 200, an
                ' idle stream ends after about four empty polls.
                Thread.Sleep(50)
                If sw.ElapsedMilliseconds - lastByteTick >= idleMs Then Exit Do
            End If
        Loop

        ' sin cabecera: no hay payload_size confiable
        ' Hacer un cierre del stream
        ' y devolver lo que haya.
        Dim finalResponse = CleanupResponsev5(Encoding.ASCII.GetString(acc.ToArray()))
        Return finalResponse
    End Function


    ' =========================================================
    '  Transacciones T0* con gate “necesarios” y quiet-time real
    ' =========================================================
    Private Function ReadFinalTransactionResponsev5(ns As NetworkStream, totalTimeoutMs As Integer, sw As Stopwatch, requestedDcsForm As String
    ) As String
        ' Reads blocking chunks into acc until one exit rule fires. The rules are: the budget is
        ' spent; both "|Respuesta=" and "|dcs_form=" are present and at least 2048 bytes follow
        ' the dcs_form value; both are present and an empty read comes 350 ms after the last byte;
        ' or 1500 ms have passed since both first appeared. The final text must contain a dcs_form
        ' value, or the function throws as it does for the size cap.
        Dim acc As New MemoryStream(), buf(8191) As Byte
        Dim idleTail As Integer = 350                ' quiet-time final corto
        Dim idleAfterNecessaries As Integer = 1500   ' espera por un chunk de datos
        Dim needMinTrailing As Integer = 2048        ' pide 2KB de eco

        Dim hasRespuesta = False, hasDcsForm = False
        Dim extra = 0

        Dim lastByte As Long = sw.ElapsedMilliseconds
        Dim necessariesLastAt As Long = -1
        ' Cap of 512 KB on the gathered reply. The check runs before writing, so a chunk that
        ' would cross the cap throws, and the caller's catch turns that into a 404 reply.
        Dim maxBufferAccepted = 524288 ' 512 KB

        Do
            If sw.ElapsedMilliseconds >= totalTimeoutMs Then Exit Do

            Dim n As Integer = 0
            Try
                ' Blocks up to the stream ReadTimeout of 1000 or 1500 ms, and a timeout raises
                ' IOException, which counts as an empty read. A closed peer returns 0 at once, so
                ' before the markers arrive the 50 ms sleep below paces the loop until the budget
                ' ends.
                n = ns.Read(buf, 0, buf.Length)
            Catch ioex As IO.IOException
                n = 0
            End Try

            If n > 0 Then
                ' Validar bytes maximos por buffer stream
                If acc.Length + n > maxBufferAccepted Then
                    ' Se rebasó el límite seguro (512 KB)
                    Dim bufferLimitMsg = "Respuesta inválida: excede límite esperado (512 KB)."

                    LogError(bufferLimitMsg, Nothing, mPos, requestedDcsForm, sw.ElapsedMilliseconds)
                    Throw New IO.IOException("Respuesta excede límite esperado (512 KB).")
                End If

                acc.Write(buf, 0, n)
                lastByte = sw.ElapsedMilliseconds

                ' The whole buffer is decoded again after each chunk, so a marker split across two
                ' reads is still found.
                Dim s = Encoding.ASCII.GetString(acc.GetBuffer(), 0, CInt(acc.Length))

                If Not hasRespuesta AndAlso s.IndexOf("|Respuesta=", StringComparison.OrdinalIgnoreCase) >= 0 Then hasRespuesta = True
                If Not hasDcsForm AndAlso s.IndexOf("|dcs_form=", StringComparison.OrdinalIgnoreCase) >= 0 Then hasDcsForm = True

                If hasRespuesta AndAlso hasDcsForm Then
                    ' necessariesLastAt records when both markers were first present and never
                    ' moves after that. This gives a fixed 1500 ms window from that moment.
                    If necessariesLastAt < 0 Then necessariesLastAt = sw.ElapsedMilliseconds
                    If acc.Length > 0 Then
                        ' For example, with "|Respuesta=x=1|dcs_form=T060S000|tail",
                        ' GetIndexAfterTokensv5 returns 33 and the length is 37, so extra is 4.
                        ' The loop ends early through this count only once 2048 bytes follow the
                        ' pipe after the form value.
                        extra = CInt(acc.Length) - GetIndexAfterTokensv5(s) ' aprox. bytes tras el último '|dcs_form='
                        If extra < 0 Then extra = 0
                    End If
                End If

                If hasRespuesta AndAlso hasDcsForm Then
                    If extra >= needMinTrailing Then Exit Do
                End If
            Else
                ' Each empty read has already waited up to the ReadTimeout. So the 350 ms tail is
                ' in practice reached on the first timed-out read after the last data arrived.
                If hasRespuesta AndAlso hasDcsForm Then
                    If sw.ElapsedMilliseconds - lastByte >= idleTail Then Exit Do
                Else
                    Thread.Sleep(50)
                End If
            End If

            If hasRespuesta AndAlso hasDcsForm AndAlso necessariesLastAt >= 0 Then
                ' This window ends the read even while bytes keep arriving. A steady stream after
                ' the markers is cut 1500 ms after both were first seen.
                If sw.ElapsedMilliseconds - necessariesLastAt >= idleAfterNecessaries Then Exit Do
            End If
        Loop

        Dim stRespuesta = Encoding.ASCII.GetString(acc.ToArray())
        stRespuesta = CleanupResponsev5(stRespuesta)

        ' Validar presencia de dcs_form
        Dim respDcsForm = ExtractFieldFastv5(stRespuesta, "dcs_form")
        If String.IsNullOrEmpty(respDcsForm) Then
            Dim dcsFormMsg = "Respuesta inválida: no se recibió dcs_form en la respuesta."

            LogError(dcsFormMsg, Nothing, mPos, requestedDcsForm, sw.ElapsedMilliseconds)
            Throw New IO.IOException(dcsFormMsg)
        End If

        ReadFinalTransactionResponsev5 = stRespuesta
    End Function

    ' Busca el índice posterior al token "|dcs_form=" + valor + "|" usando el último "|Respuesta="
    Private Function GetIndexAfterTokensv5(s As String) As Integer
        ' Returns the position just after the pipe that closes the dcs_form value following the
        ' last "|Respuesta=". With no dcs_form after it, the result is that Respuesta index; with
        ' no closing pipe yet, it is the string length. For
        ' "|Respuesta=x=1|dcs_form=T060S000|tail" the result is 33.
        If String.IsNullOrEmpty(s) Then Return 0

        ' Buscar último respuesta encontrado
        Dim lastLen = s.LastIndexOf("|Respuesta=", StringComparison.OrdinalIgnoreCase)
        If lastLen < 0 Then Return 0 ' Si no hay respuesta, devolvemos 0

        ' Buscamos desde lastLen
        Dim lastDcs = s.IndexOf("|dcs_form=", lastLen, StringComparison.OrdinalIgnoreCase)
        If lastDcs < 0 Then Return lastLen ' Si no hay dcs_form, devolver indice respuesta

        Dim valueStart = lastDcs + "|dcs_form=".Length
        Dim pipe = s.IndexOf("|"c, valueStart)
        If pipe < 0 Then Return s.Length
        ' Anexar 1 para iniciar a leer nuevo mensaje (ítem tipo key-value)
        Return pipe + 1
    End Function

    ' Determina si se debe tener quiet-time corto (interactivas) o no
    Private Function IsInteractiveOperationv5(dcsForm As String) As Boolean
        ' The effective set is any form starting with T0, which also covers T060, T040 and T0A0,
        ' plus forms starting with T120. Trimming and upper-casing make " t120s000" count as well.
        If String.IsNullOrEmpty(dcsForm) Then Return False
        dcsForm = dcsForm.Trim().ToUpperInvariant()

        ' T060 ventas, T040 devoluciones, T0A0 tokens/reforma, T120 cancelación tipos1/3,
        ' T028 check-in... variantes, T056 check-out...
        If dcsForm.StartsWith("T060") Then Return True
        If dcsForm.StartsWith("T040") Then Return True
        If dcsForm.StartsWith("T120") Then Return True
        If dcsForm.StartsWith("T0A0") Then Return True
        If dcsForm.StartsWith("T0") Then Return True

        Return False
    End Function

    ' Extraer campo por nombre desde payload key-value
    Private Function ExtractFieldFastv5(payload As String, key As String) As String
        ' Finds the first "|key=" without regard to case and returns the text up to the next pipe
        ' or the end. For example, payload "|a=1|dcs_form=PRINT|" with key "dcs_form" gives
        ' "PRINT". A missing key or empty payload gives "".
        If String.IsNullOrEmpty(payload) Then Return ""
        Dim p As String = "|" & key & "="
        Dim i As Integer = payload.IndexOf(p, StringComparison.OrdinalIgnoreCase)
        If i < 0 Then Return ""
        i += p.Length
        Dim j = payload.IndexOf("|"c, i)
        If j < 0 Then j = payload.Length
        ExtractFieldFastv5 = payload.Substring(i, j - i)
    End Function


    ' Limpieza basica
    Private Function CleanupResponsev5(s As String) As String
        ' Only NUL characters are removed. Without this they would reach parsing, the log lines
        ' and the reply text stored in PdvEvoCdx.
        If String.IsNullOrEmpty(s) Then Return s
        s = s.Replace(vbNullChar.ToString(), String.Empty)
        CleanupResponsev5 = s
    End Function

    ''- ---------------------------------------------------------------
    ''Logging - Configuración
    ''- ---------------------------------------------------------------
    Public Sub SetLogDirectory(ByVal directoryPath As String)
        ' Changes LOG_DIR under the same lock LogWrite holds, so a write in progress finishes on
        ' the old directory. A Nothing or empty path leaves the current directory unchanged.
        If String.IsNullOrEmpty(directoryPath) Then Return
        SyncLock _logSync
            LOG_DIR = directoryPath
            Try
                If Not IO.Directory.Exists(LOG_DIR) Then IO.Directory.CreateDirectory(LOG_DIR)
            Catch
                ' Si falla crear, dejamos que el writer lo intente al escribir
            End Try
        End SyncLock
    End Sub

    ' ===============================
    '   LOGGING - EvoPayments
    '   Formato: timestamp|NIVEL|EvoPayments|TID|POS|DCS|ms|Mensaje
    ' ===============================
    Private LOG_DIR As String = "C:\SybeDex\Pdv\EvoPayments"
    Private LOG_FILE_PREFIX As String = "EvoPayments"
    ''' <summary>
    ''' Once the day's file reaches 5 MB, RotateIfNeeded renames it before the next line is written.
    ''' </summary>
    Private LOG_MAX_BYTES As Long = 5 * 1024 * 1024 ' 5 MB
    ''' <summary>
    ''' Serializes directory changes, rotation and appends across threads of this process. Other
    ''' processes can still open the file, because writes use FileShare.ReadWrite.
    ''' </summary>
    Private ReadOnly _logSync As New Object()

    ''' <summary>
    ''' Creates missing tables and adds missing columns in BDPdv, returning True when every step
    ''' succeeds. Most database functions call it first. A new column must be added here, behind the
    ''' same schema check, so that it exists on databases created before it.
    ''' </summary>
    Public Function RevisarBDPdv() As Boolean
        Try
            Dim cn As New SqlConnection
            Dim cmd As New SqlCommand
            Dim strSQL As String
            Dim SqlConnectionBDperu As New SqlConnection
            SqlConnectionBDperu.ConnectionString = modstrcnnBDPdv
            cn = SqlConnectionBDperu
            cn.Open()
            cmd.Connection = cn
            Dim schema As DataTable
            ' GetSchema("Columns") lists every column of every table the login can see. A table
            ' counts as present when any of its columns appears, whatever schema owns it.
            schema = cn.GetSchema("Columns")

            '- ---------------------------------------------------------------
            '- PdcEvoCfg - Tabla de Configuración EvoPayments
            '- ---------------------------------------------------------------

            If schema.Select("TABLE_NAME = 'PdvEvoCfg'").Length = 0 Then
                ' A new configuration table gets one seed row for POS '00' with default settings.
                ' Lookups for any other POS still find no row until
                ' EvoPaymentsGrabarConfiguracionBDPdv saves one.
                strSQL = " CREATE TABLE [PdvEvoCfg] ( " &
                "   [PdvEvoCfg_POS] VARCHAR( 10 ), " &
                "   [PdvEvoCfg_IP] VARCHAR ( 20 ), " &
                "   [PdvEvoCfg_Puerto] VARCHAR ( 10 ), " &
                "   [PdvEvoCfg_Timeout] VARCHAR ( 10 ), " &
                "   [PdvEvoCfg_Llave] VARCHAR ( 50 ), " &
                "   [PdvEvoCfg_NegocioPesos] VARCHAR ( 20 ), " &
                "   [PdvEvoCfg_NegocioDolares] VARCHAR ( 20 ), " &
                "   [PdvEvoCfg_TerminalPesos] VARCHAR ( 20 ), " &
                "   [PdvEvoCfg_TerminalDolares] VARCHAR ( 20 ), " &
                "   [PdvEvoCfg_SocketIP] VARCHAR ( 20 ), " &
                "   [PdvEvoCfg_SocketPort] VARCHAR ( 10 ), " &
                "   [PdvEvoCfg_HTTP_Address] VARCHAR ( 20 ), " &
                "   [PdvEvoCfg_HTTP_Port] VARCHAR ( 10 ), " &
                "   [PdvEvoCfg_TerminalCOM] VARCHAR ( 10 ), " &
                "   [PdvEvoCfg_Cashback] VARCHAR ( 10 ), " &
                "   [PdvEvoCfg_Puerto_Update] VARCHAR ( 10 ), " &
                "   [PdvEvoCfg_IP_2] VARCHAR ( 20 ), " &
                "   [PdvEvoCfg_Puerto_2] VARCHAR ( 10 ), " &
                "   [PdvEvoCfg_Usuario] VARCHAR ( 20 ), " &
                "   [PdvEvoCfg_Contraseña] VARCHAR ( 20 )) ;" & vbCrLf &
"INSERT INTO PdvEvoCfg (" &
"    PdvEvoCfg_POS," &
"    PdvEvoCfg_IP," &
"    PdvEvoCfg_Puerto," &
"    PdvEvoCfg_Timeout," &
"    PdvEvoCfg_Llave," &
"    PdvEvoCfg_NegocioPesos," &
"    PdvEvoCfg_NegocioDolares," &
"    PdvEvoCfg_TerminalPesos," &
"    PdvEvoCfg_TerminalDolares," &
"    PdvEvoCfg_SocketIP," &
"    PdvEvoCfg_SocketPort," &
"    PdvEvoCfg_HTTP_Address," &
"    PdvEvoCfg_HTTP_Port," &
"    PdvEvoCfg_TerminalCOM," &
"    PdvEvoCfg_Cashback," &
"    PdvEvoCfg_Puerto_Update," &
"    PdvEvoCfg_IP_2," &
"    PdvEvoCfg_Puerto_2," &
"    PdvEvoCfg_Usuario," &
"    PdvEvoCfg_Contraseña" &
")" &
"VALUES" &
"    (" &
"    '00'," &
"    '127.0.0.1'," &
"    '30001'," &
"    '60000'," &
"    '12345678901234567890123456789012'," &
"    'QA000003'," &
"    'QA000003'," &
"    'QA000003-12'," &
"    'QA000003-12'," &
"    '127.0.0.1'," &
"    '11000'," &
"    '127.0.0.1'," &
"    '8081'," &
"    '5'," &
"    '0'," &
"    '30002'," &
"    '127.0.0.1'," &
"    '11000'," &
"    'qa000003-12'," &
"    '<password>'" &
"    );"

                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()

            End If


            ' The schema is read again after possible table creation, so the checks below see
            ' tables made moments earlier.
            schema = cn.GetSchema("Columns")
            If schema.Select("TABLE_NAME = 'PdvEvoCdx'").Length = 0 Then
                strSQL = "CREATE TABLE [PdvEvoCdx] (" &
                        "    [PdvEvoCdx_id] INT IDENTITY(1,1) NOT NULL," &
                        "    [PdvEvoCdx_CtaPtr] INT," &
                        "    [PdvEvoCdx_POS] VARCHAR ( 30 )," &
                        "    [PdvEvoCdx_Cajero] VARCHAR ( 30 )," &
                        "    [PdvEvoCdx_Cuenta] VARCHAR ( 30 )," &
                        "    [PdvEvoCdx_Folio] INT," &
                        "    [PdvEvoCdx_NoSeguimiento] BIGINT," &
                        "    [PdvEvoCdx_Fec] DATETIME DEFAULT getdate() NOT NULL," &
                        "    [PdvEvoCdx_Doc] VARCHAR ( 30 )," &
                        "    [PdvEvoCdx_DocDes] VARCHAR ( 80 )," &
                        "    [PdvEvoCdx_trn_internal_respcode] SMALLINT," &
                        "    [PdvEvoCdx_trn_msg_host] TEXT," &
                        "    [PdvEvoCdx_trn_reauths] VARCHAR ( 30 )," &
                        "    [PdvEvoCdx_trn_id] BIGINT," &
                        "    [PdvEvoCdx_trn_internal_mer_id] VARCHAR ( 16 )," &
                        "    [PdvEvoCdx_trn_internal_ter_id] VARCHAR ( 16 )," &
                        "    [PdvEvoCdx_trn_key] VARCHAR ( 12 )," &
                        "    [PdvEvoCdx_trn_external_mer_id] VARCHAR ( 16 )," &
                        "    [PdvEvoCdx_trn_external_ter_id] VARCHAR ( 16 )," &
                        "    [PdvEvoCdx_trn_pro_id] VARCHAR ( 30 )," &
                        "    [PdvEvoCdx_trn_amount] DECIMAL(10,4)," &
                        "    [PdvEvoCdx_trn_tip_amount] DECIMAL(10,4)," &
                        "    [PdvEvoCdx_trn_cashback_amount] DECIMAL(10,4)," &
                        "    [PdvEvoCdx_trn_auth_code] VARCHAR ( 6 )," &
                        "    [PdvEvoCdx_trn_aco_id] VARCHAR ( 20 )," &
                        "    [PdvEvoCdx_trn_pro_name] VARCHAR ( 80 )," &
                        "    [PdvEvoCdx_trn_qty_pay] INT," &
                        "    [PdvEvoCdx_trn_bat_number_external] VARCHAR ( 30 )," &
                        "    [PdvEvoCdx_trn_cardholder_name] VARCHAR ( 100 )," &
                        "    [PdvEvoCdx_trn_host_date] VARCHAR ( 10 )," &
                        "    [PdvEvoCdx_trn_host_hour] VARCHAR ( 8 )," &
                        "    [PdvEvoCdx_trn_type_id] BIGINT," &
                        "    [PdvEvoCdx_trn_subtype_id] BIGINT," &
                        "    [PdvEvoCdx_trn_fechaTrans] VARCHAR ( 30 )," &
                        "    [PdvEvoCdx_trn_input_mode] INT," &
                        "    [PdvEvoCdx_mer_legend1] VARCHAR ( 80 )," &
                        "    [PdvEvoCdx_mer_legend2] VARCHAR ( 80 )," &
                        "    [PdvEvoCdx_mer_legend3] VARCHAR ( 80 )," &
                        "    [PdvEvoCdx_trn_pre_type] INT," &
                        "    [PdvEvoCdx_trn_cur_id1] INT," &
                        "    [PdvEvoCdx_trn_referencia_1] VARCHAR ( 50 )," &
                        "    [PdvEvoCdx_trn_referencia_2] VARCHAR ( 50 )," &
                        "    [PdvEvoCdx_trn_referencia_3] VARCHAR ( 50 )," &
                        "    [PdvEvoCdx_trn_cur_id] VARCHAR ( 30 )," &
                        "    [PdvEvoCdx_trn_fe] INT," &
                        "    [PdvEvoCdx_trn_AID] VARCHAR ( 30 )," &
                        "    [PdvEvoCdx_trn_assembly] VARCHAR ( 30 )," &
                        "    [PdvEvoCdx_trn_trama] TEXT );"


                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If
            ' Verificar si falta la columna "PdvEvoCdx_trn_string_respuesta"
            ' Esta columna se agregó que almacena la respuesta original (trn_raw_string)
            ' que llega desde el TCP del cliente.
            schema = cn.GetSchema("Columns")
            ' The column checks below all reuse this snapshot, and each checks a different column.
            ' Since the snapshot already includes tables just created, their later columns are
            ' added in the same call.
            If schema.Select("COLUMN_NAME = 'PdvEvoCdx_trn_string_respuesta' AND TABLE_NAME = 'PdvEvoCdx'").Length = 0 Then
                strSQL = "ALTER TABLE [PdvEvoCdx] ADD [PdvEvoCdx_trn_string_respuesta] TEXT;"
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If

            ' Verificar si falta la columna "PdvEvoCdx_trn_fii"
            ' Columna para almacenar el FII de la transacción
            If schema.Select("COLUMN_NAME = 'PdvEvoCdx_trn_fii' AND TABLE_NAME = 'PdvEvoCdx'").Length = 0 Then
                strSQL = "ALTER TABLE [PdvEvoCdx] ADD [PdvEvoCdx_trn_fii] VARCHAR ( 10 );"
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If

            ' Verificar si falta la columna "PdvEvoCfg_TunnelTimeout" (segundos)
            ' Se requiere tener actualizado cliente Stunnel
            If schema.Select("COLUMN_NAME = 'PdvEvoCfg_TunnelTimeout' AND TABLE_NAME = 'PdvEvoCfg'").Length = 0 Then
                ' The value is used as milliseconds for the socket timeouts and the reader budget,
                ' so the default 65000 means 65 seconds. NOT NULL with a default fills the rows
                ' that already exist.
                strSQL = "ALTER TABLE [PdvEvoCfg] ADD [PdvEvoCfg_TunnelTimeout] INT NOT NULL DEFAULT(65000);"
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If

            ' Verificar si falta la columna "PdvEvCfg_CvmLimit" (monto máximo sin firma)
            If schema.Select("COLUMN_NAME = 'PdvEvoCfg_CvmLimit' AND TABLE_NAME = 'PdvEvoCfg'").Length = 0 Then
                ' EvoPaymentsVenta passes this as the contactless limit. GetSignatureText compares
                ' it with sale plus tip using less-than-or-equal.
                strSQL = "ALTER TABLE [PdvEvoCfg] ADD [PdvEvoCfg_CvmLimit] DECIMAL(10,2) NOT NULL DEFAULT(250.00);"
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If

            ' Verificar si falta la columna "PdvEvCfg_Debug" (Activa o desctiva Modo Debug para body data)
            '   0 - Debug Desactivado, dejar a 0 para no llenar logs con data sensible
            '   1 - Debug Avanzado. Llenará el log con body data informativo y con informacion sensible.
            If schema.Select("COLUMN_NAME = 'PdvEvoCfg_Debug' AND TABLE_NAME = 'PdvEvoCfg'").Length = 0 Then
                ' EvoPaymentsVenta maps 0 to debug off and any other value to on.
                strSQL = "ALTER TABLE [PdvEvoCfg] ADD [PdvEvoCfg_Debug] INT NOT NULL DEFAULT(0);"
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If

            ' Verificar si falta la columna "PdvEvoCfg_CtlsLabel" permite asignar
            ' Mote por el cual se reconocera un Cashless (CTLS) en la firma.
            ' Valor default @ctls
            If schema.Select("COLUMN_NAME = 'PdvEvoCfg_CtlsLabel' AND TABLE_NAME = 'PdvEvoCfg'").Length = 0 Then
                ' WITH VALUES writes the default into rows that already exist. Without it this
                ' nullable new column would stay NULL on old rows.
                strSQL = "ALTER TABLE [PdvEvoCfg] ADD [PdvEvoCfg_CtlsLabel] VARCHAR(20) NULL CONSTRAINT DF_PdvEvoCfg_CtlsLabel DEFAULT('@ctls') WITH VALUES;"
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If

            ' Verificar si falta la columna "PdvEvoCfg_FirmaChip" que permite asignar
            ' firma para montos positivos autorizados con tarjeta y NFC
            If schema.Select("COLUMN_NAME = 'PdvEvoCfg_FirmaChip' AND TABLE_NAME = 'PdvEvoCfg'").Length = 0 Then
                ' The leading and trailing spaces are part of the stored text. Trim_Datatable
                ' skips columns whose names start with pdvevocfg_firma, so the spaces survive
                ' reading.
                strSQL = "ALTER TABLE [PdvEvoCfg] ADD [PdvEvoCfg_FirmaChip] VARCHAR(200) NULL CONSTRAINT DF_PdvEvoCfg_FirmaChip DEFAULT('    AUTORIZADO CON FIRMA ELECTRONICA    ') WITH VALUES;"
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If

            ' Verificar si falta la columna "PdvEvoCfg_FirmaCtls" que permite asignar
            ' firma para montos positivos autorizados con el zumbido de aprobado
            If schema.Select("COLUMN_NAME = 'PdvEvoCfg_FirmaCtls' AND TABLE_NAME = 'PdvEvoCfg'").Length = 0 Then
                strSQL = "ALTER TABLE [PdvEvoCfg] ADD [PdvEvoCfg_FirmaCtls] VARCHAR(200) NULL CONSTRAINT DF_PdvEvoCfg_FirmaCtls DEFAULT('             AUTORIZADO SIN FIRMA             ') WITH VALUES;"
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If

            ' Verificar si falta la columna "PdvEvoCfg_FirmaNormal" que permite asignar
            ' firma para montos positivos autorizados sin las dos condiciones anteriores
            If schema.Select("COLUMN_NAME = 'PdvEvoCfg_FirmaNormal' AND TABLE_NAME = 'PdvEvoCfg'").Length = 0 Then
                ' The three signature defaults match the fallbacks in GetSignatureText, so a NULL
                ' column and a defaulted column print the same text.
                strSQL = "ALTER TABLE [PdvEvoCfg] ADD [PdvEvoCfg_FirmaNormal] VARCHAR(200) NULL CONSTRAINT DF_PdvEvoCfg_FirmaNormal DEFAULT('FIRMA:______________________________') WITH VALUES;"
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If

            cn.Close()
            cn.Dispose()

            RevisarBDPdv = True
            Exit Function
            '- ---------------------------------------------------------------

        Catch ex As Exception
            ' Returning False makes the readers skip their query. The single-POS reader returns a
            ' POS "9999" placeholder, the list reader returns only that placeholder, and the
            ' PdvEvoCdx reader returns an empty table.
            RevisarBDPdv = False
            LogError(ex.Message, ex, mPos, "RevisarBDPdv", 0)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Returns the PdvEvoCfg row for strPOS. With no row it returns a fresh settings object, and if
    ''' several rows share the POS the last one read wins. A query error is logged and the object
    ''' built so far is returned.
    ''' </summary>
    Public Function EvoPaymentsLeerConfiguracionBDPdv(strPOS As String) As EvoPaymentsConfiguracion
        Dim ConfEvoPayments = New EvoPaymentsConfiguracion
        Dim dtEvoPaymentsConfig As New DataTable
        If RevisarBDPdv() Then
            Try
                Dim strSQL As String = "SELECT * from PdvEvoCfg WHERE PdvEvoCfg_POS = @PdvEvoCfg_POS"
                Using Cn As New SqlConnection(modstrcnnBDPdv)
                    Using Cmd As New SqlCommand(strSQL, Cn)
                        Cmd.CommandType = CommandType.Text
                        ' A Nothing POS is sent as an empty string, so it matches only a row saved
                        ' with an empty POS.
                        Cmd.Parameters.Add("@PdvEvoCfg_POS", SqlDbType.VarChar).Value = If(strPOS, "")
                        Using Da As New SqlDataAdapter(Cmd)
                            Da.Fill(dtEvoPaymentsConfig)
                        End Using
                    End Using
                End Using
                ' Trimming turns NULL strings into "" and trims every text column except the
                ' signature columns. So none of the string settings read below is Nothing.
                dtEvoPaymentsConfig = Trim_Datatable(dtEvoPaymentsConfig)
                For Each row As DataRow In dtEvoPaymentsConfig.Rows
                    Dim ConfigEvoPayments1 = New EvoPaymentsConfiguracion()
                    ConfigEvoPayments1.Cashback = row.Field(Of String)("PdvEvoCfg_Cashback")
                    ConfigEvoPayments1.Contraseña = row.Field(Of String)("PdvEvoCfg_Contraseña")
                    ConfigEvoPayments1.HTTP_Address = row.Field(Of String)("PdvEvoCfg_HTTP_Address")
                    ConfigEvoPayments1.HTTP_Port = row.Field(Of String)("PdvEvoCfg_HTTP_Port")
                    ConfigEvoPayments1.IP = row.Field(Of String)("PdvEvoCfg_IP")
                    ConfigEvoPayments1.IP_2 = row.Field(Of String)("PdvEvoCfg_IP_2")
                    ConfigEvoPayments1.Llave = row.Field(Of String)("PdvEvoCfg_Llave")
                    ConfigEvoPayments1.NegocioDolares = row.Field(Of String)("PdvEvoCfg_NegocioDolares")
                    ConfigEvoPayments1.NegocioPesos = row.Field(Of String)("PdvEvoCfg_NegocioPesos")
                    ConfigEvoPayments1.POS = row.Field(Of String)("PdvEvoCfg_POS")
                    ConfigEvoPayments1.Puerto = row.Field(Of String)("PdvEvoCfg_Puerto")
                    ConfigEvoPayments1.Puerto_2 = row.Field(Of String)("PdvEvoCfg_Puerto_2")
                    ConfigEvoPayments1.Puerto_Update = row.Field(Of String)("PdvEvoCfg_Puerto_Update")
                    ConfigEvoPayments1.SocketIP = row.Field(Of String)("PdvEvoCfg_SocketIP")
                    ConfigEvoPayments1.SocketPort = row.Field(Of String)("PdvEvoCfg_SocketPort")
                    ConfigEvoPayments1.TerminalCOM = row.Field(Of String)("PdvEvoCfg_TerminalCOM")
                    ConfigEvoPayments1.TerminalDolares = row.Field(Of String)("PdvEvoCfg_TerminalDolares")
                    ConfigEvoPayments1.TerminalPesos = row.Field(Of String)("PdvEvoCfg_TerminalPesos")
                    ConfigEvoPayments1.Timeout = row.Field(Of String)("PdvEvoCfg_Timeout")
                    ConfigEvoPayments1.Usuario = row.Field(Of String)("PdvEvoCfg_Usuario")
                    ' TunnelTimeout, CvmLimit and Debug are NOT NULL columns that RevisarBDPdv
                    ' adds with defaults, so these non-nullable reads never meet DBNull.
                    ConfigEvoPayments1.TunnelTimeout = row.Field(Of Integer)("PdvEvoCfg_TunnelTimeout")
                    ConfigEvoPayments1.CvmLimit = row.Field(Of Decimal)("PdvEvoCfg_CvmLimit") ' Límite de firma
                    ConfigEvoPayments1.Debug = row.Field(Of Integer)("PdvEvoCfg_Debug") ' Activar Debug
                    ' Campos digitadores de firmas predefinidas
                    '   Etiqueta para Cashless 2.0 CTLS
                    ConfigEvoPayments1.CtlsLabel = row.Field(Of String)("PdvEvoCfg_CtlsLabel") ' Etiqueta CTLS para firma
                    ' Campos para firmas que son mostradas en ticket de cancelación y reimpresión
                    '   Firma para montos positivos y transacciones aprobadas con Tarjeta o NFC
                    ConfigEvoPayments1.FirmaChip = row.Field(Of String)("PdvEvoCfg_FirmaChip")
                    '   Firma para montos positivos y transacciones aprobadas con CTLS2.0
                    ConfigEvoPayments1.FirmaCtls = row.Field(Of String)("PdvEvoCfg_FirmaCtls")
                    '   Firma normal para devoluciones, montos negativos y demás transacciones
                    ConfigEvoPayments1.FirmaNormal = row.Field(Of String)("PdvEvoCfg_FirmaNormal")
                    ConfEvoPayments = ConfigEvoPayments1
                Next
            Catch ex As Exception
                LogError(ex.Message, ex, mPos, "EvoPaymentsLeerConfiguracionBDPdv", 0)
            End Try
        Else
            Dim configEvoPayments As New EvoPaymentsConfiguracion
            ' POS "9999" marks that the schema check failed. Every other field keeps its initial
            ' value.
            configEvoPayments.POS = "9999"
            ConfEvoPayments = configEvoPayments
        End If

        EvoPaymentsLeerConfiguracionBDPdv = ConfEvoPayments

    End Function

    ''' <summary>
    ''' Reads every configuration ordered by POS, mapping each row the same way as the single-POS
    ''' reader. If the schema check fails, the list holds one placeholder with POS "9999". On a
    ''' query error it holds whatever rows were added before the failure.
    ''' </summary>
    Public Function EvoPaymentsLeerConfiguracionesBDPdv() As List(Of EvoPaymentsConfiguracion)
        Dim ConfiguracionEvoPayments As EvoPaymentsConfiguracion
        Dim ListadoConfiguracionesEvoPayments = New List(Of EvoPaymentsConfiguracion)
        Dim dtEvoPaymentsConfig As New DataTable
        If RevisarBDPdv() Then
            Try
                Dim strSQL As String = "SELECT * from PdvEvoCfg ORDER BY PdvEvoCfg_POS ASC"
                Using Cn As New SqlConnection(modstrcnnBDPdv)
                    Using Cmd As New SqlCommand(strSQL, Cn)
                        Cmd.CommandType = CommandType.Text
                        Using Da As New SqlDataAdapter(Cmd)
                            Da.Fill(dtEvoPaymentsConfig)
                        End Using
                    End Using
                End Using
                dtEvoPaymentsConfig = Trim_Datatable(dtEvoPaymentsConfig)
                For Each row As DataRow In dtEvoPaymentsConfig.Rows
                    Dim ConfigEvoPayments1 = New EvoPaymentsConfiguracion()
                    ConfigEvoPayments1.Cashback = row.Field(Of String)("PdvEvoCfg_Cashback")
                    ConfigEvoPayments1.Contraseña = row.Field(Of String)("PdvEvoCfg_Contraseña")
                    ConfigEvoPayments1.HTTP_Address = row.Field(Of String)("PdvEvoCfg_HTTP_Address")
                    ConfigEvoPayments1.HTTP_Port = row.Field(Of String)("PdvEvoCfg_HTTP_Port")
                    ConfigEvoPayments1.IP = row.Field(Of String)("PdvEvoCfg_IP")
                    ConfigEvoPayments1.IP_2 = row.Field(Of String)("PdvEvoCfg_IP_2")
                    ConfigEvoPayments1.Llave = row.Field(Of String)("PdvEvoCfg_Llave")
                    ConfigEvoPayments1.NegocioDolares = row.Field(Of String)("PdvEvoCfg_NegocioDolares")
                    ConfigEvoPayments1.NegocioPesos = row.Field(Of String)("PdvEvoCfg_NegocioPesos")
                    ConfigEvoPayments1.POS = row.Field(Of String)("PdvEvoCfg_POS")
                    ConfigEvoPayments1.Puerto = row.Field(Of String)("PdvEvoCfg_Puerto")
                    ConfigEvoPayments1.Puerto_2 = row.Field(Of String)("PdvEvoCfg_Puerto_2")
                    ConfigEvoPayments1.Puerto_Update = row.Field(Of String)("PdvEvoCfg_Puerto_Update")
                    ConfigEvoPayments1.SocketIP = row.Field(Of String)("PdvEvoCfg_SocketIP")
                    ConfigEvoPayments1.SocketPort = row.Field(Of String)("PdvEvoCfg_SocketPort")
                    ConfigEvoPayments1.TerminalCOM = row.Field(Of String)("PdvEvoCfg_TerminalCOM")
                    ConfigEvoPayments1.TerminalDolares = row.Field(Of String)("PdvEvoCfg_TerminalDolares")
                    ConfigEvoPayments1.TerminalPesos = row.Field(Of String)("PdvEvoCfg_TerminalPesos")
                    ConfigEvoPayments1.Timeout = row.Field(Of String)("PdvEvoCfg_Timeout")
                    ConfigEvoPayments1.Usuario = row.Field(Of String)("PdvEvoCfg_Usuario")
                    ConfigEvoPayments1.TunnelTimeout = row.Field(Of Integer)("PdvEvoCfg_TunnelTimeout")
                    ConfigEvoPayments1.CvmLimit = row.Field(Of Decimal)("PdvEvoCfg_CvmLimit") ' Límite de firma
                    ConfigEvoPayments1.Debug = row.Field(Of Integer)("PdvEvoCfg_Debug") ' Activar Debug
                    ' Campos digitadores de firmas predefinidas
                    '   Etiqueta para Cashless 2.0 CTLS
                    ConfigEvoPayments1.CtlsLabel = row.Field(Of String)("PdvEvoCfg_CtlsLabel") ' Etiqueta CTLS para firma
                    ' Campos para firmas que son mostradas en ticket de cancelación y reimpresión
                    '   Firma para montos positivos y transacciones aprobadas con Tarjeta o NFC
                    ConfigEvoPayments1.FirmaChip = row.Field(Of String)("PdvEvoCfg_FirmaChip")
                    '   Firma para montos positivos y transacciones aprobadas con CTLS2.0
                    ConfigEvoPayments1.FirmaCtls = row.Field(Of String)("PdvEvoCfg_FirmaCtls")
                    '   Firma normal para devoluciones, montos negativos y demás transacciones
                    ConfigEvoPayments1.FirmaNormal = row.Field(Of String)("PdvEvoCfg_FirmaNormal")
                    ConfiguracionEvoPayments = ConfigEvoPayments1
                    ListadoConfiguracionesEvoPayments.Add(ConfiguracionEvoPayments)
                Next

            Catch ex As Exception
                LogError(ex.Message, ex, mPos, "EvoPaymentsLeerConfiguracionesBDPdv", 0)
            End Try
        Else
            Dim configEvoPayments As New EvoPaymentsConfiguracion
            configEvoPayments.POS = "9999"
            Dim configuracion As EvoPaymentsConfiguracion = configEvoPayments
            ListadoConfiguracionesEvoPayments.Add(configuracion)
        End If

        EvoPaymentsLeerConfiguracionesBDPdv = ListadoConfiguracionesEvoPayments

    End Function

    ''' <summary>
    ''' Inserts or updates the PdvEvoCfg row for stPOS in one batch, which returns 1 for an insert
    ''' and 0 for an update. CtlsLabel and the three signature columns are not written, so an insert
    ''' gives them their column defaults and an update keeps their stored values.
    ''' </summary>
    Public Function EvoPaymentsGrabarConfiguracionBDPdv(stPOS As String, config As EvoPaymentsConfiguracion) As Boolean
        Try
            ' A failed schema check shows up as a command error, which the catch below logs before
            ' returning False.
            RevisarBDPdv()
            Dim strSQL As String =
            "IF NOT EXISTS (SELECT * FROM PdvEvoCfg WHERE PdvEvoCfg_POS = @PdvEvoCfg_POS) " &
            "BEGIN " &
            "INSERT INTO PdvEvoCfg (PdvEvoCfg_POS, PdvEvoCfg_IP, PdvEvoCfg_Puerto, PdvEvoCfg_Timeout, PdvEvoCfg_Llave, PdvEvoCfg_NegocioPesos, PdvEvoCfg_NegocioDolares, PdvEvoCfg_TerminalPesos, PdvEvoCfg_TerminalDolares, PdvEvoCfg_SocketIP, PdvEvoCfg_SocketPort, PdvEvoCfg_HTTP_Address, PdvEvoCfg_HTTP_Port, PdvEvoCfg_TerminalCOM, PdvEvoCfg_Cashback, PdvEvoCfg_Puerto_Update, PdvEvoCfg_IP_2, PdvEvoCfg_Puerto_2, PdvEvoCfg_Usuario, PdvEvoCfg_Contraseña, PdvEvoCfg_TunnelTimeout, PdvEvoCfg_CvmLimit, PdvEvoCfg_Debug)" &
            "VALUES (@PdvEvoCfg_POS, @PdvEvoCfg_IP, @PdvEvoCfg_Puerto, @PdvEvoCfg_Timeout, @PdvEvoCfg_Llave, @PdvEvoCfg_NegocioPesos, @PdvEvoCfg_NegocioDolares, @PdvEvoCfg_TerminalPesos, @PdvEvoCfg_TerminalDolares, @PdvEvoCfg_SocketIP, @PdvEvoCfg_SocketPort, @PdvEvoCfg_HTTP_Address, @PdvEvoCfg_HTTP_Port, @PdvEvoCfg_TerminalCOM, @PdvEvoCfg_Cashback, @PdvEvoCfg_Puerto_Update, @PdvEvoCfg_IP_2, @PdvEvoCfg_Puerto_2, @PdvEvoCfg_Usuario, @PdvEvoCfg_Contraseña, @PdvEvoCfg_TunnelTimeout, @PdvEvoCfg_CvmLimit, @PdvEvoCfg_Debug);" &
            "SELECT 1; " &
            "END " &
            "ELSE " &
            "BEGIN " &
            "UPDATE PdvEvoCfg Set PdvEvoCfg_POS = @PdvEvoCfg_POS, PdvEvoCfg_IP = @PdvEvoCfg_IP, PdvEvoCfg_Puerto = @PdvEvoCfg_Puerto, PdvEvoCfg_Timeout = @PdvEvoCfg_Timeout, PdvEvoCfg_Llave = @PdvEvoCfg_Llave, PdvEvoCfg_NegocioPesos = @PdvEvoCfg_NegocioPesos, PdvEvoCfg_NegocioDolares = @PdvEvoCfg_NegocioDolares, PdvEvoCfg_TerminalPesos = @PdvEvoCfg_TerminalPesos, PdvEvoCfg_TerminalDolares = @PdvEvoCfg_TerminalDolares, PdvEvoCfg_SocketIP = @PdvEvoCfg_SocketIP, PdvEvoCfg_SocketPort = @PdvEvoCfg_SocketPort, PdvEvoCfg_HTTP_Address = @PdvEvoCfg_HTTP_Address, PdvEvoCfg_HTTP_Port = @PdvEvoCfg_HTTP_Port, PdvEvoCfg_TerminalCOM = @PdvEvoCfg_TerminalCOM, PdvEvoCfg_Cashback = @PdvEvoCfg_Cashback, PdvEvoCfg_Puerto_Update = @PdvEvoCfg_Puerto_Update, PdvEvoCfg_IP_2 = @PdvEvoCfg_IP_2, PdvEvoCfg_Puerto_2 = @PdvEvoCfg_Puerto_2, PdvEvoCfg_Usuario = @PdvEvoCfg_Usuario, PdvEvoCfg_Contraseña = @PdvEvoCfg_Contraseña, PdvEvoCfg_TunnelTimeout = @PdvEvoCfg_TunnelTimeout, PdvEvoCfg_CvmLimit = @PdvEvoCfg_CvmLimit, PdvEvoCfg_Debug = @PdvEvoCfg_Debug WHERE PdvEvoCfg_POS = @PdvEvoCfg_POS; " &
            "SELECT 0; " &
            "END"

            Using Cn As New SqlConnection(modstrcnnBDPdv), Cmd As New SqlCommand
                With Cmd
                    .Connection = Cn
                    .CommandType = CommandType.Text
                    .CommandText = strSQL

                    ' Every string property must be set. A Nothing value leaves its parameter
                    ' without a value, SQL Server rejects the batch, and the catch logs and
                    ' returns False.
                    .Parameters.Add("@PdvEvoCfg_Cashback", SqlDbType.VarChar).Value = config.Cashback
                    .Parameters.Add("@PdvEvoCfg_Contraseña", SqlDbType.VarChar).Value = config.Contraseña
                    .Parameters.Add("@PdvEvoCfg_HTTP_Address", SqlDbType.VarChar).Value = config.HTTP_Address
                    .Parameters.Add("@PdvEvoCfg_HTTP_Port", SqlDbType.VarChar).Value = config.HTTP_Port
                    .Parameters.Add("@PdvEvoCfg_IP", SqlDbType.VarChar).Value = config.IP
                    .Parameters.Add("@PdvEvoCfg_IP_2", SqlDbType.VarChar).Value = config.IP_2
                    .Parameters.Add("@PdvEvoCfg_Llave", SqlDbType.VarChar).Value = config.Llave
                    .Parameters.Add("@PdvEvoCfg_NegocioDolares", SqlDbType.VarChar).Value = config.NegocioDolares
                    .Parameters.Add("@PdvEvoCfg_NegocioPesos", SqlDbType.VarChar).Value = config.NegocioPesos
                    ' The POS comes from stPOS, not config.POS, so saving one settings object
                    ' under another POS copies it to that POS.
                    .Parameters.Add("@PdvEvoCfg_POS", SqlDbType.VarChar).Value = stPOS
                    .Parameters.Add("@PdvEvoCfg_Puerto", SqlDbType.VarChar).Value = config.Puerto
                    .Parameters.Add("@PdvEvoCfg_Puerto_2", SqlDbType.VarChar).Value = config.Puerto_2
                    .Parameters.Add("@PdvEvoCfg_Puerto_Update", SqlDbType.VarChar).Value = config.Puerto_Update
                    .Parameters.Add("@PdvEvoCfg_SocketIP", SqlDbType.VarChar).Value = config.SocketIP
                    .Parameters.Add("@PdvEvoCfg_SocketPort", SqlDbType.VarChar).Value = config.SocketPort
                    .Parameters.Add("@PdvEvoCfg_TerminalCOM", SqlDbType.VarChar).Value = config.TerminalCOM
                    .Parameters.Add("@PdvEvoCfg_TerminalDolares", SqlDbType.VarChar).Value = config.TerminalDolares
                    .Parameters.Add("@PdvEvoCfg_TerminalPesos", SqlDbType.VarChar).Value = config.TerminalPesos
                    .Parameters.Add("@PdvEvoCfg_Timeout", SqlDbType.VarChar).Value = config.Timeout
                    .Parameters.Add("@PdvEvoCfg_Usuario", SqlDbType.VarChar).Value = config.Usuario
                    .Parameters.Add("@PdvEvoCfg_TunnelTimeout", SqlDbType.Int).Value = config.TunnelTimeout
                    .Parameters.Add("@PdvEvoCfg_CvmLimit", SqlDbType.Decimal).Value = config.CvmLimit
                    .Parameters.Add("@PdvEvoCfg_Debug", SqlDbType.Int).Value = config.Debug

                End With

                Cn.Open()
                Dim result As Integer = CInt(Cmd.ExecuteScalar())
                Cmd.Parameters.Clear()

                EvoPaymentsGrabarConfiguracionBDPdv = True
            End Using

        Catch ex As Exception
            LogError(ex.Message, ex, mPos, "EvoPaymentsGrabarConfiguracionBDPdv", 0)
            EvoPaymentsGrabarConfiguracionBDPdv = False
        End Try

    End Function

    ''' <summary>
    ''' Inserts one PdvEvoCdx row for any operation result, then copies card, amount, merchant and
    ''' EMV fields into the module globals used for the ticket. The copy runs even when the insert
    ''' failed. The function declares no return type and returns True or False as Object.
    ''' </summary>
    Public Function EvoPaymentsGrabarTransaccionBDPdv(respEvo As EvoPaymentRespuestaTransaccion, stPos As String, stCajero As String, Optional intNoSeguimiento As Long = 0, Optional stCuenta As String = "", Optional inCtaPtr As Integer = 0, Optional inFolio As Integer = 0)
        Try
            RevisarBDPdv()
            ' For sales and reprints the stored tracking number is the host trn_id. For
            ' cancellations, initializations and other forms it is the value passed in.
            If respEvo.documento = "T060S000" Or respEvo.documento = "PRINT" Then
                intNoSeguimiento = respEvo.trn_id
            End If
            ' PdvEvoCdx_Fec is given explicitly from the client clock, so the column default
            ' getdate() is not used for these rows.
            Dim strSQL As String = "INSERT INTO PdvEvoCdx ( PdvEvoCdx_CtaPtr, PdvEvoCdx_POS, PdvEvoCdx_Cajero, PdvEvoCdx_Cuenta, PdvEvoCdx_Folio, PdvEvoCdx_NoSeguimiento, PdvEvoCdx_Fec, PdvEvoCdx_trn_internal_respcode, PdvEvoCdx_trn_msg_host, PdvEvoCdx_trn_reauths, PdvEvoCdx_trn_id, PdvEvoCdx_trn_internal_ter_id, PdvEvoCdx_trn_key, PdvEvoCdx_trn_external_mer_id, PdvEvoCdx_trn_external_ter_id, PdvEvoCdx_trn_pro_id, PdvEvoCdx_trn_amount, PdvEvoCdx_trn_tip_amount, PdvEvoCdx_trn_cashback_amount, PdvEvoCdx_trn_auth_code, PdvEvoCdx_trn_aco_id, PdvEvoCdx_trn_pro_name, PdvEvoCdx_trn_qty_pay, PdvEvoCdx_trn_bat_number_external, PdvEvoCdx_trn_cardholder_name, PdvEvoCdx_trn_host_date, PdvEvoCdx_trn_host_hour, PdvEvoCdx_trn_fechaTrans, PdvEvoCdx_trn_input_mode, PdvEvoCdx_mer_legend1, PdvEvoCdx_mer_legend2, PdvEvoCdx_mer_legend3, PdvEvoCdx_trn_pre_type, PdvEvoCdx_trn_cur_id1, PdvEvoCdx_trn_referencia_1, PdvEvoCdx_trn_referencia_2, PdvEvoCdx_trn_referencia_3, PdvEvoCdx_trn_cur_id, PdvEvoCdx_trn_fe, PdvEvoCdx_trn_AID, PdvEvoCdx_trn_assembly, PdvEvoCdx_trn_trama, PdvEvoCdx_trn_string_respuesta, PdvEvoCdx_Doc, PdvEvoCdx_DocDes, PdvEvoCdx_trn_fii ) VALUES ( @PdvEvoCdx_CtaPtr, @PdvEvoCdx_POS, @PdvEvoCdx_Cajero, @PdvEvoCdx_Cuenta, @PdvEvoCdx_Folio, @PdvEvoCdx_NoSeguimiento, @PdvEvoCdx_Fec, @PdvEvoCdx_trn_internal_respcode, @PdvEvoCdx_trn_msg_host, @PdvEvoCdx_trn_reauths, @PdvEvoCdx_trn_id, @PdvEvoCdx_trn_internal_ter_id, @PdvEvoCdx_trn_key, @PdvEvoCdx_trn_external_mer_id, @PdvEvoCdx_trn_external_ter_id, @PdvEvoCdx_trn_pro_id, @PdvEvoCdx_trn_amount, @PdvEvoCdx_trn_tip_amount, @PdvEvoCdx_trn_cashback_amount, @PdvEvoCdx_trn_auth_code, @PdvEvoCdx_trn_aco_id, @PdvEvoCdx_trn_pro_name, @PdvEvoCdx_trn_qty_pay, @PdvEvoCdx_trn_bat_number_external, @PdvEvoCdx_trn_cardholder_name, @PdvEvoCdx_trn_host_date, @PdvEvoCdx_trn_host_hour, @PdvEvoCdx_trn_fechaTrans, @PdvEvoCdx_trn_input_mode, @PdvEvoCdx_mer_legend1, @PdvEvoCdx_mer_legend2, @PdvEvoCdx_mer_legend3, @PdvEvoCdx_trn_pre_type, @PdvEvoCdx_trn_cur_id1, @PdvEvoCdx_trn_referencia_1, @PdvEvoCdx_trn_referencia_2, @PdvEvoCdx_trn_referencia_3, @PdvEvoCdx_trn_cur_id, @PdvEvoCdx_trn_fe, @PdvEvoCdx_trn_AID, @PdvEvoCdx_trn_assembly, @PdvEvoCdx_trn_trama, @PdvEvoCdx_trn_string_respuesta, @PdvEvoCdx_Doc, @PdvEvoCdx_DocDes, @PdvEvoCdx_trn_fii )"
            Using Cn As New SqlConnection(modstrcnnBDPdv), Cmd As New SqlCommand
                With Cmd
                    .Connection = Cn
                    .CommandType = CommandType.Text
                    .CommandText = strSQL
                    ' Parameters are matched by name, so their order does not have to follow the
                    ' column list in the statement.
                    .Parameters.Add("@PdvEvoCdx_CtaPtr", SqlDbType.Int).Value = inCtaPtr
                    .Parameters.Add("@PdvEvoCdx_Folio", SqlDbType.Int).Value = inFolio
                    .Parameters.Add("@PdvEvoCdx_Doc", SqlDbType.VarChar).Value = respEvo.documento
                    .Parameters.Add("@PdvEvoCdx_DocDes", SqlDbType.VarChar).Value = respEvo.documentoDesc
                    .Parameters.Add("@PdvEvoCdx_POS", SqlDbType.VarChar).Value = stPos
                    .Parameters.Add("@PdvEvoCdx_Cajero", SqlDbType.VarChar).Value = stCajero
                    .Parameters.Add("@PdvEvoCdx_Cuenta", SqlDbType.VarChar).Value = stCuenta
                    .Parameters.Add("@PdvEvoCdx_NoSeguimiento", SqlDbType.BigInt).Value = intNoSeguimiento
                    .Parameters.Add("@PdvEvoCdx_Fec", SqlDbType.DateTime).Value = Now()
                    .Parameters.Add("@PdvEvoCdx_mer_legend1", SqlDbType.VarChar).Value = respEvo.mer_legend1
                    .Parameters.Add("@PdvEvoCdx_mer_legend2", SqlDbType.VarChar).Value = respEvo.mer_legend2
                    .Parameters.Add("@PdvEvoCdx_mer_legend3", SqlDbType.VarChar).Value = respEvo.mer_legend3
                    .Parameters.Add("@PdvEvoCdx_trn_aco_id", SqlDbType.VarChar).Value = respEvo.trn_aco_id
                    .Parameters.Add("@PdvEvoCdx_trn_amount", SqlDbType.Decimal).Value = respEvo.trn_amount
                    .Parameters.Add("@PdvEvoCdx_trn_auth_code", SqlDbType.VarChar).Value = respEvo.trn_auth_code
                    .Parameters.Add("@PdvEvoCdx_trn_bat_number_external", SqlDbType.VarChar).Value = respEvo.trn_bat_number_external
                    .Parameters.Add("@PdvEvoCdx_trn_cardholder_name", SqlDbType.VarChar).Value = respEvo.trn_cardholder_name
                    .Parameters.Add("@PdvEvoCdx_trn_cashback_amount", SqlDbType.Decimal).Value = respEvo.trn_cashback_amount
                    .Parameters.Add("@PdvEvoCdx_trn_cur_id1", SqlDbType.Int).Value = respEvo.trn_cur_id1
                    .Parameters.Add("@PdvEvoCdx_trn_external_mer_id", SqlDbType.VarChar).Value = respEvo.trn_external_mer_id
                    .Parameters.Add("@PdvEvoCdx_trn_external_ter_id", SqlDbType.VarChar).Value = respEvo.trn_external_ter_id
                    .Parameters.Add("@PdvEvoCdx_trn_fechaTrans", SqlDbType.VarChar).Value = respEvo.trn_fechaTrans
                    .Parameters.Add("@PdvEvoCdx_trn_host_date", SqlDbType.VarChar).Value = respEvo.trn_host_date
                    .Parameters.Add("@PdvEvoCdx_trn_host_hour", SqlDbType.VarChar).Value = respEvo.trn_host_hour
                    .Parameters.Add("@PdvEvoCdx_trn_type_id", SqlDbType.BigInt).Value = respEvo.trn_type_id
                    .Parameters.Add("@PdvEvoCdx_trn_subtype_id", SqlDbType.BigInt).Value = respEvo.trn_subtype_id
                    .Parameters.Add("@PdvEvoCdx_trn_id", SqlDbType.BigInt).Value = respEvo.trn_id
                    .Parameters.Add("@PdvEvoCdx_trn_input_mode", SqlDbType.Int).Value = respEvo.trn_input_mode
                    .Parameters.Add("@PdvEvoCdx_trn_internal_respcode", SqlDbType.SmallInt).Value = respEvo.trn_internal_respcode
                    .Parameters.Add("@PdvEvoCdx_trn_internal_mer_id", SqlDbType.VarChar).Value = respEvo.trn_internal_mer_id
                    .Parameters.Add("@PdvEvoCdx_trn_internal_ter_id", SqlDbType.VarChar).Value = respEvo.trn_internal_ter_id
                    .Parameters.Add("@PdvEvoCdx_trn_key", SqlDbType.VarChar).Value = respEvo.trn_key
                    .Parameters.Add("@PdvEvoCdx_trn_msg_host", SqlDbType.Text).Value = respEvo.trn_msg_host
                    .Parameters.Add("@PdvEvoCdx_trn_pre_type", SqlDbType.Int).Value = respEvo.trn_pre_type
                    .Parameters.Add("@PdvEvoCdx_trn_pro_id", SqlDbType.VarChar).Value = respEvo.trn_pro_id
                    .Parameters.Add("@PdvEvoCdx_trn_pro_name", SqlDbType.VarChar).Value = respEvo.trn_pro_name
                    .Parameters.Add("@PdvEvoCdx_trn_qty_pay", SqlDbType.Int).Value = respEvo.trn_qty_pay
                    .Parameters.Add("@PdvEvoCdx_trn_reauths", SqlDbType.VarChar).Value = respEvo.trn_reauths
                    .Parameters.Add("@PdvEvoCdx_trn_string_respuesta", SqlDbType.Text).Value = respEvo.trn_string_respuesta
                    .Parameters.Add("@PdvEvoCdx_trn_tip_amount", SqlDbType.Decimal).Value = respEvo.trn_tip_amount
                    .Parameters.Add("@PdvEvoCdx_trn_trama", SqlDbType.Text).Value = respEvo.trn_trama
                    .Parameters.Add("@PdvEvoCdx_trn_referencia_1", SqlDbType.Text).Value = respEvo.trn_referencia_1
                    .Parameters.Add("@PdvEvoCdx_trn_referencia_2", SqlDbType.Text).Value = respEvo.trn_referencia_2
                    .Parameters.Add("@PdvEvoCdx_trn_referencia_3", SqlDbType.Text).Value = respEvo.trn_referencia_3
                    .Parameters.Add("@PdvEvoCdx_trn_cur_id", SqlDbType.Text).Value = respEvo.trn_cur_id
                    .Parameters.Add("@PdvEvoCdx_trn_fe", SqlDbType.Int).Value = respEvo.trn_fe
                    .Parameters.Add("@PdvEvoCdx_trn_AID", SqlDbType.Text).Value = respEvo.trn_AID
                    .Parameters.Add("@PdvEvoCdx_trn_assembly", SqlDbType.Text).Value = respEvo.trn_assembly
                    .Parameters.Add("@PdvEvoCdx_trn_fii", SqlDbType.Text).Value = respEvo.trn_fii
                End With
                Cn.Open()
                Cmd.ExecuteNonQuery()
                Cmd.Parameters.Clear()
                EvoPaymentsGrabarTransaccionBDPdv = True
            End Using
        Catch ex As Exception
            LogError(ex.Message, ex, mPos, "EvoPaymentsGrabarTransaccionBDPdv", 0)
            EvoPaymentsGrabarTransaccionBDPdv = False
        End Try
        Try
            ' mNumTc receives the parsed trn_aco_id text, and the loop below masks it in place.
            mNumTc = respEvo.trn_aco_id
        Catch ex As Exception
            mNumTc = ""
        End Try
        Dim intX As Integer

        ' Masks from the left until it meets the first existing "*": "4111********1111" becomes
        ' "************1111", and a value with no "*" is masked entirely. Mid used as a statement
        ' replaces one character in place.
        For intX = 1 To Len(mNumTc)
            If Mid(mNumTc, intX, 1) = "*" Then
                Exit For
            Else
                Mid(mNumTc, intX, 1) = "*"
            End If
        Next
        Try
            mCodAut = respEvo.trn_auth_code
        Catch ex As Exception
            mCodAut = ""
        End Try
        Try
            mNomTc = respEvo.trn_cardholder_name
        Catch ex As Exception
            mNomTc = ""
        End Try
        Try
            mNomBco = respEvo.trn_pro_name
        Catch ex As Exception
            mNomBco = ""
        End Try
        Try
            ' The ticket total is amount plus tip, so 200.00 and 30.00 give 230.00. mdecAmtTc and
            ' mdecTipTc below keep the two parts.
            mdecImpTc = respEvo.trn_amount + respEvo.trn_tip_amount
        Catch ex As Exception
            mdecImpTc = 0
        End Try
        Try
            mdecAmtTc = respEvo.trn_amount
        Catch ex As Exception
            mdecAmtTc = 0
        End Try
        Try
            mdecTipTc = respEvo.trn_tip_amount
        Catch ex As Exception
            mdecTipTc = 0
        End Try
        Try
            mNeg_Leyend1 = respEvo.mer_legend1
        Catch ex As Exception
            mNeg_Leyend1 = ""
        End Try
        Try
            mDirCom_Leyend2 = respEvo.mer_legend2
        Catch ex As Exception
            mDirCom_Leyend2 = ""
        End Try
        Try
            mDirCom2_Leyend3 = respEvo.mer_legend3
        Catch ex As Exception
            mDirCom2_Leyend3 = ""
        End Try
        Try
            mNeg_Id = respEvo.trn_external_mer_id
        Catch ex As Exception
            mNeg_Id = ""
        End Try
        Try
            mTer_id = respEvo.trn_external_ter_id
        Catch ex As Exception
            mTer_id = ""
        End Try
        Try
            ' Host date and hour are joined with one space. When both are empty the result is a
            ' single space, not an empty string.
            mFec_Host = respEvo.trn_host_date & " " & respEvo.trn_host_hour
        Catch ex As Exception
            mFec_Host = ""
        End Try
        Try
            mLab_label = respEvo.trn_label
        Catch ex As Exception
            mLab_label = ""
        End Try
        Try
            mCre_aprnam = respEvo.trn_aprnam
        Catch ex As Exception
            mCre_aprnam = ""
        End Try
        Try
            mArqc_arqc = respEvo.trn_emv_cryptogram
        Catch ex As Exception
            mArqc_arqc = ""
        End Try
        Try
            mAid_aid = respEvo.trn_AID
        Catch ex As Exception
            mAid_aid = ""
        End Try
        ''- Variables globales para contador de transacciones aprovadas e interrupidas
        Try
            mSeg = respEvo.trn_id
        Catch ex As Exception
            mSeg = ""
        End Try
        Try
            mComNor = respEvo.trn_qty_pay
        Catch ex As Exception
            mComNor = ""
        End Try
        Try
            mTerInt = respEvo.trn_internal_ter_id
        Catch ex As Exception
            mTerInt = ""
        End Try
        Try
            mTrnFe = respEvo.trn_fe
        Catch ex As Exception
            mTrnFe = 0
        End Try
        Try
            mintTerId = respEvo.trn_internal_ter_id
        Catch ex As Exception
            mintTerId = ""
        End Try

    End Function

    ''' <summary>
    ''' Stamps the folio on every PdvEvoCdx row whose CtaPtr equals inPtr, so all attempts recorded
    ''' for that account pointer share it. Rows stored with pointer 0, such as cancellations,
    ''' reprints and initializations, are all changed by a call with inPtr 0.
    ''' </summary>
    Public Function EvoPaymentsActualizaFolioTransaccionBDPdv(inPtr As Integer, inFolio As Integer)
        Try
            RevisarBDPdv()

            Dim strSQL As String = "UPDATE PdvEvoCdx SET PdvEvoCdx_Folio = @PdvEvoCdx_Folio " &
            "WHERE PdvEvoCdx_CtaPtr = @PdvEvoCdx_CtaPtr "

            Using Cn As New SqlConnection(modstrcnnBDPdv), Cmd As New SqlCommand
                With Cmd
                    .Connection = Cn
                    .CommandType = CommandType.Text
                    .CommandText = strSQL

                    .Parameters.Add("@PdvEvoCdx_CtaPtr", SqlDbType.Int).Value = inPtr
                    .Parameters.Add("@PdvEvoCdx_Folio", SqlDbType.Int).Value = inFolio

                End With

                Cn.Open()
                Cmd.ExecuteNonQuery()
                Cmd.Parameters.Clear()

                EvoPaymentsActualizaFolioTransaccionBDPdv = True

            End Using

        Catch ex As Exception
            LogError(ex.Message, ex, mPos, "EvoPaymentsActualizaFolioTransaccionBDPdv", 0)
            EvoPaymentsActualizaFolioTransaccionBDPdv = False
        End Try
    End Function

    ''' <summary>
    ''' Returns the whole PdvEvoCdx log in insert order, with the "PdvEvoCdx_" prefix removed from
    ''' column names, so "PdvEvoCdx_trn_id" is read as "trn_id". A failed schema check gives an
    ''' empty table with no columns.
    ''' </summary>
    Public Function EvoPaymentsLeerEvoCdxBDPdv() As DataTable

        Dim dtEvoCdx As New DataTable

        If RevisarBDPdv() Then
            Try
                Dim strSQL As String = "SELECT * from PdvEvoCdx ORDER BY PdvEvoCdx_Id ASC"
                Using Cn As New SqlConnection(modstrcnnBDPdv)
                    Using Cmd As New SqlCommand(strSQL, Cn)
                        Cmd.CommandType = CommandType.Text
                        Using Da As New SqlDataAdapter(Cmd)
                            Da.Fill(dtEvoCdx)
                        End Using
                    End Using
                End Using
                dtEvoCdx = Trim_Datatable(dtEvoCdx, True, "PdvEvoCdx_")
            Catch ex As Exception
                LogError(ex.Message, ex, mPos, "EvoPaymentsLeerEvoCdxBDPdv", 0)
            End Try
        End If

        EvoPaymentsLeerEvoCdxBDPdv = dtEvoCdx

    End Function

    ''' <summary>
    ''' Optionally strips a column-name prefix, matched without regard to case. It then replaces
    ''' NULL in string columns with "" and trims them, except columns whose names start with
    ''' pdvevocfg_firma. The table is changed in place and also returned, and Nothing in gives
    ''' Nothing out.
    ''' </summary>
    Friend Function Trim_Datatable(dt As DataTable, Optional trm As Boolean = False, Optional trimString As String = "") As DataTable
        If dt Is Nothing Then Return Nothing

        If trimString Is Nothing Then
            trimString = ""
        Else
            trimString = trimString.Trim()
        End If

        If trm AndAlso trimString <> "" Then
            For Each col As DataColumn In dt.Columns
                Dim n As String = col.ColumnName
                ' A rename happens only when the name is longer than the prefix and the shortened
                ' name is not already taken. So with prefix "PdvEvoCdx_", "PdvEvoCdx_id" becomes
                ' "id", while a clashing target keeps its full name.
                If n.Length > trimString.Length AndAlso
               n.ToLower().StartsWith(trimString.ToLower()) Then
                    Dim newName = n.Substring(trimString.Length)
                    If newName.Length > 0 AndAlso Not dt.Columns.Contains(newName) Then
                        col.ColumnName = newName
                    End If
                End If
            Next
        End If
        ' Mapeo de columnas de tipo string y máscara firma
        Dim stringCols As New List(Of DataColumn)
        Dim maskMap As New Dictionary(Of DataColumn, Boolean)
        For Each c As DataColumn In dt.Columns
            If c.DataType Is GetType(String) _
         Then
                stringCols.Add(c)
                ' Los campos de firma no se recortan, se dejan tal cual vienen
                Dim cn = c.ColumnName.ToLower()
                ' The signature test reads the name after any prefix stripping. Stripping
                ' "PdvEvoCfg_" would therefore make the signature columns get trimmed.
                Dim isSignatureField = cn.StartsWith("pdvevocfg_firma")
                maskMap.Add(c, isSignatureField)
            End If
        Next
        For Each row As DataRow In dt.Rows
            For Each col As DataColumn In stringCols
                Dim currVal = row(col)
                ' Si el campo es NULL, asignar por default "" empty
                If row.IsNull(col) Then
                    ' NULL becomes "" even in signature columns. GetSignatureText then replaces
                    ' that empty text with its built-in default.
                    row(col) = ""
                ElseIf Not maskMap(col) Then
                    Dim s = TryCast(currVal, String)
                    If s IsNot Nothing Then row(col) = s.Trim()
                End If
            Next
        Next

        Return dt
    End Function

    ''' <summary>
    ''' When trm is True, removes every case-sensitive occurrence of trimString from column names,
    ''' anywhere in the name. It then applies the same NULL-to-empty and trim rules, looking each
    ''' column up by name per row.
    ''' </summary>
    Friend Function Trim_Datatable_v1(dt As DataTable, Optional trm As Boolean = False, Optional trimString As String = "") As DataTable
        If trm = True Then
            For Each col As DataColumn In dt.Columns
                Dim n As String = col.ColumnName
                n = n.Replace(trimString, "")
                col.ColumnName = n
            Next
        End If
        For Each row As DataRow In dt.Rows
            For Each col As DataColumn In dt.Columns
                If col.DataType Is System.Type.GetType("System.String") Then
                    If IsDBNull(row(col.ColumnName)) Then
                        row(col.ColumnName) = ""
                    ElseIf col.ColumnName.ToLower().StartsWith("pdvevocfg_firma") Then
                        ' no toques valores de tipo string
                    Else
                        row(col.ColumnName) = row(col.ColumnName).trim()
                    End If
                End If
            Next
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Turns a reply shaped like "|Respuesta=k=v&amp;k=v|dcs_form=F|" into a result object. It
    ''' finds F, strips both wrappers, splits the rest on "&amp;" and fills the known keys, using
    ''' TryParse for numbers and the invariant culture for amounts. With no dcs_form section it
    ''' returns an untouched object, and an exception sets code 404.
    ''' </summary>
    Public Function RespuestaAClase(stRespuesta As String) As EvoPaymentRespuestaTransaccion

        Dim respuestaClase As New EvoPaymentRespuestaTransaccion

        Try
            ' Dividir la primera respuesta por cada item separado por |
            Dim partes() = stRespuesta.Split("|")

            ' Obtener los headers de cada item
            Dim headersDictionary As New Dictionary(Of String, String)
            For Each item In partes
                Try
                    ' Only segments starting with lowercase "dcs_form" count. Of that segment,
                    ' only the text between its first and second "=" is kept as the form.
                    If item.StartsWith("dcs_form") Then
                        headersDictionary(item.Split("=")(0).ToLower) = item.Split("=")(1)
                    End If
                Catch ex As Exception
                End Try
            Next

            ' Remover los headers del body de la hoja 0
            ' para procesar datos parseables de la hoja 1
            Dim dcs_form As String
            If headersDictionary.ContainsKey("dcs_form") Then
                dcs_form = headersDictionary("dcs_form")
            Else
                ' Sin dcs_form no se puede hacer el parseo de data
                ' regresa error
                Return respuestaClase

            End If

            ' For example,
            ' "|Respuesta=trn_internal_respcode=-1&trn_msg_host=APROBADA|dcs_form=T060S000|"
            ' becomes "trn_internal_respcode=-1&trn_msg_host=APROBADA". A dcs_form section without
            ' its closing pipe stays attached to the last value.
            stRespuesta = stRespuesta.Replace("|Respuesta=", "")
            stRespuesta = stRespuesta.Replace("|dcs_form=" & dcs_form & "|", "")
            ' Values must not contain "&", because it separates fields. Keys are lowercased, and a
            ' repeated key keeps its last value.
            Dim stRespuestas() = stRespuesta.Split("&")

            Dim stRespuestasDictionary As New Dictionary(Of String, String)
            For Each item In stRespuestas
                Try
                    Dim keyValue = item.Split({"="c}, 2)
                    If keyValue.Length = 2 Then
                        stRespuestasDictionary(keyValue(0).ToLower) = keyValue(1)
                    End If
                Catch ex As Exception
                End Try

            Next
            If stRespuestasDictionary.ContainsKey("trn_internal_respcode") Then
                With respuestaClase
                    ' A non-numeric code makes TryParse write 0 into the field, so an unreadable
                    ' code is not left at an earlier value.
                    Int32.TryParse(stRespuestasDictionary("trn_internal_respcode"), .trn_internal_respcode)
                End With
            End If

            If stRespuestasDictionary.ContainsKey("trn_msg_host") Then
                With respuestaClase
                    .trn_msg_host = stRespuestasDictionary("trn_msg_host")
                End With
            End If

            If stRespuestasDictionary.ContainsKey("trn_reauths") Then
                With respuestaClase
                    .trn_reauths = stRespuestasDictionary("trn_reauths")
                End With
            End If

            If stRespuestasDictionary.ContainsKey("trn_id") Then
                With respuestaClase
                    Int64.TryParse(stRespuestasDictionary("trn_id"), .trn_id)
                End With
            End If

            If stRespuestasDictionary.ContainsKey("trn_internal_mer_id") Then
                respuestaClase.trn_internal_mer_id = stRespuestasDictionary("trn_internal_mer_id")
            End If
            If stRespuestasDictionary.ContainsKey("trn_internal_ter_id") Then
                respuestaClase.trn_internal_ter_id = stRespuestasDictionary("trn_internal_ter_id")
            End If
            If stRespuestasDictionary.ContainsKey("trn_key") Then
                respuestaClase.trn_key = stRespuestasDictionary("trn_key")
            End If
            If stRespuestasDictionary.ContainsKey("trn_external_mer_id") Then
                respuestaClase.trn_external_mer_id = stRespuestasDictionary("trn_external_mer_id")
            End If
            If stRespuestasDictionary.ContainsKey("trn_external_ter_id") Then
                respuestaClase.trn_external_ter_id = stRespuestasDictionary("trn_external_ter_id")
            End If
            If stRespuestasDictionary.ContainsKey("trn_pro_id") Then
                respuestaClase.trn_pro_id = stRespuestasDictionary("trn_pro_id")
            End If
            Dim decAmount As Decimal
            Dim decTipAmount As Decimal
            Dim decCashBackAmount As Decimal
            If stRespuestasDictionary.ContainsKey("trn_amount") Then
                ' NumberStyles.Any with the invariant culture reads "1,234.50" as 1234.50. An
                ' unparseable amount leaves the field unchanged, because the value is assigned
                ' only on success.
                If Decimal.TryParse(stRespuestasDictionary("trn_amount"),
                                NumberStyles.Any,
                                CultureInfo.InvariantCulture,
                                decAmount) Then
                    respuestaClase.trn_amount = decAmount
                End If
            End If
            If stRespuestasDictionary.ContainsKey("trn_tip_amount") Then
                If Decimal.TryParse(stRespuestasDictionary("trn_tip_amount"),
                                NumberStyles.Any,
                                CultureInfo.InvariantCulture,
                                decTipAmount) Then
                    respuestaClase.trn_tip_amount = decTipAmount
                End If
            End If
            If stRespuestasDictionary.ContainsKey("trn_cashback_amount") Then
                If Decimal.TryParse(stRespuestasDictionary("trn_cashback_amount"),
                                NumberStyles.Any,
                                CultureInfo.InvariantCulture,
                                decCashBackAmount) Then
                    respuestaClase.trn_cashback_amount = decCashBackAmount
                End If
            End If
            If stRespuestasDictionary.ContainsKey("trn_auth_code") Then
                respuestaClase.trn_auth_code = stRespuestasDictionary("trn_auth_code")
            End If
            If stRespuestasDictionary.ContainsKey("trn_aco_id") Then
                respuestaClase.trn_aco_id = stRespuestasDictionary("trn_aco_id")
            End If
            If stRespuestasDictionary.ContainsKey("trn_pro_name") Then
                respuestaClase.trn_pro_name = stRespuestasDictionary("trn_pro_name")
            End If
            If stRespuestasDictionary.ContainsKey("trn_qty_pay") Then
                With respuestaClase
                    Int32.TryParse(stRespuestasDictionary("trn_qty_pay"), .trn_qty_pay)
                End With
            End If
            If stRespuestasDictionary.ContainsKey("trn_bat_number_external") Then
                respuestaClase.trn_bat_number_external = stRespuestasDictionary("trn_bat_number_external")
            End If
            If stRespuestasDictionary.ContainsKey("trn_cardholder_name") Then
                respuestaClase.trn_cardholder_name = stRespuestasDictionary("trn_cardholder_name")
            End If
            If stRespuestasDictionary.ContainsKey("trn_host_date") Then
                respuestaClase.trn_host_date = stRespuestasDictionary("trn_host_date")
            End If
            If stRespuestasDictionary.ContainsKey("trn_host_hour") Then
                respuestaClase.trn_host_hour = stRespuestasDictionary("trn_host_hour")
            End If
            If stRespuestasDictionary.ContainsKey("trn_type_id") Then
                With respuestaClase
                    Int64.TryParse(stRespuestasDictionary("trn_type_id"), .trn_type_id)
                End With
            End If
            If stRespuestasDictionary.ContainsKey("trn_subtype_id") Then
                With respuestaClase
                    Int64.TryParse(stRespuestasDictionary("trn_subtype_id"), .trn_subtype_id)
                End With
            End If
            ' Keys are looked up lowercased, so trn_fechaTrans, trn_AID and the token keys arrive
            ' as trn_fechatrans, trn_aid and trn_token_b5 and so on.
            If stRespuestasDictionary.ContainsKey("trn_fechatrans") Then
                respuestaClase.trn_fechaTrans = stRespuestasDictionary("trn_fechatrans")
            End If
            If stRespuestasDictionary.ContainsKey("trn_input_mode") Then
                With respuestaClase
                    Int32.TryParse(stRespuestasDictionary("trn_input_mode"), .trn_input_mode)
                End With
            End If
            If stRespuestasDictionary.ContainsKey("mer_legend1") Then
                respuestaClase.mer_legend1 = stRespuestasDictionary("mer_legend1")
            End If
            If stRespuestasDictionary.ContainsKey("mer_legend2") Then
                respuestaClase.mer_legend2 = stRespuestasDictionary("mer_legend2")
            End If
            If stRespuestasDictionary.ContainsKey("mer_legend3") Then
                respuestaClase.mer_legend3 = stRespuestasDictionary("mer_legend3")
            End If
            If stRespuestasDictionary.ContainsKey("trn_pre_type") Then
                With respuestaClase
                    Int32.TryParse(stRespuestasDictionary("trn_pre_type"), .trn_pre_type)
                End With
            End If
            If stRespuestasDictionary.ContainsKey("trn_cur_id1") Then
                With respuestaClase
                    Int32.TryParse(stRespuestasDictionary("trn_cur_id1"), .trn_cur_id1)
                End With
            End If
            If stRespuestasDictionary.ContainsKey("trn_referencia_1") Then
                respuestaClase.trn_referencia_1 = stRespuestasDictionary("trn_referencia_1")
            End If
            If stRespuestasDictionary.ContainsKey("trn_referencia_2") Then
                respuestaClase.trn_referencia_2 = stRespuestasDictionary("trn_referencia_2")
            End If
            If stRespuestasDictionary.ContainsKey("trn_referencia_3") Then
                respuestaClase.trn_referencia_3 = stRespuestasDictionary("trn_referencia_3")
            End If
            If stRespuestasDictionary.ContainsKey("trn_cur_id") Then
                respuestaClase.trn_cur_id = stRespuestasDictionary("trn_cur_id")
            End If
            If stRespuestasDictionary.ContainsKey("trn_fe") Then
                With respuestaClase
                    Int32.TryParse(stRespuestasDictionary("trn_fe"), .trn_fe)
                End With
            End If
            If stRespuestasDictionary.ContainsKey("trn_aid") Then
                respuestaClase.trn_AID = stRespuestasDictionary("trn_aid")
            End If
            If stRespuestasDictionary.ContainsKey("trn_assembly") Then
                respuestaClase.trn_assembly = stRespuestasDictionary("trn_assembly")
            End If
            If stRespuestasDictionary.ContainsKey("trn_fii") Then
                respuestaClase.trn_fii = stRespuestasDictionary("trn_fii")
            End If
            If stRespuestasDictionary.ContainsKey("trn_token_b5") Then
                respuestaClase.trn_token_B5 = stRespuestasDictionary("trn_token_b5")
            End If
            If stRespuestasDictionary.ContainsKey("trn_token_b6") Then
                respuestaClase.trn_token_B6 = stRespuestasDictionary("trn_token_b6")
            End If
            If stRespuestasDictionary.ContainsKey("trn_token_er") Then
                respuestaClase.trn_token_ER = stRespuestasDictionary("trn_token_er")
            End If
            If stRespuestasDictionary.ContainsKey("trn_token_et") Then
                respuestaClase.trn_token_ET = stRespuestasDictionary("trn_token_et")
            End If
            ' leyenda
            If stRespuestasDictionary.ContainsKey("trn_label") Then
                respuestaClase.trn_label = stRespuestasDictionary("trn_label")
            End If
            ' Beneficiario / Nombre de comercio
            If stRespuestasDictionary.ContainsKey("trn_aprnam") Then
                respuestaClase.trn_aprnam = stRespuestasDictionary("trn_aprnam")
            End If
            ' ARQC
            If stRespuestasDictionary.ContainsKey("trn_emv_cryptogram") Then
                respuestaClase.trn_emv_cryptogram = stRespuestasDictionary("trn_emv_cryptogram")
            End If
            ' Any string property still holding Nothing is set to String.Empty. The database
            ' insert and the ticket code then get empty text instead of null strings.
            For Each prop In GetType(EvoPaymentRespuestaTransaccion).GetProperties()
                Dim propertyName = prop.Name
                Dim currentValue = prop.GetValue(respuestaClase)

                ' Aplica solo si es string y está vacío o null
                If prop.PropertyType Is GetType(String) AndAlso currentValue = Nothing Then
                    ' Asignar string.Empty (o "" si prefieres)
                    prop.SetValue(respuestaClase, String.Empty)
                End If
            Next
        Catch ex As Exception
            ' Errors keep the fields filled so far and override only the code and the message.
            respuestaClase.trn_internal_respcode = 404
            respuestaClase.trn_msg_host = "Error - " & ex.Message
        End Try

        Return respuestaClase
    End Function
    ''' <summary>
    ''' Parses SHOWCONF and UPDATECONF replies the same way as transaction replies, but with fixed
    ''' wrapper strings and its own key names. negocio1 and terminal1 fill the peso fields; negocio2
    ''' and terminal2 fill the dollar fields. Any exception is swallowed and the object filled so
    ''' far is returned.
    ''' </summary>
    Public Function RespuestaConfiguracionAClase(stRespuesta As String) As EvoPaymentsConfiguracion

        Dim configuracionClase As New EvoPaymentsConfiguracion

        Try
            stRespuesta = stRespuesta.Replace("|Respuesta=", "")
            ' Only these two form wrappers are removed. A reply tagged with any other form keeps
            ' its dcs_form section inside the last value.
            stRespuesta = stRespuesta.Replace("|dcs_form=UPDATECONF|", "")
            stRespuesta = stRespuesta.Replace("|dcs_form=SHOWCONF|", "")
            Dim stRespuestas() = stRespuesta.Split("&")

            Dim stRespuestasDictionary As New Dictionary(Of String, String)
            For Each item In stRespuestas
                Try
                    Dim keyValue = item.Split({"="c}, 2)
                    If keyValue.Length = 2 Then
                        stRespuestasDictionary(keyValue(0).ToLower) = keyValue(1)
                    End If
                Catch ex As Exception
                End Try

            Next

            If stRespuestasDictionary.ContainsKey("cashback") Then
                configuracionClase.Cashback = stRespuestasDictionary("cashback")
            End If

            If stRespuestasDictionary.ContainsKey("contraseña") Then
                configuracionClase.Contraseña = stRespuestasDictionary("contraseña")
            End If

            If stRespuestasDictionary.ContainsKey("http_address") Then
                configuracionClase.HTTP_Address = stRespuestasDictionary("http_address")
            End If

            If stRespuestasDictionary.ContainsKey("http_port") Then
                configuracionClase.HTTP_Port = stRespuestasDictionary("http_port")
            End If

            If stRespuestasDictionary.ContainsKey("ip") Then
                configuracionClase.IP = stRespuestasDictionary("ip")
            End If

            If stRespuestasDictionary.ContainsKey("ip_2") Then
                configuracionClase.IP_2 = stRespuestasDictionary("ip_2")
            End If

            If stRespuestasDictionary.ContainsKey("llave") Then
                configuracionClase.Llave = stRespuestasDictionary("llave")
            End If

            If stRespuestasDictionary.ContainsKey("negocio2") Then
                configuracionClase.NegocioDolares = stRespuestasDictionary("negocio2")
            End If

            If stRespuestasDictionary.ContainsKey("negocio1") Then
                configuracionClase.NegocioPesos = stRespuestasDictionary("negocio1")
            End If

            If stRespuestasDictionary.ContainsKey("puerto") Then
                configuracionClase.Puerto = stRespuestasDictionary("puerto")
            End If

            If stRespuestasDictionary.ContainsKey("puerto_update") Then
                configuracionClase.Puerto_Update = stRespuestasDictionary("puerto_update")
            End If

            If stRespuestasDictionary.ContainsKey("puerto_2") Then
                configuracionClase.Puerto_2 = stRespuestasDictionary("puerto_2")
            End If

            If stRespuestasDictionary.ContainsKey("socketip") Then
                configuracionClase.SocketIP = stRespuestasDictionary("socketip")
            End If

            If stRespuestasDictionary.ContainsKey("socketport") Then
                configuracionClase.SocketPort = stRespuestasDictionary("socketport")
            End If

            If stRespuestasDictionary.ContainsKey("puertocom") Then
                ' "COM5" is stored as "5", the reverse of the prefix added in
                ' EvoPaymentsGrabarConfiguracionStunnel. Replace removes every "COM" in the value.
                configuracionClase.TerminalCOM = stRespuestasDictionary("puertocom").Replace("COM", "")
            End If

            If stRespuestasDictionary.ContainsKey("terminal2") Then
                configuracionClase.TerminalDolares = stRespuestasDictionary("terminal2")
            End If

            If stRespuestasDictionary.ContainsKey("terminal1") Then
                configuracionClase.TerminalPesos = stRespuestasDictionary("terminal1")
            End If

            If stRespuestasDictionary.ContainsKey("timeout") Then
                configuracionClase.Timeout = stRespuestasDictionary("timeout")
            End If

            If stRespuestasDictionary.ContainsKey("usuario") Then
                configuracionClase.Usuario = stRespuestasDictionary("usuario")
            End If

            For Each prop In GetType(EvoPaymentsConfiguracion).GetProperties()
                Dim propertyName = prop.Name
                Dim currentValue = prop.GetValue(configuracionClase)

                ' Aplica solo si es string y está vacío o null
                If prop.PropertyType Is GetType(String) AndAlso currentValue = Nothing Then
                    ' Asignar string.Empty (o "" si prefieres)
                    prop.SetValue(configuracionClase, String.Empty)
                End If
            Next

        Catch ex As Exception

        End Try

        Return configuracionClase

    End Function

    ''' <summary>
    ''' Maps a dcs_form code to its Spanish description by exact, case-sensitive match, and unknown
    ''' codes give "No Encontrado". The table is rebuilt on each call. A Nothing code throws inside
    ''' ContainsKey and returns "BusquedaDoc - " plus the message.
    ''' </summary>
    Public Function BuscarDocumento(stDcs_form As String) As String
        Dim dcs_form_desc As String = String.Empty
        Try
            Dim docs As New Dictionary(Of String, String)
            docs.Add("SHOWCONF", "Mostrar Configuración")
            docs.Add("UPDATECONF", "Actualizar Configuración")
            docs.Add("INIKEY", "Inicialización de Llaves")
            docs.Add("T060S000", "Venta")
            docs.Add("PRINT", "Reimpresión")
            docs.Add("T120S000", "Cancelación")
            docs.Add("T040S000", "Devolución")
            docs.Add("T028S003", "Check In")
            docs.Add("T028S004", "Reautorización")
            docs.Add("T056S003", "Check Out")
            docs.Add("T120S003", "Ajuste de Check Out")
            docs.Add("T120S002", "Cancelación de Check In")
            docs.Add("T056S001", "Salida Express")
            docs.Add("T028S005", "Cambio de No. Huésped/Contrato/Folio del Check In/Deposito Adelantado")
            docs.Add("T060S001", "No Show")
            docs.Add("T120S001", "Ajuste de Venta")
            If docs.ContainsKey(stDcs_form) Then
                dcs_form_desc = docs(stDcs_form)
            Else
                dcs_form_desc = "No Encontrado"
            End If

        Catch ex As Exception
            dcs_form_desc = "BusquedaDoc - " & ex.Message
        End Try

        BuscarDocumento = dcs_form_desc

    End Function

    ''' <summary>
    ''' Sets the port of connect lines that come after the [CAPITULOX] header in the tunnel config.
    ''' The lookbehind accepts any text between the header and a connect line, so every later
    ''' connect line with a dotted four-number host gets nuevoPuerto, including lines in later
    ''' sections. A host written as a name does not match; the file is rewritten unchanged and True
    ''' is still returned.
    ''' </summary>
    Public Function CambiarPuertoStunnelConf(nuevoPuerto As Integer) As Boolean
        Dim result As Boolean = False
        Try
            ' Leer el archivo completo
            Dim contenido As String = File.ReadAllText(confFilePath)

            ' Buscar el nombre del servicio en la sección [CAPITULOX]
            ' y cambiar el puerto en el renglón connect después de :
            Dim patron As String = "(?<=\[CAPITULOX\][\s\S]*?connect\s*=\s*\d+\.\d+\.\d+\.\d+:)\d+"
            ' Only the digits after the colon are replaced, so the host part stays as it was. A
            ' line ending ":30173" with nuevoPuerto 30171 ends ":30171".
            contenido = Regex.Replace(contenido, patron, nuevoPuerto.ToString(), RegexOptions.IgnoreCase Or RegexOptions.Singleline)

            ' Escribir el contenido actualizado en el archivo
            File.WriteAllText(confFilePath, contenido)

            result = True
        Catch ex As Exception
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Loads the server, POS, mEmp, test flag and both ports from the settings file and builds
    ''' modstrcnnBDPdv. An empty first line means the local SQLEXPRESS instance on port 1433. When
    ''' the file is missing it is created with defaults and then read, and False comes back only
    ''' when writing or reading throws.
    ''' </summary>
    Public Function LeerArchivoDat() As Boolean
        If File.Exists(strDatFile) Then
            Try
                Dim arrInfo() = File.ReadAllLines(strDatFile)
                If arrInfo(0) = String.Empty Then
                    arrInfo(0) = Dns.GetHostName.ToString & "\SQLEXPRESS,1433"
                End If
                modSvrSql = arrInfo(0)
                mPos = arrInfo(1)
                mEmp = arrInfo(2)

                modstrcnnBDPdv = "Server=" & modSvrSql & ";uid=sa;pwd=<password>" &
                            ";database=BDPdv;Connection Timeout=10"

                ' Missing fourth to sixth lines throw IndexOutOfRange and fall back to test flag 0
                ' and ports 30171 and 30173. A file with only three lines therefore still loads.
                Try
                    mtestEnv = arrInfo(3)
                Catch ex As Exception
                    mtestEnv = 0
                End Try
                Try
                    mInitPort = arrInfo(4)
                Catch ex As Exception
                    mInitPort = 30171
                End Try
                Try
                    mVtasPort = arrInfo(5)
                Catch ex As Exception
                    mVtasPort = 30173
                End Try
                Return True
            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try
        Else
            Dim s As IO.StreamWriter = Nothing
            Try
                ' Default file: the local SQLEXPRESS instance, POS "01", mEmp "1071", test flag 0
                ' and the two standard ports.
                s = New IO.StreamWriter(strDatFile, False)
                s.WriteLine(Dns.GetHostName.ToString & "\SQLEXPRESS,1433")
                s.WriteLine("01")
                s.WriteLine("1071")
                s.WriteLine("0")
                s.WriteLine("30171")
                s.WriteLine("30173")
                s.Close()
            Catch ex As Exception
                If s IsNot Nothing Then s.Dispose()
                MsgBox(ex.Message)
                Return False
            End Try
            Try
                Dim arrInfo() = File.ReadAllLines(strDatFile)
                If arrInfo(0) = String.Empty Then
                    arrInfo(0) = Dns.GetHostName.ToString & "\SQLEXPRESS,1433"
                End If
                modSvrSql = arrInfo(0)
                mPos = arrInfo(1)
                mEmp = arrInfo(2)
                mtestEnv = arrInfo(3)
                mInitPort = arrInfo(4)
                mVtasPort = arrInfo(5)
                modstrcnnBDPdv = "Server=" & modSvrSql & ";uid=sa;pwd=<password>" &
                            ";database=BDPdv;Connection Timeout=10"
                Return True
            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' When the file exists, only the two port lines are refreshed. When it is missing, this
    ''' creates it with POS "05" instead of "01" and then loads every setting, as LeerArchivoDat
    ''' does.
    ''' </summary>
    Public Function LeerArchivoDatPorts() As Boolean
        If File.Exists(strDatFile) Then
            Try
                Dim arrInfo() = File.ReadAllLines(strDatFile)
                Try
                    mInitPort = arrInfo(4)
                Catch ex As Exception
                    mInitPort = 30171
                End Try
                Try
                    mVtasPort = arrInfo(5)
                Catch ex As Exception
                    mVtasPort = 30173
                End Try
                Return True
            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try
        Else
            Dim s As IO.StreamWriter = Nothing
            Try
                s = New IO.StreamWriter(strDatFile, False)
                s.WriteLine(Dns.GetHostName.ToString & "\SQLEXPRESS,1433")
                s.WriteLine("05")
                s.WriteLine("1071")
                s.WriteLine("0")
                s.WriteLine("30171")
                s.WriteLine("30173")
                s.Close()
            Catch ex As Exception
                If s IsNot Nothing Then s.Dispose()
                MsgBox(ex.Message)
                Return False
            End Try
            Try
                Dim arrInfo() = File.ReadAllLines(strDatFile)
                If arrInfo(0) = String.Empty Then
                    arrInfo(0) = Dns.GetHostName.ToString & "\SQLEXPRESS,1433"
                End If
                modSvrSql = arrInfo(0)
                mPos = arrInfo(1)
                mEmp = arrInfo(2)
                mtestEnv = arrInfo(3)
                mInitPort = arrInfo(4)
                mVtasPort = arrInfo(5)
                modstrcnnBDPdv = "Server=" & modSvrSql & ";uid=sa;pwd=<password>" &
                            ";database=BDPdv;Connection Timeout=10"
                Return True
            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Determina el texto de firma a mostrar según el modo de input, forma de fondeo,
    ''' monto y flags de cancelación o reimpresión. Llama a la configuración para parámetros
    ''' ctlsString, cvmLimit y firmas predeterminadas
    ''' </summary>
    Public Function GetSignatureText(
            trnInputMode As Integer,
            trnFe As Integer,
            amount As Decimal,
            isCancellation As Boolean,
            isReprint As Boolean,
            cvmLimit As Decimal,
            firmaChip As String,
            firmaCtls As String,
            firmaNrma As String
        ) As String

        ' Valores predeterminados por si no encuentran en configuracion en BDPdv valores predefinidos
        Dim signatureFirmaChip = "    AUTORIZADO CON FIRMA ELECTRONICA    "
        Dim signatureFirmaCtls = "             AUTORIZADO SIN FIRMA             "
        Dim signatureFirmaNrma = "FIRMA:______________________________"

        ' Empty or Nothing configuration texts fall back to the built-in ones. These match the
        ' column defaults in RevisarBDPdv, so both paths print the same text.
        If String.IsNullOrEmpty(firmaChip) Then
            firmaChip = signatureFirmaChip
        End If
        If String.IsNullOrEmpty(firmaCtls) Then
            firmaCtls = signatureFirmaCtls
        End If
        If String.IsNullOrEmpty(firmaNrma) Then
            firmaNrma = signatureFirmaNrma
        End If

        ' Si es reimpresión, se usa siempre la firma normal
        If isReprint Then
            ' Reprint and cancellation both return before the input mode is examined, so neither
            ' ever prints the chip or contactless text.
            Return firmaNrma
        End If

        ' Si es cancelación, se usa siempre la firma normal
        If isCancellation Then
            Return firmaNrma
        End If

        ' Evaluar el InputMode de la transacción
        Select Case trnInputMode
            ' Reprint and cancellation are checked before input mode. Mode 7 gives the chip text
            ' only with trnFe 1. Modes 1 and 2, unknown modes, mode 5 above cvmLimit and mode 7
            ' without trnFe 1 all give the normal text.
            Case 1, 2
                ' Manual o Particular
                Return firmaNrma

            ' With a cvmLimit of 250, amounts of 200 and 250 give the contactless text and 250.01
            ' gives the normal one. A sale passes sale plus tip here, so the tip counts toward the
            ' limit.
            Case 5
                ' CTLS: sin firma solo hasta el límite configurado
                If amount <= cvmLimit Then
                    Return firmaCtls
                End If
                Return firmaNrma

            Case 7
                ' Chip: con fondeo FE=1 se usa la firma electrónica,
                ' en otro caso la firma normal
                If trnFe = 1 Then

                    Return firmaChip

                End If
                Return firmaNrma

        End Select

        ' Default: firma normal
        Return firmaNrma
    End Function

#Region "Logging"


    ''' <summary>
    ''' Levels are padded to five characters, " INFO" and " WARN", so the level column lines up with
    ''' ERROR and DEBUG. An elapsedMs of -1 leaves the ms field out of the line.
    ''' </summary>
    Public Sub LogInfo(ByVal message As String, Optional ByVal pos As String = Nothing, Optional ByVal dcs As String = Nothing, Optional ByVal elapsedMs As Long = -1)
        LogWrite(" INFO", message, pos, dcs, elapsedMs)
    End Sub

    Public Sub LogWarn(ByVal message As String, Optional ByVal pos As String = Nothing, Optional ByVal dcs As String = Nothing, Optional ByVal elapsedMs As Long = -1)
        LogWrite(" WARN", message, pos, dcs, elapsedMs)
    End Sub

    ''' <summary>
    ''' Appends the exception type, message and full text including its stack trace, then the inner
    ''' exception's type and message. The empty catch keeps a failure while building this text from
    ''' stopping the write.
    ''' </summary>
    Public Sub LogError(ByVal message As String, Optional ByVal ex As Exception = Nothing, Optional ByVal pos As String = Nothing, Optional ByVal dcs As String = Nothing, Optional ByVal elapsedMs As Long = -1)
        Dim msg As String = message
        If ex IsNot Nothing Then
            Try
                msg &= " | EX=" & ex.GetType().FullName & ": " & ex.Message & " | " & ex.ToString()
                If ex.InnerException IsNot Nothing Then
                    msg &= " | INNER=" & ex.InnerException.GetType().FullName & ": " & ex.InnerException.Message
                End If
            Catch : End Try
        End If
        LogWrite("ERROR", msg, pos, dcs, elapsedMs)
    End Sub

    Public Sub LogDebug(ByVal message As String, Optional ByVal pos As String = Nothing, Optional ByVal dcs As String = Nothing, Optional ByVal elapsedMs As Long = -1)
        LogWrite("DEBUG", message, pos, dcs, elapsedMs)
    End Sub

    ' ---- Core ----
    Private Sub LogWrite(ByVal level As String, ByVal message As String,
                    Optional ByVal pos As String = Nothing,
                    Optional ByVal dcs As String = Nothing,
                    Optional ByVal elapsedMs As Long = -1)
        ' Builds "timestamp|LEVEL|<module tag>|TID=n|POS=p|DCS=d|ms=m|message", leaving out POS,
        ' DCS and ms when they are absent. Inside the lock it makes sure the folder exists,
        ' rotates the file if needed and appends. Any file error is swallowed, so logging never
        ' interrupts a payment flow.
        If level Is Nothing Then level = " INFO"
        If message Is Nothing Then message = ""

        Dim ts = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff")
        Dim tid = Thread.CurrentThread.ManagedThreadId

        Dim sb As New StringBuilder(256)
        sb.Append(ts).Append("|").Append(level.ToUpperInvariant()).Append("|EvoPayments")
        sb.Append("|TID=").Append(tid.ToString())

        If Not String.IsNullOrEmpty(pos) Then sb.Append("|POS=").Append(SanitizeKV(pos))
        If Not String.IsNullOrEmpty(dcs) Then sb.Append("|DCS=").Append(SanitizeKV(dcs))
        ' N0 uses the current culture's digit grouping and is then zero-padded to seven
        ' characters. So 1234 gives "001,234" under a culture that groups with commas, and 42
        ' gives "0000042".
        If elapsedMs >= 0 Then sb.Append("|ms=").Append(elapsedMs.ToString("N0").PadLeft(7, "0"c))

        ' Pipes in the message become "¦", pipes in POS and DCS become "/", and line breaks become
        ' spaces. Each entry therefore stays a single pipe-separated line.
        sb.Append("|").Append(SanitizeMsg(message))

        Dim line As String = sb.ToString()
        Try
            SyncLock _logSync
                EnsureFolder()
                Dim logPath = CurrentLogPath()
                RotateIfNeeded(logPath)

                ' Abrir/escribir/cerrar inmediato
                Using fs = New FileStream(
                    logPath, FileMode.Append, FileAccess.Write,
                    FileShare.ReadWrite
                )
                    Using sw = New StreamWriter(fs, System.Text.Encoding.UTF8)
                        sw.WriteLine(line)
                        sw.Flush()
                    End Using
                End Using
            End SyncLock
        Catch
            ''- Evitar que una falla de log rompa el flujo del objeto EvoPayments
        End Try
    End Sub

    ' ---- Utilidades de archivo ----
    Private Function CurrentLogPath() As String
        ' One file per local day, named LOG_FILE_PREFIX-yyyyMMdd.log inside LOG_DIR. The date is
        ' taken on each write, so entries after midnight go to the new day's file.
        Dim datePart = DateTime.Now.ToString("yyyyMMdd")
        CurrentLogPath = IO.Path.Combine(LOG_DIR, LOG_FILE_PREFIX & "-" & datePart & ".log")
    End Function

    Private Sub EnsureFolder()
        If Not IO.Directory.Exists(LOG_DIR) Then
            IO.Directory.CreateDirectory(LOG_DIR)
        End If
    End Sub

    ''' <summary>
    ''' The size check runs before each write, and a file at 5 MB gets the current HHmmss added to
    ''' its name. A second rotation within the same second fails because that name already exists,
    ''' and writing continues in the large file.
    ''' </summary>
    Private Sub RotateIfNeeded(ByVal logPath As String)
        Try
            If IO.File.Exists(logPath) Then
                Dim fi As New FileInfo(logPath)
                If fi.Length >= LOG_MAX_BYTES Then
                    Dim ts = DateTime.Now.ToString("HHmmss")
                    Dim rotated = IO.Path.Combine(LOG_DIR,
                        IO.Path.GetFileNameWithoutExtension(logPath) & "-" & ts & IO.Path.GetExtension(logPath))
                    IO.File.Move(logPath, rotated)
                End If
            End If
        Catch
            ''- Si falla la rotación, seguimos escribiendo al mismo archivo
        End Try
    End Sub

    ''' <summary>
    ''' Tries the append up to three times, pausing 25 ms between tries, and gives up without error
    ''' after the third failure.
    ''' </summary>
    Private Sub SafeAppendLine(ByVal logPath As String, ByVal line As String)
        Dim attempts As Integer = 0
        Do
            attempts += 1
            Try
                Using fs As New FileStream(logPath, FileMode.Append, FileAccess.Write, FileShare.ReadWrite)
                    Using sw As New StreamWriter(fs, System.Text.Encoding.UTF8)
                        sw.WriteLine(line) : sw.Flush()
                    End Using
                End Using
                Exit Do
            Catch
                If attempts >= 3 Then Exit Do
                Thread.Sleep(25)
            End Try
        Loop
    End Sub

    ' ---- Sanitizadores ----
    Private Function SanitizeKV(ByVal s As String) As String
        ' Nothing becomes "". This handles the POS and DCS fields, where a pipe would break the
        ' column layout of the log line.
        If s Is Nothing Then Return ""
        Return s.Replace("|", "/").Replace(vbCr, " ").Replace(vbLf, " ")
    End Function

    Private Function SanitizeMsg(ByVal s As String) As String
        If s Is Nothing Then Return ""
        Return s.Replace("|", "¦").Replace(vbCr, " ").Replace(vbLf, " ")
    End Function
#End Region

End Module
