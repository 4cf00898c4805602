' Written for 008: the price display ("more options" → show price): the order screen leaves
' the PLU in mNum, its name in mDes and its price in mPre; this shows them until "Aceptar".
Public Class frmPos_ExhibePrecio
    Inherits Form

    Friend WithEvents lblPlu As New Label
    Friend WithEvents lblPrecio As New Label
    Friend WithEvents btnAceptar As New Button

    Public Sub New()
        Text = "Precio"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ClientSize = New Size(460, 200)
        lblPlu.SetBounds(10, 10, 440, 50) : lblPlu.TextAlign = ContentAlignment.MiddleCenter
        lblPlu.Font = New Font("Microsoft Sans Serif", 14, FontStyle.Regular)
        lblPrecio.SetBounds(10, 65, 440, 60) : lblPrecio.TextAlign = ContentAlignment.MiddleCenter
        lblPrecio.Font = New Font("Microsoft Sans Serif", 22, FontStyle.Bold)
        btnAceptar.SetBounds(350, 135, 100, 50) : btnAceptar.Text = "Aceptar"
        Controls.AddRange({lblPlu, lblPrecio, btnAceptar})
        AcceptButton = btnAceptar
    End Sub

    Private Sub frmPos_ExhibePrecio_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        lblPlu.Text = mNum & "  " & mDes
        lblPrecio.Text = Format(mPre, "$ ###,##0.00")
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAceptar.Click
        Close()
    End Sub

End Class
