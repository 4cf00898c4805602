' Runs the customer-entry and credit-assignment screen of the point of sale. Keyboard keys and
' on-screen buttons build the text of the active field in strTxt(intSel), where intSel runs from 1
' (customer key) to 9 (second phone). Proceso_Enter checks the field's length, loads the customer
' when the key is confirmed, applies the employee permission flags and moves to the next field.
' The credit buttons then either grant credit (Asignar_Credito, with NIP and overdue checks) or
' cancel it (Cancelar_Credito), and both leave results in shared m-prefixed variables. Every
' message goes through Exhibir_Mensaje, which also writes it to the PdvMsgErr table.
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmPos_AsignarCredito
    Inherits System.Windows.Forms.Form

    'Variables para la tabla de Mensaje



    Private Sub txtLin2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'Obtener tecla oprimida
        'Es Enter
        e.Handled = True
        ' Handled was set to True, so the text box never inserts the key itself and only shows
        ' what is copied from strTxt(intSel); every branch works on the field chosen by intSel,
        ' not on sender.
        Select Case e.KeyChar
            Case Chr(13)
                Proceso_Enter()

            Case Chr(8)
                'Borrar la ultima letra
                If Len(strTxt(intSel)) <> 0 Then
                    ' Backspace trims one character, e.g. "ABC" becomes Mid("ABC", 1, 2) = "AB";
                    ' the empty check matters because Mid with a length of -1 would raise.
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    ' Puts the caret after the last character with nothing selected, so the next
                    ' key appends.
                    txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
                End If
            Case Else
                ' Any other character is appended exactly as typed, lowercase included, unlike the
                ' on-screen buttons, which only add uppercase letters.
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select(txtTxt(intSel).Text.Length, 0)
        End Select

    End Sub
    ''' <summary>
    ''' Same handling as txtLin2_KeyPress: the keys act on the field selected by intSel.
    ''' </summary>
    Private Sub txtLin3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'Obtener tecla oprimida
        'Es Enter
        e.Handled = True
        Select Case e.KeyChar
            Case Chr(13)
                Proceso_Enter()

            Case Chr(8)
                'Borrar la ultima letra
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
    ''' Same handling as txtLin2_KeyPress: the keys act on the field selected by intSel.
    ''' </summary>
    Private Sub txtLin4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'Obtener tecla oprimida
        'Es Enter
        e.Handled = True
        Select Case e.KeyChar
            Case Chr(13)
                Proceso_Enter()

            Case Chr(8)
                'Borrar la ultima letra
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
    ''' Each letter button appends one uppercase letter to the buffer of the active field and then
    ''' calls Asignar_txtCve. The buffer is changed, not the text box directly.
    ''' </summary>
    Private Sub btnQ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQ.Click
        'Letra Q
        strTxt(intSel) = strTxt(intSel) & "Q"
        Asignar_txtCve()
    End Sub

    Private Sub btnW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnW.Click
        'Letra W
        strTxt(intSel) = strTxt(intSel) & "W"
        Asignar_txtCve()
    End Sub

    Private Sub btnE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnE.Click
        'Letra E
        strTxt(intSel) = strTxt(intSel) & "E"
        Asignar_txtCve()
    End Sub

    Private Sub btnR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnR.Click
        'Letra R
        strTxt(intSel) = strTxt(intSel) & "R"
        Asignar_txtCve()
    End Sub

    Private Sub btnT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnT.Click
        'Letra T
        strTxt(intSel) = strTxt(intSel) & "T"
        Asignar_txtCve()
    End Sub

    Private Sub btnY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnY.Click
        'Letra Y
        strTxt(intSel) = strTxt(intSel) & "Y"
        Asignar_txtCve()
    End Sub

    Private Sub btnU_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnU.Click
        'Letra U
        strTxt(intSel) = strTxt(intSel) & "U"
        Asignar_txtCve()
    End Sub

    Private Sub btnI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnI.Click
        'Letra I
        strTxt(intSel) = strTxt(intSel) & "I"
        Asignar_txtCve()
    End Sub

    Private Sub btnO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnO.Click
        'Letra O
        strTxt(intSel) = strTxt(intSel) & "O"
        Asignar_txtCve()
    End Sub

    Private Sub btnP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnP.Click
        'Letra P
        strTxt(intSel) = strTxt(intSel) & "P"
        Asignar_txtCve()
    End Sub

    Private Sub btnA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnA.Click
        'Letra A
        strTxt(intSel) = strTxt(intSel) & "A"
        Asignar_txtCve()
    End Sub

    Private Sub btnS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnS.Click
        'Letra S
        strTxt(intSel) = strTxt(intSel) & "S"
        Asignar_txtCve()
    End Sub

    Private Sub btnD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnD.Click
        'Letra D
        strTxt(intSel) = strTxt(intSel) & "D"
        Asignar_txtCve()
    End Sub

    Private Sub btnF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF.Click
        'Letra F
        strTxt(intSel) = strTxt(intSel) & "F"
        Asignar_txtCve()
    End Sub

    Private Sub btnG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnG.Click
        'Letra G
        strTxt(intSel) = strTxt(intSel) & "G"
        Asignar_txtCve()
    End Sub

    Private Sub btnH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnH.Click
        'Letra H
        strTxt(intSel) = strTxt(intSel) & "H"
        Asignar_txtCve()
    End Sub

    Private Sub btnJ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJ.Click
        'Letra J
        strTxt(intSel) = strTxt(intSel) & "J"
        Asignar_txtCve()
    End Sub

    Private Sub btnK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnK.Click
        'Letra K
        strTxt(intSel) = strTxt(intSel) & "K"
        Asignar_txtCve()
    End Sub

    Private Sub btnL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnL.Click
        'Letra L
        strTxt(intSel) = strTxt(intSel) & "L"
        Asignar_txtCve()
    End Sub

    Private Sub btnZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnZ.Click
        'Letra Z
        strTxt(intSel) = strTxt(intSel) & "Z"
        Asignar_txtCve()
    End Sub

    Private Sub btnX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnX.Click
        'Letra X
        strTxt(intSel) = strTxt(intSel) & "X"
        Asignar_txtCve()
    End Sub

    Private Sub btnC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnC.Click
        'Letra C
        strTxt(intSel) = strTxt(intSel) & "C"
        Asignar_txtCve()
    End Sub

    Private Sub btnV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnV.Click
        'Letra V
        strTxt(intSel) = strTxt(intSel) & "V"
        Asignar_txtCve()
    End Sub

    Private Sub btnB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnB.Click
        'Letra B
        strTxt(intSel) = strTxt(intSel) & "B"
        Asignar_txtCve()
    End Sub

    Private Sub btnN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnN.Click
        'Letra N
        strTxt(intSel) = strTxt(intSel) & "N"
        Asignar_txtCve()
    End Sub
    ''' <summary>
    ''' Appends Ñ, which is a separate key on this keyboard.
    ''' </summary>
    Private Sub btnNN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNN.Click
        'Letra Ñ
        strTxt(intSel) = strTxt(intSel) & "Ñ"
        Asignar_txtCve()
    End Sub
    Private Sub btnM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnM.Click
        'Letra M
        strTxt(intSel) = strTxt(intSel) & "M"
        Asignar_txtCve()
    End Sub


    ''' <summary>
    ''' btnBarra appends a space, not a slash.
    ''' </summary>
    Private Sub btnBarra_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBarra.Click
        'Agregar barra
        strTxt(intSel) = strTxt(intSel) & " "
        Asignar_txtCve()
    End Sub
    Private Sub btnAro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAro.Click
        'Agregar arroba
        strTxt(intSel) = strTxt(intSel) & "@"
        Asignar_txtCve()
    End Sub

    ''' <summary>
    ''' Digit buttons follow the same pattern as the letters, appending to strTxt(intSel) and
    ''' calling Asignar_txtCve.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn1.Click
        'Numero 1
        strTxt(intSel) = strTxt(intSel) & "1"
        Asignar_txtCve()
    End Sub

    Private Sub btn2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn2.Click
        'Numero 2
        strTxt(intSel) = strTxt(intSel) & "2"
        Asignar_txtCve()
    End Sub

    Private Sub btn3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn3.Click
        'Numero 3
        strTxt(intSel) = strTxt(intSel) & "3"
        Asignar_txtCve()
    End Sub

    Private Sub btn4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn4.Click
        'Numero 4
        strTxt(intSel) = strTxt(intSel) & "4"
        Asignar_txtCve()
    End Sub

    Private Sub btn5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn5.Click
        'Numero 5
        strTxt(intSel) = strTxt(intSel) & "5"
        Asignar_txtCve()
    End Sub

    Private Sub btn6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn6.Click
        'Numero 6
        strTxt(intSel) = strTxt(intSel) & "6"
        Asignar_txtCve()
    End Sub

    Private Sub btn7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn7.Click
        'Numero 7
        strTxt(intSel) = strTxt(intSel) & "7"
        Asignar_txtCve()
    End Sub

    Private Sub btn8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn8.Click
        'Numero 8
        strTxt(intSel) = strTxt(intSel) & "8"
        Asignar_txtCve()
    End Sub

    Private Sub btn9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn9.Click
        'Numero 9
        strTxt(intSel) = strTxt(intSel) & "9"
        Asignar_txtCve()
    End Sub

    Private Sub btn0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn0.Click
        'Numero 0
        strTxt(intSel) = strTxt(intSel) & "0"
        Asignar_txtCve()
    End Sub

    Private Sub btnPunto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPunto.Click
        'Punto
        strTxt(intSel) = strTxt(intSel) & "."
        Asignar_txtCve()
    End Sub
    ''' <summary>
    ''' Trims the buffer the same way the keyboard backspace does, but only calls Asignar_txtCve
    ''' when there was something to remove.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        'Borra la última letra
        If Len(strTxt(intSel)) <> 0 Then
            strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
            Asignar_txtCve()
        End If
    End Sub

    ''' <summary>
    ''' The on-screen Enter and the keyboard Enter both end in Proceso_Enter.
    ''' </summary>
    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        'Enter
        Proceso_Enter()
    End Sub
    ''' <summary>
    ''' Confirms the active field: it validates the length, applies permissions, loads the customer
    ''' when the field is the key, and then moves intSel to the next field and gives it focus.
    ''' </summary>
    Private Sub Proceso_Enter()

        'Validar Cve de Cliente
        If intSel = 1 Then
            Try
                ' The key must be exactly 5 characters, so "1234" and "123456" are both rejected.
                ' On rejection the form closes when mTarj is True; otherwise it stays on the same
                ' field.
                If Len(txtTxt(intSel).Text) <> 5 Then
                    mMsg1 = "El cliente debe ser de 5 dígitos"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    If mTarj = True Then
                        Me.Close()
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            End Try
        End If


        'Validar CP
        If intSel = 6 Then
            Try
                ' The postal code follows the same 5-character rule and the same mTarj handling as
                ' the customer key.
                If Len(txtTxt(intSel).Text) <> 5 Then
                    mMsg1 = "El CP debe ser de 5 dígitos"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    If mTarj = True Then
                        Me.Close()
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            End Try
        End If

        'Validar Teléfono 1 y 2
        If intSel = 8 OrElse intSel = 9 Then
            Try
                ' Both phones must be exactly 10 characters; unlike the other checks, a failure
                ' here never closes the form.
                If Len(txtTxt(intSel).Text) <> 10 Then
                    mMsg1 = "El teléfono debe ser de 10 dígitos"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If

        ' Reached only when the current field passed its check; Verifica_BotonCredito may later
        ' disable btnCreSi again.
        btnCreSi.Enabled = True
        btnCreNo.Enabled = True

        ' The key and the second phone are locked here, and the advance step below re-enables
        ' whichever field becomes active.
        txtTxt(1).Enabled = False
        txtTxt(9).Enabled = False

        'Verificar autorización de altas y modificaciones
        Verificar_AutorizacionAltaMod()

        'Verificar autorización de crédito
        btnSiNo.Enabled = True

        ' This runs only for the customer key. Because it follows Verificar_AutorizacionAltaMod,
        ' its ActivarInactivar_Botones(True) is the last button call made on this Enter.
        If intSel = 1 Then
            Leer_CliPdv()
            ActivarInactivar_Botones(True)
            btnSel(intSel).Enabled = False
            Verifica_BotonCredito()
        End If
        ' Moves to the next field, e.g. 3 becomes 4. On field 9 the value is clamped back to 9, so
        ' txtTxt(8) is disabled and txtTxt(9) is enabled again.
        intSel = intSel + 1
        If intSel > 9 Then
            intSel = 9
        End If
        txtTxt(intSel - 1).Enabled = False
        txtTxt(intSel).Enabled = True
        ' Seeds the buffer with the text already in the box, so new keys append to the loaded
        ' customer data instead of replacing it.
        strTxt(intSel) = txtTxt(intSel).Text
        txtTxt(intSel).DeselectAll()
        ' After DeselectAll the SelectionLength is 0, so the caret lands at the end of the
        ' existing text.
        txtTxt(intSel).SelectionStart = txtTxt(intSel).SelectionLength + txtTxt(intSel).Text.Length


        ' Fields 1, 6, 8 and 9 are the same fields that get length checks and whose btnSel
        ' handlers also disable GroupBox4.
        Select Case intSel
            Case 1, 6, 8, 9
                GroupBox4.Enabled = False
            Case Else
                GroupBox4.Enabled = True
        End Select
        txtTxt(intSel).Focus()
    End Sub
    ''' <summary>
    ''' Reads two one-character flags from mVecEmp. A "1" at position 72 enables the buttons and
    ''' shows the save control; anything else disables fields and buttons. Position 73 shows or
    ''' hides the credit switch. If mVecEmp is shorter than the position, Mid returns "" and the
    ''' flag counts as off.
    ''' </summary>
    Private Sub Verificar_AutorizacionAltaMod()
        'Validación para trabajar con datos del cliente
        If Mid(mVecEmp, 72, 1) = "1" Then
            'Activar Botones
            ActivarInactivar_Botones(True)
            btnGrabar.Visible = True
            lblGrabar.Visible = True
        Else
            'Inactivar Campos
            ActivarInactivar_Campos(False)
            ActivarInactivar_Botones(False)
            btnGrabar.Visible = False
            lblGrabar.Visible = False
        End If

        'Validación para permitir activar crédito
        If Mid(mVecEmp, 73, 1) = "1" Then
            lblCre.Visible = True
            btnSiNo.Visible = True
        Else
            lblCre.Visible = False
            btnSiNo.Visible = False
        End If


    End Sub
    ''' <summary>
    ''' Sets btnCreSi from what the customer lookup left. If neither bolExiCliOpe nor bolExiCliPdv
    ''' is set, or only bolExiCliOpe is, credit stays available. If the customer exists in the PDV
    ''' data, strStaCre decides.
    ''' </summary>
    Private Sub Verifica_BotonCredito()
        If (bolExiCliOpe = False And bolExiCliPdv = False) Then
            btnCreSi.Enabled = True
            Exit Sub
        End If
        If bolExiCliPdv = True Then
            ' A status of "0" disables credit, shows a message, clears the screen and closes the
            ' form when mTarj is True. A status of "1" enables credit.
            Select Case strStaCre
                Case "0"
                    'Cliente no tiene crédito autorizado
                    btnCreSi.Enabled = False
                    mMsg1 = "El cliente no tiene autorizado crédito"
                    mMsg1Aut = "NO AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    Inicializar_Campos()
                    txtCve.Text = ""
                    txtCve.Focus()
                    If mTarj = True Then
                        Me.Close()
                    Else
                        Exit Sub
                    End If
                Case "1"
                    'Cliente si tiene crédito autoizado
                    btnCreSi.Enabled = True
                ' Any other status leaves btnCreSi as Proceso_Enter set it, which is enabled.
                Case Else
            End Select
        Else
            btnCreSi.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Passes the chosen customer back: mCli gets strCveX and mEmail gets strEma, and mNomCli gets
    ''' either the name or the key. It then closes the form.
    ''' </summary>
    Private Sub Proceso_Salir()
        'Regresar al Pos
        Try
            mCli = strCveX
        Catch ex As Exception
            mCli = ""
        End Try
        ' Position 27 of mVecPos chooses whether the trimmed name or the customer key is returned
        ' as mNomCli.
        If Mid(mVecPos, 27, 1) = "1" Then
            Try
                mNomCli = txtNom.Text.Trim
            Catch ex As Exception
                mNomCli = ""
            End Try

            'Colocar solo 40 pos
            If Len(mNomCli) > 40 Then
                ' A 45-character name keeps only its first 40 characters.
                mNomCli = Mid(mNomCli, 1, 40)
            End If
        Else
            mNomCli = mCli
        End If

        ' A value of 1 marks an accepted result; Cancelar_Credito sets 0.
        mintBtnRes = 1

        'Valores para los datos enviados por correo
        mEmail = strEma

        Me.Close()
    End Sub
    ''' <summary>
    ''' Every caller sets mMsg1, mMsg1Aut and mintMsgAut before calling. The dialog is modal, so the
    ''' caller's next step waits for it to close.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frmPosMensaje As New frmPos_Mensaje
        frmPosMensaje.ShowDialog()
        frmPosMensaje.Dispose()
        Cursor.Current = Cursors.Default
        ' The log is written after the dialog closes, so each message shown to the user is also
        ' recorded.
        Grabar_ErrLogMsg()
    End Sub
    Private Sub Grabar_ErrLogMsg()
        'Grabar datos de Error en Logs

        strMsgLog = mMsg1
        ' Writes mMsg1 with a timestamp in yyyyMMdd HH:mm:ss format and the POS, company and
        ' account values. Messages longer than 250 characters are cut to 250, and any failure is
        ' swallowed so logging never interrupts the sale.
        Try
            strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
            strMsgLog = mMsg1
            If Len(strMsgLog) > 250 Then
                strMsgLog = Mid(strMsgLog, 1, 250)
            End If

            Try
                ' The INSERT has no column list, so the values must match the column order of
                ' PdvMsgErr: date, POS, company, account, message.
                strMsgX = "INSERT INTO PdvMsgErr VALUES (@Fecha,@Pos,@Emp,@Cta,@Msg)"

                dapMsg.InsertCommand = New SqlCommand(strMsgX, cnnBDMsg)

                ' The Finally block disposes cnnBDMsg, and a disposed SqlConnection loses its
                ' connection string, so the string is set again before every Open.
                cnnBDMsg.ConnectionString = modstrcnnBDPdv
                cnnBDMsg.Open()

                cmdMsg = New SqlCommand(strMsgX, cnnBDMsg)
                cmdMsg.Parameters.AddWithValue("@Fecha", strFechaG)
                cmdMsg.Parameters.AddWithValue("@Pos", mPos)
                cmdMsg.Parameters.AddWithValue("@Emp", mEmp)
                cmdMsg.Parameters.AddWithValue("@Cta", mCta)
                cmdMsg.Parameters.AddWithValue("@Msg", strMsgLog)
                cmdMsg.ExecuteNonQuery()
            Catch ex As Exception

            Finally
                cmdMsg.Dispose()
                cnnBDMsg.Close()
                cnnBDMsg.Dispose()
            End Try

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Unlike the other selectors, this one does not disable the previously active text box before
    ''' switching to the key field.
    ''' </summary>
    Private Sub btnSel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSel1.Click
        'Activar campo de Clave de Cliente
        GroupBox4.Enabled = False
        intSel = 1
        Asignar_Boton()
        txtCve.Focus()
    End Sub

    Private Sub btnSel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSel2.Click
        'Activar campo de Nombre
        GroupBox4.Enabled = True
        ' Locks the box of the field being left before intSel changes, so only one field is active
        ' at a time.
        txtTxt(intSel).Enabled = False
        intSel = 2
        Asignar_Boton()
    End Sub
    Private Sub btnSel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSel3.Click
        'Activar campo de Dirección
        GroupBox4.Enabled = True
        txtTxt(intSel).Enabled = False
        intSel = 3
        Asignar_Boton()
    End Sub
    Private Sub btnSel4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSel4.Click
        'Activar campo de Colonia
        GroupBox4.Enabled = True
        txtTxt(intSel).Enabled = False
        intSel = 4
        Asignar_Boton()
    End Sub
    Private Sub btnSel5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSel5.Click
        'Activar campo de Población
        GroupBox4.Enabled = True
        txtTxt(intSel).Enabled = False
        intSel = 5
        Asignar_Boton()
    End Sub
    Private Sub btnSel6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSel6.Click
        'Activar campo de Código Postal
        GroupBox4.Enabled = False
        txtTxt(intSel).Enabled = False
        intSel = 6
        Asignar_Boton()
    End Sub
    Private Sub btnSel7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSel7.Click
        'Activar campo de RFC
        GroupBox4.Enabled = True
        txtTxt(intSel).Enabled = False
        intSel = 7
        Asignar_Boton()
    End Sub
    Private Sub btnSel8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSel8.Click
        'Activar campo de Teléfono 1
        GroupBox4.Enabled = False
        txtTxt(intSel).Enabled = False
        intSel = 8
        Asignar_Boton()
    End Sub
    Private Sub btnSel9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSel9.Click
        'Activar campo de Teléfono 2
        GroupBox4.Enabled = False
        txtTxt(intSel).Enabled = False
        intSel = 9
        Asignar_Boton()
    End Sub

    Private Sub btnCreSi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreSi.Click

        Asignar_Credito()

    End Sub
    ''' <summary>
    ''' Grants credit only in this order: the name passes ValidaNom, the customer is re-read and
    ''' exists, the NIP matches if one is set, and there are no overdue documents when that check is
    ''' on. Success saves the customer and leaves through Proceso_Salir.
    ''' </summary>
    Private Sub Asignar_Credito()
        If ValidaNom() = False Then
            txtNom.Focus()
            Exit Sub
        End If

        ' Leer_CliPdv2 reads the customer from strCve, so the key on screen is copied in first.
        strCve = txtCve.Text
        Leer_CliPdv2()
        If bolExiCliPdv = False Then
            mMsg1 = "Grabar cliente antes de asignar"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            btnGrabar.Focus()
            Exit Sub
        End If
        If txtCve.Text = "" Then
            Exit Sub
        End If

        'Verificar si se requiere NIP
        If strNip <> "0000" Then
            'Mostrar campo de NIP
            Dim frmPosNip As New frmPos_AsignarNip
            ' A stored NIP of "0000" skips this prompt; otherwise the dialog's entered value
            ' arrives in mNip and must equal strNip.
            frmPosNip.ShowDialog()
            frmPosNip.Dispose()

            If mNip <> strNip Then
                mMsg1 = "NIP inválido"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                Inicializar_Campos()
                txtCve.Text = ""
                txtCve.Focus()
                If mTarj = True Then
                    Me.Close()
                    Exit Sub
                Else
                    Exit Sub   'Salir de forma normal
                End If
            End If
        End If

        ' Position 123 of mVecPdv turns on the overdue-document check; without it credit is
        ' granted directly.
        If Mid(mVecPdv, 123, 1) = "1" Then
            'Verificar vencidos
            Verificar_DocVencido()
            If mBolVen = False Then
                'Grabar cliente
                Proceso_Grabar2()
                ' A successful grant sets mCre, mModCre and strStaCre together before returning to
                ' the POS.
                mCre = 1
                mModCre = 1
                strStaCre = "1"
                Proceso_Salir()
            Else
                ' Overdue documents deny credit and reset mCre, mModCre and strStaCre to 0 and "0"
                ' before clearing the screen.
                mMsg1 = "Tiene documentos vencidos"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                'Cancelar crédito
                mCre = 0
                mModCre = 0
                strStaCre = "0"
                Inicializar_Campos()
                txtCve.Text = ""
                txtCve.Focus()
                If mTarj = True Then
                    Me.Close()
                Else
                    Exit Sub   'Salir de forma normal
                End If
            End If
        Else
            'Grabar cliente
            Proceso_Grabar2()
            mCre = 1
            mModCre = 1
            strStaCre = "1"
            Proceso_Salir()
        End If

    End Sub

    ''' <summary>
    ''' Cancelling always closes the form, whatever mTarj holds.
    ''' </summary>
    Private Sub btnCreNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreNo.Click

        Cancelar_Credito()
        Me.Close()

    End Sub
    ''' <summary>
    ''' Clears the values handed back to the POS and sets mintBtnRes to 0. mModCre is set to 1 here
    ''' even though credit is 0, unlike the overdue path, which sets it to 0.
    ''' </summary>
    Private Sub Cancelar_Credito()
        mCre = 0
        mNomCta = ""
        mModCre = 1
        strStaCre = "0"
        mCli = ""
        mintBtnRes = 0
        'Valores para los datos enviados por correo
        mEmail = ""

    End Sub

End Class
