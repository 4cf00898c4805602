' Test helpers for 012 GallaDex. What lies behind the start's licence check is run as the start runs it once
' the check has passed: the test sets the globals the start would have set (server, connection strings) and
' calls the next step itself, on an STA thread of its own. Message boxes the code opens on the way are closed by
' a timer, as a user would.

Public Class StandInFixture
    Implements IDisposable

    Public ReadOnly Db As TestSupport.SqlStandIn

    Public Sub New()
        FixRepoRoot()
        Db = TestSupport.SqlStandIn.Start("BDPdv")
        ' The back office upgrades BDPdv through 010 at start (Verifica_Version): done once here too.
        Call New dllActualizaBDPdv.claActBDPdv().AutVerPdv(Db.ConnectionString("BDPdv"))
    End Sub

    ''' <summary>TestSupport.Paths may stop at tests/ (it has its own Directory.Build.props): point it at the folder holding sql/.</summary>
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
    End Sub
End Class

<CollectionDefinition("galladex")>
Public Class GallaDexCollection
    Implements ICollectionFixture(Of StandInFixture)
End Class

Public Module Behind

    Public Function Exec(db As TestSupport.SqlStandIn, sql As String, ParamArray values As Object()) As Integer
        Return db.Execute("BDPdv", sql, values)
    End Function

    Public Function Scalar(db As TestSupport.SqlStandIn, sql As String, ParamArray values As Object()) As Object
        Return db.Scalar("BDPdv", sql, values)
    End Function

    ''' <summary>What the start (frmPdv_MenuPrincipal's Load, Leer_Argumentos) leaves once the licence file was read.</summary>
    Public Sub SetStart(fx As StandInFixture)
        SetGlobal("modSvrSql", fx.Db.Server)
        SetGlobal("modstrBDPdv", "BDPdv")
        SetGlobal("modstrcnnBDPdv", fx.Db.ConnectionString("BDPdv"))
        SetGlobal("modstrcnnBDPdvOri", fx.Db.ConnectionString("BDPdv"))
        SetGlobal("modstrcnnBDSeg", fx.Db.ConnectionString("BDPdv"))
        SetGlobal("mRes", 0)
        SetGlobal("mMet", 0)
    End Sub

    ''' <summary>
    ''' What the start runs past the licence check when no user of today is kept: Iniciar_Menu, the login
    ''' (frmPdv_Acceso) answered with the employee's key and password through its own button, Iniciar_Usuario.
    ''' </summary>
    Public Sub LogIn(fx As StandInFixture, cve As String, psw As String)
        SetStart(fx)
        OnUiThread(Sub()
                       Dim frm As New GallaDex.frmPdv_MenuPrincipal
                       Dim w As New Watcher(frm, New List(Of String), False, Dialog("frmPdv_Acceso", Sub(f)
                                                                                                         Typed(f, "txtUsr", cve)
                                                                                                         Typed(f, "txtPsw", psw)
                                                                                                         Member(Of Button)(f, "btnAceptar").PerformClick()
                                                                                                     End Sub))
                       Try
                           CallPrivate(frm, "Iniciar_Menu")
                           Using acceso As New GallaDex.frmPdv_Acceso
                               If acceso.ShowDialog() <> DialogResult.OK Then Throw New Exception("login of " & cve & " refused")
                           End Using
                           CallPrivate(frm, "Iniciar_Usuario")
                       Finally
                           w.Stop()
                           frm.Dispose()
                       End Try
                   End Sub)
    End Sub

    ''' <summary>Sets one of the back office's globals (its Module1 is Friend to the program).</summary>
    Public Sub SetGlobal(name As String, value As Object)
        Dim f = Module1Type().GetField(name, Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        If f Is Nothing Then Throw New MissingFieldException("Module1", name)
        f.SetValue(Nothing, Convert.ChangeType(value, f.FieldType))
    End Sub

    Public Function GetGlobal(name As String) As Object
        Return Module1Type().GetField(name, Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
    End Function

    Private Function Module1Type() As Type
        Return GetType(GallaDex.frmPdv_MenuPrincipal).Assembly.GetType("GallaDex.Module1")
    End Function

    ''' <summary>Runs the action on a fresh STA thread and rethrows what it threw.</summary>
    Public Sub OnUiThread(action As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Dim handler As ThreadExceptionEventHandler = Sub(o, e) If failure Is Nothing AndAlso Not IsMonoRepaintRace(e.Exception) Then failure = e.Exception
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
        If Not t.Join(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("UI thread did not finish")
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub

    ''' <summary>
    ''' Mono's double buffer now and then fails to end a paint while the screen's own worker thread
    ''' redraws a control (the push screens turn the cross-thread check off); the screen is not at fault.
    ''' </summary>
    Private Function IsMonoRepaintRace(ex As Exception) As Boolean
        Return TypeOf ex Is ArgumentException AndAlso If(ex.StackTrace, "").Contains("DoubleBuffer.End")
    End Function

    ''' <summary>
    ''' Closes the modal forms that open on this UI thread: message boxes (their text noted in
    ''' <paramref name="seen"/>) and every form whose type name is in <paramref name="close"/> (noted too).
    ''' </summary>
    Public Function CloseDialogs(seen As List(Of String), ParamArray close As String()) As System.Windows.Forms.Timer
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     Dim n = f.GetType().Name
                                     If n.Contains("MessageBox") Then
                                         seen.Add("MessageBox: " & f.Text & " " & String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                         f.Close()
                                     ElseIf close.Contains(n) AndAlso f.Visible Then
                                         seen.Add(n)
                                         f.Close()
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    ''' <summary>Calls a private routine of a screen, as its own button or key would.</summary>
    Public Function CallPrivate(target As Object, name As String, ParamArray args As Object()) As Object
        Dim m = target.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
        If m Is Nothing Then Throw New MissingMethodException(target.GetType().Name, name)
        Try
            Return m.Invoke(target, If(args.Length = 0, Nothing, args))
        Catch ex As Reflection.TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>A control or field of a screen (WithEvents controls are properties in VB).</summary>
    Public Function Member(Of T)(target As Object, name As String) As T
        Dim fl = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Dim p = target.GetType().GetProperty(name, fl)
        If p IsNot Nothing Then Return CType(p.GetValue(target), T)
        Dim f = target.GetType().GetField(name, fl)
        If f Is Nothing Then Throw New MissingFieldException(target.GetType().Name, name)
        Return CType(f.GetValue(target), T)
    End Function

    ''' <summary>
    ''' Opens a screen as the menu does (New + shown), runs the steps on it and closes it; returns what was seen
    ''' (message boxes, dialogs). With <paramref name="confirm"/> the user answers Yes to each question. A modal
    ''' dialog named in <paramref name="dialogs"/> gets its steps run on it and is then closed (its FormClosing
    ''' hands back what it edited); any other modal dialog (an access-code box) is closed unanswered.
    ''' </summary>
    Public Function OnScreen(Of T As {Form, New})(fx As StandInFixture, steps As Action(Of T), Optional confirm As Boolean = False,
                                                  Optional dialogs As Dictionary(Of String, Action(Of Form)) = Nothing) As List(Of String)
        SetStart(fx)
        SetGlobal("mVecPdv", StrDup(250, "0"))
        SetGlobal("modClaveUsuarioAcceso", "0001")
        SetGlobal("modNombreUsuarioAcceso", "SUPERVISOR")
        Dim seen As New List(Of String)
        OnUiThread(Sub()
                       Dim frm As New T
                       Dim w As New Watcher(frm, seen, confirm, If(dialogs, New Dictionary(Of String, Action(Of Form))))
                       Try
                           frm.Show()
                           Application.DoEvents()
                           steps(frm)
                           Application.DoEvents()
                       Finally
                           w.Stop()
                           frm.Close()
                           frm.Dispose()
                       End Try
                   End Sub)
        Return seen
    End Function

    Public Function Dialog(name As String, steps As Action(Of Form)) As Dictionary(Of String, Action(Of Form))
        Return New Dictionary(Of String, Action(Of Form)) From {{name, steps}}
    End Function

    Public Sub Typed(frm As Form, box As String, text As String)
        Member(Of TextBox)(frm, box).Text = text
        Application.DoEvents()
    End Sub

    ''' <summary>Two timers: one answers message boxes and closes stray modal boxes, one works the named dialogs.</summary>
    Public Class Watcher
        Private ReadOnly boxes As New System.Windows.Forms.Timer With {.Interval = 300}
        Private ReadOnly dlgs As New System.Windows.Forms.Timer With {.Interval = 400}
        Private ReadOnly handled As New HashSet(Of Form)

        Public Sub New(main As Form, seen As List(Of String), confirm As Boolean, dialogs As Dictionary(Of String, Action(Of Form)))
            AddHandler boxes.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If f Is main OrElse Not f.Visible OrElse handled.Contains(f) Then Continue For
                                           Dim n = f.GetType().Name
                                           If n.Contains("MessageBox") Then
                                               seen.Add("MessageBox: " & f.Text & " " & BoxText(f))
                                               Dim yes = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes" OrElse b.Text.Replace("&", "") = "Sí")
                                               If confirm AndAlso yes IsNot Nothing Then yes.PerformClick() Else f.Close()
                                           ElseIf f.Modal AndAlso Not dialogs.ContainsKey(n) Then
                                               handled.Add(f)
                                               seen.Add("Closed: " & n & " " & f.Text)
                                               f.Close()
                                           End If
                                       Next
                                   End Sub
            AddHandler dlgs.Tick, Sub()
                                      For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                          Dim n = f.GetType().Name
                                          If f Is main OrElse Not f.Visible OrElse handled.Contains(f) OrElse Not dialogs.ContainsKey(n) Then Continue For
                                          handled.Add(f)
                                          seen.Add(n)
                                          dialogs(n)(f)
                                          Application.DoEvents()
                                          f.Close()
                                      Next
                                  End Sub
            boxes.Start()
            dlgs.Start()
        End Sub

        ''' <summary>The text of a message box: Mono's box draws it from a field of its own, not from a control.</summary>
        Private Shared Function BoxText(f As Form) As String
            Dim texts = f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f))).Where(Function(s) Not String.IsNullOrEmpty(s))
            Return String.Join(" ", texts.Concat(f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
        End Function

        Public Sub [Stop]()
            boxes.Stop()
            dlgs.Stop()
        End Sub
    End Class
End Module
