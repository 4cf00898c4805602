' Stand-in for the airtime provider's SOAP web service (the one 011's wsTransactionsSoapClient calls:
' SOAP 1.1, action http://tempuri.org/wsTransaction, body wsTransaction/xmlVenta, reply
' wsTransactionResponse/wsTransactionResult). It listens on loopback only and answers each
' <SOLICITARTRANSACCION> with a <RESPUESTA> (code, description, authorisation) computed from the request:
'   01 no PuntoVenta or Password, 02 no Producto, 03 Telefono not 10 digits, 04 Folio already used
'   by another phone, else 00 with a 6-digit authorisation. A denial carries authorisation "000000".
' Run: mono TAireWs.exe [port]   (default 18089, the port 011's seed endpoint names)

Namespace TAireWs

    Public Class TAireWsServer
        Implements IDisposable

        Private ReadOnly listener As New HttpListener()
        Private ReadOnly folios As New Dictionary(Of String, String)
        Private nextAut As Integer = 100000
        Public ReadOnly Property Port As Integer
        ''' <summary>Every request XML received (xmlVenta), in order.</summary>
        Public ReadOnly Property Requests As New List(Of String)

        Public Sub New(port As Integer)
            Me.Port = port
            listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
            listener.Start()
            listener.BeginGetContext(AddressOf OnContext, Nothing)
        End Sub

        Public ReadOnly Property Url As String
            Get
                Return "http://127.0.0.1:" & Port & "/wsTransactions.asmx"
            End Get
        End Property

        Private Sub OnContext(ar As IAsyncResult)
            Dim ctx As HttpListenerContext
            Try
                ctx = listener.EndGetContext(ar)
            Catch
                Return
            End Try
            Try
                listener.BeginGetContext(AddressOf OnContext, Nothing)
            Catch
            End Try
            Try
                Handle(ctx)
            Catch ex As Exception
                Console.Error.WriteLine(ex.ToString())
                Try : ctx.Response.StatusCode = 500 : ctx.Response.Close() : Catch : End Try
            End Try
        End Sub

        Private Sub Handle(ctx As HttpListenerContext)
            Dim body As String
            Using r As New IO.StreamReader(ctx.Request.InputStream, Encoding.UTF8)
                body = r.ReadToEnd()
            End Using
            Dim env As New XmlDocument()
            env.LoadXml(body)
            Dim venta = env.GetElementsByTagName("xmlVenta", "http://tempuri.org/")
            Dim xmlVenta As String = If(venta.Count > 0, venta(0).InnerText, "")
            SyncLock Requests
                Requests.Add(xmlVenta)
            End SyncLock
            Dim respuesta As String = Responder(xmlVenta)
            Console.WriteLine(Date.Now.ToString("HH:mm:ss") & " " & xmlVenta & " -> " & respuesta)
            Dim reply As String = "<?xml version=""1.0"" encoding=""utf-8""?>" &
                "<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">" &
                "<soap:Body><wsTransactionResponse xmlns=""http://tempuri.org/""><wsTransactionResult>" &
                System.Security.SecurityElement.Escape(respuesta) &
                "</wsTransactionResult></wsTransactionResponse></soap:Body></soap:Envelope>"
            Dim bytes = Encoding.UTF8.GetBytes(reply)
            ctx.Response.ContentType = "text/xml; charset=utf-8"
            ctx.Response.ContentLength64 = bytes.Length
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            ctx.Response.Close()
        End Sub

        ''' <summary>The provider's rules, as far as a stand-in needs them.</summary>
        Public Function Responder(xmlVenta As String) As String
            Dim codigo As String = "00", descripcion As String = "Recarga exitosa", aut As String = "000000"
            Dim doc As New XmlDocument()
            Try
                doc.LoadXml(xmlVenta)
            Catch
                Return Respuesta("99", "Solicitud mal formada", aut)
            End Try
            Dim campo = Function(n As String) If(doc.SelectSingleNode("/SOLICITARTRANSACCION/" & n)?.InnerText, "").Trim()
            Dim tel As String = campo("Telefono"), folio As String = campo("Folio")
            If campo("PuntoVenta") = "" OrElse campo("Password") = "" Then
                codigo = "01" : descripcion = "Punto de venta o contrasena invalidos"
            ElseIf campo("Producto") = "" Then
                codigo = "02" : descripcion = "Producto invalido"
            ElseIf tel.Length <> 10 OrElse Not tel.All(AddressOf Char.IsDigit) Then
                codigo = "03" : descripcion = "Telefono invalido"
            Else
                SyncLock folios
                    Dim key = campo("PuntoVenta") & "|" & folio
                    If folios.ContainsKey(key) AndAlso folios(key) <> tel Then
                        codigo = "04" : descripcion = "Folio duplicado"
                    Else
                        folios(key) = tel
                        nextAut += 1
                        aut = nextAut.ToString("000000")
                    End If
                End SyncLock
            End If
            Return Respuesta(codigo, descripcion, aut)
        End Function

        Private Shared Function Respuesta(codigo As String, descripcion As String, aut As String) As String
            Return "<RESPUESTA><CODIGO>" & codigo & "</CODIGO><DESCRIPCION>" & System.Security.SecurityElement.Escape(descripcion) &
                "</DESCRIPCION><AUTORIZACION>" & aut & "</AUTORIZACION></RESPUESTA>"
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Try : listener.Stop() : listener.Close() : Catch : End Try
        End Sub
    End Class

    Module Program
        Sub Main(args As String())
            Dim port As Integer = If(args.Length > 0, CInt(args(0)), 18089)
            Using srv As New TAireWsServer(port)
                Console.WriteLine("TAireWs stand-in listening on " & srv.Url)
                Threading.Thread.Sleep(Threading.Timeout.Infinite)
            End Using
        End Sub
    End Module
End Namespace
