' SQL Server stand-in (stands in for Microsoft SQL Server): one client connection — PRELOGIN, LOGIN7,
' SQL batches, RPC sp_executesql with typed parameters, attention.
Namespace SqlServerStandIn

    Public Class Param
        Public Name As String
        Public Type As SqlType
        Public Value As Object
    End Class

    Public Class Session
        Private Shared _nextSpid As Integer = 51
        Public ReadOnly Spid As Integer
        Public Database As String = "master"
        Public HostName As String = ""
        Public LoginName As String = ""
        Public AppName As String = ""
        Public NoCount As Boolean
        Public DateFirst As Integer = 7
        Public InClientTransaction As Boolean
        Public Client As TcpClient
        Private _stream As Stream
        Public ReadOnly Property Engine As Engine

        Public Shared ReadOnly Sessions As New List(Of Session)

        Public Sub New(client As TcpClient, engine As Engine)
            Me.Client = client
            Me.Engine = engine
            Spid = Threading.Interlocked.Increment(_nextSpid)
        End Sub

        Public Sub Run()
            SyncLock Sessions : Sessions.Add(Me) : End SyncLock
            Try
                Client.NoDelay = True
                _stream = Client.GetStream()
                Dim type As Integer
                Do
                    Dim msg = Tds.ReadMessage(_stream, type)
                    If msg Is Nothing Then Exit Do
                    Dim w As New TdsWriter()
                    Select Case type
                        Case &H12 : PreLogin(msg, w)
                        Case &H10 : If Not Login(msg, w) Then Tds.WriteMessage(_stream, 4, w.Buf.ToArray()) : Exit Do
                        Case &H1 : Batch(msg, w)
                        Case &H3 : Rpc(msg, w)
                        ' Attention only gets its acknowledging DONE after the request before it
                        ' has fully run, because requests are read and run one at a time on this
                        ' thread; a real SQL Server cancels the request that is still running.
                        Case &H6 : w.Done(&HFD, &H20, 0, 0)
                        Case &HE : TransactionManager(msg, w)
                        Case Else
                            w.ErrorToken(4002, "The incoming tabular data stream (TDS) protocol stream is incorrect.", 16)
                            w.Done(&HFD, 2, 0, 0)
                    End Select
                    Tds.WriteMessage(_stream, 4, w.Buf.ToArray())
                Loop
            Catch ex As IOException
            Catch ex As SocketException
            Catch ex As ObjectDisposedException
            Catch ex As Exception
                Program.Log("session " & Spid & ": " & ex.ToString())
            Finally
                SyncLock Sessions : Sessions.Remove(Me) : End SyncLock
                Try : Client.Close() : Catch : End Try
            End Try
        End Sub

        Private Sub PreLogin(msg As Byte(), w As TdsWriter)
            ' VERSION, ENCRYPTION (not supported), INSTOPT (ok), THREADID, MARS (off)
            Dim opts = New List(Of KeyValuePair(Of Integer, Byte()))
            opts.Add(New KeyValuePair(Of Integer, Byte())(0, {CByte(Tds.VersionMajor), CByte(Tds.VersionMinor), CByte(Tds.VersionBuild >> 8), CByte(Tds.VersionBuild And &HFF), 0, 0}))
            ' Encryption is answered as not supported, so clients that require it fail and the
            ' others never start TLS; a real SQL Server can encrypt the connection.
            opts.Add(New KeyValuePair(Of Integer, Byte())(1, {2}))
            opts.Add(New KeyValuePair(Of Integer, Byte())(2, {0}))
            opts.Add(New KeyValuePair(Of Integer, Byte())(3, {}))
            ' MARS is always answered as off, even when the client asks for it; a real SQL Server
            ' can grant it.
            opts.Add(New KeyValuePair(Of Integer, Byte())(4, {0}))
            Dim off = opts.Count * 5 + 1
            For Each o In opts
                w.U8(o.Key) : w.U8(off >> 8) : w.U8(off And &HFF) : w.U8(o.Value.Length >> 8) : w.U8(o.Value.Length And &HFF)
                off += o.Value.Length
            Next
            w.U8(&HFF)
            For Each o In opts : w.Bytes(o.Value) : Next
        End Sub

        Private Shared Function LoginString(msg As Byte(), pos As Integer) As String
            Dim off = BitConverter.ToUInt16(msg, pos), len = BitConverter.ToUInt16(msg, pos + 2)
            If len = 0 OrElse off + len * 2 > msg.Length Then Return ""
            Return Encoding.Unicode.GetString(msg, off, len * 2)
        End Function

        Private Function Login(msg As Byte(), w As TdsWriter) As Boolean
            ' No password is read or checked, so any login succeeds as long as its database
            ' exists; a real SQL Server authenticates the login first.
            HostName = LoginString(msg, 36)
            LoginName = LoginString(msg, 40)
            AppName = LoginString(msg, 48)
            Dim db = LoginString(msg, 68)
            If db = "" Then db = "master"
            Dim real = Engine.FindDatabase(db)
            If real Is Nothing Then
                w.ErrorToken(4060, "Cannot open database """ & db & """ requested by the login. The login failed.", 11)
                w.ErrorToken(18456, "Login failed for user '" & LoginName & "'.", 14)
                w.Done(&HFD, 2, 0, 0)
                Return False
            End If
            Database = real
            w.EnvChange(1, Database, "master")
            w.Info(5701, "Changed database context to '" & Database & "'.", Tds.ServerName)
            w.EnvCollation()
            w.EnvChange(2, "us_english", "")
            w.Info(5703, "Changed language setting to us_english.", Tds.ServerName)
            w.LoginAck()
            w.EnvChange(4, Tds.PacketSize.ToString(), Tds.PacketSize.ToString())
            w.Done(&HFD, 0, 0, 0)
            Return True
        End Function

        Private Shared Function SkipAllHeaders(msg As Byte()) As Integer
            If msg.Length >= 4 Then
                Dim total = BitConverter.ToInt32(msg, 0)
                If total >= 4 AndAlso total <= msg.Length AndAlso total < 1024 Then Return total
            End If
            Return 0
        End Function

        Private Sub Batch(msg As Byte(), w As TdsWriter)
            Dim start = SkipAllHeaders(msg)
            Dim sql = Encoding.Unicode.GetString(msg, start, msg.Length - start)
            Engine.ExecuteBatch(Me, sql, Nothing, w, False)
        End Sub

        Private Sub Rpc(msg As Byte(), w As TdsWriter)
            Dim r As New TdsReader(msg, SkipAllHeaders(msg))
            Dim nameLen = r.U16()
            Dim procName As String
            If nameLen = &HFFFF Then
                Dim id = r.U16()
                procName = If(id = 10, "sp_executesql", If(id = 11, "sp_prepare", If(id = 13, "sp_prepexec", "proc" & id)))
            Else
                procName = r.Ucs(nameLen)
            End If
            r.U16() ' option flags
            Dim ps As New List(Of Param)
            While r.Pos < r.Data.Length
                If r.Data(r.Pos) = &HFF OrElse r.Data(r.Pos) = &HFE Then Exit While ' batch separator: one call is all this code sends
                Dim p As New Param()
                p.Name = r.BVarchar()
                ' The status flags, including the by-reference (output) bit, are dropped, so no
                ' parameter is marked as output; a real SQL Server sends values back for output
                ' parameters.
                r.U8() ' status
                r.ReadParam(p)
                ps.Add(p)
            End While
            If procName.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                Dim stmt = SqlType.ToText(ps(0).Value)
                Dim vars As New Dictionary(Of String, Param)(StringComparer.OrdinalIgnoreCase)
                Dim rest = ps.Skip(1).ToList()
                If rest.Count > 0 AndAlso (rest(0).Name = "" OrElse rest(0).Name.Equals("@params", StringComparison.OrdinalIgnoreCase)) Then
                    ' declared types from @params win for the values' typing
                    Dim decl = SqlType.ToText(rest(0).Value)
                    rest = rest.Skip(1).ToList()
                    For Each d In Translator.ParseParamDecl(decl)
                        vars(d.Name) = d
                    Next
                End If
                For Each p In rest
                    If vars.ContainsKey(p.Name) AndAlso vars(p.Name).Type IsNot Nothing Then
                        p.Type = vars(p.Name).Type
                    End If
                    vars(p.Name) = p
                Next
                Engine.ExecuteBatch(Me, stmt, vars, w, True)
            Else
                ' a stored procedure called by name
                Dim sb As New StringBuilder("EXEC " & procName)
                Dim vars As New Dictionary(Of String, Param)(StringComparer.OrdinalIgnoreCase)
                Dim i = 0
                For Each p In ps
                    Dim n = If(p.Name = "", "@__p" & i, p.Name)
                    sb.Append(If(i = 0, " ", ", ") & n & "=" & "@__p" & i)
                    vars("@__p" & i) = New Param With {.Name = "@__p" & i, .Type = p.Type, .Value = p.Value}
                    i += 1
                Next
                Engine.ExecuteBatch(Me, sb.ToString(), vars, w, True)
            End If
        End Sub

        ''' <summary>BeginTransaction / Commit / Rollback of SqlClient: a SQLite transaction on the current database.</summary>
        Private Sub TransactionManager(msg As Byte(), w As TdsWriter)
            Dim p = SkipAllHeaders(msg)
            Dim req = If(p + 2 <= msg.Length, BitConverter.ToUInt16(msg, p), 0)
            Dim sql = If(req = 5, "BEGIN TRANSACTION", If(req = 7, "COMMIT TRANSACTION", If(req = 8, "ROLLBACK TRANSACTION", "")))
            ' Request types other than begin, commit and rollback, such as saving a transaction
            ' point or DTC requests, get an empty DONE and change nothing; a real SQL Server
            ' carries them out.
            If sql = "" Then w.Done(&HFD, 0, 0, 0) : Return
            Dim inner As New TdsWriter()
            Engine.ExecuteBatch(Me, sql, Nothing, inner, False)
            If inner.LastError IsNot Nothing Then inner.Buf.WriteTo(w.Buf) : Return
            InClientTransaction = req = 5
            Dim id = BitConverter.GetBytes(CLng(Spid))
            If req = 5 Then
                w.U8(&HE3) : w.U16(1 + 1 + 8 + 1) : w.U8(8) : w.U8(8) : w.Bytes(id) : w.U8(0)
            Else
                w.U8(&HE3) : w.U16(1 + 1 + 1 + 8) : w.U8(If(req = 7, 9, 10)) : w.U8(0) : w.U8(8) : w.Bytes(id)
            End If
            w.Done(&HFD, 0, 0, 0)
        End Sub

        ''' <summary>True once the client has closed its end (the session thread may not have noticed yet).</summary>
        Public Function IsGone() As Boolean
            Try
                If Client Is Nothing Then Return False
                Return Client.Client.Poll(0, SelectMode.SelectRead) AndAlso Client.Client.Available = 0
            Catch
                Return True
            End Try
        End Function

        ''' <summary>Live sessions other than the caller, as sysprocesses and detach see them.</summary>
        Public Shared Function Others(caller As Session) As List(Of Session)
            SyncLock Sessions
                Return Sessions.Where(Function(s) s IsNot caller AndAlso s.Client IsNot Nothing AndAlso Not s.IsGone()).ToList()
            End SyncLock
        End Function

        Public Sub Kill()
            SyncLock Sessions : Sessions.Remove(Me) : End SyncLock
            Try : Client.Close() : Catch : End Try
        End Sub
    End Class

    Public Class TdsReader
        Public Data As Byte()
        Public Pos As Integer
        Public Sub New(d As Byte(), p As Integer)
            Data = d : Pos = p
        End Sub
        Public Function U8() As Integer
            Pos += 1 : Return Data(Pos - 1)
        End Function
        Public Function U16() As Integer
            Pos += 2 : Return BitConverter.ToUInt16(Data, Pos - 2)
        End Function
        Public Function I32() As Integer
            Pos += 4 : Return BitConverter.ToInt32(Data, Pos - 4)
        End Function
        Public Function I64() As Long
            Pos += 8 : Return BitConverter.ToInt64(Data, Pos - 8)
        End Function
        Public Function Take(n As Integer) As Byte()
            Dim b(n - 1) As Byte
            Array.Copy(Data, Pos, b, 0, n) : Pos += n
            Return b
        End Function
        Public Function Ucs(chars As Integer) As String
            Dim s = Encoding.Unicode.GetString(Data, Pos, chars * 2)
            Pos += chars * 2
            Return s
        End Function
        Public Function BVarchar() As String
            Return Ucs(U8())
        End Function

        Private Function Plp() As Byte()
            Dim total = I64()
            If total = -1 Then Return Nothing
            Dim ms As New MemoryStream()
            Do
                Dim n = I32()
                If n = 0 Then Exit Do
                ms.Write(Data, Pos, n) : Pos += n
            Loop
            Return ms.ToArray()
        End Function

        ''' <summary>Reads TYPE_INFO and the value of an RPC parameter.</summary>
        Public Sub ReadParam(p As Param)
            Dim tok = U8()
            Select Case tok
                Case &H26, &H68, &H6D, &H6E, &H6F, &H24 ' INTN BITN FLTN MONEYN DATETIMN GUID
                    Dim maxLen = U8()
                    Dim n = U8()
                    Select Case tok
                        Case &H26
                            p.Type = New SqlType(If(maxLen = 1, "tinyint", If(maxLen = 2, "smallint", If(maxLen = 4, "int", "bigint"))))
                            If n > 0 Then
                                Dim b = Take(n)
                                p.Value = If(n = 1, CLng(b(0)), If(n = 2, CLng(BitConverter.ToInt16(b, 0)), If(n = 4, CLng(BitConverter.ToInt32(b, 0)), BitConverter.ToInt64(b, 0))))
                            End If
                        Case &H68
                            p.Type = New SqlType("bit")
                            If n > 0 Then p.Value = CLng(U8())
                        Case &H6D
                            p.Type = New SqlType(If(maxLen = 4, "real", "float"))
                            If n = 4 Then p.Value = CDbl(BitConverter.ToSingle(Take(4), 0))
                            If n = 8 Then p.Value = BitConverter.ToDouble(Take(8), 0)
                        Case &H6E
                            p.Type = New SqlType(If(maxLen = 4, "smallmoney", "money"))
                            If n = 4 Then p.Value = CDec(I32()) / 10000D
                            If n = 8 Then
                                Dim hi = CLng(I32()), lo = CLng(CUInt(I32() And &HFFFFFFFFL))
                                p.Value = CDec((hi << 32) Or lo) / 10000D
                            End If
                        Case &H6F
                            p.Type = New SqlType(If(maxLen = 4, "smalldatetime", "datetime"))
                            If n = 8 Then
                                Dim days = I32(), ticks = I32()
                                p.Value = SqlType.FormatDate(New DateTime(1900, 1, 1).AddDays(days).AddMilliseconds(Math.Round(ticks * 1000.0 / 300.0)))
                            ElseIf n = 4 Then
                                Dim days = U16(), mins = U16()
                                p.Value = SqlType.FormatDate(New DateTime(1900, 1, 1).AddDays(days).AddMinutes(mins))
                            End If
                        Case &H24
                            p.Type = New SqlType("uniqueidentifier")
                            If n = 16 Then p.Value = New Guid(Take(16)).ToString()
                    End Select
                Case &H6A, &H6C ' DECIMALN NUMERICN
                    U8()
                    Dim prec = U8(), scale = U8()
                    p.Type = New SqlType("decimal", -1, prec, scale)
                    Dim n = U8()
                    If n > 0 Then
                        Dim sign = U8()
                        Dim mag = Take(n - 1)
                        Dim bi As New Numerics.BigInteger(mag.Concat({CByte(0)}).ToArray())
                        Dim d = CDec(bi) / CDec(Math.Pow(10, scale))
                        p.Value = If(sign = 0, -d, d)
                    End If
                Case &H28 ' DATE
                    p.Type = New SqlType("date")
                    Dim n = U8()
                    If n = 3 Then
                        Dim b = Take(3)
                        p.Value = SqlType.FormatDate(DateTime.MinValue.AddDays(b(0) Or (CInt(b(1)) << 8) Or (CInt(b(2)) << 16)))
                    End If
                Case &H29, &H2A, &H2B ' TIME DATETIME2 DATETIMEOFFSET
                    Dim scale = U8()
                    ' DATETIME2 and DATETIMEOFFSET both become datetime here, and the time zone
                    ' offset bytes of DATETIMEOFFSET are never read, so the offset is lost; a real
                    ' SQL Server keeps both types and the offset.
                    p.Type = New SqlType(If(tok = &H29, "time", "datetime"))
                    Dim n = U8()
                    If n > 0 Then
                        Dim b = Take(n)
                        Dim tlen = If(scale <= 2, 3, If(scale <= 4, 4, 5))
                        Dim t As Long = 0
                        For i = tlen - 1 To 0 Step -1 : t = (t << 8) Or b(i) : Next
                        Dim ts = TimeSpan.FromTicks(t * CLng(Math.Pow(10, 7 - scale)))
                        Dim d = New DateTime(1900, 1, 1)
                        If tok <> &H29 Then d = DateTime.MinValue.AddDays(b(tlen) Or (CInt(b(tlen + 1)) << 8) Or (CInt(b(tlen + 2)) << 16))
                        p.Value = SqlType.FormatDate(d + ts)
                    End If
                Case &HA7, &HAF, &HE7, &HEF ' BIGVARCHAR BIGCHAR NVARCHAR NCHAR
                    Dim maxLen = U16()
                    Take(5)
                    Dim uni = tok = &HE7 OrElse tok = &HEF
                    p.Type = New SqlType(If(tok = &HA7, "varchar", If(tok = &HAF, "char", If(tok = &HE7, "nvarchar", "nchar"))), If(maxLen = &HFFFF, -1, If(uni, maxLen \ 2, maxLen)))
                    Dim b As Byte()
                    If maxLen = &HFFFF Then
                        b = Plp()
                    Else
                        Dim n = U16()
                        b = If(n = &HFFFF, Nothing, Take(n))
                    End If
                    If b IsNot Nothing Then p.Value = If(uni, Encoding.Unicode.GetString(b), Tds.Ansi.GetString(b))
                Case &HA5, &HAD ' BIGVARBINARY BIGBINARY
                    Dim maxLen = U16()
                    p.Type = New SqlType(If(tok = &HA5, "varbinary", "binary"), If(maxLen = &HFFFF, -1, maxLen))
                    If maxLen = &HFFFF Then
                        p.Value = Plp()
                    Else
                        Dim n = U16()
                        If n <> &HFFFF Then p.Value = Take(n)
                    End If
                Case &H23, &H63, &H22 ' TEXT NTEXT IMAGE
                    I32()
                    If tok <> &H22 Then Take(5)
                    p.Type = New SqlType(If(tok = &H23, "text", If(tok = &H63, "ntext", "image")))
                    Dim n = I32()
                    If n >= 0 Then
                        Dim b = Take(n)
                        p.Value = If(tok = &H22, CObj(b), If(tok = &H63, Encoding.Unicode.GetString(b), Tds.Ansi.GetString(b)))
                    End If
                Case &H38, &H34, &H30, &H7F, &H32, &H3E, &H3B, &H3D ' fixed-length INT4 INT2 INT1 INT8 BIT FLT8 FLT4 DATETIME
                    Select Case tok
                        Case &H38 : p.Type = New SqlType("int") : p.Value = CLng(I32())
                        Case &H34 : p.Type = New SqlType("smallint") : p.Value = CLng(BitConverter.ToInt16(Take(2), 0))
                        Case &H30 : p.Type = New SqlType("tinyint") : p.Value = CLng(U8())
                        Case &H7F : p.Type = New SqlType("bigint") : p.Value = I64()
                        Case &H32 : p.Type = New SqlType("bit") : p.Value = CLng(U8())
                        Case &H3E : p.Type = New SqlType("float") : p.Value = BitConverter.ToDouble(Take(8), 0)
                        Case &H3B : p.Type = New SqlType("real") : p.Value = CDbl(BitConverter.ToSingle(Take(4), 0))
                        Case &H3D
                            p.Type = New SqlType("datetime")
                            Dim days = I32(), ticks = I32()
                            p.Value = SqlType.FormatDate(New DateTime(1900, 1, 1).AddDays(days).AddMilliseconds(Math.Round(ticks * 1000.0 / 300.0)))
                    End Select
                Case Else
                    ' Types not handled above, such as xml, sql_variant or table-valued
                    ' parameters, fail with this error; a real SQL Server accepts them.
                    Throw New SqlError(8009, "The incoming RPC parameter type 0x" & tok.ToString("X2") & " is not supported by the stand-in.")
            End Select
        End Sub
    End Class
End Namespace
