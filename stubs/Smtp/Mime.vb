' Part of the SMTP stand-in: a small MIME reader for what System.Net.Mail writes (headers with
' RFC 2047 encoded words, multipart bodies, base64 / quoted-printable parts), enough to save the
' subject, the first text part and each attachment of a message.

Namespace SmtpStandIn

    Public Class ParsedMessage
        Public Subject As String = ""
        Public Body As String
        Public ReadOnly Attachments As New List(Of KeyValuePair(Of String, Byte()))
    End Class

    Public Module Mime

        Public Function Parse(data As String) As ParsedMessage
            Dim m As New ParsedMessage()
            Dim headers As Dictionary(Of String, String) = Nothing
            Dim body As String = Nothing
            SplitEntity(data, headers, body)
            If headers.ContainsKey("subject") Then m.Subject = DecodeWords(headers("subject"))
            Walk(headers, body, m)
            Return m
        End Function

        Private Sub Walk(headers As Dictionary(Of String, String), body As String, m As ParsedMessage)
            Dim ctyp = If(headers.ContainsKey("content-type"), headers("content-type"), "text/plain")
            If ctyp.ToLowerInvariant().StartsWith("multipart/") Then
                Dim boundary = Param(ctyp, "boundary")
                If boundary = "" Then Return
                Dim parts = body.Split(New String() {"--" & boundary}, StringSplitOptions.None)
                For i = 1 To parts.Length - 1
                    Dim p = parts(i)
                    If p.StartsWith("--") Then Exit For
                    If p.StartsWith(vbCrLf) Then p = p.Substring(2)
                    Dim ph As Dictionary(Of String, String) = Nothing
                    Dim pb As String = Nothing
                    SplitEntity(p, ph, pb)
                    Walk(ph, pb, m)
                Next
                Return
            End If
            Dim disp = If(headers.ContainsKey("content-disposition"), headers("content-disposition"), "")
            Dim name = Param(disp, "filename")
            If name = "" Then name = Param(ctyp, "name")
            Dim enc = If(headers.ContainsKey("content-transfer-encoding"), headers("content-transfer-encoding").Trim().ToLowerInvariant(), "7bit")
            Dim bytes = Decode(body, enc)
            ' Only the first text part without a file name becomes Body; any later one, such as an
            ' HTML alternate view after the plain one, is neither kept as body nor saved as an
            ' attachment.
            If name <> "" OrElse disp.ToLowerInvariant().StartsWith("attachment") Then
                name = SafeName(If(name = "", "attachment" & (m.Attachments.Count + 1), DecodeWords(name)))
                m.Attachments.Add(New KeyValuePair(Of String, Byte())(name, bytes))
            ElseIf m.Body Is Nothing AndAlso ctyp.ToLowerInvariant().StartsWith("text/") Then
                Dim cs = Param(ctyp, "charset")
                Dim e As Encoding = Encoding.UTF8
                Try
                    If cs <> "" Then e = Encoding.GetEncoding(cs)
                Catch
                End Try
                m.Body = e.GetString(bytes)
            End If
        End Sub

        ''' <summary>Headers (unfolded, keys lower case) and body of an entity.</summary>
        Private Sub SplitEntity(entity As String, ByRef headers As Dictionary(Of String, String), ByRef body As String)
            headers = New Dictionary(Of String, String)
            Dim cut = entity.IndexOf(vbCrLf & vbCrLf)
            Dim head = If(cut < 0, entity, entity.Substring(0, cut))
            body = If(cut < 0, "", entity.Substring(cut + 4))
            Dim last As String = Nothing
            For Each l In head.Split(New String() {vbCrLf}, StringSplitOptions.None)
                If l.Length > 0 AndAlso (l(0) = " "c OrElse l(0) = vbTab(0)) AndAlso last IsNot Nothing Then
                    headers(last) &= " " & l.Trim()
                Else
                    Dim c = l.IndexOf(":"c)
                    If c > 0 Then
                        last = l.Substring(0, c).Trim().ToLowerInvariant()
                        headers(last) = l.Substring(c + 1).Trim()
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Parameters are matched only in the plain name=value form, so RFC 2231 forms such as
        ''' filename*= or split continuations are not read and give an empty string here.
        ''' </summary>
        Private Function Param(header As String, name As String) As String
            Dim mt = Regex.Match(header, "(?:^|;)\s*" & name & "\s*=\s*(""([^""]*)""|[^;\s]+)", RegexOptions.IgnoreCase)
            If Not mt.Success Then Return ""
            Return If(mt.Groups(2).Success, mt.Groups(2).Value, mt.Groups(1).Value)
        End Function

        ''' <summary>
        ''' Any transfer encoding other than base64 and quoted-printable, 8bit and binary included,
        ''' is returned as the Latin-1 bytes of the text as read, less one trailing CRLF, with
        ''' nothing checked or converted.
        ''' </summary>
        Private Function Decode(body As String, enc As String) As Byte()
            Select Case enc
                Case "base64"
                    Return Convert.FromBase64String(Regex.Replace(body, "[^A-Za-z0-9+/=]", ""))
                Case "quoted-printable"
                    Return QuotedPrintable(body)
                Case Else
                    If body.EndsWith(vbCrLf) Then body = body.Substring(0, body.Length - 2)
                    Return Encoding.Latin1.GetBytes(body)
            End Select
        End Function

        Private Function QuotedPrintable(s As String) As Byte()
            Dim o As New List(Of Byte)
            Dim i = 0
            While i < s.Length
                Dim c = s(i)
                If c = "="c AndAlso i + 2 < s.Length AndAlso s.Substring(i + 1).StartsWith(vbCrLf) Then
                    i += 3
                ElseIf c = "="c AndAlso i + 2 < s.Length AndAlso Uri.IsHexDigit(s(i + 1)) AndAlso Uri.IsHexDigit(s(i + 2)) Then
                    o.Add(Convert.ToByte(s.Substring(i + 1, 2), 16))
                    i += 3
                Else
                    o.Add(CByte(AscW(c) And &HFF))
                    i += 1
                End If
            End While
            Return o.ToArray()
        End Function

        ''' <summary>RFC 2047 encoded words (=?charset?B|Q?text?=) to text.</summary>
        Private Function DecodeWords(s As String) As String
            s = Regex.Replace(s, "\?=\s+=\?", "?==?")
            Return Regex.Replace(s, "=\?([^?]+)\?([BbQq])\?([^?]*)\?=",
                Function(mt)
                    Dim e As Encoding
                    Try
                        e = Encoding.GetEncoding(mt.Groups(1).Value)
                    Catch
                        e = Encoding.UTF8
                    End Try
                    If mt.Groups(2).Value.ToUpperInvariant() = "B" Then Return e.GetString(Convert.FromBase64String(mt.Groups(3).Value))
                    Return e.GetString(QuotedPrintable(mt.Groups(3).Value.Replace("_", " ")))
                End Function)
        End Function

        Private Function SafeName(n As String) As String
            For Each c In Path.GetInvalidFileNameChars().Concat({"\"c, "/"c, ":"c})
                n = n.Replace(c, "_"c)
            Next
            Return n
        End Function

    End Module

End Namespace
