' Test helper: starts the mail server stand-in (stubs/Smtp) on a free loopback port, writing each message it
' gets under the folder given, and stops it on Dispose.
Public NotInheritable Class SmtpStandIn
    Implements IDisposable

    Private ReadOnly _process As Process

    ''' <summary>The port it listens on (PdvPrm's SMTP port, mPtoSmtp).</summary>
    Public ReadOnly Property Port As String

    Private Sub New(process As Process, port As String)
        _process = process
        Me.Port = port
    End Sub

    Public Shared Function Start(mailFolder As String) As SmtpStandIn
        Dim dll = Path.Combine(Paths.RepoRoot, "stubs", "Smtp", "bin", "Debug", "Smtp.dll")
        Dim p As New Process()
        p.StartInfo = New ProcessStartInfo("dotnet", """" & dll & """ --port 0 --dir """ & mailFolder & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        p.Start()
        Return New SmtpStandIn(p, Text.RegularExpressions.Regex.Match(p.StandardOutput.ReadLine(), "127\.0\.0\.1:(\d+)").Groups(1).Value)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _process.Kill()
        _process.Dispose()
    End Sub
End Class
