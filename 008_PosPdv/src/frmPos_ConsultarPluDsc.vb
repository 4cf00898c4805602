' Written for 008: "discount by PLU" from frmPos_MasOpciones: the percentage keyed goes to
' mPorDsc with mBtnSalir = 0 (the order screen then marks "Descuento por Plu"); "Salir" sets mBtnSalir = 1.
Public Class frmPos_ConsultarPluDsc
    Inherits Form

    Friend WithEvents txtPorDsc As New TextBox
    Friend WithEvents btnAceptar As New Button
    Friend WithEvents btnSalir As New Button

    Public Sub New()
        Text = "Descuento por PLU (%)"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ClientSize = New Size(320, 130)
        txtPorDsc.SetBounds(10, 20, 300, 30)
        btnAceptar.SetBounds(100, 70, 100, 45) : btnAceptar.Text = "Aceptar"
        btnSalir.SetBounds(210, 70, 100, 45) : btnSalir.Text = "Salir"
        Controls.AddRange({txtPorDsc, btnAceptar, btnSalir})
        ' Pressing Enter in the text box runs Aceptar.
        AcceptButton = btnAceptar
    End Sub

    Private Sub frmPos_ConsultarPluDsc_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Starts as an exit, so closing by any path other than a valid Aceptar counts as Salir.
        mBtnSalir = 1
        ActiveControl = txtPorDsc
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAceptar.Click
        Dim decPor As Decimal
        ' Accepts only a number greater than 0 and at most 100, parsed with the current culture.
        ' For example, "15" gives 15, while "0", "120" or "abc" beep and keep the dialog open.
        If Not Decimal.TryParse(txtPorDsc.Text.Trim, decPor) OrElse decPor <= 0 OrElse decPor > 100 Then Beep() : Exit Sub
        mPorDsc = decPor
        mBtnSalir = 0
        Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click
        ' Exit also clears the percentage so that no stale discount is applied.
        mPorDsc = 0
        mBtnSalir = 1
        Close()
    End Sub

End Class
