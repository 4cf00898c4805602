' Stores a web color chosen in cmbWebColor, plus the text-color flag intNegBla, in the PdvBas row
' for tab 8, button 2, and paints btnPA with them. btnPA_Click writes the row and repaints at
' once. Asignar_FondoPantalla sets the query in strPdv before calling Leer_ColorPA, then passes
' strAdj through strImgX to Leer_strColor and applies strColor. PicLogo_Click shows btnPA only
' after an access code and a confirmation.
Partial Public Class frmPdv_OtrosBotones
    Inherits System.Windows.Forms.Form

    'Promociones-----------------Manejo de imagen (Ventas al Publico)-----
    'Promociones-----------------Manejo de imagen (Ventas al Publico)-----

    'Cambio de colores en botones

    Private Sub btnPA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPA.Click

        strAdj = cmbWebColor.SelectedItem

        ' The update command is only prepared here; Actualiza_datos runs it against cnnBDPdv.
        Me.strDatos = "UPDATE PdvBas SET PdvBas_Img = " & PreparaStr(strAdj) & ",PdvBas_Let = " & PreparaStr(CStr(Me.intNegBla)) & " WHERE PdvBas_Tab = " & PreparaStr(8) & " AND " & "PdvBas_Btn = " & PreparaStr(2)
        Me.dapDatos.UpdateCommand = New SqlClient.SqlCommand(Me.strDatos, Me.cnnBDPdv)

        Actualiza_datos()

        ' A name that FromName does not throw on becomes the color; if it throws, strColor is
        ' cleared and the button falls back to its default back color.
        Try
            strColor = _
  System.Drawing.Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
        Catch ex As Exception
            strColor = Nothing
        End Try

        Try
            btnPA.BackColor = strColor
        Catch ex As Exception
            'Continuar..
        End Try

        ' Only 0 (black) and 1 (white) change the text color; any other value leaves ForeColor as
        ' it was.
        Select Case CInt(intNegBla)
            Case 0 : btnPA.ForeColor = Color.Black
            Case 1 : btnPA.ForeColor = Color.White
        End Select

    End Sub

    Private Sub Asignar_FondoPantalla()

        strPdv = "SELECT * FROM PdvBas WHERE PdvBas_Tab = '8' AND PdvBas_Btn = '2'"

        Leer_ColorPA()

        Try

            ' Clearing any image and color first keeps an old setting from staying on the button
            ' if the read fails.
            btnPA.BackgroundImage = Nothing
            btnPA.BackColor = Nothing

        Catch ex As Exception
            'Continuar...
        End Try

        ' Leer_strColor takes its color name from strImgX, so strAdj must already hold the stored
        ' value.
        strImgX = strAdj
        Leer_strColor()

        Try
            btnPA.BackColor = strColor

        Catch ex As Exception
            'Continuar...
            btnPA.BackColor = Nothing
        End Try

        Try
            Select Case CInt(intNegBla)
                Case 0 : btnPA.ForeColor = Color.Black
                Case 1 : btnPA.ForeColor = Color.White
            End Select

        Catch ex As Exception
            'Manejo de error...
        End Try

    End Sub

    Private Sub PicLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicLogo.Click

        Dim strNext As String
        Dim strEncontrado As String

        strEncontrado = InputBox("Para uso exclusivo de Contoso...", "Clave de acceso...")

        ' The expected code is the sum of the current year, month, day and 1991, so it changes
        ' each day.
        strNext = ((Now.Year + Now.Month) + Now.Day + 1991).ToString

        If strEncontrado <> strNext Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Respuesta = MessageBox.Show("Desea modificar el color del fondo de la pantalla " & _
        "de acceso?" & Chr(13) & Chr(13) & "Confirmar...", "Status", MessageBoxButtons.YesNo, _
        MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

        ' The button stays hidden unless the user answers Yes; No is the default button.
        If Respuesta = MsgBoxResult.Yes Then

            btnPA.Visible = True

        End If

    End Sub

End Class
