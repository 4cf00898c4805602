' Keeps a product's nine platform flags in sync with check boxes, steps through the product grid
' for automatic inventory updates, and reads and writes invoicing data for the product key typed
' on the form. Platform flags live in the fixed-position string strVecPlu, where platforms 1 to 9
' occupy characters 104 to 112. The bulk inversion routine and Actualizar_Plu share strVecPlu,
' strCvePlu and the row index intI through class fields, so the row being written is whatever the
' caller's loop last set. The invoicing path runs Leer_RfcPlu, then Asignar_CamposRfc, then either
' an UPDATE or an INSERT built into strDatos and executed by Actualiza_datosRFC.
Imports System.Data.SqlClient
Imports System.Data
Imports System.IO.Path
Imports System.IO.File
Imports ControlTextBoxEntero.SoloEnteros
Imports ControlTextBoxString.SoloMayusYNumeros
Partial Public Class frmPdv_AltaPlu
      Inherits System.Windows.Forms.Form

#Region "Detalle"


#End Region

    ''' <summary>
    ''' Copies check boxes chk1 to chk9 into strVecPlu for every platform row in davTpo, writing "1"
    ''' when checked and "0" when not. A row whose aCve is outside 1 to 9 matches no Case and leaves
    ''' the string untouched, and any exception on a row is swallowed so the remaining rows are
    ''' still processed.
    ''' </summary>
    Private Sub Verificar_Plataforma()
        For intI = 0 To davTpo.Count - 1
            Try
                ' The character position is 104 + aCve - 1, so platform 1 writes character 104 and
                ' platform 9 writes character 112 (1-based, as Mid uses).
                Select Case davTpo(intI)("aCve")
                    Case 1
                        If chk1.Checked = True Then
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "1"
                        Else
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "0"
                        End If
                    Case 2
                        If chk2.Checked = True Then
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "1"
                        Else
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "0"
                        End If
                    Case 3
                        If chk3.Checked = True Then
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "1"
                        Else
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "0"
                        End If
                    Case 4
                        If chk4.Checked = True Then
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "1"
                        Else
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "0"
                        End If
                    Case 5
                        If chk5.Checked = True Then
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "1"
                        Else
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "0"
                        End If
                    Case 6
                        If chk6.Checked = True Then
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "1"
                        Else
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "0"
                        End If
                    Case 7
                        If chk7.Checked = True Then
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "1"
                        Else
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "0"
                        End If
                    Case 8
                        If chk8.Checked = True Then
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "1"
                        Else
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "0"
                        End If
                    Case 9
                        If chk9.Checked = True Then
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "1"
                        Else
                            Mid(strVecPlu, 104 + davTpo(intI)("aCve") - 1, 1) = "0"
                        End If
                End Select
            Catch ex As Exception

            End Try
        Next intI
    End Sub
    ''' <summary>
    ''' The button only does anything useful in automatic mode, because chkAut_CheckedChanged keeps
    ''' it enabled only while chkAut is checked.
    ''' </summary>
    Private Sub btnAct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAct.Click
        Actualizar_InvPlat()
    End Sub
    ''' <summary>
    ''' In automatic mode, saves the current grid row through Proceso_grabar, then advances the
    ''' selection and loads the next row's key into txtCve so the user only has to type the next
    ''' inventory figure.
    ''' </summary>
    Private Sub Actualizar_InvPlat()
        If chkAut.Checked = True Then
            'si se recibe pluu valido, capturar y actualizar inventario
            Try
                strCvePlu = txtCve.Text.Trim
            Catch Exc As Exception
                strCvePlu = ""
            End Try
            ' Product keys must be exactly five characters; any other length ends the automatic
            ' run, and the focus goes back to the key box.
            If Len(strCvePlu) <> 5 Then
                Beep()
                MessageBox.Show("Fin de actualización automática.", "Fin de proceso...", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)

                txtCve.Focus()
                Exit Sub
            End If

        End If
        'si no se recibio pluu valido, ir a capturador
        Try
            ' The text is converted implicitly, so an empty or non-numeric entry raises an
            ' exception and is stored as 0.
            intInv = txtInv.Text
        Catch Exc As Exception
            intInv = 0
        End Try
        Select Case chkAut.Checked
            Case True
                ' When the last row is current, nothing is saved and only the end-of-list message
                ' is shown.
                If grdPlu.CurrentRowIndex <> davPlu.Count - 1 Then
                    Try
                        strPluX = davPlu.Item(grdPlu.CurrentRowIndex)("aCve").ToString.Trim
                    Catch Exc As Exception
                        strPluX = ""
                    End Try
                    ' Rows whose key is not five characters are not saved. The selection still
                    ' moves down one row, and any failure while moving is ignored.
                    If Len(strPluX) = 5 Then
                        Proceso_grabar()
                        grdPlu.UnSelect(grdPlu.CurrentRowIndex)
                        grdPlu.CurrentRowIndex = grdPlu.CurrentRowIndex + 1
                        grdPlu.Select(grdPlu.CurrentRowIndex)
                        ' Reads the key of the row just selected, so txtCve always follows the
                        ' grid position.
                        txtCve.Text = davPlu.Item(grdPlu.CurrentRowIndex)("aCve").ToString.Trim
                        txtInv.Focus()
                    Else
                        Try
                            grdPlu.UnSelect(grdPlu.CurrentRowIndex)
                            grdPlu.CurrentRowIndex = grdPlu.CurrentRowIndex + 1
                        Catch ex As Exception
                        End Try
                    End If
                Else
                    Beep()
                    MessageBox.Show("Fin de lista...", "Fin de proceso...", _
                     MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Case Else
                txtInv.Focus()
        End Select
    End Sub
    ''' <summary>
    ''' Ties the enabled state of btnAct to chkAut.
    ''' </summary>
    Private Sub chkAut_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAut.CheckedChanged
        Select Case chkAut.Checked
            Case True
                btnAct.Enabled = True
            Case False
                btnAct.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Requires a typed code before inverting platforms 4, 6 and 7 on every eligible product. The
    ''' expected code is recomputed at the moment of the check as the decimal string of year + month
    ''' + day + 1991.
    ''' </summary>
    Private Sub Label39_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label39.Click

        strPsw = InputBox("Para uso exclusivo de Fabrikam...", "Clave de acceso...")
        If strPsw <> (Now.Year + Now.Month + Now.Day + 1991).ToString Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End If

        Respuesta = MessageBox.Show("Este proceso invierte selección de plataformas 4,6,7. " + vbCr + vbCr + vbCr + "Confirmar...", "Plataformas...", _
      MessageBoxButtons.YesNo, MessageBoxIcon.Information)

        If Respuesta = MsgBoxResult.Yes Then
            ' The connection string is assigned before Open. The connection is closed and disposed
            ' once the loop ends.
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            ' intI is a class field, not a local. Actualizar_Plu uses it to write the new vector
            ' back into davPlu, so it must still point at the row being processed.
            For intI = 0 To davPlu.Count - 1
                Try
                    strCvePlu = (davPlu(intI)("aCve").Trim())
                Catch vexcp As Exception
                    strCvePlu = ""
                End Try
                ' Keys starting with "9", "89" or "88" are skipped and keep their flags.
                If Mid(strCvePlu, 1, 1) = "9" Then
                    Continue For
                End If
                If Mid(strCvePlu, 1, 2) = "89" Then
                    Continue For
                End If
                If Mid(strCvePlu, 1, 2) = "88" Then
                    Continue For
                End If
                If Len(strCvePlu) = 5 Then
                    Try
                        ' A row whose vector cannot be read is skipped entirely.
                        strVecPlu = davPlu(intI)("aVec")
                    Catch excp As Exception
                        Continue For
                    End Try
                    ' Only intJ 4, 6 and 7 fall through to Case Else, so characters 107, 109 and
                    ' 110 are flipped and every other flag is left as it was.
                    For intJ = 1 To 9
                        Select Case intJ
                            Case 1, 2, 3, 5, 8, 9
                                Continue For
                            Case Else
                                If Mid(strVecPlu, 104 + intJ - 1, 1) = "1" Then
                                    Mid(strVecPlu, 104 + intJ - 1, 1) = "0"
                                    ' Each flip issues its own UPDATE with the whole vector, so
                                    ' one product can cause up to three writes. The last write
                                    ' holds all three changes.
                                    Call Actualizar_Plu()

                                Else
                                    Mid(strVecPlu, 104 + intJ - 1, 1) = "1"
                                    Call Actualizar_Plu()

                                End If
                        End Select
                    Next
                End If
            Next intI
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
            Beep()
            MessageBox.Show("Fin de proceso.", "Status", _
           MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


    End Sub
    ''' <summary>
    ''' Writes the shared strVecPlu for the shared strCvePlu. Both must be set by the caller, and
    ''' intI must hold the matching davPlu row.
    ''' </summary>
    Private Sub Actualizar_Plu()
        Try
            ' The statement is also left in strDatos, which is what Actualiza_datos2 is given.
            strPlu = "UPDATE PdvPlu SET PdvPlu_Vec = " + PreparaStr(strVecPlu) + " WHERE PdvPlu_Cve = " + PreparaStr(strCvePlu)
            dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPlu)
            strDatos = strPlu
            Call Actualiza_datos2()
        Catch exc As Exception
        End Try


        ' Updates the in-memory row as well, so the grid shows the new vector even if the database
        ' write failed silently above.
        Try
            davPlu(intI)("aVec") = strVecPlu
        Catch excc As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Relabels the first price column: "Importe" when chk929Imp is checked, otherwise "% Porc" or
    ''' "Precio 1" depending on chkDscPre1.
    ''' </summary>
    Private Sub chk929Imp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk929Imp.CheckedChanged
        Select Case chk929Imp.Checked
            Case True
                lblPre1.Text = "Importe"
                chk929Imp.Visible = True
            Case False
                If chkDscPre1.Checked = True Then
                    lblPre1.Text = "% Porc"
                Else
                    lblPre1.Text = "Precio 1"
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Runs only when mCnxBdRfc is 1. It loads any stored invoicing record for txtCve, overlays the
    ''' form values, then updates the record if it exists or inserts a new one.
    ''' </summary>
    Private Sub Actualizar_Rfc()
        If mCnxBdRfc = 1 Then
            Call Leer_RfcPlu()
            Call Asignar_CamposRfc()
            Try
                ' bolExisteRfc comes from Leer_RfcPlu, which sets it to True only when a row was
                ' read.
                If bolExisteRfc Then
                    strPlu = "UPDATE RfcPlu SET RfcPlu_Des = " + PreparaStr(strNomLx) + " ,RfcPlu_CveSat = " + PreparaStr(strCveSat) + " ,RfcPlu_UniSat = " + PreparaStr(strUniSat) + " ,RfcPlu_TabIva = " + PreparaStr(strTabIva) + " WHERE RfcPlu_Cve = " + PreparaStr(txtCve.Text)
                    ' The command is attached to dapPlu, but the statement itself is executed
                    ' through strDatos on the cnnBDRfc connection inside Actualiza_datosRFC.
                    dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPlu)
                    strDatos = strPlu
                    Call Actualiza_datosRFC()
                    Beep()
                Else
                    ' A new record takes its SAT key and unit from concept "0000". Otherwise the
                    ' literal defaults set in Leer_Concepto0000 are used.
                    Call Leer_Concepto0000()
                    bolExistePlu = True
                    ' VALUES is positional, so the table's column order must be key, description,
                    ' SAT key, SAT unit and IVA table.
                    strPlu = "INSERT INTO RfcPlu VALUES (" + PreparaStr(txtCve.Text) + "," + PreparaStr(strNomLx) + "," + PreparaStr(strCveSat) + "," + PreparaStr(strUniSat) + "," + PreparaStr(strTabIva) + ")"
                    dapPlu.InsertCommand = New SqlCommand(strPlu, cnnBDPlu)
                    strDatos = strPlu
                    Call Actualiza_datosRFC()

                    Beep()
                End If
            Catch Excep As Exception
                MessageBox.Show(Excep.Message.ToString, "Error", _
        MessageBoxButtons.OK, MessageBoxIcon.Error)

            Finally

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Executes whatever statement is in strDatos on a fresh cnnBDRfc connection and shows any
    ''' error in a message box. The command and connection are released in every case.
    ''' </summary>
    Private Sub Actualiza_datosRFC()
        Try
            ' The connection string is set before every Open because each method here disposes the
            ' connection in its Finally block.
            cnnBDRfc.ConnectionString = modstrcnnBDRfc
            cnnBDRfc.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDRfc)
            cmdDatos.ExecuteNonQuery()
        Catch e As Exception
            MessageBox.Show(e.Message.ToString, "Error", _
        MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            cmdDatos.Dispose()
            cnnBDRfc.Close()
            cnnBDRfc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Only the description and the IVA table come from the form. A blank box keeps the value read
    ''' from the database, and the SAT key and unit are never taken from the form.
    ''' </summary>
    Private Sub Asignar_CamposRfc()
        Try
            If txtNomL.Text.Trim <> "" Then
                strNomLx = txtNomL.Text.Trim
            End If
        Catch ex As Exception
        End Try
        Try
            If txtTabIva.Text.Trim <> "" Then
                strTabIva = txtTabIva.Text.Trim
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Fields are cleared first, so a missing record or a failed read leaves empty values and
    ''' bolExisteRfc set to False.
    ''' </summary>
    Private Sub Leer_RfcPlu()

        bolExisteRfc = False
        strNomLx = ""
        strCveSat = ""
        strUniSat = ""
        strTabIva = ""

        Try
            cnnBDRfc.ConnectionString = modstrcnnBDRfc
            cnnBDRfc.Open()
            strRfc = "SELECT * FROM RfcPlu WHERE RfcPlu_Cve = " + PreparaStr(txtCve.Text)
            cmdRfc = New SqlCommand(strRfc, cnnBDRfc)
            dapRfc.SelectCommand = New SqlCommand(strRfc, cnnBDRfc)
            darRfc = cmdRfc.ExecuteReader
            ' Only the first matching row is used. Ordinals 1 to 4 map to description, SAT key,
            ' SAT unit and IVA table.
            If darRfc.HasRows Then
                If darRfc.Read Then
                    Try
                        ' Each column is read on its own. A NULL or non-string value gives an
                        ' exception, which leaves that field empty without affecting the others.
                        strNomLx = darRfc.GetString(1).Trim
                    Catch ex As Exception
                        strNomLx = ""
                    End Try
                    Try
                        strCveSat = darRfc.GetString(2).Trim
                    Catch ex As Exception
                        strCveSat = ""
                    End Try
                    Try
                        strUniSat = darRfc.GetString(3).Trim
                    Catch ex As Exception
                        strUniSat = ""
                    End Try
                    Try
                        strTabIva = darRfc.GetString(4).Trim
                    Catch ex As Exception
                        strTabIva = ""
                    End Try
                    bolExisteRfc = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdRfc.Dispose()
            dapRfc.Dispose()
            If Not darRfc Is Nothing Then darRfc.Close()
            cnnBDRfc.Close()
            cnnBDRfc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Supplies SAT key and unit defaults for a new invoicing record. The literals stand unless a
    ''' "0000" concept row is found, and that row's columns 4 and 5 replace them.
    ''' </summary>
    Private Sub Leer_Concepto0000()
        strCveSat = "90101501"
        strUniSat = "E48"

        Try
            cnnBDRfc.ConnectionString = modstrcnnBDRfc
            cnnBDRfc.Open()
            strRfc = "SELECT * FROM RfcConceptos WHERE RfcConceptos_ClaveConcepto = " + PreparaStr("0000")
            cmdRfc = New SqlCommand(strRfc, cnnBDRfc)
            dapRfc.SelectCommand = New SqlCommand(strRfc, cnnBDRfc)
            darRfc = cmdRfc.ExecuteReader
            If darRfc.HasRows Then
                If darRfc.Read Then
                    Try
                        ' When a concept row exists but a column cannot be read as a string, the
                        ' field becomes empty rather than keeping its literal default.
                        strCveSat = darRfc.GetString(4).Trim
                    Catch ex As Exception
                        strCveSat = ""
                    End Try
                    Try
                        strUniSat = darRfc.GetString(5).Trim
                    Catch ex As Exception
                        strUniSat = ""
                    End Try
                    ' Setting bolExisteRfc here does not change the branch already chosen in
                    ' Actualizar_Rfc.
                    bolExisteRfc = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdRfc.Dispose()
            dapRfc.Dispose()
            If Not darRfc Is Nothing Then darRfc.Close()
            cnnBDRfc.Close()
            cnnBDRfc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Enter or Down normalizes the value and moves the focus to txtAdi2.
    ''' </summary>
    Private Sub txtadi1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdi1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decAdi1 = txtAdi1.Text
            Catch ex As Exception
                decAdi1 = 0
            End Try
            ' Values are shown with two decimals, for example "5" becomes "5.00" and "1234.5"
            ' becomes "1234.50". Text that cannot be converted becomes "0.00".
            txtAdi1.Text = Format(decAdi1, "##0.00")
            txtAdi2.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Filters the characters typed into txtAdi1.
    ''' </summary>
    Private Sub txtadi1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdi1.KeyPress
        ' Enter, Tab and Escape are consumed here, so they insert nothing. Navigation is left to
        ' the KeyDown handler.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True : Exit Sub
        ' Digits, other control characters such as Backspace, "." and "-" pass through, and
        ' everything else is rejected. Because this only filters single keystrokes, text such as
        ' "1.2.3" can still reach the conversion and turn into 0.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45) Then Exit Sub
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Normalizes the value when the box is left by mouse or any other route, using the same format
    ''' as the KeyDown handler.
    ''' </summary>
    Private Sub txtadi1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdi1.LostFocus
        Try
            decAdi1 = txtAdi1.Text
        Catch ex As Exception
            decAdi1 = 0
        End Try
        txtAdi1.Text = Format(decAdi1, "##0.00")

    End Sub

    ''' <summary>
    ''' Same normalization as txtAdi1, but the focus moves on to txtAdi3.
    ''' </summary>
    Private Sub txtAdi2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdi2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decAdi2 = txtAdi2.Text
            Catch ex As Exception
                decAdi2 = 0
            End Try
            txtAdi2.Text = Format(decAdi2, "##0.00")
            txtAdi3.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same keystroke filter as txtAdi1.
    ''' </summary>
    Private Sub txtAdi2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdi2.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True : Exit Sub
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45) Then Exit Sub
        e.Handled = True
    End Sub


End Class
