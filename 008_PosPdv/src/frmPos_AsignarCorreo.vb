' Written for 008: asks for an e-mail address; "Aceptar" leaves it in mEmail, "Salir"
' leaves mEmail empty (the callers then send nothing).
Public Class frmPos_AsignarCorreo
    Inherits Form

    Friend WithEvents txtEmail As New TextBox
    Friend WithEvents btnAceptar As New Button
    Friend WithEvents btnSalir As New Button

    Public Sub New()
        Text = "Correo electrónico"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ClientSize = New Size(420, 130)
        txtEmail.SetBounds(10, 20, 400, 30)
        btnAceptar.SetBounds(200, 70, 100, 45) : btnAceptar.Text = "Aceptar"
        btnSalir.SetBounds(310, 70, 100, 45) : btnSalir.Text = "Salir"
        Controls.AddRange({txtEmail, btnAceptar, btnSalir})
        ' Pressing Enter in the text box triggers Aceptar.
        AcceptButton = btnAceptar
    End Sub

    Private Sub frmPos_AsignarCorreo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Cleared on each load, so an address from an earlier use never carries over when the
        ' dialog closes without Aceptar.
        mEmail = ""
        ActiveControl = txtEmail
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAceptar.Click
        ' Trimmed but not checked. Input of only spaces gives an empty mEmail, the same result as
        ' Salir.
        mEmail = txtEmail.Text.Trim
        Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click
        mEmail = ""
        Close()
    End Sub

End Class
