' Stand-in for the card-payment pinpad (EVO Payments terminal behind a local stunnel endpoint) that
' 008's EvoPayments.vb talks to over TCP at PdvEvoCfg IP_2:Puerto_2. A device: a loopback server
' that reads each request frame ("NNNN|" + pipe-delimited key=value fields, NNNN counting the whole
' frame) and answers the way EvoPayments.vb parses a terminal's reply:
'   "|Respuesta=key=value&key=value...|dcs_form=<form>|"
' computed from the frame it received:
'   T060S000 (sale)      approved (trn_internal_respcode=-1, a new trn_id, auth code, the amounts
'                        and references sent); an amount that is missing, not a number or not above
'                        zero is refused (respcode 1), and an amount whose cents are .99 is declined
'                        by the "bank" (respcode 5), so the code's decline path can be run.
'   T120S000 (cancel)    approved for an approved, not yet cancelled sale trn_orig_id (new trn_id,
'                        the sale's amounts); otherwise respcode 2 "TRANSACCION NO ENCONTRADA".
'   PRINT (reprint)      the sale trn_orig_id again (same trn_id and data); else respcode 2.
'   INIKEY               keys loaded (respcode -1).
'   UPDATECONF           stores the values sent and answers the stored configuration;
'   SHOWCONF             answers the stored configuration (keys as RespuestaConfiguracionAClase reads).
'   anything else        respcode 99 "OPERACION NO SOPORTADA".
' A request without trn_usr_id/trn_password (sale, cancel, reprint, INIKEY) is refused (respcode 3).
' Transactions live in memory for the life of the process.
' Usage: dotnet Pinpad.dll --port N   (port 0 picks a free one; printed as "listening on 127.0.0.1:N").

