' 013 CmdPdv: Form1 refuses to open a display when PdvPrm's licence flag (second character of PdvPrm_Aut) is
' not set. The program is run as a user runs it (station and server as arguments) against the stand-in,
' whose BDPdv carries no licence; the refusal dialog, titled "NO AUTORIZADO", is looked for among the
' X windows of the display the test runs on.

<Collection("CmdPdv")>
Public Class LicenceTests

    Private ReadOnly fx As StandInFixture

    Public Sub New(fixture As StandInFixture)
        fx = fixture
    End Sub

    <Fact>
    Public Sub Without_the_licence_flag_Form1_shows_NO_AUTORIZADO()
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CmdPdv.exe")
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ 40 " & fx.Db.Server)
        psi.UseShellExecute = False
        psi.WorkingDirectory = fx.Work
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        ' The refusal dialog loads its button image from the drive's \SybeDex\Pdv\Botones\Base (a start file).
        Using image = StartImage(fx, "SybeDex\Pdv\Botones\Base\Amarillo (1).png"), p = Process.Start(psi)
            Try
                Dim titles As New List(Of String)
                Dim until = DateTime.Now.AddSeconds(60)
                Do
                    Thread.Sleep(500)
                    titles = X11.WindowTitles()
                Loop Until titles.Contains("NO AUTORIZADO") OrElse p.HasExited OrElse DateTime.Now > until
                If Not titles.Contains("NO AUTORIZADO") AndAlso p.HasExited Then
                    Assert.Fail("CmdPdv exited (" & p.ExitCode & "): " & p.StandardOutput.ReadToEnd() & p.StandardError.ReadToEnd())
                End If
                Assert.Contains("NO AUTORIZADO", titles)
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
            Dim found As New List(Of String)
            Dim d = XOpenDisplay(IntPtr.Zero)
            If d = IntPtr.Zero Then Throw New InvalidOperationException("no X display (run the tests under xvfb-run)")
            Try
                Walk(d, XDefaultRootWindow(d), found)
            Finally
                XCloseDisplay(d)
            End Try
            Return found
        End Function

        Private Shared Sub Walk(d As IntPtr, w As IntPtr, found As List(Of String))
            Dim name As IntPtr
            If XFetchName(d, w, name) <> 0 AndAlso name <> IntPtr.Zero Then
                found.Add(Marshal.PtrToStringAnsi(name))
                XFree(name)
            End If
            Dim root, parent, children As IntPtr
            Dim count As Integer
            If XQueryTree(d, w, root, parent, children, count) = 0 Then Return
            Try
                For i = 0 To count - 1
                    Walk(d, Marshal.ReadIntPtr(children, i * IntPtr.Size), found)
                Next
            Finally
                If children <> IntPtr.Zero Then XFree(children)
            End Try
        End Sub
    End Class
End Class
