' Stand-in for the mail server (SMTP host and port from PdvPrm) that the suite's code sends reports
' and alerts through with System.Net.Mail.SmtpClient. A plain SMTP server on loopback (127.0.0.1):
' it accepts any sender, recipients and AUTH PLAIN/LOGIN credentials, offers no STARTTLS (a client
' with EnableSsl gets "454" and fails, as with a server without TLS), and writes each message to
'   <dir>/<yyyyMMdd-HHmmss-fff>-<n>/message.eml      the message as received
'                                   envelope.txt     MAIL FROM, RCPT TO, AUTH user, Subject
'                                   body.txt         the first text part, decoded
'                                   attachments/...  each attachment, decoded, under its file name
' Usage: dotnet Smtp.dll --port N --dir FOLDER   (port 0 picks a free one; the port is printed as
' "listening on 127.0.0.1:N"). Runs until the process is stopped.

Namespace SmtpStandIn

    Module Program
        Private _dir As String
        Private _count As Integer

        Function Main(args As String()) As Integer
            Dim port = 2525
            _dir = Path.Combine(Path.GetTempPath(), "smtp-standin")
            For i = 0 To args.Length - 2
                If args(i) = "--port" Then port = Integer.Parse(args(i + 1))
                If args(i) = "--dir" Then _dir = args(i + 1)
            Next
            Directory.CreateDirectory(_dir)
            Dim listener As New TcpListener(IPAddress.Loopback, port)
            listener.Start()
            Console.WriteLine("listening on 127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port & ", messages to " & _dir)
            Console.Out.Flush()
            Dim t As New Thread(Sub()
                                    While True
                                        Dim c As TcpClient
                                        Try
                                            c = listener.AcceptTcpClient()
                                        Catch
                                            Return
                                        End Try
                                        Dim w As New Thread(Sub() Serve(c))
                                        w.IsBackground = True
                                        w.Start()
                                    End While
                                End Sub)
            t.IsBackground = True
            t.Start()
            ' Runs until the process is stopped.
            Thread.Sleep(Timeout.Infinite)
            Return 0
        End Function

        Private Sub Serve(c As TcpClient)
            Try
                Using c
                    Dim ns = c.GetStream()
                    Dim reader As New StreamReader(ns, Encoding.Latin1)
                    Dim writer As New StreamWriter(ns, Encoding.Latin1) With {.NewLine = vbCrLf, .AutoFlush = True}
                    writer.WriteLine("220 localhost SMTP stand-in ready")
                    Dim from = "", rcpt As New List(Of String), user = ""
                    While True
                        Dim line = reader.ReadLine()
                        If line Is Nothing Then Exit While
                        Dim verb = line.Split(" "c)(0).ToUpperInvariant()
                        Select Case verb
                            Case "EHLO"
                                writer.WriteLine("250-localhost")
                                writer.WriteLine("250-AUTH PLAIN LOGIN")
                                writer.WriteLine("250-8BITMIME")
                                ' SIZE is only advertised; DATA takes a message of any length,
                                ' where a server advertising it would refuse a larger one.
                                writer.WriteLine("250 SIZE 52428800")
                            Case "HELO"
                                writer.WriteLine("250 localhost")
                            Case "AUTH"
                                Dim parts = line.Split(" "c)
                                Dim mech = If(parts.Length > 1, parts(1).ToUpperInvariant(), "")
                                If mech = "PLAIN" Then
                                    Dim b64 = If(parts.Length > 2, parts(2), "")
                                    If b64 = "" Then
                                        writer.WriteLine("334 ")
                                        b64 = reader.ReadLine()
                                    End If
                                    Dim fields = Encoding.UTF8.GetString(Convert.FromBase64String(b64)).Split(ChrW(0))
                                    user = If(fields.Length > 1, fields(1), "")
                                    writer.WriteLine("235 2.7.0 Authentication successful")
                                ElseIf mech = "LOGIN" Then
                                    If parts.Length > 2 Then
                                        user = Encoding.UTF8.GetString(Convert.FromBase64String(parts(2)))
                                    Else
                                        writer.WriteLine("334 VXNlcm5hbWU6")
                                        user = Encoding.UTF8.GetString(Convert.FromBase64String(reader.ReadLine()))
                                    End If
                                    writer.WriteLine("334 UGFzc3dvcmQ6")
                                    reader.ReadLine()
                                    writer.WriteLine("235 2.7.0 Authentication successful")
                                Else
                                    writer.WriteLine("504 5.5.4 Unrecognized authentication type")
                                End If
                            Case "MAIL"
                                from = AddressIn(line)
                                rcpt.Clear()
                                writer.WriteLine("250 2.1.0 OK")
                            ' Command order is not checked: MAIL needs no EHLO, HELO or AUTH
                            ' first, and RCPT before MAIL is accepted, so DATA after RCPT alone
                            ' stores the message with an empty sender instead of answering 503.
                            Case "RCPT"
                                rcpt.Add(AddressIn(line))
                                writer.WriteLine("250 2.1.5 OK")
                            Case "DATA"
                                If rcpt.Count = 0 Then
                                    writer.WriteLine("503 5.5.1 No recipients")
                                    Continue While
                                End If
                                writer.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                                Dim sb As New StringBuilder()
                                While True
                                    Dim l = reader.ReadLine()
                                    ' The message also ends when the client closes the connection,
                                    ' and what was read so far is still stored, where a server
                                    ' would discard an unfinished DATA.
                                    If l Is Nothing OrElse l = "." Then Exit While
                                    If l.StartsWith("..") Then l = l.Substring(1)
                                    sb.Append(l).Append(vbCrLf)
                                End While
                                Dim id = Store(from, rcpt, user, sb.ToString())
                                writer.WriteLine("250 2.0.0 OK queued as " & id)
                                from = "" : rcpt.Clear()
                            Case "RSET"
                                from = "" : rcpt.Clear()
                                writer.WriteLine("250 2.0.0 OK")
                            Case "NOOP"
                                writer.WriteLine("250 2.0.0 OK")
                            Case "STARTTLS"
                                writer.WriteLine("454 4.7.0 TLS not available")
                            Case "QUIT"
                                writer.WriteLine("221 2.0.0 Bye")
                                Exit While
                            Case Else
                                writer.WriteLine("502 5.5.2 Command not recognized")
                        End Select
                    End While
                End Using
            Catch ex As Exception
                Console.Error.WriteLine("session error: " & ex.Message)
            End Try
        End Sub

        Private Function AddressIn(line As String) As String
            Dim a = line.IndexOf("<"c), b = line.IndexOf(">"c)
            If a >= 0 AndAlso b > a Then Return line.Substring(a + 1, b - a - 1)
            Dim c = line.IndexOf(":"c)
            Return If(c >= 0, line.Substring(c + 1).Trim(), "")
        End Function

        ''' <summary>
        ''' Each message is only written to disk and answered 250; nothing is relayed or delivered
        ''' to its recipients.
        ''' </summary>
        Private Function Store(from As String, rcpt As List(Of String), user As String, data As String) As String
            Dim n = Interlocked.Increment(_count)
            Dim id = Date.Now.ToString("yyyyMMdd-HHmmss-fff") & "-" & n.ToString("D4")
            Dim folder = Path.Combine(_dir, id)
            Directory.CreateDirectory(folder)
            File.WriteAllText(Path.Combine(folder, "message.eml"), data, Encoding.Latin1)
            Dim msg = Mime.Parse(data)
            Dim env As New StringBuilder()
            env.AppendLine("From: " & from)
            For Each r In rcpt
                env.AppendLine("To: " & r)
            Next
            env.AppendLine("Auth: " & user)
            env.AppendLine("Subject: " & msg.Subject)
            For Each a In msg.Attachments
                env.AppendLine("Attachment: " & a.Key & " (" & a.Value.Length & " bytes)")
            Next
            File.WriteAllText(Path.Combine(folder, "envelope.txt"), env.ToString(), New UTF8Encoding(False))
            File.WriteAllText(Path.Combine(folder, "body.txt"), If(msg.Body, ""), New UTF8Encoding(False))
            If msg.Attachments.Count > 0 Then
                Dim ad = Path.Combine(folder, "attachments")
                Directory.CreateDirectory(ad)
                For Each a In msg.Attachments
                    File.WriteAllBytes(Path.Combine(ad, a.Key), a.Value)
                Next
            End If
            Console.WriteLine("message " & id & " from " & from & " to " & String.Join(",", rcpt) & " attachments " & msg.Attachments.Count)
            Return id
        End Function
    End Module

End Namespace
