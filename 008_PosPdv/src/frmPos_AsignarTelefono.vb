' Restyles one button in an array from shared fields and handles two form buttons. Exhibe_BtnRep
' uses intI to pick the button, and strAdj, intLet, intNorNeg and intTamLet to set its background,
' text colour and font, so those fields must be set before each call. One handler resets the
' fields and the code box, and the other opens a modal query form.
Imports System.Net.Mail
Imports DPFP
Imports DPFP.Capture
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging

Partial Public Class frmPos_AsignarTelefono
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtCve As System.Windows.Forms.TextBox

    Private intI As Integer
    Private intTam As Integer
    Private strAdj As String
    Private btn() As Button
    Private intTamLet As Integer
    Private intNorNeg As Integer
    Private intLet As Integer
    Private strImgX As String
    Private strColor As Color

    Private Sub Exhibe_BtnRep()
        Try
            ' The old image is detached before it is disposed so the button never holds a disposed
            ' image. Each step has its own Try so that one failure does not skip the rest.
            Dim imgAnt As System.Drawing.Image = btn(intI).BackgroundImage
            btn(intI).BackgroundImage = Nothing
            If imgAnt IsNot Nothing Then imgAnt.Dispose()
        Catch ex As Exception
        End Try

        Try
            btn(intI).BackColor = Nothing
        Catch ex As Exception

        End Try

        Try
            ' Only 0 and 1 change the text colour. Any other value keeps the current colour.
            Select Case intLet
                Case 0 : btn(intI).ForeColor = Color.Black
                Case 1 : btn(intI).ForeColor = Color.White
            End Select
        Catch ex As Exception

        End Try

        ' Only a path starting with a drive letter and ":\" loads an image from disk; anything
        ' else is treated as a colour entry.
        If Mid(strAdj, 2, 2) <> ":\" Then 'Verifica si tiene dirección C:, sino Imagen X

            ' strAdj is copied into strImgX before Leer_Color runs, and strColor is applied
            ' afterwards.
            strImgX = strAdj
            Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
            End Try

        Else

            Try
                ' A missing or unreadable file leaves the button without an image, because the
                ' exception is swallowed.
                btn(intI).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If

        ' The size is the letter size plus 6, so intTamLet 10 gives 16-point text in mFuente.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0 : btn(intI).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
                Case 1 : btn(intI).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnDeshacer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeshacer.Click
        Call Inicializar_Campos()
        txtCve.Text = ""
        txtCve.Focus()
    End Sub

    Private Sub btnMasPedido_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMasPedido.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim frmMasPedido As New frmPos_ConsultarMasPedido
        frmMasPedido.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmMasPedido.Dispose()

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

End Class
