' 008 PosPdv: the start (frmPos_MenuPrincipal's Load, args: terminal, server) runs through its connection,
' parameters and terminal and stops at the code's licensed-terminal check, since the shipped data carries no
' authorisation: its message box (title "NO  AUTORIZADO  -  Sólo tiene 0 licencias POS autorizadas.", text
' "Excede las 0 POS autorizadas") shows, and the program closes. The box is looked for among the X windows.

<Collection("till")>
Public Class StartTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    <Fact>
    Public Sub Start_runs_to_the_licensed_terminal_refusal()
        ' The program as built in its own folder, beside the libraries it loads.
        Dim exe = Path.Combine(TestSupport.Paths.RepoRoot, "008_PosPdv", "src", "bin", "Debug", "PosPdv.exe")
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ 01 " & fx.Db.Server)
        psi.UseShellExecute = False
        psi.WorkingDirectory = fx.Work
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("programfiles") = fx.Work
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        Dim refusal As String = Nothing
        Using p = Process.Start(psi)
            Dim out = p.StandardOutput.ReadToEndAsync()
            Dim err = p.StandardError.ReadToEndAsync()
            Try
                Dim until = DateTime.Now.AddSeconds(90)
                Do
                    refusal = X11.WindowTitles().FirstOrDefault(Function(t) t.StartsWith("NO  AUTORIZADO  -  S") AndAlso t.Contains("0 licencias POS autorizadas"))
                    If refusal IsNot Nothing OrElse p.HasExited Then Exit Do
                    Thread.Sleep(150)
                Loop Until DateTime.Now > until
                Assert.True(refusal IsNot Nothing, "no licence refusal shown; the till wrote: " & If(p.HasExited, out.Result & err.Result, "(still running)"))
                ' The box closes by itself and the program ends.
                Assert.True(p.WaitForExit(60000), "the till did not close after its refusal")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>Names of the X windows on $DISPLAY (libX11, as Mono's Windows Forms uses it).</summary>
    Private NotInheritable Class X11
        <DllImport("libX11.so.6")> Private Shared Function XOpenDisplay(name As IntPtr) As IntPtr
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XCloseDisplay(d As IntPtr) As Integer
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XDefaultRootWindow(d As IntPtr) As IntPtr
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XQueryTree(d As IntPtr, w As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef count As Integer) As Integer
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XFetchName(d As IntPtr, w As IntPtr, ByRef name As IntPtr) As Integer
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XFree(p As IntPtr) As Integer
        End Function

        Public Shared Function WindowTitles() As List(Of String)
            Dim titles As New List(Of String)
            Dim d = XOpenDisplay(IntPtr.Zero)
            If d = IntPtr.Zero Then Throw New InvalidOperationException("no X display (run the tests under xvfb-run)")
            Try
                Collect(d, XDefaultRootWindow(d), titles)
            Finally
                XCloseDisplay(d)
            End Try
            Return titles
        End Function

        Private Shared Sub Collect(d As IntPtr, w As IntPtr, titles As List(Of String))
            Dim name As IntPtr
            If XFetchName(d, w, name) <> 0 AndAlso name <> IntPtr.Zero Then
                titles.Add(Marshal.PtrToStringAnsi(name))
                XFree(name)
            End If
            Dim root, parent, children As IntPtr
            Dim count As Integer
            If XQueryTree(d, w, root, parent, children, count) = 0 Then Return
            Try
                For i = 0 To count - 1
                    Collect(d, Marshal.ReadIntPtr(children, i * IntPtr.Size), titles)
                Next
            Finally
                If children <> IntPtr.Zero Then XFree(children)
            End Try
        End Sub
    End Class
End Class
