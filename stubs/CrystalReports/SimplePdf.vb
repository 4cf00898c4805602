' Part of the Crystal Reports stand-in: writes a report's text as a small, valid PDF (PDF 1.4,
' Courier 9 pt, WinAnsi text, Letter pages, uncompressed content) with a correct cross-reference
' table, so PDF readers and iTextSharp's PdfReader/PdfStamper open it.
Friend Module SimplePdf

    Private Const PageWidth As Integer = 612
    Private Const PageHeight As Integer = 792
    Private Const FontSize As Integer = 9
    Private Const Leading As Integer = 11
    Private Const Margin As Integer = 36
    Private Const MaxColumns As Integer = 100   ' (612 - 2*36) / (0.6 * 9)
    Private ReadOnly LinesPerPage As Integer = (PageHeight - 2 * Margin) \ Leading

    Friend Function Build(title As String, text As String) As Byte()
        ' Wrap the text to the page width, then cut it into pages.
        Dim lines As New List(Of String)
        For Each raw In text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ChrW(10))
            Dim l = raw.Replace(vbTab, "    ")
            If l.Length = 0 Then lines.Add("")
            While l.Length > 0
                lines.Add(l.Substring(0, Math.Min(MaxColumns, l.Length)))
                l = If(l.Length > MaxColumns, l.Substring(MaxColumns), "")
            End While
        Next
        While lines.Count > 0 AndAlso lines(lines.Count - 1) = ""
            lines.RemoveAt(lines.Count - 1)
        End While
        Dim pages As New List(Of List(Of String))
        For i = 0 To Math.Max(0, lines.Count - 1) Step LinesPerPage
            pages.Add(lines.Skip(i).Take(LinesPerPage).ToList())
        Next
        If pages.Count = 0 Then pages.Add(New List(Of String))

        ' Objects: 1 catalog, 2 pages, 3 font, 4 info, then per page: page object, content stream.
        Dim objs As New List(Of Byte())
        Dim kids = String.Join(" ", Enumerable.Range(0, pages.Count).Select(Function(i) (5 + 2 * i).ToString() & " 0 R"))
        objs.Add(Latin("<< /Type /Catalog /Pages 2 0 R >>"))
        objs.Add(Latin("<< /Type /Pages /Kids [" & kids & "] /Count " & pages.Count & " >>"))
        objs.Add(Latin("<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>"))
        Dim info As New List(Of Byte)
        info.AddRange(Latin("<< /Title ("))
        info.AddRange(PdfString(If(title, "")))
        info.AddRange(Latin(") /Producer (Crystal Reports stand-in) >>"))
        objs.Add(info.ToArray())
        For p = 0 To pages.Count - 1
            Dim content As New List(Of Byte)
            content.AddRange(Latin("BT /F1 " & FontSize & " Tf " & Leading & " TL " & Margin & " " & (PageHeight - Margin - FontSize) & " Td" & vbLf))
            For Each l In pages(p)
                content.AddRange(Latin("("))
                content.AddRange(PdfString(l))
                content.AddRange(Latin(") Tj T*" & vbLf))
            Next
            content.AddRange(Latin("ET" & vbLf))
            objs.Add(Latin("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & PageWidth & " " & PageHeight & "] " &
                           "/Resources << /Font << /F1 3 0 R >> >> /Contents " & (6 + 2 * p) & " 0 R >>"))
            Dim stream As New List(Of Byte)
            stream.AddRange(Latin("<< /Length " & content.Count & " >>" & vbLf & "stream" & vbLf))
            stream.AddRange(content)
            stream.AddRange(Latin(vbLf & "endstream"))
            objs.Add(stream.ToArray())
        Next

        Dim ms As New MemoryStream()
        Dim w = Sub(b As Byte()) ms.Write(b, 0, b.Length)
        w(Latin("%PDF-1.4" & vbLf))
        w(New Byte() {AscW("%"c), &HE2, &HE3, &HCF, &HD3, 10})
        Dim offsets As New List(Of Long)
        For i = 0 To objs.Count - 1
            offsets.Add(ms.Position)
            w(Latin((i + 1) & " 0 obj" & vbLf))
            w(objs(i))
            w(Latin(vbLf & "endobj" & vbLf))
        Next
        Dim xref = ms.Position
        Dim sb As New StringBuilder()
        sb.Append("xref" & vbLf & "0 " & (objs.Count + 1) & vbLf)
        sb.Append("0000000000 65535 f " & vbLf)
        For Each o In offsets
            sb.Append(o.ToString("D10") & " 00000 n " & vbLf)
        Next
        sb.Append("trailer" & vbLf & "<< /Size " & (objs.Count + 1) & " /Root 1 0 R /Info 4 0 R >>" & vbLf)
        sb.Append("startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
        w(Latin(sb.ToString()))
        Return ms.ToArray()
    End Function

    Private Function Latin(s As String) As Byte()
        Return s.Select(Function(c) CByte(AscW(c) And &HFF)).ToArray()
    End Function

    ''' <summary>Text as the bytes of a PDF literal string: WinAnsi, with ( ) \ escaped.</summary>
    Private Function PdfString(s As String) As Byte()
        Dim b As New List(Of Byte)
        For Each c In s
            Dim code = AscW(c)
            If c = "("c OrElse c = ")"c OrElse c = "\"c Then
                b.Add(AscW("\"c)) : b.Add(CByte(code))
            ElseIf code >= 32 AndAlso code < 127 Then
                b.Add(CByte(code))
            ElseIf code >= 160 AndAlso code <= 255 Then
                b.Add(CByte(code))
            ElseIf code = &H20AC Then
                b.Add(&H80)
            Else
                b.Add(AscW("?"c))
            End If
        Next
        Return b.ToArray()
    End Function

End Module
