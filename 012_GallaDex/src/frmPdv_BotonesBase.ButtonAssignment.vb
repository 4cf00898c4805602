' Configures the base buttons of a point-of-sale screen set and saves each button's settings to
' the PdvBas table. Cargar_Botones fills the three button arrays, and Cargar_BotonesOriginales
' fills the matching default image paths and captions. cmbPan_SelectedIndexChanged stores the
' chosen screen in intPan and enables that screen's controls. Asignar_BotonPan reads the combo
' boxes into shared fields (strAdj, intNegBla, intTamLet, intNorNeg, strTxt, intExhTxt) and
' applies them to button intBtn of screen intPan. Actualizar_Boton then writes those same fields
' to the row keyed by intTab and intBtn, so it must run after Asignar_BotonPan.
Imports System.Data.SqlClient

Partial Public Class frmPdv_BotonesBase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three Case branches are identical apart from the button array (intB1, intB2, intB3) and
    ''' the caption array (strTo1, strTo2, strTo3), so a change to one branch has to be made in the
    ''' other two as well. If intPan is outside 0 to 2, no button changes, but intTab and intNegBla
    ''' are still updated from their combo boxes.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        'esta funcion asigna las propiedades
        'de un boton para la pantalla seleccionada
        'dato 1: pantalla, dato 2: numero de boton
        intTab = cmbPan.SelectedIndex
        ' Read here as well as inside the Try so that intNegBla is current for Actualizar_Boton
        ' even when a step before the later read throws.
        intNegBla = cmbNegBla.SelectedIndex
        ' intPan is set by cmbPan_SelectedIndexChanged, while intTab above is read straight from
        ' cmbPan. Once that handler has run, both hold the same index.
        Select Case intPan
            Case 0
                Try
                    ' The old image is detached before it is disposed, so the button never holds a
                    ' disposed image. Disposing it also releases the file lock left by an earlier
                    ' Image.FromFile.
                    Dim imgAnt As System.Drawing.Image = intB1(intBtn).BackgroundImage
                    intB1(intBtn).BackgroundImage = Nothing
                    If imgAnt IsNot Nothing Then imgAnt.Dispose()
                    ' BackColor is reset here, before the new value is read. A colour that later
                    ' fails to convert, or an image that fails to load, therefore ends with the
                    ' default colour and not the previous button's colour.
                    intB1(intBtn).BackColor = System.Drawing.Color.Empty
                Catch excepcion As Exception
                End Try
                Try
                    ' Index -1 (no choice) leaves strAdj as it was. The button then keeps its
                    ' previous colour or image, and that same value is what Actualizar_Boton
                    ' later saves.
                    Select Case cmbWebColor.SelectedIndex
                        Case -1
                        Case Else
                            ' When intExhBot is not 0, the combo choice is ignored and strAdj
                            ' keeps whatever value it already held, whether that came from an
                            ' earlier call or was set elsewhere.
                            If intExhBot = 0 Then
                                strAdj = cmbWebColor.SelectedItem
                            End If
                    End Select
                    ' A value beginning with a drive letter and ":\" is loaded as a background
                    ' image file. Every other value is passed to Leer_strColor as a colour name
                    ' through strImgX.
                    If Mid(strAdj, 2, 2) <> ":\" Then
                        Try
                            intB1(intBtn).BackgroundImage = Nothing
                        Catch excepcion As Exception
                        End Try
                        ' Example of the test above: "Red" gives Mid = "ed" and takes this colour
                        ' branch. "C:\x.png" gives ":\" and goes to the image branch. A name such
                        ' as "Red" only ever reaches Leer_strColor, never Image.FromFile.
                        strImgX = strAdj
                        ' Leer_strColor is called with strImgX already set, and its result is
                        ' taken from strColor on the next step. strImgX therefore has to be
                        ' assigned before this call.
                        Leer_strColor()
                        Try
                            intB1(intBtn).BackColor = strColor
                        Catch excepcion As Exception
                            ' If strColor cannot be assigned as a colour, the button falls back to
                            ' the default back colour and the rest of the setup continues.
                            intB1(intBtn).BackColor = System.Drawing.Color.Empty
                        End Try
                    Else
                        ' A missing or unreadable file leaves no image; the text colour, font and
                        ' caption still apply. The file stays locked while the image is in use.
                        Try
                            intB1(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                        Catch excepcion As Exception
                            intB1(intBtn).BackgroundImage = Nothing
                        End Try
                    End If
                    Try
                        intNegBla = cmbNegBla.SelectedIndex
                    Catch excepcion As Exception
                        intNegBla = 0
                    End Try
                    ' Only indexes 0 (black) and 1 (white) change the text colour. Any other
                    ' value, including -1 when nothing is selected, leaves ForeColor as it was,
                    ' because the reset at the top of this branch does not touch ForeColor.
                    Select Case intNegBla
                        Case 0
                            intB1(intBtn).ForeColor = System.Drawing.Color.Black
                        Case 1
                            intB1(intBtn).ForeColor = System.Drawing.Color.White
                    End Select
                    ' An unselected size combo or style combo keeps the last intTamLet or
                    ' intNorNeg. That may be a value left over from a previous button, and
                    ' Actualizar_Boton saves it as it stands.
                    If cmbTamLet.SelectedIndex <> -1 Then
                        intTamLet = cmbTamLet.SelectedIndex
                    End If
                    If CmbNorNeg.SelectedIndex <> -1 Then
                        intNorNeg = CmbNorNeg.SelectedIndex
                    End If
                    ' The size combo index maps to points by adding 6. For example, index 0 gives
                    ' 6 pt and index 4 gives 10 pt.
                    intTam = intTamLet + 6
                    ' A style other than 0 (regular) or 1 (bold) leaves the button's existing font
                    ' in place while intTam is still updated.
                    Select Case intNorNeg
                        Case 0
                            intB1(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                        Case 1
                            intB1(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                    End Select
                Catch excepcion As Exception
                End Try
                ' The caption step sits outside the main Try, so a failure in the colour or font
                ' setup still sets strTxt and intExhTxt for Actualizar_Boton. The flag is
                ' inverted: intExhTxt 0 means the text is shown and 1 means it is hidden.
                If chkTxt.Checked = True Then
                    ' The caption comes from strTo1, which Cargar_BotonesOriginales fills with the
                    ' default captions for screen 0.
                    strTxt = strTo1(intBtn)
                    intExhTxt = 0
                Else
                    strTxt = ""
                    intExhTxt = 1
                End If
                Try
                    intB1(intBtn).Text = strTxt
                Catch excepcion As Exception
                End Try

            ' Screen 1 follows the same steps as screen 0, applied to intB2 and its captions in
            ' strTo2.
            Case 1
                Try
                    Dim imgAnt As System.Drawing.Image = intB2(intBtn).BackgroundImage
                    intB2(intBtn).BackgroundImage = Nothing
                    If imgAnt IsNot Nothing Then imgAnt.Dispose()
                    intB2(intBtn).BackColor = System.Drawing.Color.Empty
                Catch excepcion As Exception
                End Try
                Try
                    Select Case cmbWebColor.SelectedIndex
                        Case -1
                        Case Else
                            ' As in screen 0, the combo choice replaces strAdj only when intExhBot
                            ' is 0.
                            If intExhBot = 0 Then
                                strAdj = cmbWebColor.SelectedItem
                            End If
                    End Select
                    If Mid(strAdj, 2, 2) <> ":\" Then
                        Try
                            intB2(intBtn).BackgroundImage = Nothing
                        Catch excepcion As Exception
                        End Try
                        strImgX = strAdj
                        Leer_strColor()
                        Try
                            intB2(intBtn).BackColor = strColor
                        Catch excepcion As Exception
                            intB2(intBtn).BackColor = System.Drawing.Color.Empty
                        End Try
                    Else
                        Try
                            intB2(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                        Catch excepcion As Exception
                            intB2(intBtn).BackgroundImage = Nothing
                        End Try
                    End If
                    Try
                        intNegBla = cmbNegBla.SelectedIndex
                    Catch excepcion As Exception
                        intNegBla = 0
                    End Try
                    Select Case intNegBla
                        Case 0
                            intB2(intBtn).ForeColor = System.Drawing.Color.Black
                        Case 1
                            intB2(intBtn).ForeColor = System.Drawing.Color.White
                    End Select
                    If cmbTamLet.SelectedIndex <> -1 Then
                        intTamLet = cmbTamLet.SelectedIndex
                    End If
                    If CmbNorNeg.SelectedIndex <> -1 Then
                        intNorNeg = CmbNorNeg.SelectedIndex
                    End If
                    intTam = intTamLet + 6
                    Select Case intNorNeg
                        Case 0
                            intB2(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                        Case 1
                            intB2(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                    End Select
                Catch excepcion As Exception
                End Try
                If chkTxt.Checked = True Then
                    ' With text enabled, the caption comes from strTo2 at the same button number.
                    strTxt = strTo2(intBtn)
                    intExhTxt = 0
                Else
                    strTxt = ""
                    intExhTxt = 1
                End If
                Try
                    intB2(intBtn).Text = strTxt
                Catch excepcion As Exception
                End Try

            ' Screen 2 follows the same steps as screen 0, applied to intB3 and its captions in
            ' strTo3.
            Case 2
                Try
                    Dim imgAnt As System.Drawing.Image = intB3(intBtn).BackgroundImage
                    intB3(intBtn).BackgroundImage = Nothing
                    If imgAnt IsNot Nothing Then imgAnt.Dispose()
                    intB3(intBtn).BackColor = System.Drawing.Color.Empty
                Catch excepcion As Exception
                End Try
                Try
                    Select Case cmbWebColor.SelectedIndex
                        Case -1
                        Case Else
                            If intExhBot = 0 Then
                                strAdj = cmbWebColor.SelectedItem
                            End If
                    End Select
                    If Mid(strAdj, 2, 2) <> ":\" Then
                        Try
                            intB3(intBtn).BackgroundImage = Nothing
                        Catch excepcion As Exception
                        End Try
                        strImgX = strAdj
                        Leer_strColor()
                        Try
                            intB3(intBtn).BackColor = strColor
                        Catch excepcion As Exception
                            intB3(intBtn).BackColor = System.Drawing.Color.Empty
                        End Try
                    Else
                        Try
                            intB3(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                        Catch excepcion As Exception
                            intB3(intBtn).BackgroundImage = Nothing
                        End Try
                    End If
                    Try
                        intNegBla = cmbNegBla.SelectedIndex
                    Catch excepcion As Exception
                        intNegBla = 0
                    End Try
                    Select Case intNegBla
                        Case 0
                            intB3(intBtn).ForeColor = System.Drawing.Color.Black
                        Case 1
                            intB3(intBtn).ForeColor = System.Drawing.Color.White
                    End Select
                    If cmbTamLet.SelectedIndex <> -1 Then
                        intTamLet = cmbTamLet.SelectedIndex
                    End If
                    If CmbNorNeg.SelectedIndex <> -1 Then
                        intNorNeg = CmbNorNeg.SelectedIndex
                    End If
                    intTam = intTamLet + 6
                    Select Case intNorNeg
                        Case 0
                            intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                        Case 1
                            intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                    End Select
                Catch excepcion As Exception
                End Try
                If chkTxt.Checked = True Then
                    ' strTo3 entries 2 and 3 are empty, so those two buttons end up with no text
                    ' even when chkTxt is checked.
                    strTxt = strTo3(intBtn)
                    intExhTxt = 0
                Else
                    strTxt = ""
                    intExhTxt = 1
                End If
                Try
                    intB3(intBtn).Text = strTxt
                Catch excepcion As Exception
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Saves the state left by the last Asignar_BotonPan: strTxt, strAdj and the four numeric
    ''' settings go to the PdvBas row whose PdvBas_Tab is intTab and whose PdvBas_Btn is intBtn.
    ''' Each value, numeric ones included, is converted with CStr and passed through PreparaStr
    ''' before it is joined into the statement. If no row matches both keys, the UPDATE changes
    ''' nothing.
    ''' </summary>
    Private Sub Actualizar_Boton()
        strDatos = "UPDATE PdvBas SET PdvBas_Txt = " _
                + PreparaStr(strTxt) _
                + ",PdvBas_Img = " + PreparaStr(strAdj) _
                + ",PdvBas_ExhTxt = " + PreparaStr(CStr(intExhTxt)) _
                + ",PdvBas_Let = " + PreparaStr(CStr(intNegBla)) _
                + ",PdvBas_TamLet = " + PreparaStr(CStr(intTamLet)) _
                + ",PdvBas_NorNeg = " + PreparaStr(CStr(intNorNeg)) _
                + " WHERE PdvBas_Tab = " + PreparaStr(CStr(intTab)) _
                + " AND PdvBas_Btn = " + PreparaStr(CStr(intBtn))
        ' The statement becomes the adapter's UpdateCommand on cnnBDPdv, and Actualiza_datos is
        ' called right after with this command in place. The assignment therefore has to come
        ' before that call.
        dapDatos.UpdateCommand = New SqlCommand(strDatos, cnnBDPdv)
        Actualiza_datos()
    End Sub

    ''' <summary>
    ''' Maps button number to control for each screen: 5 buttons on screen 0, 17 on screen 1 and 25
    ''' on screen 2. Numbering starts at 1, so intBtn matches the last two digits of the control's
    ''' name. Asignar_BotonPan indexes these arrays with intBtn, so this must run first. An unset
    ''' entry makes each step there throw, and every such exception is caught and ignored.
    ''' </summary>
    Private Sub Cargar_Botones()
        'esta subrutina arma los arreglos de botones
        intB1(1) = btn0001
        intB1(2) = btn0002
        intB1(3) = btn0003
        intB1(4) = btn0004
        intB1(5) = btn0005
        intB2(1) = btn0101
        intB2(2) = btn0102
        intB2(3) = btn0103
        intB2(4) = btn0104
        intB2(5) = btn0105
        intB2(6) = btn0106
        intB2(7) = btn0107
        intB2(8) = btn0108
        intB2(9) = btn0109
        intB2(10) = btn0110
        intB2(11) = btn0111
        intB2(12) = btn0112
        intB2(13) = btn0113
        intB2(14) = btn0114
        intB2(15) = btn0115
        intB2(16) = btn0116
        intB2(17) = btn0117
        intB3(1) = btn0201
        intB3(2) = btn0202
        intB3(3) = btn0203
        intB3(4) = btn0204
        intB3(5) = btn0205
        intB3(6) = btn0206
        intB3(7) = btn0207
        intB3(8) = btn0208
        intB3(9) = btn0209
        intB3(10) = btn0210
        intB3(11) = btn0211
        intB3(12) = btn0212
        intB3(13) = btn0213
        intB3(14) = btn0214
        intB3(15) = btn0215
        intB3(16) = btn0216
        intB3(17) = btn0217
        intB3(18) = btn0218
        intB3(19) = btn0219
        intB3(20) = btn0220
        intB3(21) = btn0221
        intB3(22) = btn0222
        intB3(23) = btn0223
        intB3(24) = btn0224
        intB3(25) = btn0225
    End Sub

    ''' <summary>
    ''' Besides enabling the chosen screen's label and frame and showing its picture, the handler
    ''' enables the last button of screen 1 (btn0117) and of screen 2 (btn0225) only while that
    ''' screen is selected.
    ''' </summary>
    Private Sub cmbPan_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPan.SelectedIndexChanged

        ' intPan decides which array Asignar_BotonPan uses. An index of -1 is stored as well, but
        ' it matches no Case below, so every control keeps its current state.
        intPan = cmbPan.SelectedIndex 'establecemos la pantalla
        'la función de este procedimiento es solo activar los botones,
        'los fondos y las imágenes
        Select Case cmbPan.SelectedIndex
            Case 0
                lbl0.Enabled = True
                fra0.Enabled = True
                lbl1.Enabled = False
                fra1.Enabled = False
                lbl2.Enabled = False
                fra2.Enabled = False
                pic0.Visible = True
                pic1.Visible = False
                pic2.Visible = False
                btn0117.Enabled = False
                btn0225.Enabled = False
            Case 1
                lbl0.Enabled = False
                fra0.Enabled = False
                lbl1.Enabled = True
                fra1.Enabled = True
                lbl2.Enabled = False
                fra2.Enabled = False
                pic0.Visible = False
                pic1.Visible = True
                pic2.Visible = False
                btn0117.Enabled = True
                btn0225.Enabled = False
            Case 2
                lbl0.Enabled = False
                fra0.Enabled = False
                lbl1.Enabled = False
                fra1.Enabled = False
                lbl2.Enabled = True
                fra2.Enabled = True
                pic0.Visible = False
                pic1.Visible = False
                pic2.Visible = True
                btn0117.Enabled = False
                btn0225.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Default images and captions, numbered like the button arrays: 5 entries for screen 0, 17 for
    ''' screen 1 and 25 for screen 2, each starting at index 1.
    ''' </summary>
    Private Sub Cargar_BotonesOriginales()
        'esta subrutina carga los textos e imágenes para restablecer
        strIo1(1) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\Salir.png"
        ' Each path starts with the first two characters of the current directory, which is the
        ' drive. For example, "D:\Apps" gives "D:" followed by the rest of the path. CurDir is
        ' read each time this runs, so a change of working directory changes the drive. Paths
        ' built this way have ":\" at characters 2 and 3, so if one is placed in strAdj,
        ' Asignar_BotonPan loads it as an image file.
        strIo1(2) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\ArqueodeCajero.png"
        strIo1(3) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\InformacionGrupoNortec.png"
        strIo1(4) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\CerrarAplicacion.png"
        strIo1(5) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\Minimizar.png"
        strIo2(1) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\FindeTurno.png"
        strIo2(2) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\Reportes.png"
        strIo2(3) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\CuentasAbiertas.png"
        strIo2(4) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\CuentaAutomatica.png"
        strIo2(5) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\VentasporTelefono.png"
        strIo2(6) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\AdministradordeMesas.png"
        strIo2(7) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\ESdeEfectivo.png"
        strIo2(8) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\MasOpciones.png"
        strIo2(9) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\OcultarTeclado.png"
        strIo2(10) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\Transferircuentas.png"
        strIo2(11) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\Credito.png"
        strIo2(12) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\PluAgotado2.png"
        strIo2(13) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\IngresarInventario.png"
        strIo2(14) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\DuplicadodeNota.png"
        strIo2(15) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\LiberarConcurrencia.png"
        strIo2(16) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\Salir.png"
        strIo2(17) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\ExhibirTeclado3.png"
        strIo3(1) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\Enviar.png"
        strIo3(2) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\FlechaIzquierda.png"
        strIo3(3) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\FlechaDerecha.png"
        strIo3(4) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\Reordenar.png"
        strIo3(5) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\Imprimir.png"
        strIo3(6) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\MasOpciones2.png"
        strIo3(7) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\OcultarTablero.png"
        strIo3(8) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\TableroInicial.png"
        strIo3(9) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\BorrarCantidad.png"
        strIo3(10) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\Total.png"
        strIo3(11) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\Efectivo.png"
        strIo3(12) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\AsignarRepartidor.png"
        strIo3(13) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\AsignarNombreaCuentas.png"
        strIo3(14) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\Salir.png"
        strIo3(15) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\0.png"
        strIo3(16) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\1.png"
        strIo3(17) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\2.png"
        strIo3(18) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\3.png"
        strIo3(19) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\4.png"
        strIo3(20) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\5.png"
        strIo3(21) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\6.png"
        strIo3(22) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\7.png"
        strIo3(23) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\8.png"
        strIo3(24) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\9.png"
        strIo3(25) = Mid(CurDir(), 1, 2) + "\NortecDocs\Pdv\Botones\Base\BaseSistema\ExhibirTablero.png"

        ' These captions are what Asignar_BotonPan puts on a button when chkTxt is checked, taken
        ' at the same index as the button number.
        strTo1(1) = "Salir"
        strTo1(2) = "Arqueo de Cajeros"
        strTo1(3) = "Información Grupo Nortec"
        strTo1(4) = "Cerrar Aplicación"
        strTo1(5) = "Minimizar"
        strTo2(1) = "Fin de Turno"
        strTo2(2) = "Reportes"
        strTo2(3) = "Cuentas Abiertas"
        strTo2(4) = "Cuenta Automática"
        strTo2(5) = "Ventas por Teléfono"
        strTo2(6) = "Administrador de Mesas"
        strTo2(7) = "E/S de Efectivo"
        strTo2(8) = "Más Opciones"
        strTo2(9) = "Ocultar Teclado"
        strTo2(10) = "Transferir Cuentas"
        strTo2(11) = "Crédito"
        strTo2(12) = "Plu Agotado"
        strTo2(13) = "Ingresar Inventario"
        strTo2(14) = "Duplicado de Nota"
        strTo2(15) = "Liberar Concurrencia"
        strTo2(16) = "Salir"
        strTo2(17) = "Exhibir Teclado"
        strTo3(1) = "Enviar"
        ' Entries 2 and 3 of screen 2 are left empty, so those buttons show no caption even when
        ' text is enabled.
        strTo3(2) = ""
        strTo3(3) = ""
        strTo3(4) = "Reordenar"
        strTo3(5) = "Imprimir"
        strTo3(6) = "Más Opciones"
        strTo3(7) = "Ocultar Tablero"
        strTo3(8) = "Tablero Inicial"
        strTo3(9) = "Borrar Cantidad"
        strTo3(10) = "Total"
        strTo3(11) = "Efectivo"
        strTo3(12) = "Asignar Repartidor"
        strTo3(13) = "Asignar Nombre a Cuentas"
        strTo3(14) = "Salir"
        strTo3(15) = "0"
        strTo3(16) = "1"
        strTo3(17) = "2"
        strTo3(18) = "3"
        strTo3(19) = "4"
        strTo3(20) = "5"
        strTo3(21) = "6"
        strTo3(22) = "7"
        strTo3(23) = "8"
        strTo3(24) = "9"
        strTo3(25) = "Exhibir Tablero"
    End Sub

End Class
