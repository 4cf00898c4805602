' Test helpers for 008 PosPdv. The screens behind the start's licence check are opened as the start opens them
' once the check has passed: the test sets the globals the start would have set (connection, terminal,
' parameter vectors) and opens the screen itself, on an STA thread of its own, pumped with DoEvents. Modal
' dialogs the code opens on the way (confirmations, messages) are answered by a timer, as a user would.

Public Class StandInFixture
    Implements IDisposable

    Public ReadOnly Db As TestSupport.SqlStandIn
    ''' <summary>A scratch folder standing for Program Files, the spool and the PDF folder.</summary>
    Public ReadOnly Work As String

    Public Sub New()
        FixRepoRoot()
        Db = TestSupport.SqlStandIn.Start("BDPdv")
        ' sql/BDPdv.sql is the database as 010 starts from it; the back office runs 010's updater, which adds the
        ' columns the till reads and writes (PdvEmp_EfeCaj, ...). Do the same here.
        Call New dllActualizaBDPdv.claActBDPdv().AutVerPdv(Db.ConnectionString("BDPdv"))
        Work = Path.Combine(Path.GetTempPath(), "pospdv-" & Guid.NewGuid().ToString("N").Substring(0, 10))
        Directory.CreateDirectory(Work)
        ' What the start looks for under %programfiles%: the Crystal runtime marker and the installed program,
        ' whose version it shows (outside any Try). Both spellings, so the paths resolve with or without MONO_IOMAP.
        Dim exe = GetType(PosPdv.frmPos_MenuPrincipal).Assembly.Location
        Directory.CreateDirectory(Path.Combine(Work, "Business Objects", "Common", "2.8", "bin"))
        File.WriteAllText(Path.Combine(Work, "Business Objects", "Common", "2.8", "bin", "Crystal_Runtime2008.txt"), "")
        Directory.CreateDirectory(Path.Combine(Work, "Sistemas JALSANIX", "Punto de Venta"))
        File.Copy(exe, Path.Combine(Work, "Sistemas JALSANIX", "Punto de Venta", "PosPdv.Exe"), True)
        Directory.CreateDirectory(Path.Combine(Work, "spool"))
        Environment.SetEnvironmentVariable("processor_architecture", Nothing)
        Environment.SetEnvironmentVariable("programfiles", Work)
        Environment.SetEnvironmentVariable("POS_SPOOL_DIR", Path.Combine(Work, "spool"))
    End Sub

    ''' <summary>
    ''' TestSupport.Paths takes the first folder above the tests holding a Directory.Build.props, which is tests/
    ''' itself since tests/ has its own; point it at the suite's root (the folder holding sql/) when it missed.
    ''' </summary>
    Private Shared Sub FixRepoRoot()
        Dim root = TestSupport.Paths.RepoRoot
        If Directory.Exists(Path.Combine(root, "sql")) Then Exit Sub
        Dim d = New DirectoryInfo(root)
        While d IsNot Nothing AndAlso Not Directory.Exists(Path.Combine(d.FullName, "sql"))
            d = d.Parent
        End While
        If d Is Nothing Then Exit Sub
        Dim f = GetType(TestSupport.Paths).GetField("_repoRoot", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
        If f IsNot Nothing Then f.SetValue(Nothing, d.FullName)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Db.Dispose()
        Try
            Directory.Delete(Work, True)
        Catch
        End Try
    End Sub
End Class

''' <summary>One stand-in (and one database upgrade) for every test class of the till.</summary>
<CollectionDefinition("till")>
Public Class TillCollection
    Implements ICollectionFixture(Of StandInFixture)
End Class

