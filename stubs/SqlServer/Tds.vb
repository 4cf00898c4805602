' SQL Server stand-in (stands in for Microsoft SQL Server): the TDS 7.4 wire format — packets, tokens,
' TYPE_INFO and values, as System.Data.SqlClient reads them.
Namespace SqlServerStandIn

    Public Class ResultColumn
        Public Name As String
        Public Type As SqlType
        Public Table As String = ""
    End Class

    Public Class TdsWriter
        Public ReadOnly Buf As New MemoryStream()
        Public LastError As String

        Public Sub U8(b As Integer)
            Buf.WriteByte(CByte(b And &HFF))
        End Sub
        Public Sub U16(v As Integer)
            U8(v) : U8(v >> 8)
        End Sub
        Public Sub U32(v As Long)
            U8(CInt(v And &HFF)) : U8(CInt((v >> 8) And &HFF)) : U8(CInt((v >> 16) And &HFF)) : U8(CInt((v >> 24) And &HFF))
        End Sub
        Public Sub I64(v As Long)
            Dim b = BitConverter.GetBytes(v)
            Buf.Write(b, 0, 8)
        End Sub
        Public Sub Bytes(b As Byte())
            Buf.Write(b, 0, b.Length)
        End Sub
        Public Sub Ucs(s As String)
            Bytes(Encoding.Unicode.GetBytes(s))
        End Sub
        Public Sub BVarchar(s As String)
            s = If(s, "")
            If s.Length > 255 Then s = s.Substring(0, 255)
            U8(s.Length) : Ucs(s)
        End Sub
        Public Sub UsVarchar(s As String)
            s = If(s, "")
            U16(s.Length) : Ucs(s)
        End Sub

        ' ---------- tokens ----------
        Public Sub EnvChange(kind As Integer, newValue As String, oldValue As String)
            Dim len = 1 + 1 + newValue.Length * 2 + 1 + oldValue.Length * 2
            U8(&HE3) : U16(len) : U8(kind) : BVarchar(newValue) : BVarchar(oldValue)
        End Sub
        Public Sub EnvCollation()
            U8(&HE3) : U16(1 + 1 + 5 + 1) : U8(7) : U8(5) : Bytes(Tds.Collation) : U8(0)
        End Sub
        Public Sub Info(number As Integer, msg As String, server As String, Optional severity As Integer = 0, Optional token As Integer = &HAB, Optional state As Integer = 1)
            Dim len = 4 + 1 + 1 + 2 + msg.Length * 2 + 1 + server.Length * 2 + 1 + 0 + 4
            ' Every message is sent with line number 1 and an empty procedure name, whatever
            ' statement raised it, where SQL Server gives the real line and procedure.
            U8(token) : U16(len) : U32(number) : U8(state) : U8(severity) : UsVarchar(msg) : BVarchar(server) : BVarchar("") : U32(1)
        End Sub
        Public Sub ErrorToken(number As Integer, msg As String, severity As Integer, Optional state As Integer = 1)
            Info(number, msg, Tds.ServerName, severity, &HAA, state)
        End Sub
        Public Sub LoginAck()
            Dim prog = "Microsoft SQL Server"
            U8(&HAD) : U16(1 + 4 + 1 + prog.Length * 2 + 4)
            U8(1) : U8(&H74) : U8(0) : U8(0) : U8(4)
            BVarchar(prog)
            ' The LOGINACK always names the same program and the fixed version from the module
            ' constants, not the version of any real server.
            U8(Tds.VersionMajor) : U8(Tds.VersionMinor) : U8(Tds.VersionBuild >> 8) : U8(Tds.VersionBuild And &HFF)
        End Sub
        Public Sub Done(token As Integer, status As Integer, curCmd As Integer, count As Long)
            U8(token) : U16(status) : U16(curCmd) : I64(count)
        End Sub
        Public Sub ReturnStatus(v As Integer)
            U8(&H79) : U32(v)
        End Sub

        Public Sub ColMetadata(cols As List(Of ResultColumn))
            U8(&H81) : U16(cols.Count)
            For Each c In cols
                U32(0)
                ' Every column is flagged nullable, whatever the table declares, where SQL Server
                ' reports each column's real nullability.
                U16(&H1 Or &H8 Or If(c.Type.IsIdentity, &H10, 0))
                TypeInfo(c.Type, c.Table)
                BVarchar(c.Name)
            Next
        End Sub

        Public Sub TypeInfo(t As SqlType, Optional table As String = "")
            Select Case t.Name
                Case "int" : U8(&H26) : U8(4)
                Case "bigint" : U8(&H26) : U8(8)
                Case "smallint" : U8(&H26) : U8(2)
                Case "tinyint" : U8(&H26) : U8(1)
                Case "bit" : U8(&H68) : U8(1)
                Case "float" : U8(&H6D) : U8(8)
                Case "real" : U8(&H6D) : U8(4)
                Case "money" : U8(&H6E) : U8(8)
                Case "smallmoney" : U8(&H6E) : U8(4)
                Case "decimal", "numeric"
                    U8(If(t.Name = "numeric", &H6C, &H6A)) : U8(DecLen(t.Precision)) : U8(t.Precision) : U8(t.Scale)
                Case "datetime" : U8(&H6F) : U8(8)
                Case "smalldatetime" : U8(&H6F) : U8(4)
                Case "date" : U8(&H28)
                Case "uniqueidentifier" : U8(&H24) : U8(16)
                Case "char", "varchar"
                    U8(If(t.Name = "char", &HAF, &HA7))
                    U16(If(t.Length < 0 OrElse t.Length > 8000, &HFFFF, t.Length)) : Bytes(Tds.Collation)
                Case "nchar", "nvarchar"
                    U8(If(t.Name = "nchar", &HEF, &HE7))
                    U16(If(t.Length < 0 OrElse t.Length > 4000, &HFFFF, t.Length * 2)) : Bytes(Tds.Collation)
                Case "binary", "varbinary", "timestamp", "rowversion"
                    U8(If(t.Name = "varbinary", &HA5, &HAD))
                    U16(If(t.Name <> "varbinary", 8, If(t.Length < 0 OrElse t.Length > 8000, &HFFFF, t.Length)))
                Case "text", "ntext", "image"
                    U8(If(t.Name = "text", &H23, If(t.Name = "ntext", &H63, &H22)))
                    U32(&H7FFFFFFF)
                    If t.Name <> "image" Then Bytes(Tds.Collation)
                    U8(1) : UsVarchar(If(table = "", "t", table))
                Case Else
                    ' datetime2, time, xml, sql_variant and any other name not listed are
                    ' announced as varchar(8000), where SQL Server sends each with its own TDS
                    ' type; Value writes them the same way, as code page 1252 text.
                    U8(&HA7) : U16(8000) : Bytes(Tds.Collation)
            End Select
        End Sub

        Public Shared Function DecLen(p As Integer) As Integer
            Return If(p <= 9, 5, If(p <= 19, 9, If(p <= 28, 13, 17)))
        End Function

        Private Shared ReadOnly Epoch1900 As New DateTime(1900, 1, 1)

        Public Sub Value(t As SqlType, v As Object)
            Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
            Select Case t.Name
                Case "int", "bigint", "smallint", "tinyint"
                    Dim n = If(t.Name = "int", 4, If(t.Name = "bigint", 8, If(t.Name = "smallint", 2, 1)))
                    If isNull Then U8(0) : Return
                    Dim l = SqlType.ToLong(v)
                    U8(n)
                    Dim b = BitConverter.GetBytes(l)
                    Buf.Write(b, 0, n)
                Case "bit"
                    If isNull Then U8(0) : Return
                    U8(1) : U8(If(SqlType.ToLong(v) <> 0, 1, 0))
                Case "float"
                    If isNull Then U8(0) : Return
                    U8(8) : Bytes(BitConverter.GetBytes(SqlType.ToDouble(v)))
                Case "real"
                    If isNull Then U8(0) : Return
                    U8(4) : Bytes(BitConverter.GetBytes(CSng(SqlType.ToDouble(v))))
                Case "money", "smallmoney"
                    If isNull Then U8(0) : Return
                    Dim m = CLng(Decimal.Round(SqlType.ToDecimal(v) * 10000D))
                    If t.Name = "money" Then
                        U8(8) : U32((m >> 32) And &HFFFFFFFFL) : U32(m And &HFFFFFFFFL)
                    Else
                        U8(4) : U32(m And &HFFFFFFFFL)
                    End If
                Case "decimal", "numeric"
                    If isNull Then U8(0) : Return
                    Dim d = Decimal.Round(SqlType.ToDecimal(v), Math.Min(t.Scale, 28), MidpointRounding.AwayFromZero)
                    Dim unscaled = Decimal.Truncate(Math.Abs(d) * Pow10(t.Scale))
                    Dim bits = Decimal.GetBits(unscaled)
                    Dim n = DecLen(t.Precision)
                    U8(n) : U8(If(d < 0, 0, 1))
                    U32(CLng(bits(0)) And &HFFFFFFFFL) : If n > 5 Then U32(CLng(bits(1)) And &HFFFFFFFFL)
                    If n > 9 Then U32(CLng(bits(2)) And &HFFFFFFFFL)
                    If n > 13 Then U32(0)
                Case "datetime", "smalldatetime"
                    If isNull Then U8(0) : Return
                    Dim d = SqlType.ToDateTime(v)
                    If Not d.HasValue Then Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
                    If t.Name = "datetime" Then
                        Dim days = CInt(Math.Floor((d.Value.Date - Epoch1900).TotalDays))
                        Dim ticks = CLng(Math.Round(d.Value.TimeOfDay.TotalMilliseconds * 300.0 / 1000.0))
                        U8(8) : U32(days) : U32(ticks)
                    Else
                        U8(4) : U16(CInt((d.Value.Date - Epoch1900).TotalDays)) : U16(CInt(d.Value.TimeOfDay.TotalMinutes))
                    End If
                Case "date"
                    If isNull Then U8(0) : Return
                    Dim d = SqlType.ToDateTime(v)
                    If Not d.HasValue Then Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
                    Dim days = CInt((d.Value.Date - DateTime.MinValue).TotalDays)
                    U8(3) : U8(days) : U8(days >> 8) : U8(days >> 16)
                Case "uniqueidentifier"
                    If isNull Then U8(0) : Return
                    Dim g As Guid
                    If TypeOf v Is Byte() AndAlso CType(v, Byte()).Length = 16 Then g = New Guid(CType(v, Byte())) Else g = Guid.Parse(SqlType.ToText(v))
                    U8(16) : Bytes(g.ToByteArray())
                Case "char", "varchar", "nchar", "nvarchar", "binary", "varbinary", "timestamp", "rowversion"
                    Dim isBin = t.IsBinary
                    Dim max = If(isBin, t.Length < 0 OrElse t.Length > 8000, If(t.Name.StartsWith("n"), t.Length < 0 OrElse t.Length > 4000, t.Length < 0 OrElse t.Length > 8000))
                    If t.Name = "binary" OrElse t.Name = "timestamp" OrElse t.Name = "rowversion" Then max = False
                    If isNull Then
                        If max Then I64(-1) Else U16(&HFFFF)
                        Return
                    End If
                    Dim data = Encode(t, v)
                    If max Then
                        I64(data.Length)
                        If data.Length > 0 Then U32(data.Length) : Bytes(data)
                        U32(0)
                    Else
                        U16(data.Length) : Bytes(data)
                    End If
                Case "text", "ntext", "image"
                    If isNull Then U8(0) : Return
                    Dim data = Encode(t, v)
                    U8(16) : Bytes(New Byte(15) {}) : Bytes(New Byte(7) {}) : U32(data.Length) : Bytes(data)
                Case Else
                    If isNull Then U16(&HFFFF) : Return
                    Dim data = Tds.Ansi.GetBytes(SqlType.ToText(v))
                    ' Longer text is cut to 8000 bytes without an error.
                    If data.Length > 8000 Then ReDim Preserve data(7999)
                    U16(data.Length) : Bytes(data)
            End Select
        End Sub

        Private Shared Function Pow10(n As Integer) As Decimal
            Dim r = 1D
            For i = 1 To n : r *= 10D : Next
            Return r
        End Function

        Private Shared Function Encode(t As SqlType, v As Object) As Byte()
            If t.IsBinary Then
                If TypeOf v Is Byte() Then
                    Dim b = CType(v, Byte())
                    If (t.Name = "binary") AndAlso t.Length > 0 AndAlso b.Length <> t.Length Then ReDim Preserve b(t.Length - 1)
                    Return b
                End If
                Return Tds.Ansi.GetBytes(SqlType.ToText(v))
            End If
            Dim s = SqlType.ToText(v)
            If t.Name = "char" OrElse t.Name = "nchar" Then
                s = s.TrimEnd(" "c)
                If t.Length > 0 AndAlso s.Length < t.Length Then s = s.PadRight(t.Length)
                If t.Length > 0 AndAlso s.Length > t.Length Then s = s.Substring(0, t.Length)
            End If
            If t.Name = "nchar" OrElse t.Name = "nvarchar" OrElse t.Name = "ntext" Then Return Encoding.Unicode.GetBytes(s)
            Return Tds.Ansi.GetBytes(s)
        End Function

        Public Sub Row(cols As List(Of ResultColumn), values As Object())
            U8(&HD1)
            For i = 0 To cols.Count - 1
                Value(cols(i).Type, values(i))
            Next
        End Sub
    End Class

    Public Module Tds
        ' SQL_Latin1_General_CP1_CI_AS: LCID 0x0409, CI, AS, sort id 52 (code page 1252).
        Public ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
        Public Ansi As Encoding
        Public ServerName As String = "STANDIN"
        Public Const VersionMajor As Integer = 10
        Public Const VersionMinor As Integer = 50
        Public Const VersionBuild As Integer = 1600
        Public Const PacketSize As Integer = 4096

        Sub New()
            Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
            Ansi = Encoding.GetEncoding(1252)
        End Sub

        ''' <summary>Reads one TDS message (all packets up to EOM). Returns Nothing at end of stream.</summary>
        Public Function ReadMessage(s As Stream, ByRef type As Integer) As Byte()
            Dim ms As New MemoryStream()
            Dim hdr(7) As Byte
            Do
                If Not ReadFull(s, hdr, 8) Then Return Nothing
                type = hdr(0)
                Dim len = (CInt(hdr(2)) << 8) Or hdr(3)
                Dim body(len - 9) As Byte
                If len > 8 AndAlso Not ReadFull(s, body, len - 8) Then Return Nothing
                ms.Write(body, 0, len - 8)
                If (hdr(1) And 1) <> 0 Then Exit Do
            Loop
            Return ms.ToArray()
        End Function

        Private Function ReadFull(s As Stream, buf As Byte(), n As Integer) As Boolean
            Dim got = 0
            While got < n
                Dim r = s.Read(buf, got, n - got)
                If r <= 0 Then Return False
                got += r
            End While
            Return True
        End Function

        Public Sub WriteMessage(s As Stream, type As Integer, data As Byte())
            Dim max = PacketSize - 8
            Dim off = 0, id = 1
            Using ms As New MemoryStream()
                Do
                    Dim n = Math.Min(max, data.Length - off)
                    Dim last = off + n >= data.Length
                    ms.WriteByte(CByte(type)) : ms.WriteByte(If(last, CByte(1), CByte(0)))
                    ms.WriteByte(CByte((n + 8) >> 8)) : ms.WriteByte(CByte((n + 8) And &HFF))
                    ' The SPID bytes of every packet header hold the same fixed value for every
                    ' session, where SQL Server puts the session's own id there.
                    ms.WriteByte(0) : ms.WriteByte(51) : ms.WriteByte(CByte(id And &HFF)) : ms.WriteByte(0)
                    ms.Write(data, off, n)
                    off += n : id += 1
                    If last Then Exit Do
                Loop
                Dim all = ms.ToArray()
                s.Write(all, 0, all.Length)
                s.Flush()
            End Using
        End Sub
    End Module
End Namespace
