' Runs a touch-screen form that reads a customer card, looks the customer up, shows its points
' balance and lets the operator edit name, phone and email before saving. Load builds the
' on-screen keyboard and closes the form again unless the BDVip connection flag and an employee
' permission flag both allow it. A card number typed or swiped into txtCveTar goes to
' Proceso_Enter, which parses and validates it, loads the points and enables the editing fields. A
' second Enter, arriving after txtCveTar has been emptied, saves through Actualizar_puntos. Every
' text entry path, on-screen or physical, appends to the shared buffer strTxt(intSel), so intSel
' decides which field receives input.
Imports System.Data.SqlClient
Partial Public Class frmPos_AsignarRecompensa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the keyboard and text box arrays first, because the optional custom-button block and
    ''' the later focus calls rely on them.
    ''' </summary>
    Private Sub frmPos_AsignarRecompensa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cargar_Letras()
        Cargar_Numeros()
        Cargar_TextBox()
        Cargar_Botones()
        Inicializar_Campos()
        ' Bload is cleared only after Inicializar_Campos, so text changes made while the fields
        ' are being reset do not reach txtCve_TextChanged and start a lookup.
        Bload = False

        ' The custom button layout is drawn only when character 61 of the POS settings vector is
        ' "1" and custom buttons exist.
        If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer Then
            Combo_Colores()
            Cargar_OtrosBotones()
            Exhibir_OtrosBotones()
            Cargar_teclado()
            Exhibe_Teclado()
            Cargar_Btn()
            ' Asignar_Boton7 and Exhibe_BtnRep take no arguments and read the form-level intI and
            ' intSta. intI is set to 4 with intSta 1 for the single call, and the loop then reuses
            ' intI as the shared index for each repeated button up to intMaxRep.
            intI = 4
            intSta = 1
            Asignar_Boton7()
            intSta = 0
            For intI = 1 To intMaxRep
                Exhibe_BtnRep()
            Next
        End If

        If mRes = 1 Then
            ' The resize runs only when mRes is 1, and the form is recentred afterwards because
            ' resizing changes its size and the old position no longer centres it.
            Dim FRedim As New claseResizeForm
            '    Procede a redimensionar el formulario destino
            FRedim.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        ' Two gates apply in turn: a live BDVip connection (mCnxBdVip = 1), then character 100 of
        ' the employee vector set to "1". Failing either shows the message and closes the form.
        ' Load sets mMsg1 and mMsg1Aut just before calling Exhibir_Mensaje.
        If mCnxBdVip = 1 Then
            If Mid(mVecEmp, 100, 1) <> "1" Then
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
                Me.Close()
            Else
                Me.ActiveControl = txtCveTar
                txtCveTar.Focus()
            End If
        Else
            mMsg1 = "No hay conexión a BDVip"
            mMsg1Aut = "NO  AUTORIZADO"
            Call Exhibir_Mensaje()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down arrow in the card box starts the client lookup without waiting for the box to
    ''' fill.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Call Proceso_Clave()
        End If
    End Sub
    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they insert nothing. Digits and control keys such as
    ''' Backspace pass through, and every other character is rejected, which keeps the box numeric.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'Sólo se aceptan teclas numericas
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Reaching MaxLength starts the lookup automatically, so a full card number needs no Enter. It
    ''' is skipped while Bload is True.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not Bload Then
            If Len(txtCveTar.Text) = txtCveTar.MaxLength Then
                Call Proceso_Clave()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The key is always marked handled, so the TextBox never edits itself. The character goes into
    ''' strTxt(intSel) and is copied back to txtTxt(intSel), which means the field chosen by intSel
    ''' receives it even if another box has focus.
    ''' </summary>
    Private Sub txtNom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNom.KeyPress
        e.Handled = True
        Select Case e.KeyChar
            Case ChrW(Keys.Enter)
                ' Enter here reaches Proceso_Enter with txtCveTar already emptied, so it takes the
                ' save branch rather than reading a card again.
                Call Proceso_Enter()

            Case ChrW(Keys.Back) 'borrado
                If Len(strTxt(intSel)) <> 0 Then
                    ' Backspace drops the last character of the buffer. The length check stops Mid
                    ' from getting a negative length on an empty buffer.
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    ' Puts the caret at the end so the next character appears after the current
                    ' text.
                    txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
                End If
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
        End Select
    End Sub
    ''' <summary>
    ''' Works the same way as the name box: the physical key is suppressed and applied to the buffer
    ''' of the field chosen by intSel.
    ''' </summary>
    Private Sub txtTel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTel.KeyPress
        e.Handled = True
        Select Case e.KeyChar
            Case ChrW(Keys.Enter)
                Call Proceso_Enter()

            Case ChrW(Keys.Back) 'borrado
                If Len(strTxt(intSel)) <> 0 Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
                End If
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
        End Select
    End Sub
    ''' <summary>
    ''' Follows the same buffer-and-copy rule as the name and phone handlers, but for the email
    ''' field.
    ''' </summary>
    Private Sub txtEma_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEma.KeyPress
        e.Handled = True
        Select Case e.KeyChar
            Case ChrW(Keys.Enter)
                Call Proceso_Enter()

            Case ChrW(Keys.Back) 'borrado
                If Len(strTxt(intSel)) <> 0 Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)

                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
                End If
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
        End Select
    End Sub
    ''' <summary>
    ''' Each on-screen key appends its character to the active buffer strTxt(intSel), and
    ''' Asignar_txtCve then applies the buffer. All of these handlers follow this pattern and differ
    ''' only in the character.
    ''' </summary>
    Private Sub btnQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQ.Click
        strTxt(intSel) = strTxt(intSel) & "Q"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnW.Click
        strTxt(intSel) = strTxt(intSel) & "W"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnE.Click
        strTxt(intSel) = strTxt(intSel) & "E"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR.Click
        strTxt(intSel) = strTxt(intSel) & "R"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnT.Click
        strTxt(intSel) = strTxt(intSel) & "T"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY.Click
        strTxt(intSel) = strTxt(intSel) & "Y"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnU.Click
        strTxt(intSel) = strTxt(intSel) & "U"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnI.Click
        strTxt(intSel) = strTxt(intSel) & "I"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnO.Click
        strTxt(intSel) = strTxt(intSel) & "O"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnP.Click
        strTxt(intSel) = strTxt(intSel) & "P"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnA.Click
        strTxt(intSel) = strTxt(intSel) & "A"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS.Click
        strTxt(intSel) = strTxt(intSel) & "S"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnD.Click
        strTxt(intSel) = strTxt(intSel) & "D"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF.Click
        strTxt(intSel) = strTxt(intSel) & "F"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG.Click
        strTxt(intSel) = strTxt(intSel) & "G"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnH.Click
        strTxt(intSel) = strTxt(intSel) & "H"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJ.Click
        strTxt(intSel) = strTxt(intSel) & "J"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnK.Click
        strTxt(intSel) = strTxt(intSel) & "K"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnL.Click
        strTxt(intSel) = strTxt(intSel) & "L"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZ.Click
        strTxt(intSel) = strTxt(intSel) & "Z"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        strTxt(intSel) = strTxt(intSel) & "X"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC.Click
        strTxt(intSel) = strTxt(intSel) & "C"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnV.Click
        strTxt(intSel) = strTxt(intSel) & "V"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnB.Click
        strTxt(intSel) = strTxt(intSel) & "B"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN.Click
        strTxt(intSel) = strTxt(intSel) & "N"
        Call Asignar_txtCve()
    End Sub
    ''' <summary>
    ''' Appends the Spanish Ñ, which the physical keypress filter on the card box would not let
    ''' through.
    ''' </summary>
    Private Sub btnNN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNN.Click
        strTxt(intSel) = strTxt(intSel) & "Ñ"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnM.Click
        strTxt(intSel) = strTxt(intSel) & "M"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnBarra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBarra.Click
        strTxt(intSel) = strTxt(intSel) & " "
        Call Asignar_txtCve()
    End Sub
    ''' <summary>
    ''' The @ key lets an email be typed entirely on screen.
    ''' </summary>
    Private Sub btnAro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAro.Click
        strTxt(intSel) = strTxt(intSel) & "@"
        Call Asignar_txtCve()
    End Sub

    ''' <summary>
    ''' The digit keys append to the same buffer as the letters, so digits can be entered into
    ''' whichever field intSel selects.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        strTxt(intSel) = strTxt(intSel) & "1"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        strTxt(intSel) = strTxt(intSel) & "2"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        strTxt(intSel) = strTxt(intSel) & "3"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        strTxt(intSel) = strTxt(intSel) & "4"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        strTxt(intSel) = strTxt(intSel) & "5"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        strTxt(intSel) = strTxt(intSel) & "6"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        strTxt(intSel) = strTxt(intSel) & "7"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        strTxt(intSel) = strTxt(intSel) & "8"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        strTxt(intSel) = strTxt(intSel) & "9"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        strTxt(intSel) = strTxt(intSel) & "0"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnPunto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPunto.Click
        strTxt(intSel) = strTxt(intSel) & "."
        Call Asignar_txtCve()
    End Sub
    ''' <summary>
    ''' Does nothing on an empty buffer, so repeated presses never shorten the text below zero
    ''' length.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If Len(strTxt(intSel)) <> 0 Then
            strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
            Call Asignar_txtCve()
        End If
    End Sub
    ''' <summary>
    ''' Decides between two actions from the first character of the card box. A track sentinel (";"
    ''' or "%") or a digit means a card is being read, and anything else, including the empty box
    ''' left after a read, means save the points of the card already read.
    ''' </summary>
    Private Sub Proceso_Enter()
        Dim strTar() As String
        strBanda = txtCveTar.Text
        Select Case Mid(strBanda, 1, 1)
            Case Is = ";", "%", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                Select Case Mid(strBanda, 1, 1)
                    ' A ";" track is read as the 16 characters after the sentinel. For example,
                    ' ";1234567890123456=..." gives "1234567890123456".
                    Case Is = ";"   'track escalonado
                        Try
                            strNumTarj = Mid(strBanda, 2, 16)
                        Catch ex As Exception
                            strNumTarj = ""
                        End Try
                    Case Is = "%"   'track escalonado
                        ' A "%" track with "?" in position 9 is a short one, and the card number
                        ' is the 7 characters after the "%". Otherwise the text before the first
                        ' "^" is used from its third character, skipping "%" and the format
                        ' letter, so "%B1234^NAME^" gives "1234".
                        Select Case Mid(strBanda, 9, 1)
                            Case Is = "?"
                                Try
                                    strNumTarj = Mid(strBanda, 2, 7)
                                Catch ex As Exception
                                    strNumTarj = ""
                                End Try
                            Case Else
                                strTar = Split(strBanda, "^")
                                strNumTarj = Mid(strTar(0), 3)
                        End Select
                    Case Else
                        Try
                            strNumTarj = txtCveTar.Text.Trim
                        Catch ex As Exception
                            strNumTarj = ""
                        End Try
                End Select
                ' Keeps only the last 16 characters of a longer number. A 19-digit value becomes
                ' Mid(value, 4), which is digits 4 to 19.
                If Len(strNumTarj) > 16 Then
                    strNumTarj = Mid(strNumTarj, Len(strNumTarj) - 15)
                End If
                Beep()
                ' The card box is emptied here, so any later Enter reaches the save branch below.
                strCveTar = ""
                txtCveTar.Text = ""

                ' Card validation applies only when character 64 of the PDV vector is "1". The
                ' number must be exactly 16 characters and mLicCer exactly 6, and the checks then
                ' run in this order: check digit, licence, card type.
                If Mid(mVecPdv, 64, 1) = "1" Then
                    If Len(strNumTarj) = 16 Then
                        If Len(mLicCer) = 6 Then
                            ' Digito_Verificador leaves its result in intDig, which must equal the
                            ' 8th character of the card number.
                            Call Digito_Verificador()
                            If intDig.ToString <> (Mid(strNumTarj, 8, 1)) Then
                                Beep()
                                MessageBox.Show("No es tarjeta válida", "No autorizado  -  Dígito verificador.",
                                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Call Inicializar_Campos()
                                strNumTarj = ""
                                Me.ActiveControl = txtCveTar
                                txtCveTar.Focus()
                                Exit Sub
                            Else
                                ' The licence is built from characters 6 to 7 followed by
                                ' characters 1 to 4. For example, "1234156..." gives "56" & "1234"
                                ' = "561234", which must equal mLicCer.
                                If mLicCer <> (Mid(strNumTarj, 6, 2) & Mid(strNumTarj, 1, 4)) Then
                                    Beep()
                                    MessageBox.Show("No es tarjeta válida", "No autorizado  -  Licencia Sierra.",
                                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Call Inicializar_Campos()
                                    Me.ActiveControl = txtCveTar
                                    txtCveTar.Focus()
                                    Exit Sub
                                Else
                                    ' Character 5 must be "1" to mark a points card.
                                    If Mid(strNumTarj, 5, 1) <> "1" Then
                                        Beep()
                                        MessageBox.Show("No es tarjeta válida", "No autorizado  -  No es tarjeta de puntos.",
                                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                        Call Inicializar_Campos()
                                        Me.ActiveControl = txtCveTar
                                        txtCveTar.Focus()
                                        Exit Sub

                                    End If
                                End If
                            End If
                        Else
                            Beep()
                            MessageBox.Show("Debe asignar licencia Sierra", "No autorizado  -  Asignar licencia Sierra.",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Call Inicializar_Campos()
                            Exit Sub
                        End If
                    Else
                        Beep()
                        MessageBox.Show("No es tarjeta válida", "No autorizado  -  Deben ser 12 dígitos.",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Call Inicializar_Campos()
                        Me.ActiveControl = txtCveTar
                        txtCveTar.Focus()
                        Exit Sub
                    End If
                End If

                ' Leer_puntos runs before Calcular_SaldoPuntos, and the balance shown comes from
                ' decSalPunt.
                Call Leer_puntos()
                ' When character 69 of the PDV vector is "1", only characters 13 to 16 are shown
                ' behind twelve x's. This assumes a 16-character number.
                If Mid(mVecPdv, 69, 1) = "1" Then
                    lblNumCert.Text = "xxxxxxxxxxxx" & Mid(strNumTarj, 13, 4)
                Else
                    lblNumCert.Text = strNumTarj
                End If
                txtCveTar.Enabled = False
                btnAct.Enabled = True
                btnMail.Enabled = True

                Call Calcular_SaldoPuntos()
                lblTit.Visible = True
                lblSaldo.Visible = True
                ' The "##0" format shows the balance as a whole number with no grouping separator.
                lblSaldo.Text = Format(decSalPunt, "##0").ToString

                ' Locking the card box and enabling the fields means the next Enter from a data
                ' field saves the points instead of reading another card.
                Call ActivarInactivar_Botones(True)
                Call ActivarInactivar_Campos(True)
                txtNom.Focus()

            Case Else
                ' Saves only if a card number has been captured, so Enter on an empty form does
                ' nothing.
                If strNumTarj <> "" Then
                    Beep()
                    Call Actualizar_puntos()
                    Call Inicializar_Campos()
                    Me.ActiveControl = txtCveTar
                    txtCveTar.Focus()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' intSel is advanced rather than set, so the field enabled depends on its current value, and
    ''' btnSel(1) is turned off to stop the selection from being switched back.
    ''' </summary>
    Private Sub Proceso_Clave()
        txtCveTar.Enabled = False

        intSel = intSel + 1
        txtTxt(intSel).Enabled = True
        txtTxt(intSel).Focus()
        btnSel(1).Enabled = False
        ' Leer_Cliente can fill txtNom, so the buffer is copied from the box afterwards, letting
        ' typed keys continue after the loaded text.
        Call Leer_Cliente()
        strTxt(intSel) = txtTxt(intSel).Text
        txtTxt(intSel).DeselectAll()
        ' After DeselectAll the selection length is 0, so the caret lands at the end of the text.
        txtTxt(intSel).SelectionStart = txtTxt(intSel).SelectionLength + txtTxt(intSel).Text.Length
    End Sub
    ''' <summary>
    ''' Passes results back to the caller through shared variables and sets mintBtnRes to 1 before
    ''' closing.
    ''' </summary>
    Private Sub Proceso_Salir()
        Try
            mCli = txtCveTar.Text
        Catch ex As Exception
            mCli = ""
        End Try
        ' When character 27 of the POS vector is "1", the customer name is taken from txtNom and
        ' cut to 40 characters. Otherwise the card key itself is used as the name.
        If Mid(mVecPos, 27, 1) = "1" Then
            Try
                mNomCli = txtNom.Text.Trim
            Catch ex As Exception
                mNomCli = ""
            End Try
            If Len(mNomCli) > 40 Then
                mNomCli = Mid(mNomCli, 1, 40)
            End If
        Else
            mNomCli = mCli
        End If
        mintBtnRes = 1

        Try
            mEmail = txtEma.Text.Trim
        Catch ex As Exception
            mEmail = ""
        End Try

        Me.Close()
    End Sub
    ''' <summary>
    ''' Shows frmPos_Mensaje modally with a wait cursor and restores the default cursor only after
    ''' the dialog is closed and disposed.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPos_Mensaje
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub btnACt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAct.Click
        Actualizar_puntos()
    End Sub
    ''' <summary>
    ''' The Nom, Tel and Mail buttons set intSel to 1, 2 and 3. Every keyboard handler writes
    ''' through intSel, so these buttons choose the target field.
    ''' </summary>
    Private Sub btnNom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNom.Click
        intSel = 1
        txtNom.Focus()
    End Sub
    Private Sub btnTel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTel.Click
        intSel = 2
        txtTel.Focus()
    End Sub
    Private Sub btnMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMail.Click
        intSel = 3
        txtEma.Focus()
    End Sub
    ''' <summary>
    ''' Looks up PdvCli by the card box text through a parameter and fills txtNom, mVecCli and
    ''' datFec. It also keeps copies of the name and vector in strNomSeg and strVecSeg.
    ''' </summary>
    Private Sub Leer_Cliente()
        Try
            bolExiste = False
            Call Inicializar_VariablesSeg()
            txtNom.Text = ""
            ' Defaults the customer vector to 100 "0" characters, so a missing customer or a
            ' failed read leaves every flag off.
            mVecCli = StrDup(100, "0")
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()

            strCli = "SELECT * FROM PdvCli WHERE PdvCli_Cve = @Cve"
            cmdCli = New SqlCommand(strCli, cnnBDCli)
            cmdCli.Parameters.AddWithValue("@Cve", txtCveTar.Text)
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand.Parameters.AddWithValue("@Cve", txtCveTar.Text)
            darCli = cmdCli.ExecuteReader()
            ' bolExiste becomes True only when a row is read. Any error leaves it False and is
            ' shown in a message.
            If darCli.HasRows Then          'Si encontro clientes
                If darCli.Read Then 'Revisa clientes
                    Try
                        ' Column positions are fixed: 1 is the name, 9 the customer vector and 10
                        ' a date. Each read has its own fallback, so one bad column does not stop
                        ' the others.
                        txtNom.Text = darCli.GetString(1).Trim
                    Catch ex As Exception
                        txtNom.Text = ""
                    End Try
                    strNomSeg = txtNom.Text
                    Try
                        mVecCli = darCli.GetString(9).Trim
                    Catch ex As Exception
                        mVecCli = StrDup(100, "0")
                    End Try
                    strVecSeg = mVecCli
                    Try
                        datFec = darCli.GetDateTime(10)
                    Catch ex As Exception
                        ' datFec falls back to today's date when column 10 cannot be read as a
                        ' date.
                        datFec = Today
                    End Try
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("No se pudo leer el cliente: " & ex.Message, "Error  -  Clientes.",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' Runs whether or not the query failed and releases the reader and the PdvCli
            ' connection, so each call opens the connection again.
            If cmdCli IsNot Nothing Then cmdCli.Dispose()
            dapCli.Dispose()
            If darCli IsNot Nothing Then darCli.Close()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Cuts the card box to 12 characters and the name, phone and email to 80. Each limit has its
    ''' own Try, so a failure on one field does not skip the rest.
    ''' </summary>
    Private Sub Validar_Longitud()
        Try
            If Len(txtCveTar.Text) > 12 Then
                txtCveTar.Text = Mid(txtCveTar.Text, 1, 12)
            End If
        Catch ex As Exception
        End Try
        Try
            If Len(txtNom.Text) > 80 Then
                txtNom.Text = Mid(txtNom.Text, 1, 80)
            End If
        Catch ex As Exception
        End Try
        Try
            If Len(txtTel.Text) > 80 Then
                txtTel.Text = Mid(txtTel.Text, 1, 80)
            End If
        Catch ex As Exception
        End Try
        Try
            If Len(txtEma.Text) > 80 Then
                txtEma.Text = Mid(txtEma.Text, 1, 80)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs whatever SQL is in strDatos against BDVip, so strDatos must be set first. Errors are
    ''' shown in a message.
    ''' </summary>
    Private Sub Actualiza_datos()
        ' The connection string is set again before every open, because the Finally block closes
        ' and disposes the connection at the end of each call.
        Try
            cnnBDVip.ConnectionString = modstrcnnBDVip
            cnnBDVip.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDVip)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("No se pudo actualizar la información: " & ex.Message, "Error  -  BDVip.",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            cnnBDVip.Close()
            cnnBDVip.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Always disables txtTxt(13). For any intSel other than 1 it also disables the previous box,
    ''' reloads the buffer from the current box and enables that box, so editing continues from the
    ''' text already shown.
    ''' </summary>
    Private Sub Asignar_Boton()
        txtTxt(13).Enabled = False
        If intSel <> 1 Then
            txtTxt(intSel - 1).Enabled = False
            strTxt(intSel) = txtTxt(intSel).Text
            txtTxt(intSel).Enabled = True
            Call Asignar_txtCve()
        End If
    End Sub
End Class
