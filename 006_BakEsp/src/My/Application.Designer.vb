Namespace My

    ' The start of the program: the project had no application designer file.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.BakEsp.Form1
        End Sub
        ''' <summary>
        ''' Mono disposes a start form that closes itself in its Load (as this program does when its
        ''' work is done or its start fails) and then still tries to show it; .NET ends the run there.
        ''' </summary>
        Protected Overrides Sub OnRun()
            Try
                MyBase.OnRun()
            Catch ex As ObjectDisposedException When Me.MainForm Is Nothing OrElse Me.MainForm.IsDisposed
            End Try
        End Sub
    End Class
End Namespace