Namespace PinpadStandIn

    Module Program

        Private Class Sale
            Public Id As Long
            Public Amount As Decimal
            Public Tip As Decimal
            Public Auth As String
            Public Ref As String
            Public At As Date
            Public Cancelled As Boolean
        End Class

        Private ReadOnly _lock As New Object()
        Private ReadOnly _sales As New Dictionary(Of Long, Sale)
        Private _nextId As Long = 100001
        Private ReadOnly _config As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Function Main(args As String()) As Integer
            Dim port = 11000
            For i = 0 To args.Length - 2
                If args(i) = "--port" Then port = Integer.Parse(args(i + 1))
            Next
            For Each k In {"ip", "puerto", "timeout", "llave", "negocio1", "terminal1", "negocio2", "terminal2",
                           "puertocom", "socketip", "socketport", "http_address", "http_port", "cashback"}
                _config(k) = ""
            Next
            Dim listener As New TcpListener(IPAddress.Loopback, port)
            listener.Start()
            Console.WriteLine("listening on 127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port)
            Console.Out.Flush()
            While True
                Dim c = listener.AcceptTcpClient()
                Dim w As New Thread(Sub() Serve(c))
                w.IsBackground = True
                w.Start()
            End While
            Return 0
        End Function

        Private Sub Serve(c As TcpClient)
            Try
                Using c
                    Dim ns = c.GetStream()
                    ns.ReadTimeout = 10000
                    Dim frame = ReadFrame(ns)
                    If frame Is Nothing Then Return
                    Dim reply = Answer(frame)
                    Console.WriteLine("<- " & Mask(frame))
                    Console.WriteLine("-> " & reply)
                    Dim b = Encoding.ASCII.GetBytes(reply)
                    ns.Write(b, 0, b.Length)
                    ns.Flush()
                End Using
            Catch ex As Exception
                Console.Error.WriteLine("session error: " & ex.Message)
            End Try
        End Sub

        ''' <summary>Reads "NNNN|data" where NNNN is the length of the whole frame; returns data.</summary>
        Private Function ReadFrame(ns As NetworkStream) As String
            Dim acc As New MemoryStream()
            Dim buf(8191) As Byte
            Dim total = -1
            While total < 0 OrElse acc.Length < total
                Dim n = ns.Read(buf, 0, buf.Length)
                If n <= 0 Then Exit While
                acc.Write(buf, 0, n)
                If total < 0 Then
                    Dim s = Encoding.ASCII.GetString(acc.ToArray())
                    Dim p = s.IndexOf("|"c)
                    If p > 0 Then
                        If Not Integer.TryParse(s.Substring(0, p), total) Then Return Nothing
                    End If
                End If
            End While
            Dim all = Encoding.ASCII.GetString(acc.ToArray())
            Dim pipe = all.IndexOf("|"c)
            If pipe < 0 Then Return Nothing
            Return all.Substring(pipe + 1)
        End Function

        Private Function Fields(data As String) As Dictionary(Of String, String)
            Dim kv As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each token In data.Split("|"c)
                Dim parts = token.Split({"="c}, 2)
                If parts.Length = 2 Then kv(parts(0).Trim()) = parts(1)
            Next
            Return kv
        End Function

        Private Function Mask(data As String) As String
            Return Text.RegularExpressions.Regex.Replace(data, "(trn_password|llave)=[^|]*", "$1=****", Text.RegularExpressions.RegexOptions.IgnoreCase)
        End Function

        Friend Function Answer(data As String) As String
            Dim f = Fields(data)
            Dim form = If(f.ContainsKey("dcs_form"), f("dcs_form").Trim(), "")
            Dim r As New List(Of KeyValuePair(Of String, String))
            Dim add = Sub(k As String, v As String) r.Add(New KeyValuePair(Of String, String)(k, v))
            Dim needsUser = {"T060S000", "T120S000", "PRINT", "INIKEY"}.Contains(form.ToUpperInvariant())
            If needsUser AndAlso (Get_(f, "trn_usr_id") = "" OrElse Get_(f, "trn_password") = "") Then
                add("trn_internal_respcode", "3")
                add("trn_msg_host", "USUARIO O CONTRASENA INVALIDOS")
                Return Reply(r, form)
            End If
            SyncLock _lock
                Select Case form.ToUpperInvariant()
                    Case "T060S000"
                        Dim amount, tip As Decimal
                        Dim okAmount = Decimal.TryParse(Get_(f, "trn_amount"), NumberStyles.Number, CultureInfo.InvariantCulture, amount) AndAlso amount > 0
                        Decimal.TryParse(Get_(f, "trn_tip_amount"), NumberStyles.Number, CultureInfo.InvariantCulture, tip)
                        If Not okAmount Then
                            add("trn_internal_respcode", "1")
                            add("trn_msg_host", "IMPORTE INVALIDO")
                        ElseIf (amount * 100D) Mod 100D = 99D Then
                            add("trn_internal_respcode", "5")
                            add("trn_msg_host", "DECLINADA")
                            add("trn_amount", amount.ToString(CultureInfo.InvariantCulture))
                        Else
                            Dim s As New Sale With {.Id = _nextId, .Amount = amount, .Tip = tip, .At = Date.Now,
                                                    .Ref = Get_(f, "trn_referencia_1"),
                                                    .Auth = ((_nextId * 7919L) Mod 1000000L).ToString("D6")}
                            _nextId += 1
                            _sales(s.Id) = s
                            AddSale(add, s, "APROBADA", s.Id)
                        End If
                    Case "T120S000"
                        Dim orig As Long
                        Dim s As Sale = Nothing
                        If Long.TryParse(Get_(f, "trn_orig_id"), orig) AndAlso _sales.TryGetValue(orig, s) AndAlso Not s.Cancelled Then
                            s.Cancelled = True
                            Dim id = _nextId
                            _nextId += 1
                            AddSale(add, s, "CANCELACION APROBADA", id)
                        Else
                            add("trn_internal_respcode", "2")
                            add("trn_msg_host", "TRANSACCION NO ENCONTRADA")
                        End If
                    Case "PRINT"
                        Dim orig As Long
                        Dim s As Sale = Nothing
                        If Long.TryParse(Get_(f, "trn_orig_id"), orig) AndAlso _sales.TryGetValue(orig, s) Then
                            AddSale(add, s, "REIMPRESION", s.Id)
                        Else
                            add("trn_internal_respcode", "2")
                            add("trn_msg_host", "TRANSACCION NO ENCONTRADA")
                        End If
                    Case "INIKEY"
                        add("trn_internal_respcode", "-1")
                        add("trn_msg_host", "LLAVES INICIALIZADAS")
                    Case "UPDATECONF"
                        Dim map = {("HOST", "ip"), ("PORT", "puerto"), ("TIMEOUT", "timeout"), ("llave", "llave"),
                                   ("mer_id", "negocio1"), ("ter_id", "terminal1"), ("merUSD_id", "negocio2"),
                                   ("terUSD_id", "terminal2"), ("puertoCom", "puertocom"), ("socketIp", "socketip"),
                                   ("socketPort", "socketport"), ("http_address", "http_address"),
                                   ("http_port", "http_port"), ("cashback", "cashback")}
                        For Each m In map
                            If f.ContainsKey(m.Item1) Then _config(m.Item2) = f(m.Item1)
                        Next
                        For Each kv In _config
                            add(kv.Key, kv.Value)
                        Next
                    Case "SHOWCONF"
                        For Each kv In _config
                            add(kv.Key, kv.Value)
                        Next
                    Case Else
                        add("trn_internal_respcode", "99")
                        add("trn_msg_host", "OPERACION NO SOPORTADA")
                End Select
            End SyncLock
            Return Reply(r, form)
        End Function

        Private Sub AddSale(add As Action(Of String, String), s As Sale, msg As String, id As Long)
            add("trn_internal_respcode", "-1")
            add("trn_msg_host", msg)
            add("trn_id", id.ToString())
            add("trn_amount", s.Amount.ToString(CultureInfo.InvariantCulture))
            add("trn_tip_amount", s.Tip.ToString(CultureInfo.InvariantCulture))
            add("trn_cashback_amount", "0")
            add("trn_auth_code", s.Auth)
            add("trn_cur_id1", "484")
            add("trn_cur_id", "MXN")
            add("trn_pro_name", "VISA")
            add("trn_cardholder_name", "TARJETA DE PRUEBA")
            add("trn_input_mode", "7")
            add("trn_fe", "0")
            add("trn_aid", "A0000000031010")
            add("trn_label", "VISA CREDITO")
            add("trn_host_date", s.At.ToString("yyyyMMdd", CultureInfo.InvariantCulture))
            add("trn_host_hour", s.At.ToString("HHmmss", CultureInfo.InvariantCulture))
            add("trn_fechatrans", s.At.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture))
            add("trn_referencia_1", s.Ref)
            add("trn_internal_mer_id", If(_config("negocio1") = "", "0", _config("negocio1")))
            add("trn_internal_ter_id", If(_config("terminal1") = "", "0", _config("terminal1")))
        End Sub

        Private Function Get_(f As Dictionary(Of String, String), k As String) As String
            Dim v As String = Nothing
            Return If(f.TryGetValue(k, v), v, "")
        End Function

        ''' <summary>The terminal's reply; values lose any "&amp;" or "|" so the code's split holds.</summary>
        Private Function Reply(r As List(Of KeyValuePair(Of String, String)), form As String) As String
            Dim body = String.Join("&", r.Select(Function(kv) kv.Key & "=" & If(kv.Value, "").Replace("&", " ").Replace("|", " ")))
            Return "|Respuesta=" & body & "|dcs_form=" & form & "|"
        End Function

    End Module

End Namespace