Public Module Behind

    ''' <summary>Runs a parameterised statement against BDPdv (@p0, @p1, ...).</summary>
    Public Function Exec(db As TestSupport.SqlStandIn, sql As String, ParamArray values As Object()) As Integer
        Return db.Execute("BDPdv", sql, values)
    End Function

    Public Function Scalar(db As TestSupport.SqlStandIn, sql As String, ParamArray values As Object()) As Object
        Return db.Scalar("BDPdv", sql, values)
    End Function

    ''' <summary>The state the start (frmPos_MenuPrincipal's Load) leaves once terminal 01 passed the licence check.</summary>
    Public Sub SetTerminal(fx As StandInFixture)
        SetGlobal("modSvrSql", fx.Db.Server)
        SetGlobal("modstrBDPdv", "BDPdv")
        SetGlobal("modstrcnnBDPdv", fx.Db.ConnectionString("BDPdv"))
        SetGlobal("mPos", "01")
        SetGlobal("mLoc", "01")
        SetGlobal("mVecPdv", StrDup(250, "0"))
        ' Flag 83: a terminal that works without the server heartbeat (no TCP 9000 check).
        Dim vecPos = StrDup(250, "0").ToCharArray()
        vecPos(82) = "1"c
        SetGlobal("mVecPos", New String(vecPos))
        SetGlobal("mRes", 0)
        SetGlobal("mdecTc", 1)
        SetGlobal("mPathPdf", Path.Combine(fx.Work, "pdf") & "/")
        SetGlobal("mNomImpNot", "NOTAS")
    End Sub

    ''' <summary>An empty board T90 for Cuenta and the order screen to show (the order tests own T01/T02).</summary>
    Public Sub AccountsBoard(fx As StandInFixture)
        If CInt(Scalar(fx.Db, "SELECT COUNT(*) FROM PdvTbt WHERE PdvTbt_Cve = 'T90'")) > 0 Then Exit Sub
        Exec(fx.Db, "INSERT INTO PdvTbt (PdvTbt_Cve, PdvTbt_Des, PdvTbt_Exh, PdvTbt_Cua) VALUES ('T90', 'CUENTAS', @p0, @p0)", StrDup(100, "0"))
        For b = 1 To 100
            Exec(fx.Db, "INSERT INTO PdvTbc (PdvTbc_Cve, PdvTbc_Tab, PdvTbc_Btn, PdvTbc_Plu, PdvTbc_Txt, PdvTbc_Img, PdvTbc_NegBla, PdvTbc_TamLet, PdvTbc_NorNeg, PdvTbc_Mod) VALUES (@p0, 'T90', @p1, '', '', '', 0, 4, 0, '0')",
                 "T90" & b.ToString("000"), b.ToString())
        Next
    End Sub

    ''' <summary>The terminal after the start: the state SetTerminal gives, with the catalogues the start reads after its
    ''' licence check read by its own routines.</summary>
    Public Sub StartTerminal(fx As StandInFixture)
        SetTerminal(fx)
        Using mp As New PosPdv.frmPos_MenuPrincipal
            For Each r In {"Leer_Prm", "Leer_Dat", "Leer_Pos", "Cargar_Catalogos"}
                CallPrivate(mp, r)
            Next
        End Using
        SetTerminal(fx)
    End Sub

    ''' <summary>Sets one of the till's globals (its Module1 is Friend to the program).</summary>
    Public Sub SetGlobal(name As String, value As Object)
        Dim m = GetType(PosPdv.frmPos_MenuPrincipal).Assembly.GetType("PosPdv.Module1")
        Dim f = m.GetField(name, Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        If f Is Nothing Then Throw New MissingFieldException("Module1", name)
        f.SetValue(Nothing, Convert.ChangeType(value, f.FieldType))
    End Sub

    Public Function GetGlobal(name As String) As Object
        Dim m = GetType(PosPdv.frmPos_MenuPrincipal).Assembly.GetType("PosPdv.Module1")
        Return m.GetField(name, Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
    End Function

    ''' <summary>Runs the action on a fresh STA thread and rethrows what it threw.</summary>
    Public Sub OnUiThread(action As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Dim handler As ThreadExceptionEventHandler = Sub(o, e) If failure Is Nothing Then failure = e.Exception
                                AddHandler Application.ThreadException, handler
                                Try
                                    action()
                                Catch ex As Exception
                                    If failure Is Nothing Then failure = ex
                                Finally
                                    RemoveHandler Application.ThreadException, handler
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("UI thread did not finish")
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub

    ''' <summary>
    ''' Answers the modal dialogs that open on this UI thread: a confirmation (frmPos_Confirmar) with its "Sí"
    ''' button, a message (frmPos_Mensaje) with "Continuar", noting each message's text in <paramref name="seen"/>.
    ''' </summary>
    Public Function AnswerDialogs(seen As List(Of String)) As System.Windows.Forms.Timer
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 250}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     Select Case f.GetType().Name
                                         Case "frmPos_Confirmar"
                                             Click(f, "btnSI")
                                         Case "frmPos_Mensaje"
                                             Dim lbl = f.Controls.Find("lblMsg", True)
                                             If lbl.Length > 0 Then seen.Add(lbl(0).Text)
                                             Click(f, "btnContinuar")
                                     End Select
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    Private Sub Click(f As Form, name As String)
        Dim c = f.Controls.Find(name, True)
        If c.Length > 0 Then CType(c(0), Button).PerformClick() Else f.Close()
    End Sub

    ''' <summary>Calls a private routine of a screen, as its own button or key would.</summary>
    Public Sub CallPrivate(target As Object, name As String)
        Dim m = target.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
        If m Is Nothing Then Throw New MissingMethodException(target.GetType().Name, name)
        Try
            m.Invoke(target, Nothing)
        Catch ex As Reflection.TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

    ''' <summary>The text of each job the printer stand-in got for <paramref name="printer"/> since <paramref name="since"/>.</summary>
    Public Function Spooled(fx As StandInFixture, printer As String, since As DateTime) As List(Of String)
        Dim dir = Path.Combine(fx.Work, "spool", printer)
        If Not Directory.Exists(dir) Then Return New List(Of String)
        Return Directory.GetFiles(dir).Where(Function(f) File.GetLastWriteTime(f) >= since).Select(Function(f) File.ReadAllText(f)).ToList()
    End Function
End Module
