' Written for 008: the information box of the main menu: program and version, company,
' branch, terminal and the database server, until "Aceptar".
Public Class frmPos_Info
    Inherits Form

    Friend WithEvents lblInfo As New Label
    Friend WithEvents btnAceptar As New Button

    ''' <summary>
    ''' With no control box, btnAceptar is the way out; AcceptButton makes Enter press it too.
    ''' </summary>
    Public Sub New()
        Text = "Información"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ClientSize = New Size(460, 260)
        lblInfo.SetBounds(10, 10, 440, 180)
        btnAceptar.SetBounds(350, 200, 100, 50) : btnAceptar.Text = "Aceptar"
        Controls.AddRange({lblInfo, btnAceptar})
        AcceptButton = btnAceptar
    End Sub

    Private Sub frmPos_Info_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The text is rebuilt from the shared globals on each load, so it shows the values current
        ' when the box opens.
        lblInfo.Text = "Punto de Venta  " & Application.ProductVersion & vbCrLf & vbCrLf &
            "Empresa:  " & mNomEmp & vbCrLf & "Sucursal:  " & mNomSuc & vbCrLf &
            "Terminal:  " & mPos & "  " & mNomPos & vbCrLf & "Servidor:  " & modSvrSql
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAceptar.Click
        Close()
    End Sub

End Class
