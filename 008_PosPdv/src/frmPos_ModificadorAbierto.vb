' Written for 008: the open modifier (PLU 88990 or a PLU flagged open): the text keyed goes
' to mModAbi with mintBtnRes = 1; "Salir" leaves mintBtnRes = 0 and the caller adds nothing.
Public Class frmPos_ModificadorAbierto
    Inherits Form

    Friend WithEvents txtModAbi As New TextBox
    Friend WithEvents btnAceptar As New Button
    Friend WithEvents btnSalir As New Button

    Public Sub New()
        Text = "Modificador abierto"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ClientSize = New Size(420, 130)
        ' The 40-character limit also caps the text stored in mModAbi.
        txtModAbi.SetBounds(10, 20, 400, 30) : txtModAbi.MaxLength = 40
        btnAceptar.SetBounds(200, 70, 100, 45) : btnAceptar.Text = "Aceptar"
        btnSalir.SetBounds(310, 70, 100, 45) : btnSalir.Text = "Salir"
        Controls.AddRange({txtModAbi, btnAceptar, btnSalir})
        ' Enter acts as Aceptar, so keyed text can be accepted without pressing the button.
        AcceptButton = btnAceptar
    End Sub

    Private Sub frmPos_ModificadorAbierto_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Both shared values are reset on every load, so nothing from an earlier use of the dialog
        ' carries over.
        mintBtnRes = 0
        mModAbi = ""
        ActiveControl = txtModAbi
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAceptar.Click
        ' Blank or whitespace-only text is ignored and the dialog stays open, so the caller never
        ' receives an empty modifier with a result of 1.
        If txtModAbi.Text.Trim = "" Then Exit Sub
        mModAbi = txtModAbi.Text.Trim
        mintBtnRes = 1
        Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click
        mintBtnRes = 0
        Close()
    End Sub

End Class
