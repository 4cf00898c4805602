' SQL Server stand-in (stands in for Microsoft SQL Server): T-SQL tokens and their rewriting into SQLite SQL
' (functions, string "+", TOP, [ ] and dbo. names, select-list aliases), and the typing of select items.
Namespace SqlServerStandIn

    Public Enum TK
        Ident
        QIdent
        Str
        Num
        Hex
        Var
        Op
    End Enum

    Public Class Tok
        Public Kind As TK
        Public Text As String   ' as written
        Public Val As String    ' identifier name / string content
        Public Up As String     ' upper-case name for identifiers, text otherwise
        Public Pos As Integer, EndPos As Integer
        Public Function [Is](s As String) As Boolean
            Return (Kind = TK.Ident OrElse Kind = TK.Op) AndAlso Up = s
        End Function
        Public ReadOnly Property IsName As Boolean
            Get
                Return Kind = TK.Ident OrElse Kind = TK.QIdent
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>What a translation needs to know: the database (tables, views, their column types) and the variables.</summary>
    Public Class TCtx
        Public Db As Database
        Public Vars As Dictionary(Of String, Param)
        Public Session As Session
        Public UsedVars As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Public Tables As New List(Of String)
        Public Special As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)   ' virtual system tables used

        Public Function ColumnType(name As String, Optional qualifier As String = Nothing) As SqlType
            If Db Is Nothing Then Return Nothing
            For Each t In Tables
                Dim cols = Db.Columns(t)
                If cols Is Nothing Then Continue For
                For Each c In cols
                    If c.Name.Equals(name, StringComparison.OrdinalIgnoreCase) Then Return c.Type
                Next
            Next
            Return Nothing
        End Function

        Public Function VarType(name As String) As SqlType
            Dim p As Param = Nothing
            If Vars IsNot Nothing AndAlso Vars.TryGetValue(name, p) Then Return p.Type
            Return Nothing
        End Function
    End Class

    Public Module Translator

        Public ReadOnly StatementStarts As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "SELECT", "INSERT", "UPDATE", "DELETE", "CREATE", "ALTER", "DROP", "EXEC", "EXECUTE", "IF", "DECLARE", "SET", "USE",
            "TRUNCATE", "DBCC", "BACKUP", "RESTORE", "BEGIN", "COMMIT", "ROLLBACK", "PRINT", "RETURN", "GO", "GRANT", "DENY", "REVOKE",
            "KILL", "RAISERROR", "WHILE", "OPEN", "CLOSE", "FETCH", "DEALLOCATE", "WAITFOR", "SAVE", "ELSE", "END", "MERGE", "CHECKPOINT"}

        ' ---------------- tokenizer ----------------
        Public Function Tokenize(sql As String) As List(Of Tok)
            Dim r As New List(Of Tok)
            Dim i = 0, n = sql.Length
            While i < n
                Dim c = sql(i)
                If Char.IsWhiteSpace(c) Then i += 1 : Continue While
                If c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                    While i < n AndAlso sql(i) <> vbLf(0) : i += 1 : End While
                    Continue While
                End If
                If c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                    Dim e = sql.IndexOf("*/", i + 2)
                    i = If(e < 0, n, e + 2)
                    Continue While
                End If
                Dim t As New Tok With {.Pos = i}
                If c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c) Then
                    If c <> "'"c Then i += 1
                    Dim sb As New StringBuilder()
                    i += 1
                    While i < n
                        If sql(i) = "'"c Then
                            If i + 1 < n AndAlso sql(i + 1) = "'"c Then sb.Append("'"c) : i += 2 : Continue While
                            i += 1 : Exit While
                        End If
                        sb.Append(sql(i)) : i += 1
                    End While
                    t.Kind = TK.Str : t.Val = sb.ToString()
                ElseIf c = "["c OrElse c = """"c Then
                    Dim close = If(c = "["c, "]"c, """"c)
                    Dim sb As New StringBuilder()
                    i += 1
                    While i < n
                        If sql(i) = close Then
                            If i + 1 < n AndAlso sql(i + 1) = close Then sb.Append(close) : i += 2 : Continue While
                            i += 1 : Exit While
                        End If
                        sb.Append(sql(i)) : i += 1
                    End While
                    t.Kind = TK.QIdent : t.Val = sb.ToString()
                ElseIf c = "0"c AndAlso i + 1 < n AndAlso (sql(i + 1) = "x"c OrElse sql(i + 1) = "X"c) Then
                    i += 2
                    While i < n AndAlso Uri.IsHexDigit(sql(i)) : i += 1 : End While
                    t.Kind = TK.Hex : t.Val = sql.Substring(t.Pos + 2, i - t.Pos - 2)
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                    While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c) : i += 1 : End While
                    If i < n AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) AndAlso i + 1 < n AndAlso (Char.IsDigit(sql(i + 1)) OrElse ((sql(i + 1) = "-"c OrElse sql(i + 1) = "+"c) AndAlso i + 2 < n AndAlso Char.IsDigit(sql(i + 2)))) Then
                        i += 2
                        While i < n AndAlso Char.IsDigit(sql(i)) : i += 1 : End While
                    End If
                    t.Kind = TK.Num
                ElseIf c = "@"c OrElse Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                    i += 1
                    If c = "@"c AndAlso i < n AndAlso sql(i) = "@"c Then i += 1
                    While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "$"c OrElse sql(i) = "#"c OrElse sql(i) = "@"c) : i += 1 : End While
                    t.Kind = If(c = "@"c, TK.Var, TK.Ident)
                    t.Val = sql.Substring(t.Pos, i - t.Pos)
                Else
                    Dim two = If(i + 1 < n, sql.Substring(i, 2), "")
                    If two = "<=" OrElse two = ">=" OrElse two = "<>" OrElse two = "!=" OrElse two = "!<" OrElse two = "!>" OrElse two = "||" Then
                        i += 2
                    Else
                        i += 1
                    End If
                    t.Kind = TK.Op
                End If
                t.EndPos = i
                t.Text = sql.Substring(t.Pos, i - t.Pos)
                t.Up = If(t.Kind = TK.Ident OrElse t.Kind = TK.Var, t.Text.ToUpperInvariant(), t.Text)
                If t.Kind = TK.Op AndAlso t.Text = "!<" Then t.Text = ">=" : t.Up = ">="
                If t.Kind = TK.Op AndAlso t.Text = "!>" Then t.Text = "<=" : t.Up = "<="
                If t.Kind = TK.QIdent Then t.Up = t.Val.ToUpperInvariant()
                If t.Kind = TK.Ident Then t.Val = t.Text
                r.Add(t)
            End While
            Return r
        End Function

        Public Function Matching(toks As List(Of Tok), open As Integer, Optional limit As Integer = -1) As Integer
            If limit < 0 Then limit = toks.Count
            Dim d = 0
            For j = open To limit - 1
                If toks(j).Kind = TK.Op Then
                    If toks(j).Text = "(" Then d += 1
                    If toks(j).Text = ")" Then
                        d -= 1
                        If d = 0 Then Return j
                    End If
                End If
            Next
            Return limit - 1
        End Function

        ''' <summary>Splits [a,b) at depth-0 commas.</summary>
        Public Function SplitCommas(toks As List(Of Tok), a As Integer, b As Integer) As List(Of (Integer, Integer))
            Dim r As New List(Of (Integer, Integer))
            Dim d = 0, s = a
            For j = a To b - 1
                Dim t = toks(j)
                If t.Kind = TK.Op Then
                    If t.Text = "(" Then d += 1
                    If t.Text = ")" Then d -= 1
                    If t.Text = "," AndAlso d = 0 Then r.Add((s, j)) : s = j + 1
                End If
            Next
            If b > s OrElse r.Count > 0 Then r.Add((s, b))
            Return r
        End Function

        Public Function Quote(name As String) As String
            Return """" & name.Replace("""", """""") & """"
        End Function

        Public Function Lit(s As String) As String
            Return "'" & s.Replace("'", "''") & "'"
        End Function

        Public Function SourceText(sql As String, toks As List(Of Tok), a As Integer, b As Integer) As String
            If b <= a Then Return ""
            Return sql.Substring(toks(a).Pos, toks(b - 1).EndPos - toks(a).Pos)
        End Function

        ''' <summary>"@a int, @b varchar(20) OUTPUT" → params with their types.</summary>
        Public Function ParseParamDecl(decl As String) As List(Of Param)
            Dim r As New List(Of Param)
            Dim toks = Tokenize(If(decl, ""))
            For Each seg In SplitCommas(toks, 0, toks.Count)
                If seg.Item2 <= seg.Item1 OrElse toks(seg.Item1).Kind <> TK.Var Then Continue For
                Dim p As New Param With {.Name = toks(seg.Item1).Text}
                Dim j = seg.Item1 + 1
                If j < seg.Item2 AndAlso toks(j).Is("AS") Then j += 1
                Dim e = j
                While e < seg.Item2 AndAlso Not toks(e).Is("=") AndAlso Not toks(e).Is("OUTPUT") AndAlso Not toks(e).Is("OUT") AndAlso Not toks(e).Is("READONLY") : e += 1 : End While
                p.Type = SqlType.Parse(String.Join(" ", toks.Skip(j).Take(e - j).Select(Function(x) If(x.Kind = TK.QIdent, x.Val, x.Text))))
                If e < seg.Item2 AndAlso toks(e).Is("=") AndAlso e + 1 < seg.Item2 Then
                    Dim dt = toks(e + 1)
                    If dt.Kind = TK.Str Then p.Value = dt.Val
                    If dt.Kind = TK.Num Then p.Value = dt.Text
                    If dt.Is("-") AndAlso e + 2 < seg.Item2 Then p.Value = "-" & toks(e + 2).Text
                End If
                r.Add(p)
            Next
            Return r
        End Function

        ' ---------------- names ----------------

        Private ReadOnly SystemNames As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"sys.databases", "sys_databases"}, {"sysdatabases", "sys_databases"}, {"sysprocesses", "sys_sysprocesses"}, {"sys.sysprocesses", "sys_sysprocesses"},
            {"INFORMATION_SCHEMA.COLUMNS", "isc_columns"}, {"INFORMATION_SCHEMA.TABLES", "isc_tables"}, {"INFORMATION_SCHEMA.ROUTINES", "isc_routines"},
            {"INFORMATION_SCHEMA.VIEWS", "isc_views"},
            {"sysobjects", "sys_objects"}, {"sys.objects", "sys_objects"}, {"sys.tables", "sys_tables"}, {"sys.views", "sys_views"},
            {"sys.procedures", "sys_procedures"}, {"syscolumns", "sys_columns"}, {"sys.columns", "sys_columns"}, {"sys.types", "sys_types"}, {"systypes", "sys_types"}}

        ''' <summary>Reads a (possibly qualified) object name at i: [db.][schema.]name, db..name. Returns the last part; i moves past it.</summary>
        Public Function ReadObjectName(toks As List(Of Tok), ByRef i As Integer, Optional ByRef full As String = Nothing) As String
            Dim parts As New List(Of String)
            Dim j = i
            If j >= toks.Count OrElse Not toks(j).IsName Then Return Nothing
            parts.Add(toks(j).Val) : j += 1
            While j + 1 < toks.Count AndAlso toks(j).Is(".")
                If toks(j + 1).Is(".") Then
                    parts.Add("") : j += 1
                    Continue While
                End If
                If Not toks(j + 1).IsName Then Exit While
                parts.Add(toks(j + 1).Val) : j += 2
            End While
            i = j
            Dim last = parts(parts.Count - 1)
            full = If(parts.Count >= 2, parts(parts.Count - 2) & "." & last, last)
            Return last
        End Function

        ' ---------------- expressions ----------------

        Private ReadOnly StringFuncs As New HashSet(Of String) From {"SUBSTRING", "LEFT", "RIGHT", "LTRIM", "RTRIM", "UPPER", "LOWER", "REPLACE", "STR", "SPACE", "REPLICATE", "CHAR", "NCHAR", "DB_NAME", "HOST_NAME", "SUSER_SNAME", "USER_NAME", "NEWID", "DATENAME", "REVERSE", "STUFF", "QUOTENAME", "CONCAT", "FORMAT", "TRIM"}

        Private ReadOnly Boundaries As New HashSet(Of String) From {",", "=", "<", ">", "<=", ">=", "<>", "!=", "AND", "OR", "NOT", "AS", "FROM", "WHERE", "THEN", "ELSE", "WHEN", "END", "CASE", "ON", "SELECT", "SET", "VALUES", "BY", "HAVING", "LIKE", "IN", "IS", "BETWEEN", "ORDER", "GROUP", "UNION", "JOIN", "INTO", "TOP", "DISTINCT", "EXISTS", "ASC", "DESC", "LEFT", "RIGHT", "INNER", "OUTER", "CROSS", "FULL", "ALL", "RETURN", "IF", "BEGIN"}

        Private Function IsBoundary(t As Tok) As Boolean
            If t.Kind = TK.Op Then Return Boundaries.Contains(t.Text)
            If t.Kind = TK.Ident Then Return Boundaries.Contains(t.Up)
            Return False
        End Function

        ''' <summary>Marks the "+" tokens in [a,b) (depth 0 of that range) that join strings.</summary>
        Private Function ConcatPlus(toks As List(Of Tok), a As Integer, b As Integer, ctx As TCtx) As HashSet(Of Integer)
            Dim r As New HashSet(Of Integer)
            Dim segPlus As New List(Of Integer)
            Dim segStr = False
            Dim opStart = a
            Dim j = a
            Dim flush = Sub()
                            If segStr Then
                                For Each p In segPlus : r.Add(p) : Next
                            End If
                            segPlus.Clear() : segStr = False
                        End Sub
            While j < b
                Dim t = toks(j)
                If t.Is("(") Then
                    j = Matching(toks, j, b) + 1
                    Continue While
                End If
                If t.Is("CASE") Then
                    ' a CASE expression is one operand
                    Dim d = 0, k = j
                    While k < b
                        If toks(k).Is("CASE") Then d += 1
                        If toks(k).Is("END") Then d -= 1 : If d = 0 Then Exit While
                        k += 1
                    End While
                    j = k + 1
                    Continue While
                End If
                If IsBoundary(t) Then
                    If segPlus.Count > 0 Then CheckOperand(toks, opStart, j, ctx, segStr)
                    flush()
                    opStart = j + 1
                ElseIf t.Is("+") OrElse t.Is("-") OrElse t.Is("*") OrElse t.Is("/") OrElse t.Is("%") Then
                    CheckOperand(toks, opStart, j, ctx, segStr)
                    If t.Is("+") Then segPlus.Add(j)
                    opStart = j + 1
                End If
                j += 1
            End While
            If segPlus.Count > 0 Then CheckOperand(toks, opStart, b, ctx, segStr)
            flush()
            Return r
        End Function

        Private Sub CheckOperand(toks As List(Of Tok), a As Integer, b As Integer, ctx As TCtx, ByRef isStr As Boolean)
            If isStr OrElse b <= a Then Return
            Dim t = InferType(toks, a, b, ctx)
            If t IsNot Nothing AndAlso t.IsChar Then isStr = True
        End Sub

        ''' <summary>T-SQL expression/clause text [a,b) → SQLite text.</summary>
        Public Function Emit(toks As List(Of Tok), a As Integer, b As Integer, ctx As TCtx) As String
            Dim sb As New StringBuilder()
            Dim plus = ConcatPlus(toks, a, b, ctx)
            Dim j = a
            While j < b
                Dim t = toks(j)
                Dim nxt = If(j + 1 < b, toks(j + 1), Nothing)
                Select Case t.Kind
                    Case TK.Str
                        sb.Append(Lit(t.Val))
                    Case TK.Hex
                        sb.Append("X'" & If(t.Val.Length Mod 2 = 1, "0", "") & t.Val & "'")
                    Case TK.Num
                        sb.Append(t.Text)
                    Case TK.Var
                        Select Case t.Up
                            Case "@@IDENTITY" : sb.Append("(SELECT v FROM __lastid)")
                            ' SQLite's changes() counts only rows changed by the last INSERT,
                            ' UPDATE or DELETE, so after a SELECT this does not give the number of
                            ' rows returned, as SQL Server's @@ROWCOUNT does.
                            Case "@@ROWCOUNT" : sb.Append("changes()")
                            ' These always read 0 here, even inside an open transaction or after a
                            ' failed statement, where SQL Server reports the transaction count,
                            ' the last error number and the nesting level.
                            Case "@@ERROR", "@@TRANCOUNT", "@@NESTLEVEL" : sb.Append("0")
                            Case "@@SPID" : sb.Append(If(ctx.Session Is Nothing, 0, ctx.Session.Spid))
                            ' A fixed version string, not one read from the SQLite library in use.
                            Case "@@VERSION" : sb.Append(Lit("Microsoft SQL Server 2008 R2 (stand-in over SQLite) 10.50.1600.1"))
                            Case "@@SERVERNAME" : sb.Append(Lit(Tds.ServerName))
                            Case "@@DATEFIRST" : sb.Append(If(ctx.Session Is Nothing, 7, ctx.Session.DateFirst))
                            Case Else
                                ctx.UsedVars.Add(t.Text)
                                sb.Append(t.Text)
                        End Select
                    Case TK.Op
                        If t.Text = "(" Then
                            Dim m = Matching(toks, j, b)
                            If m = j + 2 AndAlso toks(j + 1).Is("NOLOCK") Then j = m + 1 : Continue While
                            If j + 1 < m AndAlso toks(j + 1).Is("SELECT") Then
                                sb.Append("(" & EmitSelect(toks, j + 1, m, ctx) & ")")
                            Else
                                sb.Append("(" & Emit(toks, j + 1, m, ctx) & ")")
                            End If
                            j = m + 1
                            Continue While
                        ElseIf t.Text = "+" AndAlso plus.Contains(j) Then
                            sb.Append("||")
                        ElseIf t.Text = "{" OrElse t.Text = "}" Then
                            ' ODBC escape { fn ... }: the braces go
                        ElseIf t.Text = "." AndAlso nxt IsNot Nothing AndAlso nxt.Is(".") Then
                            ' db..name: handled with the name
                        Else
                            sb.Append(t.Text)
                        End If
                    Case TK.Ident, TK.QIdent
                        If t.Kind = TK.Ident AndAlso t.Up = "FN" AndAlso j > a AndAlso toks(j - 1).Is("{") Then j += 1 : Continue While
                        ' The NOLOCK hint is dropped, so the read runs under SQLite's own locking
                        ' rather than SQL Server's read-uncommitted behaviour.
                        If t.Kind = TK.Ident AndAlso t.Up = "WITH" AndAlso nxt IsNot Nothing AndAlso nxt.Is("(") AndAlso j + 2 < b AndAlso toks(j + 2).Is("NOLOCK") Then
                            j = Matching(toks, j + 1, b) + 1 : Continue While
                        End If
                        If t.Kind = TK.Ident AndAlso nxt IsNot Nothing AndAlso nxt.Is("(") AndAlso Not IsKeywordBeforeParen(t.Up) Then
                            Dim m = Matching(toks, j + 1, b)
                            sb.Append(EmitFunction(toks, j, m, ctx))
                            j = m + 1
                            Continue While
                        End If
                        If t.Kind = TK.Ident AndAlso t.Up = "CURRENT_TIMESTAMP" Then sb.Append(GetDateSql) : j += 1 : Continue While
                        ' qualified names: drop db and schema parts, map system views
                        If nxt IsNot Nothing AndAlso nxt.Is(".") Then
                            Dim k = j
                            Dim full As String = Nothing
                            Dim last = ReadObjectName(toks, k, full)
                            Dim partsCount = CountParts(toks, j, k)
                            Dim mapped As String = Nothing
                            If SystemNames.TryGetValue(full, mapped) OrElse (partsCount >= 2 AndAlso SystemNames.TryGetValue(last, mapped) AndAlso Not last.Equals("columns", StringComparison.OrdinalIgnoreCase)) Then
                                ctx.Special.Add(mapped) : sb.Append(mapped)
                            ElseIf partsCount = 2 AndAlso Not IsSchema(toks(j)) Then
                                ' alias.column or table.column
                                sb.Append(QuoteName(toks(j)) & "." & QuoteName(toks(k - 1)))
                            Else
                                If k < b AndAlso toks(k).Is("(") Then
                                    ' schema-qualified function call: dbo.fn(...)
                                    Dim m = Matching(toks, k, b)
                                    sb.Append(EmitFunction(toks, k - 1, m, ctx))
                                    j = m + 1
                                    Continue While
                                End If
                                If ctx.Db IsNot Nothing AndAlso ctx.Db.IsTableOrView(last) Then ctx.Tables.Add(last)
                                sb.Append(QuoteName(toks(k - 1)))
                            End If
                            j = k
                            AppendSpace(sb)
                            Continue While
                        End If
                        Dim mappedName As String = Nothing
                        If SystemNames.TryGetValue(t.Val, mappedName) AndAlso t.Val.IndexOf("."c) < 0 AndAlso (j = a OrElse toks(j - 1).Is("FROM") OrElse toks(j - 1).Is("JOIN") OrElse toks(j - 1).Is(",")) AndAlso Not t.Val.Equals("syscolumns", StringComparison.OrdinalIgnoreCase) OrElse (mappedName IsNot Nothing AndAlso t.Val.Equals("sysprocesses", StringComparison.OrdinalIgnoreCase)) Then
                            ctx.Special.Add(mappedName) : sb.Append(mappedName)
                        ElseIf t.Kind = TK.QIdent Then
                            sb.Append(Quote(t.Val))
                        Else
                            sb.Append(t.Text)
                        End If
                End Select
                AppendSpace(sb)
                j += 1
            End While
            Return sb.ToString().TrimEnd()
        End Function

        Private Sub AppendSpace(sb As StringBuilder)
            sb.Append(" "c)
        End Sub

        Private Function CountParts(toks As List(Of Tok), a As Integer, b As Integer) As Integer
            Dim n = 0
            For j = a To b - 1
                If toks(j).IsName Then n += 1
                If toks(j).Is(".") AndAlso j + 1 < b AndAlso toks(j + 1).Is(".") Then n += 1
            Next
            Return n
        End Function

        Private Function IsSchema(t As Tok) As Boolean
            Return t.Up = "DBO" OrElse t.Up = "SYS" OrElse t.Up = "INFORMATION_SCHEMA"
        End Function

        Private Function QuoteName(t As Tok) As String
            Return If(t.Kind = TK.QIdent, Quote(t.Val), t.Text)
        End Function

        Private ReadOnly KeywordsBeforeParen As New HashSet(Of String) From {"IN", "AS", "ON", "AND", "OR", "NOT", "EXISTS", "VALUES", "FROM", "JOIN", "WHERE", "SELECT", "INTO", "THEN", "ELSE", "WHEN", "IS", "BY", "HAVING", "TOP", "SET", "CASE", "KEY", "REFERENCES", "OVER", "WITH", "UNION", "ALL", "DISTINCT", "RETURN", "IF", "BETWEEN", "LIKE", "END", "BEGIN", "PRIMARY", "UNIQUE", "CHECK", "DEFAULT", "OUTPUT", "EXEC", "EXECUTE", "TABLE", "VIEW", "INDEX", "CONSTRAINT", "FOREIGN", "ORDER", "GROUP", "PERCENT", "ADD", "WHILE", "USING", "PROCEDURE", "PROC"}

        Private Function IsKeywordBeforeParen(up As String) As Boolean
            Return KeywordsBeforeParen.Contains(up)
        End Function

        Public Const GetDateSql As String = "(strftime('%Y-%m-%d %H:%M:%f','now','localtime') COLLATE SQLDT)"

        ''' <summary>Type written in a CONVERT/CAST: tokens [a,b) → SqlType.</summary>
        Private Function CastType(toks As List(Of Tok), a As Integer, b As Integer) As SqlType
            Dim t = SqlType.Parse(String.Join(" ", toks.Skip(a).Take(b - a).Select(Function(x) If(x.Kind = TK.QIdent, x.Val, x.Text))))
            ' CAST/CONVERT to char types without a length take 30 characters
            If t IsNot Nothing AndAlso (t.Name = "char" OrElse t.Name = "varchar" OrElse t.Name = "nchar" OrElse t.Name = "nvarchar" OrElse t.Name = "binary" OrElse t.Name = "varbinary") AndAlso Not toks.Skip(a).Take(b - a).Any(Function(x) x.Is("(")) Then t.Length = 30
            Return t
        End Function

        Private Function WrapTyped(expr As String, t As SqlType) As String
            If t Is Nothing Then Return expr
            If t.IsDate Then Return "(" & expr & " COLLATE SQLDT)"
            If t.IsChar Then Return "(CAST(" & expr & " AS TEXT) COLLATE SQLCI)"
            Select Case t.Name
                Case "int", "bigint", "smallint", "tinyint", "bit" : Return "CAST(" & expr & " AS INTEGER)"
                Case "decimal", "numeric", "money", "smallmoney" : Return "CAST(" & expr & " AS NUMERIC)"
                Case "float", "real" : Return "CAST(" & expr & " AS REAL)"
            End Select
            Return expr
        End Function

        Private Function EmitFunction(toks As List(Of Tok), nameAt As Integer, closeAt As Integer, ctx As TCtx) As String
            Dim name = toks(nameAt).Up
            Dim args = SplitCommas(toks, nameAt + 2, closeAt)
            If args.Count = 1 AndAlso args(0).Item1 = args(0).Item2 Then args.Clear()
            Dim A = Function(k As Integer) Emit(toks, args(k).Item1, args(k).Item2, ctx)
            Dim PartLit = Function(k As Integer) Lit(String.Join("", toks.Skip(args(k).Item1).Take(args(k).Item2 - args(k).Item1).Select(Function(x) If(x.Kind = TK.Str OrElse x.Kind = TK.QIdent, x.Val, x.Text))))
            Dim all = Function() String.Join(", ", Enumerable.Range(0, args.Count).Select(Function(k) A(k)))
            Select Case name
                Case "SUBSTRING" : Return "(substr(" & all() & ") COLLATE SQLCI)"
                Case "LEN" : Return "CAST(tlen(" & all() & ") AS INTEGER)"
                Case "DATALENGTH" : Return "CAST(length(" & all() & ") AS INTEGER)"
                Case "LEFT" : Return "(tleft(" & all() & ") COLLATE SQLCI)"
                Case "RIGHT" : Return "(tright(" & all() & ") COLLATE SQLCI)"
                Case "UPPER", "LOWER", "LTRIM", "RTRIM", "REPLACE" : Return "(" & name.ToLowerInvariant() & "(" & all() & ") COLLATE SQLCI)"
                Case "ISNULL" : Return "ifnull(" & all() & ")"
                Case "YEAR", "MONTH", "DAY", "WEEK", "DAYOFWEEK", "DAYOFMONTH", "DAYOFYEAR", "QUARTER", "HOUR", "MINUTE", "SECOND"
                    Return "CAST(tdatepart(" & Lit(name) & ", " & all() & If(ctx.Session Is Nothing, ", 7", ", " & ctx.Session.DateFirst) & ") AS INTEGER)"
                Case "DATEPART"
                    Return "CAST(tdatepart(" & PartLit(0) & ", " & A(1) & If(ctx.Session Is Nothing, ", 7", ", " & ctx.Session.DateFirst) & ") AS INTEGER)"
                Case "DATENAME"
                    Return "tdatename(" & PartLit(0) & ", " & A(1) & ")"
                Case "DATEADD" : Return "(tdateadd(" & PartLit(0) & ", " & A(1) & ", " & A(2) & ") COLLATE SQLDT)"
                Case "DATEDIFF" : Return "CAST(tdatediff(" & PartLit(0) & ", " & A(1) & ", " & A(2) & If(ctx.Session Is Nothing, ", 7", ", " & ctx.Session.DateFirst) & ") AS INTEGER)"
                Case "GETDATE", "SYSDATETIME", "NOW", "CURDATE" : Return GetDateSql
                Case "GETUTCDATE" : Return "(strftime('%Y-%m-%d %H:%M:%f','now') COLLATE SQLDT)"
                Case "CONVERT", "TRY_CONVERT"
                    Dim t = CastType(toks, args(0).Item1, args(0).Item2)
                    Return WrapTyped("tconvert(" & Lit(If(t Is Nothing, "varchar", t.ToString())) & ", " & A(1) & ", " & If(args.Count > 2, A(2), "NULL") & ")", t)
                Case "CAST", "TRY_CAST"
                    ' CAST(expr AS type)
                    Dim asAt = -1, d = 0
                    For k = nameAt + 2 To closeAt - 1
                        If toks(k).Is("(") Then d += 1
                        If toks(k).Is(")") Then d -= 1
                        If d = 0 AndAlso toks(k).Is("AS") Then asAt = k
                    Next
                    If asAt < 0 Then Return "CAST(" & Emit(toks, nameAt + 2, closeAt, ctx) & ")"
                    Dim t = CastType(toks, asAt + 1, closeAt)
                    Return WrapTyped("tconvert(" & Lit(If(t Is Nothing, "varchar", t.ToString())) & ", " & Emit(toks, nameAt + 2, asAt, ctx) & ", NULL)", t)
                Case "CHARINDEX" : Return "CAST(tcharindex(" & all() & ") AS INTEGER)"
                Case "PATINDEX" : Return "CAST(tpatindex(" & all() & ") AS INTEGER)"
                Case "STR" : Return "tstr(" & all() & ")"
                Case "SPACE" : Return "tspace(" & all() & ")"
                Case "REPLICATE" : Return "treplicate(" & all() & ")"
                Case "NEWID" : Return "tnewid()"
                Case "FLOOR", "CEILING", "POWER", "SQUARE", "SQRT", "SIGN", "LOG", "EXP", "PI", "RAND", "ASCII", "UNICODE", "ISNUMERIC", "ISDATE", "REVERSE", "STUFF", "QUOTENAME", "CONCAT", "TRIM", "CHAR", "NCHAR", "DB_ID"
                    Return "t" & name.ToLowerInvariant() & "(" & all() & ")"
                Case "ROUND" : Return "tround(" & all() & ")"
                Case "DB_NAME" : Return If(args.Count = 0, Lit(If(ctx.Session Is Nothing, "master", ctx.Session.Database)), "tdb_name(" & all() & ")")
                Case "OBJECT_ID"
                    ' The ids are SQLite rowids, with procedures offset by 1000000, so they differ
                    ' from the object ids SQL Server gives; only tables and views in sqlite_master
                    ' and names in __procs are found.
                    Return "(SELECT rowid FROM sqlite_master WHERE name = tobjname(" & A(0) & ") COLLATE NOCASE AND type IN ('table','view') UNION ALL SELECT 1000000 + rowid FROM __procs WHERE name = tobjname(" & A(0) & ") COLLATE NOCASE LIMIT 1)"
                Case "OBJECT_NAME" : Return "(SELECT name FROM sqlite_master WHERE rowid = " & A(0) & ")"
                Case "COLUMNPROPERTY"
                    Return "(SELECT CASE WHEN EXISTS (SELECT 1 FROM __identity WHERE tbl = (SELECT name FROM sqlite_master WHERE rowid = " & A(0) & ") COLLATE NOCASE AND col = " & A(1) & " COLLATE NOCASE) THEN 1 ELSE 0 END)"
                Case "COUNT_BIG" : Return "count(" & all() & ")"
                Case "HOST_NAME" : Return Lit(If(ctx.Session Is Nothing, "", ctx.Session.HostName))
                ' Always 'sa', whatever login the client used, where SQL Server names the actual
                ' login or user.
                Case "SUSER_SNAME", "USER_NAME", "SUSER_NAME", "CURRENT_USER" : Return "'sa'"
                Case "SCOPE_IDENTITY", "IDENT_CURRENT" : Return "(SELECT v FROM __lastid)"
                Case "SERVERPROPERTY" : Return "tserverproperty(" & all() & ")"
                Case "IIF" : Return "(CASE WHEN " & A(0) & " THEN " & A(1) & " ELSE " & A(2) & " END)"
                ' Full-text properties always read 0 here, whatever is asked.
                Case "FULLTEXTSERVICEPROPERTY", "FULLTEXTCATALOGPROPERTY" : Return "0"
                Case "DATABASEPROPERTYEX" : Return "tdatabaseproperty(" & all() & ")"
                ' Permission and role checks always report 1 here, whatever the login, where SQL
                ' Server checks the actual rights.
                Case "HAS_DBACCESS", "IS_SRVROLEMEMBER", "IS_MEMBER" : Return "1"
                Case Else
                    Return toks(nameAt).Text & "(" & all() & ")"
            End Select
        End Function

        ' ---------------- SELECT ----------------

        Public Class SelectShape
            Public ItemsStart As Integer, ItemsEnd As Integer     ' select list range
            Public Items As New List(Of (Integer, Integer))
            Public IntoAt As Integer = -1                          ' SELECT ... INTO t
            Public Top As String                                   ' TOP n (not PERCENT)
            Public FromAt As Integer = -1
        End Class

        ''' <summary>Finds the select list of the SELECT at a (range [a,b)).</summary>
        Public Function Shape(toks As List(Of Tok), a As Integer, b As Integer) As SelectShape
            Dim s As New SelectShape()
            Dim j = a + 1
            If j < b AndAlso (toks(j).Is("DISTINCT") OrElse toks(j).Is("ALL")) Then j += 1
            If j < b AndAlso toks(j).Is("TOP") Then
                Dim k = j + 1
                If k < b AndAlso toks(k).Is("(") Then
                    Dim m = Matching(toks, k, b)
                    s.Top = String.Join("", toks.Skip(k + 1).Take(m - k - 1).Select(Function(x) x.Text))
                    k = m + 1
                Else
                    s.Top = toks(k).Text : k += 1
                End If
                ' With PERCENT no LIMIT is added, so every row comes back, where SQL Server
                ' returns only that percentage of the rows.
                If k < b AndAlso toks(k).Is("PERCENT") Then s.Top = Nothing : k += 1
                ' WITH TIES is skipped, so LIMIT n drops rows that tie with the last one, which
                ' SQL Server would also return.
                If k < b AndAlso toks(k).Is("WITH") AndAlso k + 1 < b AndAlso toks(k + 1).Is("TIES") Then k += 2
                j = k
            End If
            s.ItemsStart = j
            Dim d = 0, e = j
            While e < b
                Dim t = toks(e)
                If t.Is("(") Then d += 1
                If t.Is(")") Then d -= 1
                If d = 0 AndAlso (t.Is("FROM") OrElse t.Is("INTO") OrElse t.Is("WHERE") OrElse t.Is("GROUP") OrElse t.Is("ORDER") OrElse t.Is("UNION") OrElse t.Is("HAVING") OrElse t.Is("EXCEPT") OrElse t.Is("INTERSECT") OrElse t.Is(";")) Then Exit While
                e += 1
            End While
            s.ItemsEnd = e
            s.Items = SplitCommas(toks, s.ItemsStart, s.ItemsEnd)
            If e < b AndAlso toks(e).Is("INTO") Then s.IntoAt = e
            d = 0
            For k = e To b - 1
                If toks(k).Is("(") Then d += 1
                If toks(k).Is(")") Then d -= 1
                If d = 0 AndAlso toks(k).Is("FROM") Then s.FromAt = k : Exit For
            Next
            Return s
        End Function

        ''' <summary>Collects the tables and views a statement names (for column types).</summary>
        Public Sub CollectTables(toks As List(Of Tok), a As Integer, b As Integer, ctx As TCtx)
            If ctx.Db Is Nothing Then Return
            For j = a To b - 1
                If toks(j).IsName AndAlso ctx.Db.IsTableOrView(toks(j).Val) AndAlso Not ctx.Tables.Contains(toks(j).Val, StringComparer.OrdinalIgnoreCase) Then
                    ctx.Tables.Add(toks(j).Val)
                End If
            Next
        End Sub

        ''' <summary>A SELECT [a,b) (may hold UNIONs) in SQLite form.</summary>
        Public Function EmitSelect(toks As List(Of Tok), a As Integer, b As Integer, ctx As TCtx) As String
            CollectTables(toks, a, b, ctx)
            ' split at depth-0 UNION / EXCEPT / INTERSECT
            Dim d = 0
            For k = a + 1 To b - 1
                If toks(k).Is("(") Then d += 1
                If toks(k).Is(")") Then d -= 1
                If d = 0 AndAlso (toks(k).Is("UNION") OrElse toks(k).Is("EXCEPT") OrElse toks(k).Is("INTERSECT")) Then
                    Dim k2 = k + 1
                    If k2 < b AndAlso toks(k2).Is("ALL") Then k2 += 1
                    ' ORDER BY at the end belongs to the whole compound
                    Return EmitOneSelect(toks, a, k, ctx) & " " & String.Join(" ", toks.Skip(k).Take(k2 - k).Select(Function(x) x.Up)) & " " & EmitSelect(toks, k2, b, ctx)
                End If
            Next
            Return EmitOneSelect(toks, a, b, ctx)
        End Function

        Private Function EmitOneSelect(toks As List(Of Tok), a As Integer, b As Integer, ctx As TCtx) As String
            If Not toks(a).Is("SELECT") Then Return Emit(toks, a, b, ctx)
            Dim s = Shape(toks, a, b)
            Dim sb As New StringBuilder("SELECT ")
            If toks(a + 1).Is("DISTINCT") Then sb.Append("DISTINCT ")
            Dim first = True
            For Each it In s.Items
                If Not first Then sb.Append(", ")
                first = False
                Dim x = it.Item1, y = it.Item2
                If y - x >= 3 AndAlso toks(x).IsName AndAlso toks(x + 1).Is("=") Then
                    sb.Append(Emit(toks, x + 2, y, ctx) & " AS " & Quote(toks(x).Val))
                Else
                    sb.Append(Emit(toks, x, y, ctx))
                End If
            Next
            Dim restFrom = s.ItemsEnd
            If s.IntoAt >= 0 Then
                restFrom = s.IntoAt + 2
                ' INTO t : skip the target (handled by the engine)
                Dim k = s.IntoAt + 1
                ReadObjectName(toks, k)
                restFrom = k
            End If
            ' ORDER BY inside a subquery/view with TOP (100) PERCENT is kept; SQLite accepts it
            Dim fromEnd = FromClauseEnd(toks, s.FromAt, b)
            If s.FromAt >= 0 AndAlso restFrom <= s.FromAt AndAlso HasNestedJoin(toks, s.FromAt + 1, fromEnd) Then
                ' T-SQL's "a RIGHT JOIN b LEFT JOIN c ON .. ON .." nests the second join; SQLite wants it in parentheses
                Dim i = s.FromAt + 1
                Dim fixedToks = toks.Take(s.FromAt + 1).ToList()
                fixedToks.AddRange(ParseFromList(toks, i, fromEnd))
                Dim cut = fixedToks.Count
                fixedToks.AddRange(toks.Skip(fromEnd).Take(b - fromEnd))
                sb.Append(" " & Emit(fixedToks, restFrom, fixedToks.Count, ctx))
            Else
                sb.Append(" " & Emit(toks, restFrom, b, ctx))
            End If
            If s.Top IsNot Nothing Then sb.Append(" LIMIT " & s.Top)
            Return sb.ToString()
        End Function

        Private Function FromClauseEnd(toks As List(Of Tok), fromAt As Integer, b As Integer) As Integer
            If fromAt < 0 Then Return b
            Dim d = 0
            For k = fromAt + 1 To b - 1
                If toks(k).Is("(") Then d += 1
                If toks(k).Is(")") Then d -= 1
                If d = 0 AndAlso (toks(k).Is("WHERE") OrElse toks(k).Is("GROUP") OrElse toks(k).Is("ORDER") OrElse toks(k).Is("HAVING") OrElse toks(k).Is("UNION") OrElse toks(k).Is(";")) Then Return k
            Next
            Return b
        End Function

        Private Function HasNestedJoin(toks As List(Of Tok), a As Integer, b As Integer) As Boolean
            Dim d = 0, pending = 0
            For k = a To b - 1
                If toks(k).Is("(") Then d += 1
                If toks(k).Is(")") Then d -= 1
                If d <> 0 Then Continue For
                If toks(k).Is("JOIN") AndAlso Not (k > a AndAlso toks(k - 1).Is("CROSS")) Then pending += 1
                If toks(k).Is("ON") Then pending -= 1
                If pending >= 2 Then Return True
            Next
            Return False
        End Function

        Private Function IsJoinStart(toks As List(Of Tok), i As Integer, e As Integer) As Boolean
            Dim t = toks(i)
            Return t.Is("JOIN") OrElse t.Is("INNER") OrElse t.Is("LEFT") OrElse t.Is("RIGHT") OrElse t.Is("FULL") OrElse t.Is("CROSS") OrElse (t.Is("OUTER") AndAlso i + 1 < e AndAlso toks(i + 1).Is("JOIN"))
        End Function

        Private Function MakeOp(s As String) As Tok
            Return New Tok With {.Kind = TK.Op, .Text = s, .Up = s, .Val = s}
        End Function

        Private Function ParseFromList(toks As List(Of Tok), ByRef i As Integer, e As Integer) As List(Of Tok)
            Dim r = ParseJoined(toks, i, e)
            While i < e AndAlso toks(i).Is(",")
                r.Add(toks(i)) : i += 1
                r.AddRange(ParseJoined(toks, i, e))
            End While
            While i < e : r.Add(toks(i)) : i += 1 : End While
            Return r
        End Function

        Private Function ParsePrimary(toks As List(Of Tok), ByRef i As Integer, e As Integer) As List(Of Tok)
            Dim r As New List(Of Tok)
            If i >= e Then Return r
            If toks(i).Is("(") Then
                Dim m = Matching(toks, i, e)
                r.AddRange(toks.Skip(i).Take(m - i + 1))
                i = m + 1
            Else
                r.Add(toks(i)) : i += 1
                While i + 1 < e AndAlso toks(i).Is(".")
                    r.Add(toks(i)) : r.Add(toks(i + 1)) : i += 2
                End While
            End If
            If i < e AndAlso toks(i).Is("AS") Then r.Add(toks(i)) : i += 1
            If i < e AndAlso toks(i).IsName AndAlso Not IsJoinStart(toks, i, e) AndAlso Not toks(i).Is("ON") AndAlso Not toks(i).Is("WITH") Then r.Add(toks(i)) : i += 1
            If i < e AndAlso toks(i).Is("WITH") AndAlso i + 1 < e AndAlso toks(i + 1).Is("(") Then
                Dim m = Matching(toks, i + 1, e)
                r.AddRange(toks.Skip(i).Take(m - i + 1))
                i = m + 1
            End If
            Return r
        End Function

        Private Function ReadJoinType(toks As List(Of Tok), ByRef i As Integer, e As Integer) As List(Of Tok)
            Dim r As New List(Of Tok)
            While i < e AndAlso Not toks(i).Is("JOIN")
                r.Add(toks(i)) : i += 1
            End While
            If i < e Then r.Add(toks(i)) : i += 1
            Return r
        End Function

        Private Function ReadOn(toks As List(Of Tok), ByRef i As Integer, e As Integer) As List(Of Tok)
            Dim r As New List(Of Tok) From {toks(i)}
            i += 1
            Dim d = 0
            While i < e
                If toks(i).Is("(") Then d += 1
                If toks(i).Is(")") Then d -= 1
                If d = 0 AndAlso (toks(i).Is("ON") OrElse toks(i).Is(",") OrElse IsJoinStart(toks, i, e)) Then Exit While
                r.Add(toks(i)) : i += 1
            End While
            Return r
        End Function

        Private Function ParseJoined(toks As List(Of Tok), ByRef i As Integer, e As Integer) As List(Of Tok)
            Dim left = ParsePrimary(toks, i, e)
            While i < e AndAlso IsJoinStart(toks, i, e)
                left.AddRange(ReadJoinType(toks, i, e))
                left.AddRange(ParseRight(toks, i, e))
                If i < e AndAlso toks(i).Is("ON") Then left.AddRange(ReadOn(toks, i, e))
            End While
            Return left
        End Function

        Private Function ParseRight(toks As List(Of Tok), ByRef i As Integer, e As Integer) As List(Of Tok)
            Dim r = ParsePrimary(toks, i, e)
            Dim nested = False
            While i < e AndAlso IsJoinStart(toks, i, e)
                r.AddRange(ReadJoinType(toks, i, e))
                r.AddRange(ParseRight(toks, i, e))
                If i < e AndAlso toks(i).Is("ON") Then r.AddRange(ReadOn(toks, i, e))
                nested = True
            End While
            If nested Then
                r.Insert(0, MakeOp("("))
                r.Add(MakeOp(")"))
            End If
            Return r
        End Function

        ' ---------------- typing of select items ----------------

        Public Function ItemName(toks As List(Of Tok), a As Integer, b As Integer) As String
            If b - a >= 3 AndAlso toks(a).IsName AndAlso toks(a + 1).Is("=") Then Return toks(a).Val
            If b - a >= 2 AndAlso toks(b - 1).IsName AndAlso toks(b - 2).Is("AS") Then Return toks(b - 1).Val
            If b - a >= 2 AndAlso (toks(b - 1).IsName OrElse toks(b - 1).Kind = TK.Str) AndAlso Not toks(b - 2).Is(".") AndAlso Not toks(b - 1).Is("END") Then
                If toks(b - 2).Kind = TK.Op AndAlso Not toks(b - 2).Is(")") Then Return Nothing
                Return toks(b - 1).Val
            End If
            If b - a = 1 AndAlso toks(a).IsName Then Return toks(a).Val
            If b - a = 3 AndAlso toks(a).IsName AndAlso toks(a + 1).Is(".") AndAlso toks(a + 2).IsName Then Return toks(a + 2).Val
            Return Nothing
        End Function

        ''' <summary>Expression range of a select item (without its alias).</summary>
        Public Function ItemExpr(toks As List(Of Tok), a As Integer, b As Integer) As (Integer, Integer)
            If b - a >= 3 AndAlso toks(a).IsName AndAlso toks(a + 1).Is("=") Then Return (a + 2, b)
            If b - a >= 2 AndAlso toks(b - 1).IsName AndAlso toks(b - 2).Is("AS") Then Return (a, b - 2)
            If b - a >= 2 AndAlso (toks(b - 1).IsName OrElse toks(b - 1).Kind = TK.Str) AndAlso Not toks(b - 2).Is(".") AndAlso Not toks(b - 1).Is("END") AndAlso (toks(b - 2).Kind <> TK.Op OrElse toks(b - 2).Is(")")) Then Return (a, b - 1)
            Return (a, b)
        End Function

        Private Function Widest(x As SqlType, y As SqlType) As SqlType
            If x Is Nothing Then Return y
            If y Is Nothing Then Return x
            Return If(y.Rank() > x.Rank(), y, x)
        End Function

        ''' <summary>SQL Server's type of the expression [a,b), or Nothing when not known.</summary>
        Public Function InferType(toks As List(Of Tok), a As Integer, b As Integer, ctx As TCtx) As SqlType
            If b <= a Then Return Nothing
            ' strip an alias
            Dim ie = ItemExpr(toks, a, b)
            If ie.Item2 > ie.Item1 AndAlso (ie.Item1 <> a OrElse ie.Item2 <> b) Then
                a = ie.Item1 : b = ie.Item2
            End If
            ' binary arithmetic at depth 0
            Dim opsAt As New List(Of Integer)
            Dim d = 0, caseD = 0
            For j = a To b - 1
                Dim t = toks(j)
                If t.Is("(") Then d += 1
                If t.Is(")") Then d -= 1
                If t.Is("CASE") Then caseD += 1
                If t.Is("END") Then caseD -= 1
                If d = 0 AndAlso caseD = 0 AndAlso j > a AndAlso (t.Is("+") OrElse t.Is("-") OrElse t.Is("*") OrElse t.Is("/") OrElse t.Is("%")) Then
                    Dim p = toks(j - 1)
                    If p.Kind = TK.Op AndAlso Not p.Is(")") Then Continue For
                    opsAt.Add(j)
                End If
            Next
            If opsAt.Count > 0 Then
                Dim cur = InferType(toks, a, opsAt(0), ctx)
                For k = 0 To opsAt.Count - 1
                    Dim e = If(k + 1 < opsAt.Count, opsAt(k + 1), b)
                    Dim rt = InferType(toks, opsAt(k) + 1, e, ctx)
                    cur = Combine(cur, rt, toks(opsAt(k)).Text)
                Next
                Return cur
            End If
            Dim t0 = toks(a)
            If (t0.Is("-") OrElse t0.Is("+")) AndAlso b - a > 1 Then Return InferType(toks, a + 1, b, ctx)
            If b - a = 1 Then
                Select Case t0.Kind
                    ' An N'...' literal is typed varchar too, since the tokenizer drops the N
                    ' prefix, where SQL Server types it nvarchar.
                    Case TK.Str : Return New SqlType("varchar", Math.Max(1, t0.Val.Length))
                    Case TK.Num
                        If t0.Text.Contains("e") OrElse t0.Text.Contains("E") Then Return New SqlType("float")
                        If t0.Text.Contains(".") Then
                            Dim parts = t0.Text.Split("."c)
                            Dim intDigits = parts(0).TrimStart("0"c).Length, sc = parts(1).Length
                            Return New SqlType("decimal", -1, Math.Max(1, intDigits + sc), sc)
                        End If
                        Dim l As Long
                        ' An integer literal beyond int range becomes bigint here when it has at
                        ' most 18 characters, e.g. 3000000000 (10 characters) gives bigint with
                        ' precision 10, where SQL Server types such literals as numeric.
                        If Long.TryParse(t0.Text, l) AndAlso l > Integer.MaxValue Then Return New SqlType(If(t0.Text.Length > 18, "decimal", "bigint"), -1, t0.Text.Length, 0)
                        Return New SqlType("int")
                    Case TK.Hex : Return New SqlType("varbinary", Math.Max(1, t0.Val.Length \ 2))
                    Case TK.Var
                        If t0.Up = "@@IDENTITY" Then Return New SqlType("decimal", -1, 38, 0)
                        If t0.Up = "@@VERSION" OrElse t0.Up = "@@SERVERNAME" OrElse t0.Up = "@@SERVICENAME" Then Return New SqlType("nvarchar", 256)
                        If t0.Up.StartsWith("@@") Then Return New SqlType("int")
                        Return ctx.VarType(t0.Text)
                    Case TK.Ident, TK.QIdent
                        If t0.Up = "NULL" Then Return Nothing
                        If t0.Up = "CURRENT_TIMESTAMP" Then Return New SqlType("datetime")
                        Return ctx.ColumnType(t0.Val)
                End Select
                Return Nothing
            End If
            ' qualified column a.b / t.a.b
            If toks(b - 1).IsName AndAlso b - a >= 3 AndAlso toks(b - 2).Is(".") AndAlso toks.Skip(a).Take(b - a).All(Function(x) x.IsName OrElse x.Is(".")) Then
                Return ctx.ColumnType(toks(b - 1).Val)
            End If
            If t0.Is("(") AndAlso Matching(toks, a, b) = b - 1 Then
                If toks(a + 1).Is("SELECT") Then
                    Dim s = Shape(toks, a + 1, b - 1)
                    If s.Items.Count >= 1 Then
                        Dim sub_ As New TCtx With {.Db = ctx.Db, .Vars = ctx.Vars, .Session = ctx.Session}
                        CollectTables(toks, a + 1, b - 1, sub_)
                        Return InferType(toks, s.Items(0).Item1, s.Items(0).Item2, sub_)
                    End If
                    Return Nothing
                End If
                Return InferType(toks, a + 1, b - 1, ctx)
            End If
            If t0.Is("CASE") Then
                Dim best As SqlType = Nothing
                Dim dd = 0
                For j = a To b - 1
                    If toks(j).Is("(") Then dd += 1
                    If toks(j).Is(")") Then dd -= 1
                    If dd = 0 AndAlso (toks(j).Is("THEN") OrElse toks(j).Is("ELSE")) Then
                        Dim e = j + 1, d2 = 0, c2 = 0
                        While e < b
                            If toks(e).Is("(") Then d2 += 1
                            If toks(e).Is(")") Then d2 -= 1
                            If toks(e).Is("CASE") Then c2 += 1
                            If d2 = 0 AndAlso c2 = 0 AndAlso (toks(e).Is("WHEN") OrElse toks(e).Is("ELSE") OrElse toks(e).Is("END")) Then Exit While
                            If toks(e).Is("END") Then c2 -= 1
                            e += 1
                        End While
                        Dim bt = InferType(toks, j + 1, e, ctx)
                        best = Widest(best, bt)
                    End If
                Next
                Return best
            End If
            If t0.IsName AndAlso toks(a + 1).Is("(") AndAlso Matching(toks, a + 1, b) = b - 1 Then
                Dim args = SplitCommas(toks, a + 2, b - 1)
                Dim argT = Function(k As Integer) If(k < args.Count, InferType(toks, args(k).Item1, args(k).Item2, ctx), Nothing)
                Select Case t0.Up
                    Case "COUNT" : Return New SqlType("int")
                    Case "COUNT_BIG" : Return New SqlType("bigint")
                    Case "SUM", "AVG"
                        Dim x = argT(0)
                        If x Is Nothing Then Return Nothing
                        If x.Name = "decimal" OrElse x.Name = "numeric" Then Return New SqlType("decimal", -1, 38, If(t0.Up = "AVG", Math.Max(6, x.Scale), x.Scale))
                        If x.Name = "smallint" OrElse x.Name = "tinyint" OrElse x.Name = "bit" Then Return New SqlType("int")
                        If x.Name = "smallmoney" Then Return New SqlType("money")
                        If x.Name = "real" Then Return New SqlType("float")
                        Return x
                    Case "MIN", "MAX", "ABS", "ISNULL", "COALESCE", "FLOOR", "CEILING", "ROUND", "NULLIF"
                        Dim x = argT(0)
                        If (t0.Up = "ISNULL" OrElse t0.Up = "COALESCE") AndAlso x Is Nothing Then x = argT(1)
                        If t0.Up = "COALESCE" AndAlso x IsNot Nothing Then
                            For k = 1 To args.Count - 1 : x = Widest(x, argT(k)) : Next
                        End If
                        If (t0.Up = "FLOOR" OrElse t0.Up = "CEILING") AndAlso x IsNot Nothing AndAlso x.Name = "decimal" Then
                            x = x.Clone() : x.Scale = 0
                        End If
                        Return x
                    Case "LEN", "YEAR", "MONTH", "DAY", "DATEPART", "DATEDIFF", "CHARINDEX", "PATINDEX", "DATALENGTH", "WEEK", "ASCII", "UNICODE", "ISNUMERIC", "ISDATE", "DB_ID", "OBJECT_ID", "COLUMNPROPERTY", "SIGN", "DAYOFWEEK", "DAYOFMONTH", "DAYOFYEAR", "QUARTER", "HOUR", "MINUTE", "SECOND", "@@SPID"
                        Return New SqlType("int")
                    Case "SUBSTRING", "LEFT", "RIGHT", "LTRIM", "RTRIM", "UPPER", "LOWER", "REPLACE", "REVERSE", "STUFF", "TRIM"
                        Dim x = argT(0)
                        Dim n = If(x IsNot Nothing AndAlso x.IsChar AndAlso x.Length > 0, x.Length, 8000)
                        If t0.Up = "REPLACE" OrElse t0.Up = "STUFF" Then n = 8000
                        Return New SqlType(If(x IsNot Nothing AndAlso x.Name.StartsWith("n"), "nvarchar", "varchar"), n)
                    Case "STR" : Return New SqlType("varchar", 10)
                    ' DATENAME is typed varchar(8000) here, where SQL Server returns nvarchar(30).
                    Case "SPACE", "REPLICATE", "CONCAT", "QUOTENAME", "DATENAME" : Return New SqlType("varchar", 8000)
                    Case "CHAR" : Return New SqlType("char", 1)
                    Case "NCHAR" : Return New SqlType("nchar", 1)
                    Case "DB_NAME", "HOST_NAME", "SUSER_SNAME", "USER_NAME", "OBJECT_NAME", "SERVERPROPERTY" : Return New SqlType("nvarchar", 128)
                    ' SYSDATETIME is typed datetime here, where SQL Server returns datetime2(7);
                    ' DATEADD is always typed datetime, where SQL Server gives it the type of its
                    ' date argument.
                    Case "GETDATE", "DATEADD", "GETUTCDATE", "SYSDATETIME" : Return New SqlType("datetime")
                    Case "NEWID" : Return New SqlType("uniqueidentifier")
                    Case "SQRT", "POWER", "SQUARE", "LOG", "EXP", "PI", "RAND"
                        If t0.Up = "POWER" Then Return argT(0)
                        Return New SqlType("float")
                    Case "SCOPE_IDENTITY", "IDENT_CURRENT" : Return New SqlType("decimal", -1, 38, 0)
                    Case "CONVERT", "TRY_CONVERT"
                        If args.Count > 0 Then Return CastType(toks, args(0).Item1, args(0).Item2)
                    Case "CAST", "TRY_CAST"
                        Dim dd = 0
                        For k = b - 2 To a + 2 Step -1
                            If toks(k).Is(")") Then dd += 1
                            If toks(k).Is("(") Then dd -= 1
                            If dd = 0 AndAlso toks(k).Is("AS") Then Return CastType(toks, k + 1, b - 1)
                        Next
                    Case "IIF" : Return Widest(argT(1), argT(2))
                End Select
                Return Nothing
            End If
            If t0.Is("{") Then
                Dim e = b - 1
                If toks(e).Is("}") AndAlso a + 1 < e AndAlso toks(a + 1).Up = "FN" Then Return InferType(toks, a + 2, e, ctx)
            End If
            Return Nothing
        End Function

        Private Function Combine(x As SqlType, y As SqlType, op As String) As SqlType
            If x Is Nothing Then Return If(y IsNot Nothing AndAlso (y.IsChar AndAlso op = "+"), y, If(y Is Nothing, Nothing, If(y.IsChar, Nothing, y)))
            If y Is Nothing Then Return If(x.IsChar AndAlso op <> "+", Nothing, x)
            If op = "+" AndAlso (x.IsChar OrElse y.IsChar) Then
                If x.IsChar AndAlso y.IsChar Then Return New SqlType(If(x.Name.StartsWith("n") OrElse y.Name.StartsWith("n"), "nvarchar", "varchar"), If(x.Length < 0 OrElse y.Length < 0, -1, Math.Min(8000, x.Length + y.Length)))
                Return If(x.IsChar, If(y.IsNumeric OrElse y.IsDate, y, x), If(x.IsNumeric OrElse x.IsDate, x, y))
            End If
            If x.IsDate Then Return x
            If y.IsDate Then Return y
            Dim isDec = Function(t As SqlType) t.Name = "decimal" OrElse t.Name = "numeric"
            If isDec(x) OrElse isDec(y) Then
                If x.Rank() > 6 OrElse y.Rank() > 6 Then Return If(x.Rank() > y.Rank(), x, y)
                Dim p1 = If(isDec(x), x.Precision, If(x.Name = "bigint", 19, 10)), s1 = If(isDec(x), x.Scale, 0)
                Dim p2 = If(isDec(y), y.Precision, If(y.Name = "bigint", 19, 10)), s2 = If(isDec(y), y.Scale, 0)
                Dim p As Integer, s As Integer
                Select Case op
                    Case "*" : s = s1 + s2 : p = p1 + p2 + 1
                    Case "/" : s = Math.Max(6, s1 + p2 + 1) : p = p1 - s1 + s2 + s
                    Case Else : s = Math.Max(s1, s2) : p = Math.Max(p1 - s1, p2 - s2) + s + 1
                End Select
                If p > 38 Then
                    Dim intDigits = p - s
                    s = Math.Max(Math.Min(s, 6), 38 - intDigits)
                    If s < 0 Then s = 0
                    s = Math.Min(s, 38)
                    p = 38
                End If
                Return New SqlType("decimal", -1, p, s)
            End If
            Return If(y.Rank() > x.Rank(), y, x)
        End Function
    End Module
End Namespace
