' Written for 008: the end-of-shift farewell frmPos_Cuenta shows after writing the hours:
' the employee's name and "FIN DE TURNO" for three seconds, or until touched.
Public Class frmPos_Fin
    Inherits Form

    Friend WithEvents lblFin As New Label
    Friend WithEvents tmrFin As New Timer

    Public Sub New()
        Text = "Fin de turno"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ClientSize = New Size(460, 160)
        lblFin.Dock = DockStyle.Fill
        lblFin.Font = New Font("Microsoft Sans Serif", 18, FontStyle.Bold)
        lblFin.TextAlign = ContentAlignment.MiddleCenter
        Controls.Add(lblFin)
        tmrFin.Interval = 3000
    End Sub

    Private Sub frmPos_Fin_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        lblFin.Text = "FIN DE TURNO" & vbCrLf & mEmp & "  " & mNomEmpL
        tmrFin.Enabled = True
    End Sub

    Private Sub Cerrar(ByVal sender As Object, ByVal e As EventArgs) Handles tmrFin.Tick, lblFin.Click
        tmrFin.Enabled = False
        Close()
    End Sub

End Class
