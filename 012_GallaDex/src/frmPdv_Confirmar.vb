''' <summary>
''' A yes/no confirmation dialog that shows the message in mMsg1, cut to 36 characters, with
''' mMsg1Aut as its title. On load it may add a background image and resize, puts focus on No, and
''' beeps. The two buttons store 1 or 0 in mintBtnRes and close the form, leaving the answer there
''' for code that reads it after the form closes.
''' </summary>
Public Class frmPdv_Confirmar

    Private mImgFondo As System.Drawing.Image

#Region "Load y Cerrar Form"

    Private Sub frmPdv_Confirmar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A 50-character message keeps only its first 36 characters.
            If Len(mMsg1) > 36 Then
                mMsg1 = Mid(mMsg1, 1, 36)
            End If
        Catch ex As Exception

        End Try
        lblMsg.Text = mMsg1
        Me.Text = mMsg1Aut
        Try
            ' The path starts with the first two characters of the current directory, its drive
            ' such as "C:". If the file is missing, the error is swallowed and the default colours
            ' stay.
            mImgFondo = System.Drawing.Image.FromFile(Mid(CurDir, 1, 2) + "\SierraDocs\Pdv\Botones\Planos\51.Bmp")
            Me.BackgroundImage = mImgFondo
            lblMsg.BackColor = Color.LightYellow
            lblMsg.ForeColor = Color.Black
        Catch ex As Exception

        End Try
        ' Starting at 0 means closing the form any way other than Yes counts as No.
        mintBtnRes = 0
        BtnNO.Focus()
        If mRes = 1 Then
            Dim oRes As New claseResizeForm
            oRes.ResizeForm(Me, mWidht, mHeight)
            CenterToScreen()
        End If
        Dim objtLogo As New claseLogoSierra
        objtLogo.clase_ExhibeLogo()
        Try
            Me.Icon = objtLogo.clase_icon
        Catch ex As Exception

        End Try
        Beep()
    End Sub

#End Region

    Private Sub btnSI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSI.Click
        mintBtnRes = 1
        Me.Close()
    End Sub

    Private Sub btnNO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNO.Click
        mintBtnRes = 0
        Me.Close()
    End Sub

    Private Sub frmPdv_Confirmar_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        If mImgFondo IsNot Nothing Then
            ' Image.FromFile keeps the bitmap file locked until the image is disposed.
            mImgFondo.Dispose()
            mImgFondo = Nothing
        End If
    End Sub
End Class
