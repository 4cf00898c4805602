''' <summary>
''' Shows a quantity dialog for one product, styled from shared values the caller sets beforehand:
''' description, starting quantity, image path, text color, font, price and mode flags. The plus and
''' minus buttons change the shared quantity mintNumKio directly, keep it between 1 and 99, and
''' update lblNum to match. Closing through btnSalir leaves mintBtnRes at 0, and closing through
''' btnCancelar leaves it at 1. The caller therefore reads mintBtnRes and mintNumKio after the form
''' closes. Button images are loaded as in-memory copies and freed when the form is disposed.
''' </summary>
Public Class frmPos_Cantidad

    Dim strTxt As String

    Private Sub frmPos_Cantidad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Label1.Text = mDesPluKio
        lblNum.Text = mintNumKio.ToString

        Try
            ' If the product image can't be loaded, the picture button is left blank, while the
            ' other buttons keep their designer image on failure.
            Button1.BackgroundImage = CargarImagen(mImgX)
        Catch ex As Exception
            Button1.BackgroundImage = Nothing
        End Try

        Try
            ' Mid(CurDir(), 1, 2) keeps only the drive, e.g. "C:" from "C:\Kiosco". If the file is
            ' missing, the designer image stays.
            btnSalir.BackgroundImage = CargarImagen(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Kiosco\Agregar_Producto.png")
        Catch ex As Exception

        End Try

        Try
            Select Case mNegBlaX
                Case 0
                    Button1.ForeColor = Color.Black
                Case 1
                    Button1.ForeColor = Color.White
            End Select
        Catch ex As Exception

        End Try

        Try
            Select Case mNorNegX
                Case 0
                    ' The button text is six points larger than the configured size, e.g. 18
                    ' points for an mTamLetX of 12; any other mNorNegX value leaves the designer
                    ' font.
                    Button1.Font = New Font(mFuente, mTamLetX + 6, FontStyle.Regular)
                Case 1
                    Button1.Font = New Font(mFuente, mTamLetX + 6, FontStyle.Bold)
            End Select
        Catch ex As Exception

        End Try

        If mstrNoExh = "1" Then
            ' PLUs beginning "89", PLU "88997", or mModX "1" show the prepared text mTxtX; other
            ' products get a caption of description and price, drawn at the bottom over the image.
            If Mid(mstrPluX, 1, 2) = "89" Or mstrPluX = "88997" Or mModX = "1" Then
                Button1.Text = mTxtX
            Else
                Select Case mstrNoExh
                    Case "0"
                        Button1.Text = ""
                    Case "1"
                        Button1.TextAlign = ContentAlignment.BottomCenter
                        ' Format gives "$05.00" for 5 and "$12.50" for 12.5.
                        strTxt = mDesPluKio & vbCr & vbCr & Format(mdecPre1, "$#00.00").ToString
                End Select
                Button1.Text = strTxt
            End If
        Else
            Button1.Text = mTxtX
        End If

        ' A nonzero mintVoid turns the buttons into Remove and Update images for an item already
        ' in the order.
        If mintVoid = 0 Then
            Try
                btnCancelar.BackgroundImage = CargarImagen(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Kiosco\Regresar.png")
            Catch ex As Exception

            End Try
        Else
            Try
                btnCancelar.BackgroundImage = CargarImagen(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Kiosco\Eliminar.png")
            Catch ex As Exception

            End Try
            Try
                ' The old image is kept so it is freed only after the new one loads; if loading
                ' throws, the current image stays on the button and is not disposed.
                Dim imgAnt As Image = btnSalir.BackgroundImage
                btnSalir.BackgroundImage = CargarImagen(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Kiosco\Actualizar.png")
                If imgAnt IsNot Nothing Then imgAnt.Dispose()
            Catch ex As Exception

            End Try
        End If

        If mModX = "1" Then
            Label2.Visible = False
            Panel1.Visible = False
        End If
    End Sub

    Private Sub btnMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMas.Click
        ' Holds the quantity at 99 or below.
        If mintNumKio < 99 Then
            mintNumKio = mintNumKio + 1
            lblNum.Text = mintNumKio.ToString
        End If
    End Sub

    Private Sub btnMenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenos.Click
        ' Holds the quantity at 1 or above.
        If mintNumKio = 1 Then Exit Sub
        mintNumKio = mintNumKio - 1
        lblNum.Text = mintNumKio.ToString
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' Result 0 means add or update the item.
        mintBtnRes = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Wired to btnCancelar's Click, not Button1's, so tapping the picture does nothing; result 1
    ''' means back or remove.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        mintBtnRes = 1
        Me.Close()
    End Sub

    Private Function CargarImagen(ByVal ruta As String) As Image
        ' Image.FromFile keeps the file locked while the image exists, so a Bitmap copy is
        ' returned and the original is disposed when the Using block ends; a missing file throws,
        ' and every caller catches it.
        Using img As Image = Image.FromFile(ruta)
            Return New Bitmap(img)
        End Using
    End Function

    Private Sub frmPos_Cantidad_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Frees the background images set on these three buttons once the form itself is disposed.
        For Each ctl As Control In New Control() {Button1, btnSalir, btnCancelar}
            If ctl.BackgroundImage IsNot Nothing Then ctl.BackgroundImage.Dispose()
        Next
    End Sub
End Class
