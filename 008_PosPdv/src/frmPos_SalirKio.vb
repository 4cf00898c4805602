' Written for 008: the kiosk's exit NIP: what is keyed goes to mNip; frmPos_Kiosco compares
' it with the parameter mPswKio.
Public Class frmPos_SalirKio
    Inherits Form

    Friend WithEvents txtNip As New TextBox
    Friend WithEvents btnAceptar As New Button
    Friend WithEvents btnSalir As New Button

    Public Sub New()
        Text = "NIP para salir"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ' With no control box the title bar offers no close button, so the two buttons below are
        ' the normal way out.
        ControlBox = False
        ClientSize = New Size(320, 130)
        txtNip.SetBounds(10, 20, 300, 30) : txtNip.PasswordChar = "*"c
        btnAceptar.SetBounds(100, 70, 100, 45) : btnAceptar.Text = "Aceptar"
        btnSalir.SetBounds(210, 70, 100, 45) : btnSalir.Text = "Salir"
        Controls.AddRange({txtNip, btnAceptar, btnSalir})
        ' Enter pressed in txtNip acts as a click on Aceptar.
        AcceptButton = btnAceptar
    End Sub

    Private Sub frmPos_SalirKio_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Cleared on every load, so a NIP from an earlier opening never survives into this one.
        mNip = ""
        ActiveControl = txtNip
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAceptar.Click
        ' Surrounding spaces are dropped, e.g. " 1234 " is stored as "1234".
        mNip = txtNip.Text.Trim
        Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click
        ' Salir leaves mNip empty, the same as keying nothing.
        mNip = ""
        Close()
    End Sub

End Class
