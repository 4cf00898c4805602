' Written for 008: shows the change to hand back (the text the caller left in mMsgRep) and
' waits: "Aceptar" sets mintBtnRes = 1 and the caller goes on to print; "Salir" sets 0 and it stops.
Public Class frmPos_ExhibeCambio
    Inherits Form

    Friend WithEvents lblCambio As New Label
    Friend WithEvents btnAceptar As New Button
    Friend WithEvents btnSalir As New Button

    Public Sub New()
        Text = "Cambio"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ClientSize = New Size(460, 200)
        lblCambio.SetBounds(10, 10, 440, 110)
        lblCambio.Font = New Font("Microsoft Sans Serif", 18, FontStyle.Bold)
        lblCambio.TextAlign = ContentAlignment.MiddleCenter
        btnAceptar.SetBounds(240, 135, 100, 50) : btnAceptar.Text = "Aceptar"
        btnSalir.SetBounds(350, 135, 100, 50) : btnSalir.Text = "Salir"
        Controls.AddRange({lblCambio, btnAceptar, btnSalir})
        AcceptButton = btnAceptar
    End Sub

    Private Sub frmPos_ExhibeCambio_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mintBtnRes = 0
        lblCambio.Text = mMsgRep
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAceptar.Click
        mintBtnRes = 1
        Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click
        mintBtnRes = 0
        Close()
    End Sub

End Class
