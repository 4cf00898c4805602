' SQL Server stand-in (stands in for Microsoft SQL Server): the databases (catalog in the data folder),
' and the execution of T-SQL batches: control flow (IF/BEGIN/END), DDL, DML, procedures and administration.

Namespace SqlServerStandIn

    Public Class ExecCtx
        Public Session As Session
        Public Vars As Dictionary(Of String, Param)
        Public W As TdsWriter
        Public InProc As Boolean
        Public Returned As Boolean
        Public Sql As String
    End Class

    Public Class Engine
        Public ReadOnly DataDir As String
        Public DriveRoot As String
        ''' <summary>--file Name=PATH: where a database made at start keeps its data file (else &lt;data&gt;/Name.mdf).</summary>
        Public ReadOnly DataFiles As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _dbs As New List(Of Database)
        Private ReadOnly _lock As New Object()

        Public Sub New(dataDir As String)
            Me.DataDir = Path.GetFullPath(dataDir)
            Directory.CreateDirectory(Me.DataDir)
            LoadCatalog()
            If FindDb("master") Is Nothing Then
                _dbs.Insert(0, New Database With {.Name = "master", .FilePath = Path.Combine(Me.DataDir, "master.mdf"), .Engine = Me})
                SaveCatalog()
            End If
        End Sub

        ' ---------- catalog ----------
        Private ReadOnly Property CatalogFile As String
            Get
                Return Path.Combine(DataDir, "catalog.txt")
            End Get
        End Property

        Private Sub LoadCatalog()
            If Not File.Exists(CatalogFile) Then Return
            For Each line In File.ReadAllLines(CatalogFile)
                Dim p = line.Split(ControlChars.Tab)
                If p.Length >= 2 Then _dbs.Add(New Database With {.Name = p(0), .FilePath = p(1), .LogPath = If(p.Length > 2, p(2), ""), .Engine = Me})
            Next
        End Sub

        Private Sub SaveCatalog()
            File.WriteAllLines(CatalogFile, _dbs.Select(Function(d) d.Name & ControlChars.Tab & d.FilePath & ControlChars.Tab & d.LogPath))
        End Sub

        Public Function FindDb(name As String) As Database
            Return _dbs.FirstOrDefault(Function(d) d.Name.Equals(name, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function FindDatabase(name As String) As String
            SyncLock _lock
                Dim d = FindDb(name)
                Return If(d Is Nothing, Nothing, d.Name)
            End SyncLock
        End Function

        Public Function GetDb(name As String) As Database
            Dim d = FindDb(name)
            If d Is Nothing Then Throw New SqlError(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
            d.Open()
            Return d
        End Function

        Public Function DbId(name As String) As Integer
            Dim i = _dbs.FindIndex(Function(d) d.Name.Equals(name, StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Return 0
            ' Database ids follow each database's position in the catalog list, so dropping,
            ' detaching or restoring a database can shift the id of every database after it. SQL
            ' Server keeps a database_id for the whole life of the database.
            Return If(i = 0, 1, i + 4)
        End Function

        Public Function DbNameById(id As Integer) As String
            If id = 1 Then Return "master"
            If id = 2 Then Return "tempdb"
            If id = 3 Then Return "model"
            If id = 4 Then Return "msdb"
            Dim i = id - 4
            If i >= 1 AndAlso i < _dbs.Count Then Return _dbs(i).Name
            Return Nothing
        End Function

        ''' <summary>Windows paths (X:\a\b) live under the data folder (data/X/a/b); a path that starts with "/" is this machine's own.</summary>
        Public Function MapPath(p As String) As String
            p = p.Trim()
            Dim rel As String
            If p.StartsWith("/") Then
                Return ResolveCi(p.Replace("\"c, "/"c))
            ElseIf p.Length >= 2 AndAlso p(1) = ":"c Then
                ' --drive-root DIR: X:\a\b is DIR/a/b (as MONO_IOMAP=all drops the drive for the programs themselves)
                If DriveRoot IsNot Nothing Then Return ResolveCi(Path.Combine(DriveRoot, p.Substring(2).Replace("\"c, "/"c).TrimStart("/"c)))
                rel = p.Substring(0, 1).ToUpperInvariant() & "/" & p.Substring(2).Replace("\"c, "/"c).TrimStart("/"c)
            Else
                rel = p.Replace("\"c, "/"c).TrimStart("/"c)
            End If
            Return ResolveCi(Path.Combine(DataDir, rel))
        End Function

        ''' <summary>Resolves each part of a path ignoring case, as Windows would.</summary>
        Private Shared Function ResolveCi(full As String) As String
            Dim parts = full.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim cur = "/"
            For i = 0 To parts.Length - 1
                Dim cand = Path.Combine(cur, parts(i))
                If Not File.Exists(cand) AndAlso Not Directory.Exists(cand) AndAlso Directory.Exists(cur) Then
                    Dim hit = Directory.EnumerateFileSystemEntries(cur).FirstOrDefault(Function(e) Path.GetFileName(e).Equals(parts(i), StringComparison.OrdinalIgnoreCase))
                    If hit IsNot Nothing Then cand = hit
                End If
                cur = cand
            Next
            Return cur
        End Function

        Private Shared Sub TouchLog(logPath As String)
            If String.IsNullOrEmpty(logPath) Then Return
            Directory.CreateDirectory(Path.GetDirectoryName(logPath))
            If Not File.Exists(logPath) Then File.WriteAllText(logPath, "SQL Server stand-in: transaction log placeholder (the data is in the SQLite data file)." & vbLf)
        End Sub

        Public Function CreateDatabase(name As String, Optional dataFile As String = Nothing, Optional logFile As String = Nothing) As Database
            If FindDb(name) IsNot Nothing Then Throw New SqlError(1801, "Database '" & name & "' already exists. Choose a different database name.")
            If dataFile Is Nothing Then dataFile = Path.Combine(DataDir, name & ".mdf")
            If logFile Is Nothing Then logFile = Path.Combine(Path.GetDirectoryName(dataFile), Path.GetFileNameWithoutExtension(dataFile).Replace("_Data", "").Replace("_data", "") & "_Log.ldf")
            Directory.CreateDirectory(Path.GetDirectoryName(dataFile))
            ' An existing data file at the target path is deleted and replaced here. SQL Server
            ' refuses to create a database over a file that already exists.
            If File.Exists(dataFile) Then File.Delete(dataFile)
            Dim d As New Database With {.Name = name, .FilePath = dataFile, .LogPath = logFile, .Engine = Me}
            d.Open()
            TouchLog(logFile)
            _dbs.Add(d)
            SaveCatalog()
            Return d
        End Function

        ''' <summary>Creates each database named (NAME or NAME=script.sql) if it does not exist yet.</summary>
        Public Sub CreateFromScript(name As String, script As String)
            SyncLock _lock
                If FindDb(name) IsNot Nothing Then Return
                Dim dataFile As String = Nothing
                If DataFiles.TryGetValue(name, dataFile) Then dataFile = Path.GetFullPath(dataFile)
                CreateDatabase(name, dataFile)
                If script Is Nothing Then Return
                Dim text = File.ReadAllText(script)
                Dim s As New Session(Nothing, Me) With {.Database = name}
                For Each batch In Regex.Split(text, "^\s*GO\s*(?:--.*)?$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                    If batch.Trim() = "" Then Continue For
                    Dim w As New TdsWriter()
                    ExecuteBatchLocked(s, batch, Nothing, w, False)
                    If w.LastError IsNot Nothing Then Program.Log("script " & Path.GetFileName(script) & ": " & w.LastError & " in: " & Excerpt(batch))
                Next
            End SyncLock
        End Sub

        Private Shared Function Excerpt(s As String) As String
            s = s.Trim().Replace(vbCr, " ").Replace(vbLf, " ")
            Return If(s.Length > 200, s.Substring(0, 200) & "...", s)
        End Function

        ' ---------- batches ----------
        Public Sub ExecuteBatch(session As Session, sql As String, vars As Dictionary(Of String, Param), w As TdsWriter, inRpc As Boolean)
            SyncLock _lock
                ExecuteBatchLocked(session, sql, vars, w, inRpc)
            End SyncLock
        End Sub

        Private Sub ExecuteBatchLocked(session As Session, sql As String, vars As Dictionary(Of String, Param), w As TdsWriter, inRpc As Boolean)
            Dim ctx As New ExecCtx With {.Session = session, .Vars = If(vars, New Dictionary(Of String, Param)(StringComparer.OrdinalIgnoreCase)), .W = w, .InProc = inRpc, .Sql = sql}
            Try
                Dim toks = Translator.Tokenize(sql)
                ExecRange(ctx, toks, 0, toks.Count)
                If inRpc Then
                    w.ReturnStatus(0)
                    w.Done(&HFE, 0, 0, 0)
                Else
                    w.Done(&HFD, 0, 0, 0)
                End If
            Catch ex As Exception
                ' Any error ends the rest of the batch here. In SQL Server many errors, such as a
                ' duplicate key, end only the failing statement, and the batch goes on unless
                ' XACT_ABORT is set.
                Dim er = ToSqlError(ex)
                w.LastError = er.Number & " " & er.Message
                If Program.Verbose OrElse Not TypeOf ex Is SqlError Then Program.Log("error " & er.Number & ": " & er.Message & " | " & Excerpt(sql) & If(TypeOf ex Is SqlError OrElse TypeOf ex Is SqliteException, "", vbLf & ex.ToString()))
                w.ErrorToken(er.Number, er.Message, er.Severity, er.State)
                ' a transaction the batch opened itself does not outlive its error (the client's own one does)
                If session IsNot Nothing AndAlso Not session.InClientTransaction Then
                    Dim d = FindDb(session.Database)
                    If d IsNot Nothing AndAlso d.Conn IsNot Nothing AndAlso SQLitePCL.raw.sqlite3_get_autocommit(d.Conn.Handle) = 0 Then
                        Try : d.Exec("ROLLBACK") : Catch : End Try
                    End If
                End If
                If inRpc Then
                    w.ReturnStatus(-6)
                    w.Done(&HFE, 2, 0, 0)
                Else
                    w.Done(&HFD, 2, 0, 0)
                End If
            End Try
        End Sub

        Private Shared Function ToSqlError(ex As Exception) As SqlError
            If TypeOf ex Is SqlError Then Return CType(ex, SqlError)
            ' an error raised inside a function SQLite called comes back as its message only
            Dim fe = Database.LastFunctionError
            Database.LastFunctionError = Nothing
            If fe IsNot Nothing AndAlso TypeOf ex Is SqliteException AndAlso ex.Message.Contains(fe.Message) Then Return fe
            Dim m = ex.Message
            If TypeOf ex Is SqliteException Then
                Dim mm = Regex.Match(m, "no such table: (?:main\.)?([^\s'""]+)")
                If mm.Success Then Return New SqlError(208, "Invalid object name '" & mm.Groups(1).Value & "'.")
                mm = Regex.Match(m, "has no column named ([^\s'""]+)")
                If mm.Success Then Return New SqlError(207, "Invalid column name '" & mm.Groups(1).Value & "'.")
                mm = Regex.Match(m, "no such column: ([^\s'""]+)")
                If mm.Success Then Return New SqlError(207, "Invalid column name '" & mm.Groups(1).Value.Split("."c).Last() & "'.")
                mm = Regex.Match(m, "(UNIQUE|PRIMARY KEY) constraint failed: ([^\s'""]+)")
                ' A UNIQUE failure also gets the PRIMARY KEY wording and no constraint name. SQL
                ' Server names the constraint, says UNIQUE KEY for a unique constraint and reports
                ' the duplicate key value.
                If mm.Success Then Return New SqlError(2627, "Violation of PRIMARY KEY constraint. Cannot insert duplicate key in object '" & mm.Groups(2).Value.Split("."c)(0) & "'.", 14)
                mm = Regex.Match(m, "NOT NULL constraint failed: ([^\s'""]+)")
                If mm.Success Then Return New SqlError(515, "Cannot insert the value NULL into column '" & mm.Groups(1).Value & "'; column does not allow nulls. INSERT fails.")
                mm = Regex.Match(m, "near ""([^""]*)"": syntax error")
                If mm.Success Then Return New SqlError(102, "Incorrect syntax near '" & mm.Groups(1).Value & "'.", 15)
                mm = Regex.Match(m, "(table|view) (\S+) already exists")
                If mm.Success Then Return New SqlError(2714, "There is already an object named '" & mm.Groups(2).Value.Trim(""""c) & "' in the database.")
                If Regex.IsMatch(m, "values for \d+ columns|has \d+ columns but \d+ values") Then Return New SqlError(213, "Column name or number of supplied values does not match table definition.")
                mm = Regex.Match(m, "no such function: ([^\s'""]+)")
                If mm.Success Then Return New SqlError(195, "'" & mm.Groups(1).Value & "' is not a recognized built-in function name.", 15)
            End If
            If TypeOf ex Is Reflection.TargetInvocationException AndAlso ex.InnerException IsNot Nothing Then Return ToSqlError(ex.InnerException)
            If ex.InnerException IsNot Nothing AndAlso TypeOf ex.InnerException Is SqlError Then Return CType(ex.InnerException, SqlError)
            Return New SqlError(50000, m.Replace("SQLite Error ", "").Trim())
        End Function

        Private Function CurDb(ctx As ExecCtx) As Database
            Return GetDb(ctx.Session.Database)
        End Function

        Private Function NewTCtx(ctx As ExecCtx) As TCtx
            Return New TCtx With {.Db = CurDb(ctx), .Vars = ctx.Vars, .Session = ctx.Session}
        End Function

        Private Function IsBeginBlock(toks As List(Of Tok), i As Integer) As Boolean
            If Not toks(i).Is("BEGIN") Then Return False
            If i + 1 < toks.Count AndAlso (toks(i + 1).Is("TRAN") OrElse toks(i + 1).Is("TRANSACTION") OrElse toks(i + 1).Is("DISTRIBUTED") OrElse toks(i + 1).Is("TRY") OrElse toks(i + 1).Is("CATCH")) Then Return False
            Return True
        End Function

        ''' <summary>Index after the END that closes the BEGIN at i.</summary>
        Private Function BlockEnd(toks As List(Of Tok), i As Integer, b As Integer) As Integer
            Dim d = 0
            For j = i To b - 1
                If toks(j).Is("BEGIN") AndAlso IsBeginBlock(toks, j) Then d += 1
                If toks(j).Is("CASE") Then d += 1
                If toks(j).Is("END") Then
                    d -= 1
                    If d = 0 Then Return j + 1
                End If
            Next
            Return b
        End Function

        ''' <summary>End of the simple statement starting at i.</summary>
        Public Function StatementEnd(toks As List(Of Tok), i As Integer, b As Integer) As Integer
            Dim first = toks(i).Up
            If first = "USE" Then Return Math.Min(b, i + 2)
            If (first = "CREATE" OrElse first = "ALTER") AndAlso i + 1 < b Then
                Dim k = i + 1
                If toks(k).Is("OR") Then k += 2
                If k < b AndAlso (toks(k).Is("PROCEDURE") OrElse toks(k).Is("PROC") OrElse toks(k).Is("FUNCTION") OrElse toks(k).Is("TRIGGER")) Then Return b
            End If
            Dim d = 0, caseD = 0
            Dim seenSelect = first = "SELECT", seenSet = False
            For j = i + 1 To b - 1
                Dim t = toks(j)
                If t.Is("(") Then d += 1 : Continue For
                If t.Is(")") Then d -= 1 : Continue For
                If d > 0 Then Continue For
                If t.Is(";") Then Return j
                If t.Kind <> TK.Ident Then Continue For
                If t.Up = "CASE" Then caseD += 1 : Continue For
                If t.Up = "END" Then
                    If caseD > 0 Then caseD -= 1 : Continue For
                    Return j
                End If
                If t.Up = "ELSE" AndAlso caseD > 0 Then Continue For
                If Not Translator.StatementStarts.Contains(t.Up) Then Continue For
                Dim prev = toks(j - 1)
                Select Case t.Up
                    Case "SELECT"
                        If prev.Is("UNION") OrElse prev.Is("ALL") OrElse prev.Is("EXCEPT") OrElse prev.Is("INTERSECT") OrElse prev.Is("AS") Then Continue For
                        If first = "INSERT" AndAlso Not seenSelect Then seenSelect = True : Continue For
                        If first = "CREATE" OrElse first = "ALTER" OrElse first = "DECLARE" Then Continue For
                    Case "SET"
                        If first = "UPDATE" AndAlso Not seenSet Then seenSet = True : Continue For
                        If first = "ALTER" OrElse prev.Is("ON") Then Continue For
                    Case "DROP", "ADD"
                        If first = "ALTER" Then Continue For
                    Case "ALTER"
                        If first = "ALTER" AndAlso j + 1 < b AndAlso toks(j + 1).Is("COLUMN") Then Continue For
                    Case "DELETE", "UPDATE", "INSERT"
                        If prev.Is("ON") OrElse prev.Is("FOR") OrElse prev.Is(",") Then Continue For
                    Case "EXEC", "EXECUTE"
                        If first = "INSERT" Then Continue For
                    Case "IF"
                        If prev.Is("TABLE") OrElse prev.Is("VIEW") OrElse prev.Is("INDEX") Then Continue For
                    Case "BEGIN", "COMMIT", "ROLLBACK", "SAVE", "CLOSE", "OPEN", "RETURN"
                        If first = "ALTER" Then Continue For
                End Select
                Return j
            Next
            Return b
        End Function

        ''' <summary>End of the statement at i including IF/ELSE and BEGIN blocks.</summary>
        Private Function ExtentEnd(toks As List(Of Tok), i As Integer, b As Integer) As Integer
            If toks(i).Is("BEGIN") AndAlso IsBeginBlock(toks, i) Then Return BlockEnd(toks, i, b)
            If toks(i).Is("IF") OrElse toks(i).Is("WHILE") Then
                Dim c = ConditionEnd(toks, i + 1, b)
                Dim e = ExtentEnd(toks, c, b)
                Dim k = e
                While k < b AndAlso toks(k).Is(";") : k += 1 : End While
                If toks(i).Is("IF") AndAlso k < b AndAlso toks(k).Is("ELSE") Then Return ExtentEnd(toks, k + 1, b)
                Return e
            End If
            Return StatementEnd(toks, i, b)
        End Function

        Private Function ConditionEnd(toks As List(Of Tok), i As Integer, b As Integer) As Integer
            Dim d = 0
            For j = i To b - 1
                If toks(j).Is("(") Then d += 1
                If toks(j).Is(")") Then d -= 1
                If d = 0 AndAlso j > i AndAlso toks(j).Kind = TK.Ident AndAlso Translator.StatementStarts.Contains(toks(j).Up) AndAlso Not toks(j).Is("END") AndAlso Not toks(j).Is("ELSE") Then Return j
            Next
            Return b
        End Function

        Private Sub ExecRange(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer)
            Dim i = a
            While i < b AndAlso Not ctx.Returned
                Dim t = toks(i)
                If t.Is(";") OrElse t.Is("GO") Then i += 1 : Continue While
                If t.Is("IF") OrElse t.Is("WHILE") Then
                    Dim c = ConditionEnd(toks, i + 1, b)
                    Dim thenEnd = ExtentEnd(toks, c, b)
                    Dim k = thenEnd
                    While k < b AndAlso toks(k).Is(";") : k += 1 : End While
                    Dim elseAt = -1, elseEnd = thenEnd
                    If t.Is("IF") AndAlso k < b AndAlso toks(k).Is("ELSE") Then elseAt = k + 1 : elseEnd = ExtentEnd(toks, k + 1, b)
                    If t.Is("WHILE") Then
                        Dim guard = 0
                        ' A WHILE loop stops silently after 100000 passes. SQL Server puts no such
                        ' cap on a loop.
                        While EvalCondition(ctx, toks, i + 1, c) AndAlso guard < 100000 AndAlso Not ctx.Returned
                            ExecRange(ctx, toks, c, thenEnd) : guard += 1
                        End While
                    ElseIf EvalCondition(ctx, toks, i + 1, c) Then
                        ExecRange(ctx, toks, c, thenEnd)
                    ElseIf elseAt >= 0 Then
                        ExecRange(ctx, toks, elseAt, elseEnd)
                    End If
                    i = elseEnd
                    Continue While
                End If
                If IsBeginBlock(toks, i) Then
                    Dim e = BlockEnd(toks, i, b)
                    ExecRange(ctx, toks, i + 1, e - 1)
                    i = e
                    Continue While
                End If
                If t.Is("END") OrElse t.Is("ELSE") Then i += 1 : Continue While
                Dim se = StatementEnd(toks, i, b)
                ExecStatement(ctx, toks, i, se)
                i = se
            End While
        End Sub

        Private Function EvalCondition(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer) As Boolean
            Dim tc = NewTCtx(ctx)
            Dim cond = Translator.Emit(toks, a, b, tc)
            Dim r = RunQuery(ctx, tc, "SELECT CASE WHEN " & cond & " THEN 1 ELSE 0 END", Nothing)
            Return r.Rows.Count > 0 AndAlso SqlType.ToLong(r.Rows(0)(0)) = 1
        End Function

        ' ---------- running SQLite ----------
        Public Class QResult
            Public Names As New List(Of String)
            Public Decls As New List(Of String)
            Public Rows As New List(Of Object())
            Public Changes As Integer
        End Class

        Private Sub Prepare(ctx As ExecCtx, tc As TCtx, cmd As SqliteCommand)
            Dim db = tc.Db
            For Each s In tc.Special
                RefreshSystemTable(ctx, db, s)
            Next
            For Each v In tc.UsedVars
                Dim p As Param = Nothing
                Dim value As Object = DBNull.Value
                If ctx.Vars.TryGetValue(v, p) AndAlso p.Value IsNot Nothing Then
                    value = p.Value
                    If TypeOf value Is Decimal Then value = CDbl(CDec(value))
                    If TypeOf value Is Boolean Then value = If(CBool(value), 1L, 0L)
                    If TypeOf value Is DateTime Then value = SqlType.FormatDate(CType(value, DateTime))
                End If
                If Not cmd.Parameters.Contains(v) Then cmd.Parameters.AddWithValue(v, value)
            Next
        End Sub

        Public Function RunQuery(ctx As ExecCtx, tc As TCtx, sql As String, Optional dummy As Object = Nothing) As QResult
            Dim r As New QResult()
            If Program.Verbose Then Program.Log("sqlite: " & sql)
            Using cmd = tc.Db.Conn.CreateCommand()
                cmd.CommandText = sql
                Prepare(ctx, tc, cmd)
                Using rd = cmd.ExecuteReader()
                    For k = 0 To rd.FieldCount - 1
                        r.Names.Add(rd.GetName(k))
                        Dim decl As String = Nothing
                        Try : decl = rd.GetDataTypeName(k) : Catch : End Try
                        r.Decls.Add(decl)
                    Next
                    While rd.Read()
                        Dim v(rd.FieldCount - 1) As Object
                        rd.GetValues(v)
                        For k = 0 To v.Length - 1
                            If TypeOf v(k) Is DBNull Then v(k) = Nothing
                        Next
                        r.Rows.Add(v)
                    End While
                    r.Changes = rd.RecordsAffected
                End Using
            End Using
            Return r
        End Function

        Public Function RunNonQuery(ctx As ExecCtx, tc As TCtx, sql As String) As Integer
            If Program.Verbose Then Program.Log("sqlite: " & sql)
            Using cmd = tc.Db.Conn.CreateCommand()
                cmd.CommandText = sql
                Prepare(ctx, tc, cmd)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Private Sub DoneStmt(ctx As ExecCtx, curCmd As Integer, count As Integer, hasCount As Boolean)
            Dim st = 1
            If hasCount AndAlso Not ctx.Session.NoCount Then st = st Or &H10
            ctx.W.Done(If(ctx.InProc, &HFF, &HFD), st, curCmd, If(hasCount, count, 0))
        End Sub

        ''' <summary>Sends a rowset typed as SQL Server would type it.</summary>
        Private Sub SendRowset(ctx As ExecCtx, tc As TCtx, r As QResult, toks As List(Of Tok), shape As Translator.SelectShape)
            Dim cols As New List(Of ResultColumn)
            Dim n = r.Names.Count
            ' align select items with the result columns (a * expands to the middle)
            Dim itemAt(n - 1) As Integer
            For k = 0 To n - 1 : itemAt(k) = -1 : Next
            If shape IsNot Nothing Then
                Dim items = shape.Items
                Dim starAt = items.FindIndex(Function(it) toks(it.Item2 - 1).Is("*") AndAlso (it.Item2 - it.Item1 = 1 OrElse toks(it.Item2 - 2).Is(".")))
                If starAt < 0 AndAlso items.Count = n Then
                    For k = 0 To n - 1 : itemAt(k) = k : Next
                ElseIf starAt >= 0 Then
                    For k = 0 To starAt - 1
                        If k < n Then itemAt(k) = k
                    Next
                    Dim after = items.Count - starAt - 1
                    For k = 0 To after - 1
                        Dim col = n - after + k
                        If col >= 0 AndAlso col < n Then itemAt(col) = starAt + 1 + k
                    Next
                End If
            End If
            For k = 0 To n - 1
                Dim c As New ResultColumn With {.Name = r.Names(k)}
                c.Type = Database.DecodeType(r.Decls(k))
                Dim isExpr = c.Type Is Nothing
                If c.Type IsNot Nothing AndAlso itemAt(k) >= 0 Then
                    ' a column reference keeps identity
                    Dim it = shape.Items(itemAt(k))
                    Dim ct = tc.ColumnType(r.Names(k))
                    If ct IsNot Nothing AndAlso ct.IsIdentity AndAlso Translator.ItemExpr(toks, it.Item1, it.Item2).Item2 - Translator.ItemExpr(toks, it.Item1, it.Item2).Item1 <= 3 Then c.Type = ct
                End If
                If c.Type Is Nothing AndAlso itemAt(k) >= 0 Then
                    Dim it = shape.Items(itemAt(k))
                    c.Type = Translator.InferType(toks, it.Item1, it.Item2, tc)
                    If Translator.ItemName(toks, it.Item1, it.Item2) Is Nothing Then c.Name = ""
                End If
                If c.Type Is Nothing Then
                    Dim ct = tc.ColumnType(r.Names(k))
                    If ct IsNot Nothing AndAlso itemAt(k) < 0 Then c.Type = ct
                End If
                If c.Type Is Nothing Then
                    c.Type = FromValues(r, k)
                    If Program.Verbose Then Program.Log("typed from values: " & r.Names(k) & " -> " & c.Type.ToString())
                End If
                If c.Type.IsIdentity AndAlso isExpr Then c.Type = c.Type.Clone() : c.Type.IsIdentity = False
                cols.Add(c)
            Next
            ' rows are encoded apart first: a value that does not convert becomes an error, not half a row
            Dim rw As New TdsWriter()
            For Each row In r.Rows
                rw.Row(cols, row)
            Next
            ctx.W.ColMetadata(cols)
            rw.Buf.WriteTo(ctx.W.Buf)
            DoneStmt(ctx, &HC1, r.Rows.Count, True)
        End Sub

        Private Shared ReadOnly IsoDate As New Regex("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d\.\d{3}$")

        Private Shared Function FromValues(r As QResult, k As Integer) As SqlType
            Dim hasLong = False, hasDbl = False, hasStr = False, hasBlob = False, allDate = True, big = False
            Dim maxLen = 1, scale = 0
            For Each row In r.Rows
                Dim v = row(k)
                If v Is Nothing Then Continue For
                If TypeOf v Is Long Then
                    hasLong = True
                    If CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue Then big = True
                ElseIf TypeOf v Is Double Then
                    hasDbl = True
                    Dim s = CDbl(v).ToString("R", SqlType.Inv)
                    Dim p = s.IndexOf("."c)
                    If p >= 0 AndAlso s.IndexOf("E"c) < 0 Then scale = Math.Max(scale, Math.Min(8, s.Length - p - 1))
                ElseIf TypeOf v Is String Then
                    hasStr = True
                    maxLen = Math.Max(maxLen, CStr(v).Length)
                    If Not IsoDate.IsMatch(CStr(v)) Then allDate = False
                ElseIf TypeOf v Is Byte() Then
                    hasBlob = True
                End If
            Next
            If hasBlob Then Return New SqlType("varbinary", -1)
            If hasStr Then
                If allDate AndAlso Not hasLong AndAlso Not hasDbl Then Return New SqlType("datetime")
                Return New SqlType("varchar", If(maxLen > 8000, -1, 8000))
            End If
            If hasDbl Then Return New SqlType("decimal", -1, 38, Math.Max(scale, 2))
            If hasLong Then Return New SqlType(If(big, "bigint", "int"))
            Return New SqlType("int")
        End Function

        ' ---------- statements ----------
        Private Sub ExecStatement(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer)
            Dim t = toks(a)
            Select Case t.Up
                Case "SELECT" : DoSelect(ctx, toks, a, b)
                Case "INSERT" : DoInsert(ctx, toks, a, b)
                Case "UPDATE" : DoDml(ctx, toks, a, b, &HC5)
                Case "DELETE" : DoDelete(ctx, toks, a, b)
                Case "CREATE" : DoCreate(ctx, toks, a, b)
                Case "ALTER" : DoAlter(ctx, toks, a, b)
                Case "DROP" : DoDrop(ctx, toks, a, b)
                Case "TRUNCATE" : DoTruncate(ctx, toks, a, b)
                Case "DBCC" : DoDbcc(ctx, toks, a, b)
                Case "EXEC", "EXECUTE" : DoExec(ctx, toks, a, b)
                Case "USE"
                    Dim name = toks(a + 1).Val
                    Dim d = FindDb(name)
                    If d Is Nothing Then Throw New SqlError(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
                    Dim old = ctx.Session.Database
                    ctx.Session.Database = d.Name
                    ctx.W.EnvChange(1, d.Name, old)
                    ctx.W.Info(5701, "Changed database context to '" & d.Name & "'.", Tds.ServerName)
                    DoneStmt(ctx, 0, 0, False)
                Case "SET" : DoSet(ctx, toks, a, b)
                Case "DECLARE" : DoDeclare(ctx, toks, a, b)
                Case "PRINT"
                    Dim tc = NewTCtx(ctx)
                    Dim r = RunQuery(ctx, tc, "SELECT " & Translator.Emit(toks, a + 1, b, tc))
                    ctx.W.Info(0, SqlType.ToText(If(r.Rows(0)(0), "")), Tds.ServerName)
                ' The value after RETURN is not evaluated, and RunProcedure always reports status
                ' 0. In SQL Server, RETURN n hands that integer back as the procedure's return
                ' status.
                Case "RETURN" : ctx.Returned = True
                Case "BEGIN", "COMMIT", "ROLLBACK", "SAVE"
                    Dim db = CurDb(ctx)
                    Dim isTran = t.Up = "BEGIN" OrElse (a + 1 < b AndAlso (toks(a + 1).Is("TRAN") OrElse toks(a + 1).Is("TRANSACTION")))
                    Try
                        ' Only SQLite's single level of transaction is used here. A nested BEGIN
                        ' TRAN fails in SQLite and the error is dropped, SAVE makes no savepoint,
                        ' ROLLBACK TRAN with a savepoint name rolls back everything, and COMMIT or
                        ' ROLLBACK with no open transaction passes silently. SQL Server counts
                        ' nesting in @@TRANCOUNT, keeps savepoints and raises an error for COMMIT
                        ' without BEGIN.
                        If t.Up = "BEGIN" Then db.Exec("BEGIN")
                        If t.Up = "COMMIT" Then db.Exec("COMMIT")
                        If t.Up = "ROLLBACK" Then db.Exec("ROLLBACK")
                    Catch ex As SqliteException
                    End Try
                    DoneStmt(ctx, 0, 0, False)
                Case "BACKUP" : DoBackup(ctx, toks, a, b)
                Case "RESTORE" : DoRestore(ctx, toks, a, b)
                Case "KILL"
                    Dim spid = CInt(SqlType.ToLong(toks(a + 1).Text))
                    Dim target As Session
                    SyncLock Session.Sessions
                        target = Session.Sessions.FirstOrDefault(Function(s) s.Spid = spid)
                    End SyncLock
                    If target Is Nothing Then Throw New SqlError(6106, "Process ID " & spid & " is not an active process ID.")
                    If target Is ctx.Session Then Throw New SqlError(6104, "Cannot use KILL to kill your own process.")
                    target.Database = "master"
                    target.Kill()
                    DoneStmt(ctx, 0, 0, False)
                Case "RAISERROR"
                    ' RAISERROR here always raises error 50000 with a literal message only.
                    ' Severity, state and format arguments are ignored, and a message given as a
                    ' variable or a message number becomes "error". In SQL Server, severity 10 or
                    ' lower only sends an informational message and the batch goes on.
                    Dim msg = If(a + 2 < b AndAlso toks(a + 2).Kind = TK.Str, toks(a + 2).Val, "error")
                    Throw New SqlError(50000, msg)
                ' These statements are accepted and do nothing: WAITFOR does not wait, MERGE
                ' changes no rows, and cursor and permission statements have no effect, unlike in
                ' SQL Server.
                Case "GRANT", "DENY", "REVOKE", "CHECKPOINT", "WAITFOR", "OPEN", "CLOSE", "FETCH", "DEALLOCATE", "MERGE"
                    DoneStmt(ctx, 0, 0, False)
                Case Else
                    ' A statement keyword not listed above, such as THROW or GOTO, gets error 102
                    ' here, even where SQL Server accepts it.
                    Throw New SqlError(102, "Incorrect syntax near '" & t.Text & "'.", 15)
            End Select
        End Sub

        Private Sub DoSelect(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer)
            Dim tc = NewTCtx(ctx)
            Dim shape = Translator.Shape(toks, a, b)
            ' SELECT @v = expr, ... : assignment
            If shape.Items.Count > 0 AndAlso toks(shape.Items(0).Item1).Kind = TK.Var AndAlso shape.Items(0).Item2 - shape.Items(0).Item1 >= 3 AndAlso toks(shape.Items(0).Item1 + 1).Is("=") Then
                Dim sb As New StringBuilder("SELECT ")
                Dim names As New List(Of String)
                For Each it In shape.Items
                    If names.Count > 0 Then sb.Append(", ")
                    names.Add(toks(it.Item1).Text)
                    sb.Append(Translator.Emit(toks, it.Item1 + 2, it.Item2, tc))
                Next
                sb.Append(" " & Translator.Emit(toks, shape.ItemsEnd, b, tc))
                Dim r = RunQuery(ctx, tc, sb.ToString())
                If r.Rows.Count > 0 Then
                    Dim last = r.Rows(r.Rows.Count - 1)
                    For k = 0 To names.Count - 1
                        SetVar(ctx, names(k), last(k))
                    Next
                End If
                DoneStmt(ctx, &HC1, r.Rows.Count, False)
                Return
            End If
            If shape.IntoAt >= 0 Then
                DoSelectInto(ctx, tc, toks, a, b, shape)
                Return
            End If
            Dim sql = Translator.EmitSelect(toks, a, b, tc)
            Dim res = RunQuery(ctx, tc, sql)
            SendRowset(ctx, tc, res, toks, shape)
        End Sub

        Private Sub SetVar(ctx As ExecCtx, name As String, value As Object)
            Dim p As Param = Nothing
            If Not ctx.Vars.TryGetValue(name, p) Then
                p = New Param With {.Name = name}
                ctx.Vars(name) = p
            End If
            If value IsNot Nothing AndAlso p.Type IsNot Nothing Then
                Try
                    value = Database.ConvertTo(p.Type.ToString(), value, Nothing)
                Catch
                End Try
            End If
            p.Value = value
        End Sub

        Private Sub DoSelectInto(ctx As ExecCtx, tc As TCtx, toks As List(Of Tok), a As Integer, b As Integer, shape As Translator.SelectShape)
            Dim k = shape.IntoAt + 1
            Dim target = Translator.ReadObjectName(toks, k)
            Dim db = tc.Db
            If db.IsTableOrView(target) Then Throw New SqlError(2714, "There is already an object named '" & target & "' in the database.")
            Dim sql = Translator.EmitSelect(toks, a, b, tc)
            Dim probe = RunQuery(ctx, tc, "SELECT * FROM (" & sql & ") LIMIT 0")
            Dim defs As New List(Of String)
            Dim idCol As String = Nothing
            For c = 0 To probe.Names.Count - 1
                Dim ty = Database.DecodeType(probe.Decls(c))
                If ty Is Nothing Then ty = tc.ColumnType(probe.Names(c))
                If ty Is Nothing Then ty = New SqlType("varchar", 8000)
                Dim ct = tc.ColumnType(probe.Names(c))
                If ct IsNot Nothing AndAlso ct.IsIdentity AndAlso idCol Is Nothing Then idCol = probe.Names(c)
                defs.Add(Translator.Quote(probe.Names(c)) & " " & Database.EncodeType(ty) & Collate(ty))
            Next
            db.Exec("CREATE TABLE " & Translator.Quote(target) & " (" & String.Join(", ", defs) & ")")
            If idCol IsNot Nothing Then
                Dim src = tc.Tables.FirstOrDefault(Function(x) CStr(db.ScalarSql("SELECT col FROM __identity WHERE tbl=@a0", x)) IsNot Nothing)
                Dim seed = 1L, incr = 1L
                If src IsNot Nothing Then
                    Dim row = db.Rows("SELECT seed, incr FROM __identity WHERE tbl=@a0", src)(0)
                    seed = CLng(row(0)) : incr = CLng(row(1))
                End If
                AddIdentity(db, target, idCol, seed, incr)
            End If
            db.Invalidate()
            NormalizeTriggers(db, target)
            Dim n = RunNonQuery(ctx, tc, "INSERT INTO " & Translator.Quote(target) & " SELECT * FROM (" & sql & ")")
            DoneStmt(ctx, &HC1, n, True)
        End Sub

        Private Sub DoInsert(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer)
            Dim tc = NewTCtx(ctx)
            Dim k = a + 1
            If k < b AndAlso toks(k).Is("INTO") Then k += 1
            Dim name = Translator.ReadObjectName(toks, k)
            If name Is Nothing Then Throw New SqlError(102, "Incorrect syntax near 'INSERT'.", 15)
            Dim db = tc.Db
            If Not db.IsTableOrView(name) Then Throw New SqlError(208, "Invalid object name '" & name & "'.")
            tc.Tables.Add(name)
            Dim colList As String
            If k < b AndAlso toks(k).Is("(") AndAlso Not (k + 1 < b AndAlso toks(k + 1).Is("SELECT")) Then
                Dim m = Translator.Matching(toks, k, b)
                colList = "(" & Translator.Emit(toks, k + 1, m, tc) & ")"
                k = m + 1
            Else
                Dim cols = db.Columns(name)
                If cols.Any(Function(c) c.Type.IsIdentity) Then
                    colList = "(" & String.Join(", ", cols.Where(Function(c) Not c.Type.IsIdentity).Select(Function(c) Translator.Quote(c.Name))) & ")"
                Else
                    colList = ""
                End If
            End If
            Dim rest As String
            If k < b AndAlso toks(k).Is("SELECT") Then
                rest = Translator.EmitSelect(toks, k, b, tc)
            ElseIf k < b AndAlso toks(k).Is("(") AndAlso k + 1 < b AndAlso toks(k + 1).Is("SELECT") Then
                rest = Translator.EmitSelect(toks, k + 1, Translator.Matching(toks, k, b), tc)
            ElseIf k < b AndAlso (toks(k).Is("EXEC") OrElse toks(k).Is("EXECUTE")) Then
                ' SQL Server supports INSERT ... EXEC, filling the table from the procedure's
                ' result sets; here it is always an error.
                Throw New SqlError(50000, "INSERT ... EXEC is not supported by the SQL Server stand-in.")
            Else
                rest = Translator.Emit(toks, k, b, tc)
            End If
            Dim n = RunNonQuery(ctx, tc, "INSERT INTO " & Translator.Quote(db.RealName(name)) & " " & colList & " " & rest)
            DoneStmt(ctx, &HC3, n, True)
        End Sub

        Private Sub DoDelete(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer)
            Dim tc = NewTCtx(ctx)
            Dim k = a + 1
            If k < b AndAlso toks(k).Is("FROM") Then k += 1
            Dim name = Translator.ReadObjectName(toks, k)
            tc.Tables.Add(name)
            Translator.CollectTables(toks, a, b, tc)
            ' DELETE t FROM t [alias] WHERE ...: the second FROM names the rows
            If k < b AndAlso toks(k).Is("FROM") Then
                Dim k2 = k + 1
                Translator.ReadObjectName(toks, k2)
                If k2 < b AndAlso toks(k2).IsName AndAlso Not toks(k2).Is("WHERE") Then k2 += 1
                k = k2
            End If
            Dim n = RunNonQuery(ctx, tc, "DELETE FROM " & Translator.Quote(name) & " " & Translator.Emit(toks, k, b, tc))
            DoneStmt(ctx, &HC4, n, True)
        End Sub

        Private Sub DoDml(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer, curCmd As Integer)
            Dim tc = NewTCtx(ctx)
            Translator.CollectTables(toks, a, b, tc)
            Dim k = a + 1
            Dim name = Translator.ReadObjectName(toks, k)
            Dim sql = "UPDATE " & Translator.Quote(name) & " " & Translator.Emit(toks, k, b, tc)
            Dim n = RunNonQuery(ctx, tc, sql)
            DoneStmt(ctx, curCmd, n, True)
        End Sub

        Private Sub DoSet(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer)
            If a + 1 < b AndAlso toks(a + 1).Kind = TK.Var Then
                Dim name = toks(a + 1).Text
                Dim e = a + 3
                Dim tc = NewTCtx(ctx)
                Dim r = RunQuery(ctx, tc, "SELECT " & Translator.Emit(toks, e, b, tc))
                SetVar(ctx, name, r.Rows(0)(0))
                DoneStmt(ctx, 0, 0, False)
                Return
            End If
            Dim opt = If(a + 1 < b, toks(a + 1).Up, "")
            Dim val = If(a + 2 < b, toks(a + 2).Up, "")
            Select Case opt
                Case "NOCOUNT" : ctx.Session.NoCount = val = "ON"
                ' Every other SET option, such as XACT_ABORT, ANSI_NULLS or TRANSACTION ISOLATION
                ' LEVEL, is accepted without effect.
                Case "DATEFIRST" : ctx.Session.DateFirst = CInt(SqlType.ToLong(toks(a + 2).Text))
            End Select
            DoneStmt(ctx, 0, 0, False)
        End Sub

        Private Sub DoDeclare(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer)
            For Each seg In Translator.SplitCommas(toks, a + 1, b)
                If seg.Item2 <= seg.Item1 OrElse toks(seg.Item1).Kind <> TK.Var Then Continue For
                Dim name = toks(seg.Item1).Text
                Dim j = seg.Item1 + 1
                If j < seg.Item2 AndAlso toks(j).Is("AS") Then j += 1
                Dim e = j
                While e < seg.Item2 AndAlso Not toks(e).Is("=") : e += 1 : End While
                Dim p As New Param With {.Name = name, .Type = SqlType.Parse(String.Join(" ", toks.Skip(j).Take(e - j).Select(Function(x) x.Text)))}
                ctx.Vars(name) = p
                If e < seg.Item2 Then
                    Dim tc = NewTCtx(ctx)
                    Dim r = RunQuery(ctx, tc, "SELECT " & Translator.Emit(toks, e + 1, seg.Item2, tc))
                    SetVar(ctx, name, r.Rows(0)(0))
                End If
            Next
            DoneStmt(ctx, 0, 0, False)
        End Sub

        Private Shared Function Collate(t As SqlType) As String
            If t.IsChar Then Return " COLLATE SQLCI"
            If t.IsDate Then Return " COLLATE SQLDT"
            Return ""
        End Function

        Private Sub AddIdentity(db As Database, table As String, col As String, seed As Long, incr As Long)
            db.Exec("DELETE FROM __identity WHERE tbl = " & Translator.Lit(table))
            db.Exec("INSERT INTO __identity VALUES (" & Translator.Lit(table) & ", " & Translator.Lit(col) & ", " & seed & ", " & incr & ", " & seed & ", NULL, 0)")
            Dim qt = Translator.Quote(table), qc = Translator.Quote(col), lt = Translator.Lit(table)
            db.Exec("DROP TRIGGER IF EXISTS " & Translator.Quote("__id_" & table))
            db.Exec("DROP TRIGGER IF EXISTS " & Translator.Quote("__idx_" & table))
            db.Exec("CREATE TRIGGER " & Translator.Quote("__id_" & table) & " AFTER INSERT ON " & qt & " FOR EACH ROW WHEN NEW." & qc & " IS NULL BEGIN " &
                    "UPDATE " & qt & " SET " & qc & " = (SELECT next FROM __identity WHERE tbl = " & lt & ") WHERE rowid = NEW.rowid; " &
                    "UPDATE __identity SET last = next, next = next + incr, used = 1 WHERE tbl = " & lt & "; " &
                    "UPDATE __lastid SET v = (SELECT last FROM __identity WHERE tbl = " & lt & "); END")
            db.Exec("CREATE TRIGGER " & Translator.Quote("__idx_" & table) & " AFTER INSERT ON " & qt & " FOR EACH ROW WHEN NEW." & qc & " IS NOT NULL BEGIN " &
                    "UPDATE __identity SET next = max(next, NEW." & qc & " + incr), used = 1 WHERE tbl = " & lt & "; END")
        End Sub

        ''' <summary>Values are kept as SQL Server keeps them: decimal/money rounded to their scale, dates in one
        ''' form (yyyy-MM-dd HH:mm:ss.fff), bits as 0/1. A trigger per table does it after INSERT and UPDATE.</summary>
        Private Sub NormalizeTriggers(db As Database, table As String)
            db.Exec("DROP TRIGGER IF EXISTS " & Translator.Quote("__norm_i_" & table))
            db.Exec("DROP TRIGGER IF EXISTS " & Translator.Quote("__norm_u_" & table))
            Dim cols = db.Columns(table)
            If cols Is Nothing Then Return
            Dim norm = cols.Where(Function(c) c.Type.Name = "decimal" OrElse c.Type.Name = "numeric" OrElse c.Type.Name = "money" OrElse c.Type.Name = "smallmoney" OrElse c.Type.IsDate OrElse c.Type.Name = "bit").ToList()
            If norm.Count = 0 Then Return
            Dim sets = String.Join(", ", norm.Select(Function(c) Translator.Quote(c.Name) & " = tnorm(" & Translator.Lit(c.Type.ToString()) & ", " & Translator.Quote(c.Name) & ")"))
            Dim qt = Translator.Quote(table)
            db.Exec("CREATE TRIGGER " & Translator.Quote("__norm_i_" & table) & " AFTER INSERT ON " & qt & " FOR EACH ROW BEGIN UPDATE " & qt & " SET " & sets & " WHERE rowid = NEW.rowid; END")
            db.Exec("CREATE TRIGGER " & Translator.Quote("__norm_u_" & table) & " AFTER UPDATE OF " & String.Join(", ", norm.Select(Function(c) Translator.Quote(c.Name))) & " ON " & qt & " FOR EACH ROW BEGIN UPDATE " & qt & " SET " & sets & " WHERE rowid = NEW.rowid; END")
        End Sub

        ''' <summary>One column definition of CREATE/ALTER TABLE → SQLite, noting IDENTITY.</summary>
        Private Function ColumnDef(toks As List(Of Tok), a As Integer, b As Integer, tc As TCtx, ByRef identity As (String, Long, Long), Optional forAdd As Boolean = False) As String
            Dim name = toks(a).Val
            Dim j = a + 1
            ' type
            Dim te = j
            If te < b AndAlso toks(te).IsName Then te += 1
            If te < b AndAlso toks(te).Is("VARYING") Then te += 1
            If te < b AndAlso toks(te).Is("(") Then te = Translator.Matching(toks, te, b) + 1
            If toks(j).Is("AS") Then
                ' computed column
                Return Translator.Quote(name) & " GENERATED ALWAYS AS (" & Translator.Emit(toks, j + 1, b, tc) & ") VIRTUAL"
            End If
            Dim t = SqlType.Parse(String.Join(" ", toks.Skip(j).Take(te - j).Select(Function(x) If(x.Kind = TK.QIdent, x.Val, x.Text))))
            If t Is Nothing Then t = New SqlType("varchar", 8000)
            Dim sb As New StringBuilder(Translator.Quote(name) & " " & Database.EncodeType(t) & Collate(t))
            Dim isId = False
            j = te
            While j < b
                Dim x = toks(j)
                Select Case x.Up
                    Case "IDENTITY"
                        isId = True
                        Dim seed = 1L, incr = 1L
                        If j + 1 < b AndAlso toks(j + 1).Is("(") Then
                            Dim m = Translator.Matching(toks, j + 1, b)
                            Dim nums = Translator.SplitCommas(toks, j + 2, m).Select(Function(s) String.Join("", toks.Skip(s.Item1).Take(s.Item2 - s.Item1).Select(Function(y) y.Text))).ToList()
                            If nums.Count >= 1 Then seed = CLng(Val(nums(0)))
                            If nums.Count >= 2 Then incr = CLng(Val(nums(1)))
                            j = m
                        End If
                        identity = (name, seed, incr)
                    Case "NOT"
                        If j + 1 < b AndAlso toks(j + 1).Is("NULL") Then
                            If Not isId AndAlso Not forAdd Then sb.Append(" NOT NULL")
                            j += 1
                        ElseIf j + 2 < b AndAlso toks(j + 1).Is("FOR") Then
                            j += 2
                        End If
                    Case "NULL"
                    Case "DEFAULT"
                        Dim e = j + 1
                        If e < b AndAlso toks(e).Is("(") Then
                            e = Translator.Matching(toks, e, b) + 1
                        Else
                            If e < b AndAlso (toks(e).Is("-") OrElse toks(e).Is("+")) Then e += 1
                            e += 1
                            If e < b AndAlso toks(e).Is("(") Then e = Translator.Matching(toks, e, b) + 1
                        End If
                        sb.Append(" DEFAULT (" & Translator.Emit(toks, j + 1, e, tc) & ")")
                        j = e - 1
                    Case "PRIMARY"
                        ' On ADD COLUMN the PRIMARY KEY and UNIQUE marks are dropped, so the new
                        ' column gets no key. SQL Server would create the constraint together with
                        ' the column.
                        If Not forAdd Then sb.Append(" PRIMARY KEY")
                        j += 1
                    Case "UNIQUE"
                        If Not forAdd Then sb.Append(" UNIQUE")
                    Case "CONSTRAINT"
                        j += 1
                    Case "COLLATE"
                        j += 1
                    Case "REFERENCES"
                        ' A column-level REFERENCES clause is read past, so no foreign key is
                        ' created or checked, unlike in SQL Server.
                        j += 1
                        Translator.ReadObjectName(toks, j)
                        If j < b AndAlso toks(j).Is("(") Then j = Translator.Matching(toks, j, b)
                        j -= 0
                    Case "CHECK"
                        If j + 1 < b AndAlso toks(j + 1).Is("(") Then j = Translator.Matching(toks, j + 1, b)
                    Case "WITH"
                        If j + 1 < b AndAlso toks(j + 1).Is("(") Then j = Translator.Matching(toks, j + 1, b)
                        If j + 1 < b AndAlso toks(j + 1).Is("VALUES") Then j += 1
                    Case "ON", "UPDATE", "DELETE", "CASCADE", "NO", "ACTION", "CLUSTERED", "NONCLUSTERED", "ROWGUIDCOL", "SPARSE", "FILESTREAM", "ASC", "DESC", "PERSISTED", "FOR", "REPLICATION", "VALUES"
                End Select
                j += 1
            End While
            Return sb.ToString()
        End Function

        Private Sub DoCreate(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer)
            Dim k = a + 1
            Dim unique = False
            If toks(k).Is("OR") Then k += 2 ' CREATE OR ALTER
            While k < b AndAlso (toks(k).Is("UNIQUE") OrElse toks(k).Is("CLUSTERED") OrElse toks(k).Is("NONCLUSTERED"))
                If toks(k).Is("UNIQUE") Then unique = True
                k += 1
            End While
            Dim what = toks(k).Up
            k += 1
            Select Case what
                Case "DATABASE"
                    Dim name = toks(k).Val
                    Dim files = toks.Skip(k).Take(b - k).ToList()
                    Dim dataFile As String = Nothing, logFile As String = Nothing
                    Dim logOn = False
                    For q = 0 To files.Count - 1
                        If files(q).Is("LOG") Then logOn = True
                        If files(q).Is("FILENAME") AndAlso q + 2 < files.Count AndAlso files(q + 2).Kind = TK.Str Then
                            If logOn Then logFile = If(logFile, MapPath(files(q + 2).Val)) Else dataFile = If(dataFile, MapPath(files(q + 2).Val))
                        End If
                    Next
                    CreateDatabase(name, dataFile, logFile)
                    DoneStmt(ctx, 0, 0, False)
                Case "TABLE"
                    Dim tc = NewTCtx(ctx)
                    Dim name = Translator.ReadObjectName(toks, k)
                    If tc.Db.IsTableOrView(name) Then Throw New SqlError(2714, "There is already an object named '" & name & "' in the database.")
                    Dim m = Translator.Matching(toks, k, b)
                    Dim defs As New List(Of String)
                    Dim identity As (String, Long, Long) = (Nothing, 0, 0)
                    For Each seg In Translator.SplitCommas(toks, k + 1, m)
                        If seg.Item2 <= seg.Item1 Then Continue For
                        Dim f = toks(seg.Item1)
                        If f.Is("CONSTRAINT") OrElse f.Is("PRIMARY") OrElse f.Is("UNIQUE") OrElse f.Is("FOREIGN") OrElse f.Is("CHECK") OrElse f.Is("INDEX") Then
                            Dim c = TableConstraint(toks, seg.Item1, seg.Item2, tc)
                            If c IsNot Nothing Then defs.Add(c)
                        Else
                            defs.Add(ColumnDef(toks, seg.Item1, seg.Item2, tc, identity))
                        End If
                    Next
                    tc.Db.Exec("CREATE TABLE " & Translator.Quote(name) & " (" & String.Join(", ", defs) & ")")
                    If identity.Item1 IsNot Nothing Then AddIdentity(tc.Db, name, identity.Item1, identity.Item2, identity.Item3)
                    tc.Db.Invalidate()
                    NormalizeTriggers(tc.Db, name)
                    DoneStmt(ctx, 0, 0, False)
                Case "VIEW"
                    Dim tc = NewTCtx(ctx)
                    Dim name = Translator.ReadObjectName(toks, k)
                    If k < b AndAlso toks(k).Is("(") Then k = Translator.Matching(toks, k, b) + 1
                    While k < b AndAlso Not toks(k).Is("AS") : k += 1 : End While
                    k += 1
                    CreateView(ctx, tc, name, toks, k, b)
                    DoneStmt(ctx, 0, 0, False)
                Case "PROCEDURE", "PROC", "FUNCTION"
                    Dim db = CurDb(ctx)
                    Dim name = Translator.ReadObjectName(toks, k)
                    Dim asAt = k
                    Dim d = 0
                    While asAt < b
                        If toks(asAt).Is("(") Then d += 1
                        If toks(asAt).Is(")") Then d -= 1
                        If d = 0 AndAlso toks(asAt).Is("AS") Then Exit While
                        asAt += 1
                    End While
                    Dim pa = k, pb = asAt
                    If pb > pa AndAlso toks(pa).Is("(") AndAlso Translator.Matching(toks, pa, pb) = pb - 1 Then pa += 1 : pb -= 1
                    ' WITH RECOMPILE/ENCRYPTION before AS
                    For q = pa To pb - 1
                        If toks(q).Is("WITH") Then pb = q : Exit For
                    Next
                    Dim params = Translator.SourceText(ctx.Sql, toks, pa, pb)
                    Dim body = Translator.SourceText(ctx.Sql, toks, asAt + 1, b)
                    db.ScalarSql("INSERT OR REPLACE INTO __procs VALUES (@a0, @a1, @a2)", name, params, body)
                    DoneStmt(ctx, 0, 0, False)
                Case "INDEX"
                    Dim tc = NewTCtx(ctx)
                    Dim iname = toks(k).Val
                    k += 1
                    If toks(k).Is("ON") Then k += 1
                    Dim tname = Translator.ReadObjectName(toks, k)
                    If tc.Db.ObjectType(tname) <> "table" Then Throw New SqlError(1088, "Cannot find the object """ & tname & """ because it does not exist or you do not have permissions.")
                    Dim m = Translator.Matching(toks, k, b)
                    Dim cols = Translator.SplitCommas(toks, k + 1, m).Select(Function(s) Translator.Quote(toks(s.Item1).Val)).ToList()
                    Try
                        ' Because of IF NOT EXISTS, a second index with a name already in use is
                        ' silently skipped, and any failure of a non-unique index is swallowed.
                        ' SQL Server raises an error when the index name already exists on the
                        ' table.
                        tc.Db.Exec("CREATE " & If(unique, "UNIQUE ", "") & "INDEX IF NOT EXISTS " & Translator.Quote(iname) & " ON " & Translator.Quote(tname) & " (" & String.Join(", ", cols) & ")")
                    Catch ex As SqliteException
                        If unique Then Throw New SqlError(1505, "The CREATE UNIQUE INDEX statement terminated because a duplicate key was found for the object name '" & tname & "'.")
                    End Try
                    DoneStmt(ctx, 0, 0, False)
                Case Else
                    ' TRIGGER, FULLTEXT, STATISTICS, LOGIN, USER, SCHEMA...: accepted, nothing kept
                    DoneStmt(ctx, 0, 0, False)
            End Select
        End Sub

        Private Function TableConstraint(toks As List(Of Tok), a As Integer, b As Integer, tc As TCtx) As String
            Dim j = a
            If toks(j).Is("CONSTRAINT") Then j += 2
            If j >= b Then Return Nothing
            If toks(j).Is("PRIMARY") OrElse toks(j).Is("UNIQUE") Then
                Dim kind = If(toks(j).Is("PRIMARY"), "PRIMARY KEY", "UNIQUE")
                While j < b AndAlso Not toks(j).Is("(") : j += 1 : End While
                If j >= b Then Return Nothing
                Dim m = Translator.Matching(toks, j, b)
                Dim cols = Translator.SplitCommas(toks, j + 1, m).Select(Function(s) Translator.Quote(toks(s.Item1).Val)).ToList()
                Return kind & " (" & String.Join(", ", cols) & ")"
            End If
            Return Nothing  ' FOREIGN KEY / CHECK / DEFAULT: not enforced here
        End Function

        Private Sub CreateView(ctx As ExecCtx, tc As TCtx, name As String, toks As List(Of Tok), a As Integer, b As Integer)
            Dim db = tc.Db
            If db.IsTableOrView(name) Then Throw New SqlError(2714, "There is already an object named '" & name & "' in the database.")
            Dim sql = Translator.EmitSelect(toks, a, b, tc)
            db.Exec("CREATE VIEW " & Translator.Quote(name) & " AS " & sql)
            db.Invalidate()
            ' remember the SQL Server types of the view's computed columns
            Dim probe As QResult
            Try
                probe = RunQuery(ctx, tc, "SELECT * FROM " & Translator.Quote(name) & " LIMIT 0")
            Catch ex As SqliteException
                db.Exec("DROP VIEW " & Translator.Quote(name))
                db.Invalidate()
                Throw
            End Try
            Dim shape = Translator.Shape(toks, a, b)
            db.Exec("DELETE FROM __viewcols WHERE vw = " & Translator.Lit(name))
            Dim n = probe.Names.Count
            Dim aligned = shape.Items.Count = n AndAlso Not shape.Items.Any(Function(it) toks(it.Item2 - 1).Is("*"))
            For c = 0 To n - 1
                Dim t = Database.DecodeType(probe.Decls(c))
                If t Is Nothing AndAlso aligned Then t = Translator.InferType(toks, shape.Items(c).Item1, shape.Items(c).Item2, tc)
                If t Is Nothing Then t = tc.ColumnType(probe.Names(c))
                If t IsNot Nothing Then db.ScalarSql("INSERT INTO __viewcols VALUES (@a0, @a1, @a2, @a3)", name, CLng(c), probe.Names(c), Database.EncodeType(t))
            Next
            db.Invalidate()
        End Sub

        Private Sub DoAlter(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer)
            Dim k = a + 1
            Dim what = toks(k).Up
            k += 1
            Select Case what
                Case "DATABASE"
                    ' ALTER DATABASE, whether it sets options, recovery model or collation or
                    ' renames, changes nothing here, unlike in SQL Server.
                    DoneStmt(ctx, 0, 0, False)
                Case "VIEW"
                    Dim tc = NewTCtx(ctx)
                    Dim name = Translator.ReadObjectName(toks, k)
                    If tc.Db.ObjectType(name) = "view" Then tc.Db.Exec("DROP VIEW " & Translator.Quote(tc.Db.RealName(name)))
                    tc.Db.Invalidate()
                    While k < b AndAlso Not toks(k).Is("AS") : k += 1 : End While
                    CreateView(ctx, tc, name, toks, k + 1, b)
                    DoneStmt(ctx, 0, 0, False)
                Case "PROCEDURE", "PROC", "FUNCTION"
                    DoCreate(ctx, toks, a, b)
                Case "TABLE"
                    Dim tc = NewTCtx(ctx)
                    Dim db = tc.Db
                    Dim name = Translator.ReadObjectName(toks, k)
                    If Not db.IsTableOrView(name) Then Throw New SqlError(4902, "Cannot find the object """ & name & """ because it does not exist or you do not have permissions.")
                    name = db.RealName(name)
                    tc.Tables.Add(name)
                    Dim op = toks(k).Up
                    If op = "WITH" OrElse op = "NOCHECK" OrElse op = "CHECK" Then
                        While k < b AndAlso Not toks(k).Is("ADD") AndAlso Not toks(k).Is("ALTER") AndAlso Not toks(k).Is("DROP") : k += 1 : End While
                        op = If(k < b, toks(k).Up, "")
                    End If
                    k += 1
                    Select Case op
                        Case "ADD"
                            For Each seg In Translator.SplitCommas(toks, k, b)
                                If seg.Item2 <= seg.Item1 Then Continue For
                                Dim f = toks(seg.Item1)
                                If f.Is("CONSTRAINT") OrElse f.Is("PRIMARY") OrElse f.Is("UNIQUE") OrElse f.Is("FOREIGN") OrElse f.Is("CHECK") OrElse f.Is("DEFAULT") Then
                                    Dim c = TableConstraint(toks, seg.Item1, seg.Item2, tc)
                                    If c IsNot Nothing AndAlso c.StartsWith("UNIQUE") OrElse (c IsNot Nothing AndAlso c.StartsWith("PRIMARY")) Then
                                        Dim cols = c.Substring(c.IndexOf("("c))
                                        Try
                                            db.Exec("CREATE UNIQUE INDEX IF NOT EXISTS " & Translator.Quote("__pk_" & name & "_" & Math.Abs(cols.GetHashCode())) & " ON " & Translator.Quote(name) & " " & cols)
                                        Catch ex As SqliteException
                                            Throw New SqlError(1505, "The CREATE UNIQUE INDEX statement terminated because a duplicate key was found for the object name '" & name & "'.")
                                        End Try
                                    End If
                                    Continue For
                                End If
                                Dim s = seg.Item1
                                If toks(s).Is("COLUMN") Then s += 1
                                Dim identity As (String, Long, Long) = (Nothing, 0, 0)
                                Dim def = ColumnDef(toks, s, seg.Item2, tc, identity, True)
                                Dim withValues = toks.Skip(s).Take(seg.Item2 - s).Any(Function(x) x.Is("VALUES"))
                                Dim notNull = False
                                For q = s To seg.Item2 - 2
                                    If toks(q).Is("NOT") AndAlso toks(q + 1).Is("NULL") Then notNull = True
                                Next
                                Try
                                    db.Exec("ALTER TABLE " & Translator.Quote(name) & " ADD COLUMN " & def)
                                Catch ex As SqliteException When ex.Message.Contains("non-constant default")
                                    db.Exec("ALTER TABLE " & Translator.Quote(name) & " ADD COLUMN " & def.Substring(0, def.IndexOf(" DEFAULT ")))
                                End Try
                                If def.Contains(" DEFAULT ") AndAlso Not withValues AndAlso Not notNull Then
                                    db.Exec("UPDATE " & Translator.Quote(name) & " SET " & Translator.Quote(toks(s).Val) & " = NULL")
                                End If
                                If identity.Item1 IsNot Nothing Then
                                    db.Exec("UPDATE " & Translator.Quote(name) & " SET " & Translator.Quote(identity.Item1) & " = " & identity.Item2 & " + (rowid - 1) * " & identity.Item3)
                                    AddIdentity(db, name, identity.Item1, identity.Item2, identity.Item3)
                                    db.Exec("UPDATE __identity SET next = (SELECT ifnull(max(" & Translator.Quote(identity.Item1) & ") + " & identity.Item3 & ", " & identity.Item2 & ") FROM " & Translator.Quote(name) & ") WHERE tbl = " & Translator.Lit(name))
                                End If
                                db.Invalidate()
                            Next
                            NormalizeTriggers(db, name)
                        Case "ALTER"
                            If toks(k).Is("COLUMN") Then k += 1
                            Dim col = toks(k).Val
                            Dim identity As (String, Long, Long) = (Nothing, 0, 0)
                            Dim def = ColumnDef(toks, k, b, tc, identity)
                            ReplaceColumnDef(db, name, col, def)
                            db.Invalidate()
                            NormalizeTriggers(db, name)
                        Case "DROP"
                            If toks(k).Is("COLUMN") Then
                                db.Exec("DROP TRIGGER IF EXISTS " & Translator.Quote("__norm_i_" & name))
                                db.Exec("DROP TRIGGER IF EXISTS " & Translator.Quote("__norm_u_" & name))
                                k += 1
                                For Each seg In Translator.SplitCommas(toks, k, b)
                                    db.Exec("ALTER TABLE " & Translator.Quote(name) & " DROP COLUMN " & Translator.Quote(toks(seg.Item1).Val))
                                Next
                                db.Invalidate()
                                NormalizeTriggers(db, name)
                            End If
                            ' DROP CONSTRAINT: constraints other than keys are not kept
                    End Select
                    DoneStmt(ctx, 0, 0, False)
                Case Else
                    DoneStmt(ctx, 0, 0, False)
            End Select
        End Sub

        ''' <summary>ALTER COLUMN: the column's declaration in the stored CREATE TABLE is replaced (SQLite keeps values as they are).</summary>
        Private Sub ReplaceColumnDef(db As Database, table As String, col As String, def As String)
            Dim sql = CStr(db.ScalarSql("SELECT sql FROM sqlite_master WHERE type='table' AND name=@a0", table))
            Dim tk = Translator.Tokenize(sql)
            Dim open = tk.FindIndex(Function(x) x.Is("("))
            Dim close = Translator.Matching(tk, open)
            For Each seg In Translator.SplitCommas(tk, open + 1, close)
                If tk(seg.Item1).IsName AndAlso tk(seg.Item1).Val.Equals(col, StringComparison.OrdinalIgnoreCase) Then
                    Dim keep = ""
                    For q = seg.Item1 To seg.Item2 - 2
                        If tk(q).Is("PRIMARY") AndAlso tk(q + 1).Is("KEY") Then keep = " PRIMARY KEY"
                    Next
                    Dim newSql = sql.Substring(0, tk(seg.Item1).Pos) & def & keep & sql.Substring(tk(seg.Item2 - 1).EndPos)
                    Dim ver = CLng(db.ScalarSql("PRAGMA schema_version"))
                    db.Exec("PRAGMA writable_schema=ON")
                    db.ScalarSql("UPDATE sqlite_master SET sql=@a0 WHERE type='table' AND name=@a1", newSql, table)
                    db.Exec("PRAGMA writable_schema=OFF")
                    db.Exec("PRAGMA schema_version=" & (ver + 1))
                    Return
                End If
            Next
            Throw New SqlError(4924, "ALTER TABLE ALTER COLUMN failed because column '" & col & "' does not exist in table '" & table & "'.")
        End Sub

        Private Sub DoDrop(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer)
            Dim k = a + 1
            Dim what = toks(k).Up
            k += 1
            Dim ifExists = False
            If k + 1 < b AndAlso toks(k).Is("IF") AndAlso toks(k + 1).Is("EXISTS") Then ifExists = True : k += 2
            If what = "DATABASE" Then
                Dim name = toks(k).Val
                Dim d = FindDb(name)
                If d Is Nothing Then
                    If ifExists Then DoneStmt(ctx, 0, 0, False) : Return
                    Throw New SqlError(3701, "Cannot drop the database '" & name & "', because it does not exist or you do not have permission.")
                End If
                ' The database is closed and its files deleted even while other sessions use it.
                ' SQL Server refuses to drop a database that is in use.
                d.Close()
                _dbs.Remove(d)
                SaveCatalog()
                Try : File.Delete(d.FilePath) : Catch : End Try
                Try : If d.LogPath <> "" Then File.Delete(d.LogPath)
                Catch : End Try
                DoneStmt(ctx, 0, 0, False)
                Return
            End If
            Dim db = CurDb(ctx)
            For Each seg In Translator.SplitCommas(toks, k, b)
                Dim q = seg.Item1
                Dim name = Translator.ReadObjectName(toks, q)
                If name Is Nothing Then Continue For
                Select Case what
                    Case "TABLE", "VIEW"
                        Dim ty = db.ObjectType(name)
                        If ty Is Nothing OrElse ty <> what.ToLowerInvariant() Then
                            If ifExists Then Continue For
                            Throw New SqlError(3701, "Cannot drop the " & what.ToLowerInvariant() & " '" & name & "', because it does not exist or you do not have permission.", 11)
                        End If
                        db.Exec("DROP " & what & " " & Translator.Quote(db.RealName(name)))
                        db.Exec("DELETE FROM __identity WHERE tbl = " & Translator.Lit(name))
                        db.Exec("DELETE FROM __viewcols WHERE vw = " & Translator.Lit(name))
                    Case "PROCEDURE", "PROC", "FUNCTION"
                        ' Dropping a procedure or function that does not exist is silent here. SQL
                        ' Server raises error 3701 unless IF EXISTS is given.
                        db.ScalarSql("DELETE FROM __procs WHERE name = @a0", name)
                    Case "INDEX"
                        ' A missing index is dropped silently, and any failure is swallowed. SQL
                        ' Server raises an error for an index that does not exist unless IF EXISTS
                        ' is given.
                        Try : db.Exec("DROP INDEX IF EXISTS " & Translator.Quote(name)) : Catch : End Try
                End Select
            Next
            db.Invalidate()
            DoneStmt(ctx, 0, 0, False)
        End Sub

        Private Sub DoTruncate(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer)
            Dim k = a + 2
            Dim name = Translator.ReadObjectName(toks, k)
            Dim db = CurDb(ctx)
            If db.ObjectType(name) <> "table" Then Throw New SqlError(4701, "Cannot find the object """ & name & """ because it does not exist or you do not have permissions.")
            db.Exec("DELETE FROM " & Translator.Quote(db.RealName(name)))
            db.Exec("UPDATE __identity SET next = seed, used = 0 WHERE tbl = " & Translator.Lit(name))
            DoneStmt(ctx, 0, 0, False)
        End Sub

        Private Sub DoDbcc(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer)
            ' Only DBCC CHECKIDENT does anything here; every other DBCC command, such as CHECKDB,
            ' just completes, whereas SQL Server runs it.
            If a + 1 < b AndAlso toks(a + 1).Is("CHECKIDENT") AndAlso a + 2 < b AndAlso toks(a + 2).Is("(") Then
                Dim m = Translator.Matching(toks, a + 2, b)
                Dim args = Translator.SplitCommas(toks, a + 3, m)
                Dim tname = toks(args(0).Item1).Val
                Dim i = tname.LastIndexOf("."c)
                If i >= 0 Then tname = tname.Substring(i + 1)
                tname = tname.Trim("["c, "]"c)
                Dim db = CurDb(ctx)
                Dim row = db.Rows("SELECT next, incr, used, last FROM __identity WHERE tbl = @a0", tname)
                If row.Count = 0 Then Throw New SqlError(7997, "'" & tname & "' does not contain an identity column.")
                If args.Count >= 3 AndAlso toks(args(1).Item1).Is("RESEED") Then
                    Dim v = CLng(Val(String.Join("", toks.Skip(args(2).Item1).Take(args(2).Item2 - args(2).Item1).Select(Function(x) x.Text))))
                    Dim incr = CLng(row(0)(1)), used = CLng(row(0)(2))
                    ' as SQL Server: a table never filled (or truncated) starts at the new seed itself, otherwise one step after it
                    db.Exec("UPDATE __identity SET next = " & If(used <> 0, v + incr, v) & ", last = " & v & " WHERE tbl = " & Translator.Lit(tname))
                End If
                ctx.W.Info(7998, "Checking identity information: current identity value '" & SqlType.ToText(If(row(0)(3), "NULL")) & "'.", Tds.ServerName)
            End If
            DoneStmt(ctx, 0, 0, False)
        End Sub

        ' ---------- EXEC ----------
        Private Function ArgValue(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer) As Object
            If b - a = 1 Then
                Dim t = toks(a)
                If t.Kind = TK.Str Then Return t.Val
                If t.Kind = TK.Var Then
                    Dim p As Param = Nothing
                    Return If(ctx.Vars.TryGetValue(t.Text, p), p.Value, Nothing)
                End If
                If t.Is("NULL") OrElse t.Is("DEFAULT") Then Return Nothing
                If t.Kind = TK.Ident Then Return t.Val
            End If
            Dim tc = NewTCtx(ctx)
            Dim r = RunQuery(ctx, tc, "SELECT " & Translator.Emit(toks, a, b, tc))
            Return r.Rows(0)(0)
        End Function

        Private Sub DoExec(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer)
            Dim k = a + 1
            Dim retVar As String = Nothing
            If k + 1 < b AndAlso toks(k).Kind = TK.Var AndAlso toks(k + 1).Is("=") Then retVar = toks(k).Text : k += 2
            If k < b AndAlso toks(k).Is("(") Then
                ' EXEC ('sql')
                Dim m = Translator.Matching(toks, k, b)
                Dim text = SqlType.ToText(ArgValue(ctx, toks, k + 1, m))
                Dim inner = Translator.Tokenize(text)
                Dim saved = ctx.Sql
                ctx.Sql = text
                ' The string runs in the caller's own scope, so it reads the caller's variables
                ' and its DECLAREs remain after it. SQL Server runs such a string as its own
                ' batch, where the caller's variables are not visible.
                ExecRange(ctx, inner, 0, inner.Count)
                ctx.Sql = saved
                Return
            End If
            Dim name = Translator.ReadObjectName(toks, k)
            Dim args As New List(Of (String, Object))
            For Each seg In Translator.SplitCommas(toks, k, b)
                If seg.Item2 <= seg.Item1 Then Continue For
                Dim s = seg.Item1, e = seg.Item2
                Dim pname As String = Nothing
                If e - s >= 3 AndAlso toks(s).Kind = TK.Var AndAlso toks(s + 1).Is("=") Then pname = toks(s).Text : s += 2
                ' The OUTPUT mark is dropped and the value is only passed in. Nothing is copied
                ' back into the caller's variable after the call, whereas SQL Server sets OUTPUT
                ' arguments from the procedure's parameters on return.
                If e - s >= 2 AndAlso (toks(e - 1).Is("OUTPUT") OrElse toks(e - 1).Is("OUT")) Then e -= 1
                args.Add((pname, ArgValue(ctx, toks, s, e)))
            Next
            Dim argAt = Function(i As Integer) If(i < args.Count, args(i).Item2, Nothing)
            Select Case name.ToLowerInvariant()
                Case "sp_detach_db"
                    Dim dbName = SqlType.ToText(argAt(0))
                    Dim d = FindDb(dbName)
                    If d Is Nothing OrElse d.Name.Equals("master", StringComparison.OrdinalIgnoreCase) Then Throw New SqlError(15010, "The database '" & dbName & "' does not exist. Supply a valid database name.")
                    Dim busy = InUse(d.Name, ctx.Session)
                    If busy OrElse ctx.Session.Database.Equals(d.Name, StringComparison.OrdinalIgnoreCase) Then Throw New SqlError(3703, "Cannot detach the database '" & d.Name & "' because it is currently in use.")
                    d.Close()
                    _dbs.Remove(d)
                    SaveCatalog()
                    TouchLog(d.LogPath)
                    DoneStmt(ctx, 0, 0, False)
                Case "sp_attach_db", "sp_attach_single_file_db"
                    Dim dbName = SqlType.ToText(argAt(0))
                    If FindDb(dbName) IsNot Nothing Then Throw New SqlError(1801, "Database '" & dbName & "' already exists. Choose a different database name.")
                    Dim dataFile = MapPath(SqlType.ToText(argAt(1)))
                    If Not File.Exists(dataFile) Then Throw New SqlError(5120, "Unable to open the physical file """ & SqlType.ToText(argAt(1)) & """. Operating system error 2: ""2(The system cannot find the file specified.)"".")
                    Dim logFile = If(args.Count > 2, MapPath(SqlType.ToText(argAt(2))), Nothing)
                    Dim d As New Database With {.Name = dbName, .FilePath = dataFile, .LogPath = If(logFile, ""), .Engine = Me}
                    Try
                        d.Open()
                        d.ScalarSql("SELECT count(*) FROM sqlite_master")
                    Catch ex As SqliteException
                        d.Close()
                        Throw New SqlError(5172, "The header for file '" & SqlType.ToText(argAt(1)) & "' is not a valid database file header.")
                    End Try
                    TouchLog(logFile)
                    _dbs.Add(d)
                    SaveCatalog()
                    DoneStmt(ctx, 0, 0, False)
                Case "sp_executesql"
                    Dim stmt = SqlType.ToText(argAt(0))
                    ' The dynamic statement starts with a copy of every variable of the caller. In
                    ' SQL Server, sp_executesql sees only the parameters declared in its second
                    ' argument.
                    Dim vars As New Dictionary(Of String, Param)(ctx.Vars, StringComparer.OrdinalIgnoreCase)
                    If args.Count > 1 Then
                        Dim decl = Translator.ParseParamDecl(SqlType.ToText(argAt(1)))
                        For i = 2 To args.Count - 1
                            Dim pn = If(args(i).Item1, If(i - 2 < decl.Count, decl(i - 2).Name, "@p" & i))
                            Dim dp = decl.FirstOrDefault(Function(x) x.Name.Equals(pn, StringComparison.OrdinalIgnoreCase))
                            vars(pn) = New Param With {.Name = pn, .Type = If(dp Is Nothing, Nothing, dp.Type), .Value = args(i).Item2}
                        Next
                    End If
                    Dim sub_ As New ExecCtx With {.Session = ctx.Session, .Vars = vars, .W = ctx.W, .InProc = True, .Sql = stmt}
                    Dim inner = Translator.Tokenize(stmt)
                    ExecRange(sub_, inner, 0, inner.Count)
                    ctx.W.ReturnStatus(0)
                    ctx.W.Done(&HFE, 1, 0, 0)
                Case "sp_columns_managed"
                    SpColumns(ctx, argAt(0), argAt(1), argAt(2), argAt(3))
                ' These procedures return status 0 with no effect: for example, sp_configure
                ' changes no setting and sp_addlogin creates no login, unlike in SQL Server.
                Case "sp_fulltext_database", "sp_fulltext_catalog", "sp_fulltext_table", "sp_fulltext_column", "sp_dboption", "sp_configure", "sp_addlogin", "sp_adduser", "sp_grantdbaccess", "sp_changedbowner", "sp_addrolemember", "sp_defaultdb"
                    ctx.W.ReturnStatus(0)
                    ctx.W.Done(&HFE, 1, 0, 0)
                Case "sp_who", "sp_who2"
                    Dim tc = NewTCtx(ctx)
                    tc.Special.Add("sys_sysprocesses")
                    ' The same short column list is sent for both sp_who and sp_who2, and the
                    ' blocking column is named blocked. SQL Server's sp_who calls that column blk
                    ' and adds ecid and request_id, and sp_who2 returns a different, wider set.
                    Dim q = "SELECT spid, status, loginame, hostname, blocked, tdb_name(dbid) AS dbname, cmd FROM sys_sysprocesses"
                    Dim qt = Translator.Tokenize(q)
                    Dim r = RunQuery(ctx, tc, q)
                    SendRowset(ctx, tc, r, qt, Translator.Shape(qt, 0, qt.Count))
                Case Else
                    RunProcedure(ctx, name, args, retVar)
            End Select
        End Sub

        Private Sub RunProcedure(ctx As ExecCtx, name As String, args As List(Of (String, Object)), retVar As String)
            Dim db = CurDb(ctx)
            Dim rows = db.Rows("SELECT params, body FROM __procs WHERE name = @a0", name)
            If rows.Count = 0 Then Throw New SqlError(2812, "Could not find stored procedure '" & name & "'.")
            Dim decl = Translator.ParseParamDecl(CStr(rows(0)(0)))
            Dim body = CStr(rows(0)(1))
            Dim vars As New Dictionary(Of String, Param)(StringComparer.OrdinalIgnoreCase)
            For Each d In decl
                vars(d.Name) = New Param With {.Name = d.Name, .Type = d.Type, .Value = d.Value}
            Next
            For i = 0 To args.Count - 1
                Dim pn = If(args(i).Item1, If(i < decl.Count, decl(i).Name, Nothing))
                If pn Is Nothing Then Throw New SqlError(8144, "Procedure or function " & name & " has too many arguments specified.")
                Dim p As Param = Nothing
                If Not vars.TryGetValue(pn, p) Then Throw New SqlError(8145, pn & " is not a parameter for procedure " & name & ".")
                Dim v = args(i).Item2
                If v IsNot Nothing AndAlso p.Type IsNot Nothing Then
                    Try : v = Database.ConvertTo(p.Type.ToString(), v, Nothing) : Catch : End Try
                End If
                p.Value = v
            Next
            Dim sub_ As New ExecCtx With {.Session = ctx.Session, .Vars = vars, .W = ctx.W, .InProc = True, .Sql = body}
            Dim toks = Translator.Tokenize(body)
            ExecRange(sub_, toks, 0, toks.Count)
            ctx.W.ReturnStatus(0)
            ctx.W.Done(&HFE, 1, 0, 0)
        End Sub

        ''' <summary>Whether another live session uses the database; a client that just closed gets a moment to be seen gone.</summary>
        Private Function InUse(dbName As String, caller As Session) As Boolean
            For attempt = 1 To 20
                If Not Session.Others(caller).Any(Function(s) s.Database.Equals(dbName, StringComparison.OrdinalIgnoreCase)) Then Return False
                Threading.Thread.Sleep(50)
            Next
            Return True
        End Function

        ' ---------- BACKUP / RESTORE ----------
        Private Function DiskPath(toks As List(Of Tok), a As Integer, b As Integer, ctx As ExecCtx) As String
            For j = a To b - 3
                If toks(j).Is("DISK") AndAlso toks(j + 1).Is("=") Then Return MapPath(SqlType.ToText(ArgValue(ctx, toks, j + 2, j + 3)))
            Next
            Throw New SqlError(3201, "Cannot open backup device. Operating system error 2.")
        End Function

        Private Sub DoBackup(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer)
            ' BACKUP DATABASE name TO DISK = 'path' [WITH ...]
            Dim name = toks(a + 2).Val
            Dim d = FindDb(name)
            If d Is Nothing Then Throw New SqlError(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
            d.Open()
            Dim target = DiskPath(toks, a, b, ctx)
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            If File.Exists(target) Then File.Delete(target)
            Using dest As New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = target, .Pooling = False}.ToString())
                dest.Open()
                ' BACKUP writes a SQLite copy of the database, not SQL Server's backup format, and
                ' WITH options such as INIT or DIFFERENTIAL are not read. An existing file is
                ' replaced, whereas SQL Server by default appends a new backup set to the existing
                ' media.
                d.Conn.BackupDatabase(dest)
            End Using
            SqliteConnection.ClearAllPools()
            ctx.W.Info(3014, "BACKUP DATABASE successfully processed.", Tds.ServerName)
            DoneStmt(ctx, 0, 0, False)
        End Sub

        Private Function BackupLogicalName(file As String) As String
            Try
                Using c As New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = file, .Pooling = False, .Mode = SqliteOpenMode.ReadOnly}.ToString())
                    c.Open()
                    Using cmd = c.CreateCommand()
                        cmd.CommandText = "SELECT v FROM __meta WHERE k='logical'"
                        Return CStr(cmd.ExecuteScalar())
                    End Using
                End Using
            Catch ex As SqliteException
                Throw New SqlError(3241, "The media family on device '" & file & "' is incorrectly formed. SQL Server cannot process this media family.")
            End Try
        End Function

        Private Sub DoRestore(ctx As ExecCtx, toks As List(Of Tok), a As Integer, b As Integer)
            Dim kind = toks(a + 1).Up
            Dim source = DiskPath(toks, a, b, ctx)
            If Not File.Exists(source) Then Throw New SqlError(3201, "Cannot open backup device '" & source & "'. Operating system error 2(The system cannot find the file specified.).")
            Dim logical = BackupLogicalName(source)
            Select Case kind
                Case "FILELISTONLY"
                    ' FILELISTONLY reports physical paths built from the logical name under a
                    ' fixed folder, along with fixed MaxSize values. SQL Server reports the files
                    ' recorded in the backup.
                    Dim q = "SELECT CAST(@l AS nvarchar(128)) AS LogicalName, CAST(@p AS nvarchar(260)) AS PhysicalName, CAST('D' AS char(1)) AS Type, CAST('PRIMARY' AS nvarchar(128)) AS FileGroupName, CAST(@s AS numeric(20,0)) AS Size, CAST(35184372080640 AS numeric(20,0)) AS MaxSize, CAST(1 AS bigint) AS FileId " &
                            "UNION ALL SELECT CAST(@l2 AS nvarchar(128)), CAST(@p2 AS nvarchar(260)), CAST('L' AS char(1)), NULL, CAST(1048576 AS numeric(20,0)), CAST(2199023255552 AS numeric(20,0)), CAST(2 AS bigint)"
                    Dim vars As New Dictionary(Of String, Param)(StringComparer.OrdinalIgnoreCase) From {
                        {"@l", New Param With {.Name = "@l", .Value = logical}}, {"@l2", New Param With {.Name = "@l2", .Value = logical & "_log"}},
                        {"@p", New Param With {.Name = "@p", .Value = "C:\Program Files\Microsoft SQL Server\MSSQL\DATA\" & logical & "_Data.MDF"}},
                        {"@p2", New Param With {.Name = "@p2", .Value = "C:\Program Files\Microsoft SQL Server\MSSQL\DATA\" & logical & "_Log.LDF"}},
                        {"@s", New Param With {.Name = "@s", .Value = New FileInfo(source).Length}}}
                    Dim sub_ As New ExecCtx With {.Session = ctx.Session, .Vars = vars, .W = ctx.W, .InProc = ctx.InProc, .Sql = q}
                    Dim qt = Translator.Tokenize(q)
                    Dim tc As New TCtx With {.Db = CurDb(ctx), .Vars = vars, .Session = ctx.Session}
                    Dim r = RunQuery(sub_, tc, Translator.EmitSelect(qt, 0, qt.Count, tc))
                    SendRowset(sub_, tc, r, qt, Translator.Shape(qt, 0, qt.Count))
                ' HEADERONLY and LABELONLY send no rowset, and VERIFYONLY checks nothing. SQL
                ' Server returns rows describing the backup sets or media label and actually
                ' verifies the backup.
                Case "HEADERONLY", "VERIFYONLY", "LABELONLY"
                    DoneStmt(ctx, 0, 0, False)
                Case "DATABASE"
                    Dim name = toks(a + 2).Val
                    Dim replace = toks.Skip(a).Take(b - a).Any(Function(x) x.Is("REPLACE"))
                    Dim dataFile As String = Nothing, logFile As String = Nothing
                    For j = a To b - 4
                        If toks(j).Is("MOVE") AndAlso toks(j + 2).Is("TO") Then
                            Dim ln = SqlType.ToText(ArgValue(ctx, toks, j + 1, j + 2))
                            Dim p = MapPath(SqlType.ToText(ArgValue(ctx, toks, j + 3, j + 4)))
                            If ln.EndsWith("_log", StringComparison.OrdinalIgnoreCase) AndAlso Not ln.Equals(logical, StringComparison.OrdinalIgnoreCase) Then logFile = p Else dataFile = p
                        End If
                    Next
                    Dim existing = FindDb(name)
                    If existing IsNot Nothing Then
                        If Not replace AndAlso Not existing.Name.Equals(logical, StringComparison.OrdinalIgnoreCase) Then Throw New SqlError(3154, "The backup set holds a backup of a database other than the existing '" & name & "' database.")
                        If InUse(existing.Name, ctx.Session) Then Throw New SqlError(3101, "Exclusive access could not be obtained because the database is in use.")
                        existing.Close()
                        _dbs.Remove(existing)
                        If dataFile Is Nothing Then dataFile = existing.FilePath
                        If logFile Is Nothing Then logFile = existing.LogPath
                    End If
                    If dataFile Is Nothing Then dataFile = Path.Combine(DataDir, name & ".mdf")
                    If String.IsNullOrEmpty(logFile) Then logFile = Path.Combine(Path.GetDirectoryName(dataFile), name & "_Log.ldf")
                    Directory.CreateDirectory(Path.GetDirectoryName(dataFile))
                    File.Copy(source, dataFile, True)
                    TouchLog(logFile)
                    _dbs.Add(New Database With {.Name = name, .FilePath = dataFile, .LogPath = logFile, .Engine = Me})
                    SaveCatalog()
                    ctx.W.Info(3014, "RESTORE DATABASE successfully processed.", Tds.ServerName)
                    DoneStmt(ctx, 0, 0, False)
                Case Else
                    DoneStmt(ctx, 0, 0, False)
            End Select
        End Sub

        ' ---------- system tables (rebuilt in TEMP when a statement names them) ----------
        Private Sub RefreshSystemTable(ctx As ExecCtx, db As Database, name As String)
            Select Case name
                Case "sys_databases"
                    db.Exec("CREATE TEMP TABLE IF NOT EXISTS sys_databases (name nvarchar_128 COLLATE SQLCI, database_id int, state tinyint, state_desc nvarchar_60, create_date datetime_text, compatibility_level tinyint, collation_name nvarchar_128, recovery_model_desc nvarchar_60, user_access_desc nvarchar_60, is_read_only bit)")
                    db.Exec("DELETE FROM temp.sys_databases")
                    For Each n In {"master", "tempdb", "model", "msdb"}.Concat(_dbs.Skip(1).Select(Function(x) x.Name))
                        ' Every database gets the same fixed create_date, compatibility level,
                        ' collation and recovery model. SQL Server reports each database's own
                        ' values.
                        db.ScalarSql("INSERT INTO temp.sys_databases VALUES (@a0, @a1, 0, 'ONLINE', '2020-01-01 00:00:00.000', 100, 'SQL_Latin1_General_CP1_CI_AS', 'SIMPLE', 'MULTI_USER', 0)", n, CLng(If(n = "master", 1, If(n = "tempdb", 2, If(n = "model", 3, If(n = "msdb", 4, DbId(n)))))))
                    Next
                Case "sys_sysprocesses"
                    db.Exec("CREATE TEMP TABLE IF NOT EXISTS sys_sysprocesses (spid smallint, kpid smallint, blocked smallint, waittype binary_2, dbid smallint, uid smallint, cpu int, physical_io bigint, memusage int, login_time datetime_text, last_batch datetime_text, ecid smallint, open_tran smallint, status nchar_30 COLLATE SQLCI, hostname nchar_128 COLLATE SQLCI, program_name nchar_128 COLLATE SQLCI, hostprocess nchar_10, cmd nchar_16 COLLATE SQLCI, nt_domain nchar_128, nt_username nchar_128, net_address nchar_12, net_library nchar_12, loginame nchar_128 COLLATE SQLCI)")
                    db.Exec("DELETE FROM temp.sys_sysprocesses")
                    Dim list = Session.Others(ctx.Session)
                    If ctx.Session IsNot Nothing AndAlso ctx.Session.Client IsNot Nothing Then list.Insert(0, ctx.Session)
                    For Each s In list
                        db.ScalarSql("INSERT INTO temp.sys_sysprocesses (spid, kpid, blocked, dbid, uid, cpu, physical_io, memusage, login_time, last_batch, ecid, open_tran, status, hostname, program_name, cmd, loginame) VALUES (@a0, 0, 0, @a1, 1, 0, 0, 0, @a2, @a2, 0, 0, @a3, @a4, @a5, @a6, @a7)",
                                     CLng(s.Spid), CLng(DbId(s.Database)), SqlType.FormatDate(DateTime.Now), If(s Is ctx.Session, "runnable", "sleeping"), s.HostName, s.AppName, If(s Is ctx.Session, "SELECT", "AWAITING COMMAND"), If(s.LoginName = "", "sa", s.LoginName))
                    Next
                Case "isc_columns", "isc_tables", "isc_views", "sys_objects", "sys_tables", "sys_views", "sys_procedures", "sys_columns", "isc_routines", "sys_types"
                    RefreshCatalogViews(db)
            End Select
        End Sub

        Private Sub RefreshCatalogViews(db As Database)
            db.Exec("CREATE TEMP TABLE IF NOT EXISTS isc_columns (TABLE_CATALOG nvarchar_128, TABLE_SCHEMA nvarchar_128, TABLE_NAME nvarchar_128 COLLATE SQLCI, COLUMN_NAME nvarchar_128 COLLATE SQLCI, ORDINAL_POSITION int, COLUMN_DEFAULT nvarchar_4000, IS_NULLABLE varchar_3, DATA_TYPE nvarchar_128 COLLATE SQLCI, CHARACTER_MAXIMUM_LENGTH int, CHARACTER_OCTET_LENGTH int, NUMERIC_PRECISION tinyint, NUMERIC_PRECISION_RADIX smallint, NUMERIC_SCALE int, DATETIME_PRECISION smallint, CHARACTER_SET_CATALOG nvarchar_128, CHARACTER_SET_SCHEMA nvarchar_128, CHARACTER_SET_NAME nvarchar_128, COLLATION_CATALOG nvarchar_128, COLLATION_SCHEMA nvarchar_128, COLLATION_NAME nvarchar_128, DOMAIN_CATALOG nvarchar_128, DOMAIN_SCHEMA nvarchar_128, DOMAIN_NAME nvarchar_128)")
            db.Exec("CREATE TEMP TABLE IF NOT EXISTS isc_tables (TABLE_CATALOG nvarchar_128, TABLE_SCHEMA nvarchar_128, TABLE_NAME nvarchar_128 COLLATE SQLCI, TABLE_TYPE varchar_10)")
            db.Exec("CREATE TEMP TABLE IF NOT EXISTS isc_views (TABLE_CATALOG nvarchar_128, TABLE_SCHEMA nvarchar_128, TABLE_NAME nvarchar_128 COLLATE SQLCI, VIEW_DEFINITION nvarchar_4000, CHECK_OPTION varchar_7, IS_UPDATABLE varchar_2)")
            db.Exec("CREATE TEMP TABLE IF NOT EXISTS isc_routines (SPECIFIC_CATALOG nvarchar_128, SPECIFIC_SCHEMA nvarchar_128, SPECIFIC_NAME nvarchar_128 COLLATE SQLCI, ROUTINE_CATALOG nvarchar_128, ROUTINE_SCHEMA nvarchar_128, ROUTINE_NAME nvarchar_128 COLLATE SQLCI, ROUTINE_TYPE nvarchar_20)")
            db.Exec("CREATE TEMP TABLE IF NOT EXISTS sys_objects (name nvarchar_128 COLLATE SQLCI, id int, object_id int, xtype char_2, type char_2, type_desc nvarchar_60, schema_id int, uid smallint)")
            db.Exec("CREATE TEMP VIEW IF NOT EXISTS sys_tables AS SELECT name, object_id, type, type_desc, schema_id FROM sys_objects WHERE type = 'U'")
            db.Exec("CREATE TEMP VIEW IF NOT EXISTS sys_views AS SELECT name, object_id, type, type_desc, schema_id FROM sys_objects WHERE type = 'V'")
            db.Exec("CREATE TEMP VIEW IF NOT EXISTS sys_procedures AS SELECT name, object_id, type, type_desc, schema_id FROM sys_objects WHERE type = 'P'")
            db.Exec("CREATE TEMP TABLE IF NOT EXISTS sys_columns (name nvarchar_128 COLLATE SQLCI, id int, object_id int, column_id int, colid smallint, is_identity bit, is_nullable bit, max_length smallint, precision tinyint, scale tinyint)")
            db.Exec("CREATE TEMP TABLE IF NOT EXISTS sys_types (name nvarchar_128 COLLATE SQLCI, system_type_id tinyint, user_type_id int)")
            db.Exec("DELETE FROM temp.isc_columns") : db.Exec("DELETE FROM temp.isc_tables") : db.Exec("DELETE FROM temp.isc_views") : db.Exec("DELETE FROM temp.sys_objects") : db.Exec("DELETE FROM temp.sys_columns") : db.Exec("DELETE FROM temp.isc_routines")
            Dim objs = db.Rows("SELECT name, type, rowid, sql FROM main.sqlite_master WHERE type IN ('table','view') AND name NOT LIKE '\_\_%' ESCAPE '\' AND name NOT LIKE 'sqlite%' ORDER BY rowid")
            For Each o In objs
                Dim name = CStr(o(0)), isView = CStr(o(1)) = "view", id = CLng(o(2))
                ' Every table and view is listed under the dbo schema, whatever schema SQL Server
                ' would show.
                db.ScalarSql("INSERT INTO temp.isc_tables VALUES (@a0, 'dbo', @a1, @a2)", db.Name, name, If(isView, "VIEW", "BASE TABLE"))
                db.ScalarSql("INSERT INTO temp.sys_objects VALUES (@a0, @a1, @a1, @a2, @a2, @a3, 1, 1)", name, id, If(isView, "V", "U"), If(isView, "VIEW", "USER_TABLE"))
                If isView Then db.ScalarSql("INSERT INTO temp.isc_views VALUES (@a0, 'dbo', @a1, @a2, 'NONE', 'NO')", db.Name, name, CStr(o(3)))
                Dim ord = 1L
                For Each c In db.Columns(name)
                    Dim t = c.Type
                    Dim charLen As Object = Nothing, octet As Object = Nothing, prec As Object = Nothing, radix As Object = Nothing, scale As Object = Nothing, dtp As Object = Nothing, cs As Object = Nothing, coll As Object = Nothing
                    If t.IsChar OrElse t.IsBinary Then
                        charLen = CLng(If(t.Name = "text" OrElse t.Name = "image", Integer.MaxValue, If(t.Name = "ntext", 1073741823, t.Length)))
                        octet = CLng(If(t.Name.StartsWith("n") AndAlso t.Length > 0, t.Length * 2, CLng(charLen)))
                        If t.IsChar Then cs = If(t.Name.StartsWith("n"), "UNICODE", "iso_1") : coll = "SQL_Latin1_General_CP1_CI_AS"
                    ElseIf t.IsDate Then
                        dtp = CLng(If(t.Name = "date", 0, 3))
                    Else
                        Select Case t.Name
                            Case "int" : prec = 10L : radix = 10L : scale = 0L
                            Case "bigint" : prec = 19L : radix = 10L : scale = 0L
                            Case "smallint" : prec = 5L : radix = 10L : scale = 0L
                            Case "tinyint" : prec = 3L : radix = 10L : scale = 0L
                            Case "decimal", "numeric" : prec = CLng(t.Precision) : radix = 10L : scale = CLng(t.Scale)
                            Case "money" : prec = 19L : radix = 10L : scale = 4L
                            Case "smallmoney" : prec = 10L : radix = 10L : scale = 4L
                            Case "float" : prec = 53L : radix = 2L
                            Case "real" : prec = 24L : radix = 2L
                        End Select
                    End If
                    Dim dflt = If(c.DefaultSql Is Nothing, Nothing, "(" & c.DefaultSql & ")")
                    db.ScalarSql("INSERT INTO temp.isc_columns (TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME, COLUMN_NAME, ORDINAL_POSITION, COLUMN_DEFAULT, IS_NULLABLE, DATA_TYPE, CHARACTER_MAXIMUM_LENGTH, CHARACTER_OCTET_LENGTH, NUMERIC_PRECISION, NUMERIC_PRECISION_RADIX, NUMERIC_SCALE, DATETIME_PRECISION, CHARACTER_SET_NAME, COLLATION_NAME) VALUES (@a0, 'dbo', @a1, @a2, @a3, @a4, @a5, @a6, @a7, @a8, @a9, @a10, @a11, @a12, @a13, @a14)",
                                 db.Name, name, c.Name, ord, dflt, If(c.NotNull OrElse t.IsIdentity, "NO", "YES"), t.Name, charLen, octet, prec, radix, scale, dtp, cs, coll)
                    db.ScalarSql("INSERT INTO temp.sys_columns VALUES (@a0, @a1, @a1, @a2, @a2, @a3, @a4, @a5, @a6, @a7)", c.Name, id, ord, If(t.IsIdentity, 1L, 0L), If(c.NotNull, 0L, 1L), CLng(If(t.Length < 0, -1, t.Length)), CLng(t.Precision), CLng(t.Scale))
                    ord += 1
                Next
            Next
            For Each p In db.Rows("SELECT name, rowid FROM main.__procs")
                db.ScalarSql("INSERT INTO temp.sys_objects VALUES (@a0, @a1, @a1, 'P', 'P', 'SQL_STORED_PROCEDURE', 1, 1)", CStr(p(0)), 1000000 + CLng(p(1)))
                db.ScalarSql("INSERT INTO temp.isc_routines VALUES (@a0, 'dbo', @a1, @a0, 'dbo', @a1, 'PROCEDURE')", db.Name, CStr(p(0)))
            Next
        End Sub

        Private Sub SpColumns(ctx As ExecCtx, catalog As Object, owner As Object, table As Object, column As Object)
            Dim q = "SELECT TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME, COLUMN_NAME, ORDINAL_POSITION, COLUMN_DEFAULT, IS_NULLABLE, DATA_TYPE, CHARACTER_MAXIMUM_LENGTH, CHARACTER_OCTET_LENGTH, NUMERIC_PRECISION, NUMERIC_PRECISION_RADIX, NUMERIC_SCALE, DATETIME_PRECISION, CHARACTER_SET_CATALOG, CHARACTER_SET_SCHEMA, CHARACTER_SET_NAME, COLLATION_CATALOG, CAST(0 AS bit) AS IS_SPARSE, CAST(0 AS bit) AS IS_COLUMN_SET, CAST(0 AS bit) AS IS_FILESTREAM FROM INFORMATION_SCHEMA.COLUMNS " &
                    "WHERE (TABLE_CATALOG = @c OR @c IS NULL) AND (TABLE_SCHEMA = @o OR @o IS NULL) AND (TABLE_NAME = @t OR @t IS NULL) AND (COLUMN_NAME = @n OR @n IS NULL) ORDER BY TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME, ORDINAL_POSITION"
            Dim vars As New Dictionary(Of String, Param)(StringComparer.OrdinalIgnoreCase) From {
                {"@c", New Param With {.Name = "@c", .Value = catalog}}, {"@o", New Param With {.Name = "@o", .Value = owner}},
                {"@t", New Param With {.Name = "@t", .Value = table}}, {"@n", New Param With {.Name = "@n", .Value = column}}}
            Dim sub_ As New ExecCtx With {.Session = ctx.Session, .Vars = vars, .W = ctx.W, .InProc = True, .Sql = q}
            Dim qt = Translator.Tokenize(q)
            Dim tc As New TCtx With {.Db = CurDb(ctx), .Vars = vars, .Session = ctx.Session}
            Dim sql = Translator.EmitSelect(qt, 0, qt.Count, tc)
            Dim r = RunQuery(sub_, tc, sql)
            SendRowset(sub_, tc, r, qt, Translator.Shape(qt, 0, qt.Count))
            ctx.W.ReturnStatus(0)
            ctx.W.Done(&HFE, 1, 0, 0)
        End Sub
    End Class
End Namespace
