' SQL Server stand-in (stands in for Microsoft SQL Server): one database = one SQLite file, with the
' stand-in's own bookkeeping tables (__identity, __lastid, __viewcols, __procs, __meta) and the functions
' and collations the rewritten SQL calls.

Namespace SqlServerStandIn

    Public Class ColInfo
        Public Name As String
        Public Type As SqlType
        Public NotNull As Boolean
        Public DefaultSql As String
    End Class

    Public Class Database
        Public Name As String
        Public FilePath As String
        Public LogPath As String
        Public Conn As SqliteConnection
        Public Engine As Engine
        Private ReadOnly _cols As New Dictionary(Of String, List(Of ColInfo))(StringComparer.OrdinalIgnoreCase)
        Private _objects As HashSet(Of String)

        Public Sub Open()
            If Conn IsNot Nothing Then Return
            Dim cs As New SqliteConnectionStringBuilder With {.DataSource = FilePath, .Pooling = False, .Mode = SqliteOpenMode.ReadWriteCreate, .DefaultTimeout = 30}
            Conn = New SqliteConnection(cs.ToString())
            Conn.Open()
            Register(Conn)
            Exec("PRAGMA journal_mode=DELETE")
            Exec("PRAGMA busy_timeout=10000")
            Exec("PRAGMA synchronous=OFF") ' a stand-in: speed over surviving a power cut
            Exec("CREATE TABLE IF NOT EXISTS __identity (tbl TEXT PRIMARY KEY COLLATE NOCASE, col TEXT, seed INTEGER, incr INTEGER, next INTEGER, last INTEGER, used INTEGER)")
            Exec("CREATE TABLE IF NOT EXISTS __lastid (v INTEGER)")
            Exec("INSERT INTO __lastid SELECT NULL WHERE NOT EXISTS (SELECT 1 FROM __lastid)")
            Exec("CREATE TABLE IF NOT EXISTS __viewcols (vw TEXT COLLATE NOCASE, ord INTEGER, name TEXT, type TEXT)")
            Exec("CREATE TABLE IF NOT EXISTS __procs (name TEXT PRIMARY KEY COLLATE NOCASE, params TEXT, body TEXT)")
            Exec("CREATE TABLE IF NOT EXISTS __meta (k TEXT PRIMARY KEY, v TEXT)")
            Exec("INSERT OR IGNORE INTO __meta VALUES ('logical', " & Translator.Lit(Name) & ")")
        End Sub

        Public Sub Close()
            If Conn Is Nothing Then Return
            Try : Conn.Close() : Conn.Dispose() : Catch : End Try
            Conn = Nothing
            SqliteConnection.ClearAllPools()
            Invalidate()
        End Sub

        Public Sub Invalidate()
            _cols.Clear()
            _objects = Nothing
        End Sub

        Public Function Exec(sql As String) As Integer
            Using cmd = Conn.CreateCommand()
                cmd.CommandText = sql
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ScalarSql(sql As String, ParamArray args As Object()) As Object
            Using cmd = Conn.CreateCommand()
                cmd.CommandText = sql
                For i = 0 To args.Length - 1
                    cmd.Parameters.AddWithValue("@a" & i, If(args(i), DBNull.Value))
                Next
                Dim r = cmd.ExecuteScalar()
                Return If(TypeOf r Is DBNull, Nothing, r)
            End Using
        End Function

        Public Function Rows(sql As String, ParamArray args As Object()) As List(Of Object())
            Dim r As New List(Of Object())
            Using cmd = Conn.CreateCommand()
                cmd.CommandText = sql
                For i = 0 To args.Length - 1
                    cmd.Parameters.AddWithValue("@a" & i, If(args(i), DBNull.Value))
                Next
                Using rd = cmd.ExecuteReader()
                    While rd.Read()
                        Dim v(rd.FieldCount - 1) As Object
                        rd.GetValues(v)
                        For k = 0 To v.Length - 1
                            If TypeOf v(k) Is DBNull Then v(k) = Nothing
                        Next
                        r.Add(v)
                    End While
                End Using
            End Using
            Return r
        End Function

        Public ReadOnly Property LogicalName As String
            Get
                Return If(CStr(ScalarSql("SELECT v FROM __meta WHERE k='logical'")), Name)
            End Get
        End Property

        Public Function IsTableOrView(name As String) As Boolean
            If _objects Is Nothing Then
                _objects = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                For Each r In Rows("SELECT name FROM sqlite_master WHERE type IN ('table','view') UNION SELECT name FROM sqlite_temp_master WHERE type IN ('table','view')")
                    _objects.Add(CStr(r(0)))
                Next
            End If
            Return _objects.Contains(name)
        End Function

        Public Function ObjectType(name As String) As String
            Return CStr(ScalarSql("SELECT type FROM sqlite_master WHERE name = @a0 COLLATE NOCASE AND type IN ('table','view')", name))
        End Function

        Public Function RealName(name As String) As String
            Return CStr(ScalarSql("SELECT name FROM sqlite_master WHERE name = @a0 COLLATE NOCASE AND type IN ('table','view')", name))
        End Function

        ''' <summary>Columns of a table or view in physical order, with their SQL Server types.</summary>
        Public Function Columns(name As String) As List(Of ColInfo)
            Dim r As List(Of ColInfo) = Nothing
            If _cols.TryGetValue(name, r) Then Return r
            If Not IsTableOrView(name) Then Return Nothing
            r = New List(Of ColInfo)
            Dim idCol = CStr(ScalarSql("SELECT col FROM __identity WHERE tbl = @a0", name))
            Dim hints = Rows("SELECT ord, type FROM __viewcols WHERE vw = @a0", name).ToDictionary(Function(x) CLng(x(0)), Function(x) CStr(x(1)))
            Dim ord = 0L
            For Each row In Rows("SELECT name, type, ""notnull"", dflt_value FROM pragma_table_info(@a0)", name)
                Dim c As New ColInfo With {.Name = CStr(row(0)), .NotNull = CLng(row(2)) <> 0, .DefaultSql = CStr(row(3))}
                c.Type = DecodeType(CStr(row(1)))
                Dim h As String = Nothing
                If hints.TryGetValue(ord, h) AndAlso h <> "" Then c.Type = If(c.Type, DecodeType(h))
                If c.Type Is Nothing Then c.Type = New SqlType("varchar", 8000)
                If idCol IsNot Nothing AndAlso c.Name.Equals(idCol, StringComparison.OrdinalIgnoreCase) Then
                    c.Type = c.Type.Clone() : c.Type.IsIdentity = True
                End If
                r.Add(c)
                ord += 1
            Next
            _cols(name) = r
            Return r
        End Function

        ' ---------- declared types as SQLite keeps them ----------
        ' The SQLite declared type carries the SQL Server type without parentheses (Microsoft.Data.Sqlite cuts at "(")
        ' and with an affinity that keeps values as SQL Server would compare them (dates as TEXT).
        Public Shared Function EncodeType(t As SqlType) As String
            Select Case t.Name
                Case "decimal", "numeric" : Return t.Name & "_" & t.Precision & "_" & t.Scale
                Case "char", "varchar", "nchar", "nvarchar", "binary", "varbinary"
                    Return t.Name & "_" & If(t.Length < 0, "max", t.Length.ToString())
                Case "real" : Return "float_24"
                Case "text" : Return "text_max"
                Case "datetime", "smalldatetime", "date", "time", "datetime2" : Return t.Name & "_text"
                Case "xml" : Return "xml_text"
                Case "sql_variant" : Return "variant"
                Case "timestamp", "rowversion" : Return "binary_8"
                Case Else : Return t.Name
            End Select
        End Function

        ''' <summary>
        ''' Decoding does not give back every declared type. datetime2 returns as datetime, xml as
        ''' ntext and sql_variant as nvarchar(4000). timestamp and rowversion, stored as binary_8,
        ''' return as binary(8). SQL Server reports each column's declared type.
        ''' </summary>
        Public Shared Function DecodeType(decl As String) As SqlType
            If String.IsNullOrEmpty(decl) Then Return Nothing
            If decl = "INTEGER" OrElse decl = "REAL" OrElse decl = "TEXT" OrElse decl = "BLOB" Then Return Nothing
            Dim s = decl.ToLowerInvariant()
            If s.EndsWith("_text") Then s = s.Substring(0, s.Length - 5)
            If s = "datetime2" Then s = "datetime"
            If s = "float_24" Then Return New SqlType("real")
            If s = "text_max" Then Return New SqlType("text")
            If s = "variant" Then Return New SqlType("nvarchar", 4000)
            If s = "xml" Then Return New SqlType("ntext")
            Dim m = Regex.Match(s, "^([a-z]+)_(\d+|max)(?:_(\d+))?$")
            If m.Success Then
                s = m.Groups(1).Value & "(" & m.Groups(2).Value & If(m.Groups(3).Success, "," & m.Groups(3).Value, "") & ")"
            End If
            Return SqlType.Parse(s)
        End Function

        ' ---------- functions and collations ----------
        Private Shared Function Nz(o As Object) As Boolean
            Return o Is Nothing OrElse TypeOf o Is DBNull
        End Function

        <ThreadStatic> Public Shared LastFunctionError As SqlError

        Private Sub Register(c As SqliteConnection)
            c.CreateCollation("SQLCI", Function(x As String, y As String) String.Compare(x.TrimEnd(" "c), y.TrimEnd(" "c), StringComparison.OrdinalIgnoreCase))
            c.CreateCollation("SQLDT", Function(x As String, y As String)
                                           ' both in the stored form yyyy-MM-dd HH:mm:ss.fff: their text order is their time order
                                           If x.Length = 23 AndAlso y.Length = 23 AndAlso x(4) = "-"c AndAlso y(4) = "-"c Then Return String.CompareOrdinal(x, y)
                                           Dim dx, dy As DateTime
                                           If SqlType.TryParseDate(x, dx) AndAlso SqlType.TryParseDate(y, dy) Then Return dx.CompareTo(dy)
                                           Return String.Compare(x.TrimEnd(" "c), y.TrimEnd(" "c), StringComparison.OrdinalIgnoreCase)
                                       End Function)
            Dim F = Sub(name As String, fn As Func(Of Object(), Object))
                        c.CreateFunction(Of Object)(name, Function(a As Object()) As Object
                                                              Try
                                                                  Dim r = fn(a)
                                                                  Return If(r, DBNull.Value)
                                                              Catch ex As SqlError
                                                                  LastFunctionError = ex
                                                                  Throw
                                                              End Try
                                                          End Function, False)
                    End Sub
            F("tlen", Function(a) If(Nz(a(0)), Nothing, CObj(CLng(SqlType.ToText(a(0)).TrimEnd(" "c).Length))))
            F("tleft", Function(a)
                           If Nz(a(0)) OrElse Nz(a(1)) Then Return Nothing
                           Dim s = SqlType.ToText(a(0)), n = CInt(SqlType.ToLong(a(1)))
                           Return If(n <= 0, "", If(n >= s.Length, s, s.Substring(0, n)))
                       End Function)
            F("tright", Function(a)
                            If Nz(a(0)) OrElse Nz(a(1)) Then Return Nothing
                            Dim s = SqlType.ToText(a(0)), n = CInt(SqlType.ToLong(a(1)))
                            Return If(n <= 0, "", If(n >= s.Length, s, s.Substring(s.Length - n)))
                        End Function)
            F("tdatepart", Function(a) DatePart(a))
            F("tdatename", Function(a)
                               Dim d = SqlType.ToDateTime(a(1))
                               If Not d.HasValue Then Return Nothing
                               Select Case PartName(CStr(a(0)))
                                   Case "month" : Return d.Value.ToString("MMMM", CultureInfo.InvariantCulture)
                                   Case "weekday" : Return d.Value.ToString("dddd", CultureInfo.InvariantCulture)
                                   Case Else : Return Convert.ToString(DatePart({a(0), a(1), 7L}), CultureInfo.InvariantCulture)
                               End Select
                           End Function)
            F("tdateadd", Function(a)
                              Dim d = SqlType.ToDateTime(a(2))
                              If Not d.HasValue OrElse Nz(a(1)) Then Return Nothing
                              Dim n = SqlType.ToDouble(a(1))
                              Dim r As DateTime
                              Select Case PartName(CStr(a(0)))
                                  ' CInt rounds a fractional count to the nearest integer, with
                                  ' halves going to even, so adding 1.5 months adds 2. SQL
                                  ' Server's DATEADD truncates the fraction. Here only the day
                                  ' branch truncates.
                                  Case "year" : r = d.Value.AddYears(CInt(n))
                                  Case "quarter" : r = d.Value.AddMonths(CInt(n) * 3)
                                  Case "month" : r = d.Value.AddMonths(CInt(n))
                                  Case "week" : r = d.Value.AddDays(CInt(n) * 7)
                                  Case "hour" : r = d.Value.AddHours(CInt(n))
                                  Case "minute" : r = d.Value.AddMinutes(CInt(n))
                                  Case "second" : r = d.Value.AddSeconds(CInt(n))
                                  Case "millisecond" : r = d.Value.AddMilliseconds(CInt(n))
                                  Case Else : r = d.Value.AddDays(CInt(Math.Truncate(n)))
                              End Select
                              Return SqlType.FormatDate(r)
                          End Function)
            F("tdatediff", Function(a)
                               Dim x = SqlType.ToDateTime(a(1)), y = SqlType.ToDateTime(a(2))
                               If Not x.HasValue OrElse Not y.HasValue Then Return Nothing
                               Dim p = x.Value, q = y.Value
                               Select Case PartName(CStr(a(0)))
                                   Case "year" : Return CLng(q.Year - p.Year)
                                   Case "quarter" : Return CLng((q.Year - p.Year) * 4 + ((q.Month - 1) \ 3) - ((p.Month - 1) \ 3))
                                   Case "month" : Return CLng((q.Year - p.Year) * 12 + q.Month - p.Month)
                                   Case "week" : Return CLng((q.Date.AddDays(-CInt(q.DayOfWeek)) - p.Date.AddDays(-CInt(p.DayOfWeek))).TotalDays / 7)
                                   Case "hour" : Return CLng((Trunc(q, TimeSpan.TicksPerHour) - Trunc(p, TimeSpan.TicksPerHour)).TotalHours)
                                   Case "minute" : Return CLng((Trunc(q, TimeSpan.TicksPerMinute) - Trunc(p, TimeSpan.TicksPerMinute)).TotalMinutes)
                                   Case "second" : Return CLng((Trunc(q, TimeSpan.TicksPerSecond) - Trunc(p, TimeSpan.TicksPerSecond)).TotalSeconds)
                                   Case "millisecond" : Return CLng((q - p).TotalMilliseconds)
                                   Case Else : Return CLng((q.Date - p.Date).TotalDays)
                               End Select
                           End Function)
            F("tconvert", Function(a) ConvertTo(CStr(a(0)), a(1), a(2)))
            F("tnorm", Function(a) Normalize(CStr(a(0)), a(1)))
            F("tcharindex", Function(a)
                                If Nz(a(0)) OrElse Nz(a(1)) Then Return Nothing
                                Dim st = If(a.Length > 2 AndAlso Not Nz(a(2)), Math.Max(1, CInt(SqlType.ToLong(a(2)))), 1)
                                Dim s = SqlType.ToText(a(1))
                                If st > s.Length Then Return 0L
                                Return CLng(s.IndexOf(SqlType.ToText(a(0)), st - 1, StringComparison.OrdinalIgnoreCase) + 1)
                            End Function)
            ' Only strips % from both ends and does a literal, case-insensitive substring search.
            ' So _ and [...] are matched as plain characters, and a pattern with no leading % is
            ' not tied to the start of the string, unlike SQL Server's PATINDEX.
            F("tpatindex", Function(a)
                               If Nz(a(0)) OrElse Nz(a(1)) Then Return Nothing
                               Dim p = SqlType.ToText(a(0)).Trim("%"c)
                               Return CLng(SqlType.ToText(a(1)).IndexOf(p, StringComparison.OrdinalIgnoreCase) + 1)
                           End Function)
            F("tstr", Function(a)
                          If Nz(a(0)) Then Return Nothing
                          Dim len = If(a.Length > 1, CInt(SqlType.ToLong(a(1))), 10), dec = If(a.Length > 2, CInt(SqlType.ToLong(a(2))), 0)
                          Dim s = Math.Round(SqlType.ToDecimal(a(0)), Math.Min(dec, 16), MidpointRounding.AwayFromZero).ToString("F" & dec, CultureInfo.InvariantCulture)
                          Return If(s.Length > len, New String("*"c, len), s.PadLeft(len))
                      End Function)
            F("tspace", Function(a) If(Nz(a(0)), Nothing, New String(" "c, Math.Max(0, CInt(SqlType.ToLong(a(0)))))))
            F("treplicate", Function(a)
                                If Nz(a(0)) OrElse Nz(a(1)) Then Return Nothing
                                Return String.Concat(Enumerable.Repeat(SqlType.ToText(a(0)), Math.Max(0, CInt(SqlType.ToLong(a(1))))))
                            End Function)
            F("tnewid", Function(a) Guid.NewGuid().ToString().ToUpperInvariant())
            F("tfloor", Function(a) If(Nz(a(0)), Nothing, If(TypeOf a(0) Is Long, a(0), CObj(Math.Floor(SqlType.ToDouble(a(0)))))))
            F("tceiling", Function(a) If(Nz(a(0)), Nothing, If(TypeOf a(0) Is Long, a(0), CObj(Math.Ceiling(SqlType.ToDouble(a(0)))))))
            F("tpower", Function(a) If(Nz(a(0)) OrElse Nz(a(1)), Nothing, CObj(Math.Pow(SqlType.ToDouble(a(0)), SqlType.ToDouble(a(1))))))
            F("tsquare", Function(a) If(Nz(a(0)), Nothing, CObj(SqlType.ToDouble(a(0)) * SqlType.ToDouble(a(0)))))
            ' A negative input gives NaN here, as does a negative input to tlog, and zero gives
            ' infinity from tlog. SQL Server raises an invalid floating point operation error in
            ' these cases.
            F("tsqrt", Function(a) If(Nz(a(0)), Nothing, CObj(Math.Sqrt(SqlType.ToDouble(a(0))))))
            F("tsign", Function(a) If(Nz(a(0)), Nothing, CObj(CLng(Math.Sign(SqlType.ToDouble(a(0)))))))
            F("tlog", Function(a) If(Nz(a(0)), Nothing, CObj(Math.Log(SqlType.ToDouble(a(0))))))
            F("texp", Function(a) If(Nz(a(0)), Nothing, CObj(Math.Exp(SqlType.ToDouble(a(0))))))
            F("tpi", Function(a) Math.PI)
            ' Any seed argument is ignored and a new Random is made on each call, so RAND(seed)
            ' does not repeat its value as it does in SQL Server.
            F("trand", Function(a) New Random().NextDouble())
            F("tascii", Function(a) If(Nz(a(0)) OrElse SqlType.ToText(a(0)) = "", Nothing, CObj(CLng(Tds.Ansi.GetBytes(SqlType.ToText(a(0)).Substring(0, 1))(0)))))
            F("tunicode", Function(a) If(Nz(a(0)) OrElse SqlType.ToText(a(0)) = "", Nothing, CObj(CLng(AscW(SqlType.ToText(a(0))(0))))))
            ' Keeps only the low byte, so 256 gives the same character as 0. SQL Server's CHAR
            ' returns NULL for values outside 0 to 255.
            F("tchar", Function(a) If(Nz(a(0)), Nothing, Tds.Ansi.GetString({CByte(SqlType.ToLong(a(0)) And &HFF)})))
            F("tnchar", Function(a) If(Nz(a(0)), Nothing, ChrW(CInt(SqlType.ToLong(a(0))))))
            F("tisnumeric", Function(a)
                                If Nz(a(0)) Then Return 0L
                                Dim d As Double
                                Return If(Double.TryParse(SqlType.ToText(a(0)).Trim(), NumberStyles.Float Or NumberStyles.AllowCurrencySymbol, CultureInfo.InvariantCulture, d), 1L, 0L)
                            End Function)
            F("tisdate", Function(a) If(SqlType.ToDateTime(a(0)).HasValue, 1L, 0L))
            F("treverse", Function(a) If(Nz(a(0)), Nothing, New String(SqlType.ToText(a(0)).Reverse().ToArray())))
            F("tstuff", Function(a)
                            If Nz(a(0)) Then Return Nothing
                            Dim s = SqlType.ToText(a(0)), st = CInt(SqlType.ToLong(a(1))) - 1, ln = CInt(SqlType.ToLong(a(2)))
                            If st < 0 OrElse st > s.Length Then Return Nothing
                            Return s.Substring(0, st) & If(Nz(a(3)), "", SqlType.ToText(a(3))) & If(st + ln < s.Length, s.Substring(st + ln), "")
                        End Function)
            ' Has no length check. SQL Server's QUOTENAME returns NULL for input longer than 128
            ' characters.
            F("tquotename", Function(a) If(Nz(a(0)), Nothing, "[" & SqlType.ToText(a(0)).Replace("]", "]]") & "]"))
            F("tconcat", Function(a) String.Concat(a.Select(Function(x) If(Nz(x), "", SqlType.ToText(x)))))
            F("ttrim", Function(a) If(Nz(a(0)), Nothing, SqlType.ToText(a(0)).Trim(" "c)))
            F("tround", Function(a)
                            If Nz(a(0)) Then Return Nothing
                            Dim n = If(a.Length > 1 AndAlso Not Nz(a(1)), CInt(SqlType.ToLong(a(1))), 0)
                            Dim trunc = a.Length > 2 AndAlso Not Nz(a(2)) AndAlso SqlType.ToLong(a(2)) <> 0
                            Dim d = SqlType.ToDecimal(a(0))
                            Dim fm = 1D
                            For k = 1 To Math.Abs(n) : fm *= 10D : Next
                            Dim r As Decimal
                            If n >= 0 Then
                                r = If(trunc, Decimal.Truncate(d * fm) / fm, Math.Round(d, Math.Min(n, 28), MidpointRounding.AwayFromZero))
                            Else
                                r = If(trunc, Decimal.Truncate(d / fm) * fm, Math.Round(d / fm, 0, MidpointRounding.AwayFromZero) * fm)
                            End If
                            If TypeOf a(0) Is Long Then Return CLng(r)
                            Return CDbl(r)
                        End Function)
            ' Returns fixed values for any database that Engine finds. SQL Server reports that
            ' database's actual status, recovery model, access mode and collation.
            F("tdatabaseproperty", Function(a)
                                       If Nz(a(0)) OrElse Engine.FindDb(SqlType.ToText(a(0))) Is Nothing Then Return Nothing
                                       Select Case SqlType.ToText(a(1)).ToLowerInvariant()
                                           Case "status" : Return "ONLINE"
                                           Case "recovery" : Return "SIMPLE"
                                           Case "useraccess" : Return "MULTI_USER"
                                           Case "updateability" : Return "READ_WRITE"
                                           Case "collation" : Return "SQL_Latin1_General_CP1_CI_AS"
                                           Case Else : Return 0L
                                       End Select
                                   End Function)
            F("tdb_name", Function(a) If(Nz(a(0)), Nothing, Engine.DbNameById(CInt(SqlType.ToLong(a(0))))))
            F("tdb_id", Function(a) If(Nz(a(0)), Nothing, CObj(CLng(Engine.DbId(SqlType.ToText(a(0)))))))
            F("tobjname", Function(a)
                              If Nz(a(0)) Then Return Nothing
                              Dim s = SqlType.ToText(a(0))
                              Dim i = s.LastIndexOf("."c)
                              If i >= 0 Then s = s.Substring(i + 1)
                              Return s.Trim("["c, "]"c, """"c)
                          End Function)
            ' The edition is always "Express Edition", the version always ends in ".1", and any
            ' other property gives NULL. SQL Server reports its real values here.
            F("tserverproperty", Function(a)
                                     Select Case SqlType.ToText(a(0)).ToLowerInvariant()
                                         Case "productversion" : Return Tds.VersionMajor & "." & Tds.VersionMinor & "." & Tds.VersionBuild & ".1"
                                         Case "edition" : Return "Express Edition"
                                         Case "servername", "machinename" : Return Tds.ServerName
                                         Case "collation" : Return "SQL_Latin1_General_CP1_CI_AS"
                                         Case Else : Return Nothing
                                     End Select
                                 End Function)
        End Sub

        Private Shared Function Trunc(d As DateTime, unit As Long) As DateTime
            Return New DateTime(d.Ticks - d.Ticks Mod unit)
        End Function

        Public Shared Function PartName(p As String) As String
            Select Case If(p, "").Trim().ToLowerInvariant()
                Case "year", "yy", "yyyy" : Return "year"
                Case "quarter", "qq", "q" : Return "quarter"
                Case "month", "mm", "m" : Return "month"
                Case "dayofyear", "dy", "y" : Return "dayofyear"
                Case "day", "dd", "d", "dayofmonth" : Return "day"
                Case "week", "wk", "ww" : Return "week"
                Case "weekday", "dw", "w", "dayofweek" : Return "weekday"
                Case "hour", "hh" : Return "hour"
                Case "minute", "mi", "n" : Return "minute"
                Case "second", "ss", "s" : Return "second"
                Case "millisecond", "ms" : Return "millisecond"
                Case Else : Return p.ToLowerInvariant()
            End Select
        End Function

        Private Shared Function DatePart(a As Object()) As Object
            Dim d = SqlType.ToDateTime(a(1))
            If Not d.HasValue Then Return Nothing
            Dim df = If(a.Length > 2 AndAlso Not Nz(a(2)), CInt(SqlType.ToLong(a(2))), 7)
            Dim v = d.Value
            Dim dw = Function(x As DateTime) ((CInt(x.DayOfWeek) - (df Mod 7) + 7) Mod 7) + 1
            ' Parts not listed below, such as iso_week, fall through and return NULL. SQL Server
            ' supports iso_week and raises an error for a part name it does not know.
            Select Case PartName(CStr(a(0)))
                Case "year" : Return CLng(v.Year)
                Case "quarter" : Return CLng((v.Month - 1) \ 3 + 1)
                Case "month" : Return CLng(v.Month)
                Case "dayofyear" : Return CLng(v.DayOfYear)
                Case "day" : Return CLng(v.Day)
                Case "week"
                    Dim jan1 = New DateTime(v.Year, 1, 1)
                    Return CLng((v.DayOfYear - 1 + dw(jan1) - 1) \ 7 + 1)
                Case "weekday" : Return CLng(dw(v))
                Case "hour" : Return CLng(v.Hour)
                Case "minute" : Return CLng(v.Minute)
                Case "second" : Return CLng(v.Second)
                Case "millisecond" : Return CLng(v.Millisecond)
            End Select
            Return Nothing
        End Function

        ''' <summary>A stored value in the form SQL Server keeps for the column's type (see Engine.NormalizeTriggers).</summary>
        Public Shared Function Normalize(typeName As String, v As Object) As Object
            If Nz(v) Then Return Nothing
            Dim t = SqlType.Parse(typeName)
            If t Is Nothing Then Return v
            If t.IsDate Then
                If TypeOf v Is String AndAlso CStr(v).Trim() = "" Then Return SqlType.FormatDate(New DateTime(1900, 1, 1))
                Dim d = SqlType.ToDateTime(v)
                If Not d.HasValue Then Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
                Dim r = d.Value
                If t.Name = "date" Then r = r.Date
                If t.Name = "smalldatetime" Then r = New DateTime(r.Ticks - r.Ticks Mod TimeSpan.TicksPerMinute).AddMinutes(If(r.Second >= 30, 1, 0))
                ' Truncates to the whole millisecond. SQL Server's datetime rounds to steps of
                ' .000, .003 or .007 seconds, so stored values such as .005 differ.
                If t.Name = "datetime" Then r = New DateTime(r.Ticks - r.Ticks Mod TimeSpan.TicksPerMillisecond)
                Return SqlType.FormatDate(r)
            End If
            If t.Name = "bit" Then
                If TypeOf v Is String Then
                    Dim sv = CStr(v).Trim()
                    If sv.Equals("true", StringComparison.OrdinalIgnoreCase) Then Return 1L
                    If sv.Equals("false", StringComparison.OrdinalIgnoreCase) Then Return 0L
                End If
                Return If(SqlType.ToLong(v) <> 0, 1L, 0L)
            End If
            ' decimal / numeric / money
            If TypeOf v Is Byte() Then Return v
            If TypeOf v Is String Then
                Dim dd As Decimal
                If CStr(v).Trim() = "" OrElse Not Decimal.TryParse(CStr(v).Trim(), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, dd) Then
                    Throw New SqlError(8114, "Error converting data type varchar to numeric.")
                End If
            End If
            Dim sc = If(t.Name.EndsWith("money"), 4, t.Scale)
            Dim rd = Math.Round(SqlType.ToDecimal(v), Math.Min(sc, 28), MidpointRounding.AwayFromZero)
            If rd = Decimal.Truncate(rd) AndAlso Math.Abs(rd) < 9.0E+18D Then Return CLng(rd)
            Return CDbl(rd)
        End Function

        ''' <summary>CONVERT(type, value, style) / CAST(value AS type).</summary>
        Public Shared Function ConvertTo(typeName As String, v As Object, style As Object) As Object
            If Nz(v) Then Return Nothing
            Dim t = SqlType.Parse(typeName)
            If t Is Nothing Then Return v
            Dim st = If(Nz(style), -1, CInt(SqlType.ToLong(style)))
            If t.IsChar Then
                Dim s As String
                Dim d As DateTime? = Nothing
                If st >= 0 AndAlso TypeOf v Is String Then d = SqlType.ToDateTime(v)
                If d.HasValue Then
                    s = FormatStyle(d.Value, st)
                ElseIf TypeOf v Is Double Then
                    s = CDec(CDbl(v)).ToString(CultureInfo.InvariantCulture)
                Else
                    s = SqlType.ToText(v)
                End If
                If t.Length > 0 AndAlso s.Length > t.Length Then s = s.Substring(0, t.Length)
                If (t.Name = "char" OrElse t.Name = "nchar") AndAlso t.Length > 0 Then s = s.PadRight(t.Length)
                Return s
            End If
            Select Case t.Name
                Case "int", "bigint", "smallint", "tinyint"
                    If TypeOf v Is String AndAlso Not Long.TryParse(CStr(v).Trim(), New Long()) Then
                        Dim dd As Decimal
                        If Not Decimal.TryParse(CStr(v).Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, dd) Then
                            Throw New SqlError(245, "Conversion failed when converting the varchar value '" & CStr(v) & "' to data type " & t.Name & ".")
                        End If
                    End If
                    Return SqlType.ToLong(v)
                Case "bit" : Return If(SqlType.ToLong(v) <> 0, 1L, 0L)
                Case "decimal", "numeric", "money", "smallmoney"
                    Dim sc = If(t.Name.EndsWith("money"), 4, t.Scale)
                    ' The rounded Decimal is returned as a Double, so values with more than about
                    ' 15 significant digits lose precision. SQL Server keeps decimal and money
                    ' exact.
                    Return CDbl(Math.Round(SqlType.ToDecimal(v), Math.Min(sc, 28), MidpointRounding.AwayFromZero))
                Case "float", "real" : Return SqlType.ToDouble(v)
                Case "datetime", "smalldatetime", "date", "datetime2", "time"
                    Dim d As DateTime? = Nothing
                    If TypeOf v Is String AndAlso (st = 103 OrElse st = 104 OrElse st = 105 OrElse st = 3) Then
                        Dim x As DateTime
                        If DateTime.TryParseExact(CStr(v).Trim(), {"dd/MM/yyyy", "d/M/yyyy", "dd.MM.yyyy", "dd-MM-yyyy", "dd/MM/yy", "dd/MM/yyyy HH:mm:ss"}, CultureInfo.InvariantCulture, DateTimeStyles.None, x) Then d = x
                    End If
                    If Not d.HasValue Then d = SqlType.ToDateTime(v)
                    If Not d.HasValue Then Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
                    Dim r = d.Value
                    If t.Name = "date" Then r = r.Date
                    Return SqlType.FormatDate(r)
                Case "binary", "varbinary", "image"
                    If TypeOf v Is Byte() Then Return v
                    Return Tds.Ansi.GetBytes(SqlType.ToText(v))
            End Select
            Return v
        End Function

        Private Shared Function FormatStyle(d As DateTime, st As Integer) As String
            Dim inv = CultureInfo.InvariantCulture
            Select Case st
                Case 1 : Return d.ToString("MM/dd/yy", inv)
                Case 101 : Return d.ToString("MM/dd/yyyy", inv)
                Case 2 : Return d.ToString("yy.MM.dd", inv)
                Case 102 : Return d.ToString("yyyy.MM.dd", inv)
                Case 3 : Return d.ToString("dd/MM/yy", inv)
                Case 103 : Return d.ToString("dd/MM/yyyy", inv)
                Case 4 : Return d.ToString("dd.MM.yy", inv)
                Case 104 : Return d.ToString("dd.MM.yyyy", inv)
                Case 5 : Return d.ToString("dd-MM-yy", inv)
                Case 105 : Return d.ToString("dd-MM-yyyy", inv)
                Case 8, 108 : Return d.ToString("HH:mm:ss", inv)
                Case 10 : Return d.ToString("MM-dd-yy", inv)
                Case 110 : Return d.ToString("MM-dd-yyyy", inv)
                Case 11 : Return d.ToString("yy/MM/dd", inv)
                Case 111 : Return d.ToString("yyyy/MM/dd", inv)
                Case 12 : Return d.ToString("yyMMdd", inv)
                Case 112 : Return d.ToString("yyyyMMdd", inv)
                Case 14, 114 : Return d.ToString("HH:mm:ss:fff", inv)
                Case 20, 120 : Return d.ToString("yyyy-MM-dd HH:mm:ss", inv)
                Case 21, 121, 25 : Return d.ToString("yyyy-MM-dd HH:mm:ss.fff", inv)
                Case 23 : Return d.ToString("yyyy-MM-dd", inv)
                Case 126 : Return d.ToString("yyyy-MM-ddTHH:mm:ss.fff", inv)
                Case Else : Return d.ToString("MMM dd yyyy h:mmtt", inv).Replace(" 0", "  ")
            End Select
        End Function
    End Class
End Namespace
