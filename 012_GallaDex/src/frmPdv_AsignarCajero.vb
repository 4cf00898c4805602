''' <summary>
''' The number the reports ask for (in no part; the till's frmPos_AsignarCajero is its twin, without the
''' keypad, board colours and fingerprint reader): the caption by mSta (0 cashier, 1 card, 2 terminal, 3
''' location, 4 payment PLU, 5 promoter, 6 delivery, 7 room, 8 waiter, 9 bank terminal, 10 group, 11 manager),
''' the length each allows; Enter leaves the number in mCaj (an empty entry as "0"),
''' closing any other way leaves mCaj empty. The caller then reads mCaj (and Leer_Caj the name).
''' </summary>
Public Class frmPdv_AsignarCajero
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As New Label
    Friend WithEvents txtCve As New TextBox
    Friend WithEvents btnEnter As New Button
    Friend WithEvents btnSalir As New Button

    Public Sub New()
        Text = "Asignar"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(360, 150)
        Label1.SetBounds(10, 12, 340, 22)
        txtCve.SetBounds(10, 40, 340, 26) : txtCve.MaxLength = 4
        btnEnter.SetBounds(140, 90, 100, 45) : btnEnter.Text = "Enter"
        btnSalir.SetBounds(250, 90, 100, 45) : btnSalir.Text = "Salir"
        Controls.AddRange({Label1, txtCve, btnEnter, btnSalir})
        AcceptButton = btnEnter
        CancelButton = btnSalir
    End Sub

    Private Sub frmPdv_AsignarCajero_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        txtCve.Text = ""
        mCaj = ""
        Select Case mSta
            Case 0 : Label1.Text = "Ingresar número de cajero" : txtCve.MaxLength = 4
            Case 1 : Label1.Text = "Ingresar número de tarjeta" : txtCve.MaxLength = 4
            Case 2 : Label1.Text = "Ingresar número de terminal" : txtCve.MaxLength = 2
            Case 3 : Label1.Text = "Ingresar número de localización" : txtCve.MaxLength = 1
            Case 4 : Label1.Text = "Ingresar número Plu de Pago" : txtCve.MaxLength = 5
            Case 5 : Label1.Text = "Ingresar número de promotor"
            Case 6 : Label1.Text = "Ingresar número de repartidor"
            Case 7 : Label1.Text = "Ingresar número de cuarto"
            Case 8 : Label1.Text = "Ingresar número de vendedor"
            Case 9 : Label1.Text = "Ingresar terminal bancaria" : txtCve.MaxLength = 4
            Case 10 : Label1.Text = "Ingresar número de grupo" : txtCve.MaxLength = 3
            Case 11 : Label1.Text = "Ingresar número de gerente  -  AUTENTICAR" : txtCve.MaxLength = 4
        End Select
        If mRes = 1 Then
            Dim clsResize As New claseResizeForm
            clsResize.ResizeForm(Me, mWidht, mHeight)
        End If
        Try : Dim claLogo As New claseLogoSierra : claLogo.clase_ExhibeLogo() : Me.Icon = claLogo.clase_icon : Catch ex As Exception : End Try
    End Sub

    Private Sub btnEnter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEnter.Click
        Dim strCve As String = txtCve.Text.Trim
        If strCve = "" Then strCve = "0"
        mCaj = strCve
        Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click
        mCaj = ""
        Close()
    End Sub
End Class
