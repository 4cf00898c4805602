' Loads one customer record from the PdvCli table into the edit form, deletes a customer after
' confirmation, and lists customers from the vwCli view in the grid. Leer_CliPdv fills the text
' boxes and keeps a snapshot of each loaded value in the matching *Seg field, resetting that
' snapshot first through Inicializar_VariablesSeg. Proceso_Borrar builds its statement into
' strDatos and runs it through Actualiza_datos, whose bolActualizaOk result decides whether an
' audit entry is written. Inicializar_Campos returns the form to its empty, locked state and
' reloads the grid. Every database method shares cnnBDCli, setting its ConnectionString again
' before each Open.
Imports System.Data.SqlClient

Partial Public Class frmPdv_AltaClientes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by Actualiza_datos and read by Proceso_Borrar; True only when the last statement ran
    ''' without an exception.
    ''' </summary>
    Private bolActualizaOk As Boolean


    ''' <summary>
    ''' Only one row is read, and bolExiCliPdv becomes True only after every field has been copied,
    ''' so any exception leaves it False.
    ''' </summary>
    Private Sub Leer_CliPdv()
        Try
            ' Cleared first so that a missing key or a failed read reports no customer.
            bolExiCliPdv = False

            Inicializar_VariablesSeg()

            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()

            ' PreparaStr quotes the key and doubles any quotes in it, for example O'1 becomes
            ' 'O''1'.
            strCli = "SELECT * FROM PdvCli WHERE PdvCli_Cve = " + PreparaStr(txtCve.Text)

            cmdCli = New SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)
            darCli = cmdCli.ExecuteReader

            If darCli.HasRows Then
                If darCli.Read Then
                    ' Each column is read in its own Try, so a NULL value, which makes GetString
                    ' throw, only blanks that box instead of aborting the whole load.
                    Try
                        txtNom.Text = darCli.GetString(1).Trim
                    Catch ex As Exception
                        txtNom.Text = ""
                    End Try
                    strNomSeg = txtNom.Text

                    Try
                        txtDom.Text = darCli.GetString(2).Trim
                    Catch ex As Exception
                        txtDom.Text = ""
                    End Try
                    strDomSeg = txtDom.Text

                    Try
                        txtCol.Text = darCli.GetString(3).Trim
                    Catch ex As Exception
                        txtCol.Text = ""
                    End Try
                    strColSeg = txtCol.Text

                    Try
                        txtCiu.Text = darCli.GetString(4).Trim
                    Catch ex As Exception
                        txtCiu.Text = ""
                    End Try
                    strCiuSeg = txtCiu.Text

                    Try
                        ' The city key and street number are read from ordinals 26 and 25, out of
                        ' step with the other address columns.
                        txtCveCiu.Text = darCli.GetString(26).Trim
                    Catch ex As Exception
                        txtCveCiu.Text = ""
                    End Try
                    strCveCiuSeg = txtCveCiu.Text

                    Try
                        txtNum.Text = darCli.GetString(25).Trim
                    Catch ex As Exception
                        txtNum.Text = ""
                    End Try
                    strNumSeg = txtNum.Text

                    Try
                        txtCP.Text = darCli.GetString(5).Trim
                    Catch ex As Exception
                        txtCP.Text = ""
                    End Try
                    strCpSeg = txtCP.Text

                    Try
                        txtEma.Text = darCli.GetString(6).Trim
                    Catch ex As Exception
                        txtEma.Text = ""
                    End Try
                    strEmaSeg = txtEma.Text

                    Try
                        txtTel.Text = darCli.GetString(7).Trim
                    Catch ex As Exception
                        txtTel.Text = ""
                    End Try
                    strTelSeg = txtTel.Text

                    Try
                        txtCel.Text = darCli.GetString(8).Trim
                    Catch ex As Exception
                        txtCel.Text = ""
                    End Try
                    strCelSeg = txtCel.Text

                    'Codigo(s), Password(s)
                    Try
                        ' Column 9 is a fixed-position string; a NULL gives 100 zeros, so the NIP
                        ' slice reads as "0000" and the days slice as 0.
                        mVecCli = darCli.GetString(9).Trim
                    Catch ex As Exception
                        mVecCli = StrDup(100, "0")
                    End Try
                    strVecSeg = mVecCli

                    Try
                        ' Mid is 1-based: characters 97 to 100 are the four-character NIP. On a
                        ' string shorter than 97 it returns "", which leaves the box empty.
                        strNip = Mid(mVecCli, 97, 4)
                        txtNip.Text = strNip
                    Catch ex As Exception

                    End Try
                    strNipSeg = strNip
                    ' A NIP of "0000" means none is set, so the box is shown empty rather than
                    ' with zeros.
                    If strNip = "0000" Then
                        txtNip.Text = ""
                    End If

                    strNipSeg = strNip
                    If strNip = "0000" Then
                        txtNip.Text = ""
                    End If

                    Try
                        ' Characters 94 to 96 hold the day count, for example "030" gives 30. If
                        ' the slice is empty or not numeric, CInt throws and the value falls back
                        ' to 0.
                        intDias = CInt(Mid(mVecCli, 94, 3))
                        txtDias.Text = intDias.ToString()
                    Catch ex As Exception
                        intDias = 0
                        txtDias.Text = "0"
                    End Try
                    intDiasSeg = intDias

                    Try
                        txtLin1.Text = darCli.GetString(11).Trim
                    Catch ex As Exception
                        txtLin1.Text = ""
                    End Try
                    strLin1Seg = txtLin1.Text

                    Try
                        txtLin2.Text = darCli.GetString(12).Trim
                    Catch ex As Exception
                        txtLin2.Text = ""
                    End Try
                    strLin2Seg = txtLin2.Text

                    Try
                        txtLin3.Text = darCli.GetString(13).Trim
                    Catch ex As Exception
                        txtLin3.Text = ""
                    End Try
                    strLin3Seg = txtLin3.Text

                    Try
                        txtLin4.Text = darCli.GetString(14).Trim
                    Catch ex As Exception
                        txtLin4.Text = ""
                    End Try
                    strLin4Seg = txtLin4.Text

                    Try
                        strStaCre = darCli.GetString(15).Trim
                    Catch ex As Exception
                        strStaCre = "0"
                    End Try
                    ' Only "0" and "1" are handled; any other value leaves the checkbox and limit
                    ' boxes as they were. Changing Checked here also raises
                    ' chkHabCre_CheckedChanged, which rewrites strStaCre.
                    Select Case strStaCre
                        Case "0"
                            chkHabCre.Checked = False
                            txtLimCreDia.Enabled = False
                            txtLimCreMes.Enabled = False
                        Case "1"
                            chkHabCre.Checked = True
                            txtLimCreDia.Enabled = True
                            txtLimCreMes.Enabled = True
                    End Select
                    bolStaCreSeg = chkHabCre.Checked

                    Try
                        decLimCreDia = darCli.GetDecimal(16)
                    Catch ex As Exception
                        decLimCreDia = 0
                    End Try
                    ' "##0.00" always gives two decimals and at least one integer digit, for
                    ' example 1500.5 shows as "1500.50" and 0 as "0.00".
                    txtLimCreDia.Text = Format(decLimCreDia, "##0.00").ToString
                    decLimCreDiaSeg = decLimCreDia

                    Try
                        decLimCreMes = darCli.GetDecimal(17)
                    Catch ex As Exception
                        decLimCreMes = 0
                    End Try
                    txtLimCreMes.Text = Format(decLimCreMes, "##0.00").ToString
                    decLimCreMesSeg = decLimCreMes

                    Try
                        strRfc = darCli.GetString(19).Trim
                    Catch ex As Exception
                        strRfc = ""
                    End Try
                    strRfcSeg = strRfc
                    txtRfc.Text = strRfc

                    Try
                        intRegFis = darCli.GetInt32(20)
                    Catch ex As Exception
                        intRegFis = 0
                    End Try
                    intRegFisSeg = intRegFis
                    ' The stored number is used directly as the list position; a value past the
                    ' last item throws, which the outer Catch reports and which leaves
                    ' bolExiCliPdv False.
                    cmbRegFis.SelectedIndex = intRegFis

                    Try
                        strRegFis = darCli.GetString(21).Trim
                    Catch ex As Exception
                        strRegFis = ""
                    End Try
                    strRegFisSeg = strRegFis

                    Try
                        intUsoCfdi = darCli.GetInt32(22)
                    Catch ex As Exception
                        intUsoCfdi = 0
                    End Try
                    intUsoCfdiSeg = intUsoCfdi
                    cmbUsoCfdi.SelectedIndex = intUsoCfdi

                    Try
                        strUsoCfdi = darCli.GetString(23).Trim
                    Catch ex As Exception
                        strUsoCfdi = ""
                    End Try
                    strUsoCfdiSeg = strUsoCfdi

                    Try
                        intTabIva = darCli.GetInt32(24)
                    Catch ex As Exception
                        intTabIva = 0
                    End Try
                    intTabIvaSeg = intTabIva

                    bolExiCliPdv = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The reader and the shared connection are released on every path, so the next method
            ' can open cnnBDCli again.
            cmdCli.Dispose()
            dapCli.Dispose()
            If Not darCli Is Nothing Then darCli.Close()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try
    End Sub

    Private Sub Exhibir_CheckBox()
    End Sub

    ''' <summary>
    ''' Clears the snapshot before each read so that no value from a previous customer survives a
    ''' failed or empty lookup. mVecCli is reset to 100 zeros, matching the default used when column
    ''' 9 is NULL.
    ''' </summary>
    Private Sub Inicializar_VariablesSeg()
        strNomSeg = ""
        strDomSeg = ""
        strColSeg = ""
        strCiuSeg = ""
        strCpSeg = ""
        strEmaSeg = ""
        strTelSeg = ""
        strCelSeg = ""
        mVecCli = StrDup(100, "0")
        strVecSeg = ""
        strNipSeg = ""
        strCveCiuSeg = ""
        strNumSeg = ""
        strLin1Seg = ""
        strLin2Seg = ""
        strLin3Seg = ""
        strLin4Seg = ""
        decLimCreDiaSeg = 0
        decLimCreMesSeg = 0
        intDiasSeg = 0
        bolStaCreSeg = False

        strRfcSeg = ""
        intRegFisSeg = 0
        strRegFisSeg = ""
        intUsoCfdiSeg = 0
        strUsoCfdiSeg = ""
        intTabIvaSeg = 0
    End Sub

    Private Sub Proceso_Borrar()
        Beep()
        ' Button2 (No) is the default, so pressing Enter does not delete.
        Respuesta = MessageBox.Show("¿ Desea borrar el cliente " + txtCve.Text + " " + txtNom.Text.Trim() + " ?" + Chr(13) + Chr(13) + "Confirmar...", "Borrar cliente...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            strCli = "DELETE PdvCli WHERE PdvCli_Cve = " + PreparaStr(txtCve.Text)
            ' The text is also handed to Actualiza_datos through strDatos, which opens its own
            ' connection and runs it.
            dapCli.DeleteCommand = New SqlCommand(strCli, cnnBDCli)

            strDatos = strCli
            Actualiza_datos()

            If bolActualizaOk Then
                strMsg = txtCve.Text + " " + txtNom.Text
                strTipo = "B"
                strActividad = "Baja Cliente: " + strMsg
                ' Actualiza_datos reports errors with its own message box, so this entry is
                ' written only when the statement ran.
                Registra_seguridad()
            End If
            Beep()
        End If
        ' Runs whether or not the deletion was confirmed, so the form is always cleared and the
        ' grid reloaded afterwards.
        Inicializar_Campos()
    End Sub

    ''' <summary>
    ''' Runs the SQL in strDatos on a connection it opens and closes itself. bolActualizaOk is reset
    ''' before the attempt, so a failure reported in the Catch leaves it False.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolActualizaOk = False
        Try
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCli)
            cmdDatos.ExecuteNonQuery()
            bolActualizaOk = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Unlike Actualiza_datos, this neither opens nor closes cnnBDCli, so the caller must already
    ''' have it open. It does not set bolActualizaOk.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCli)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Same contract as Actualiza_datos2: it needs an open cnnBDCli from the caller and reports
    ''' errors only through a message box.
    ''' </summary>
    Private Sub Actualiza_datosOpe()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCli)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try

    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()

            ' Position 0 lists all customers, 1 only keys 10 characters long, and 2 only keys 5
            ' characters long. PreparaStr turns 10 into '10', which the server compares with LEN.
            ' Any other position reruns the text left in strCli.
            Select Case cmbCli.SelectedIndex
                Case 0
                    strCli = "SELECT * FROM vwCli "
                Case 1
                    strCli = "SELECT * FROM vwCli WHERE LEN(aCve) = " + PreparaStr(10)
                Case 2
                    strCli = "SELECT * FROM vwCli WHERE LEN(aCve) = " + PreparaStr(5)
            End Select

            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)
            dasCli = New DataSet
            dapCli.Fill(dasCli, "tabCli")
            datCli = dasCli.Tables("tabCli")

            ' The grid is bound to the table's DefaultView, and grdCli_Click uses the same davCli
            ' to turn a row index back into a key.
            If Not dasCli Is Nothing Then
                davCli = New DataView
                davCli = dasCli.Tables("tabCli").DefaultView
                grdCli.DataSource = davCli
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCli.Dispose()
            dasCli.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try

        ' Runs outside the Try, so after a failed fill the count comes from the view of the
        ' previous call.
        lblReg.Text = davCli.Count.ToString
    End Sub

    ''' <summary>
    ''' Checks name, then address, then RFC, and stops at the first failure, so later fields keep
    ''' whatever error marks they already had. A value starting with a space counts as empty.
    ''' </summary>
    Private Function ValidaNom() As Boolean
        If txtNom.Text = "" Or Len(txtNom.Text) = 0 Or Mid$(txtNom.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtNom, "Debe ingresar una nombre")
            Return False
        Else
            ErrorProv.SetError(txtNom, "")
        End If

        If txtDom.Text = "" Or Len(txtDom.Text) = 0 Or Mid$(txtDom.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDom, "Debe ingresar un domicilio")
            Return False
        Else
            ErrorProv.SetError(txtDom, "")
        End If

        If txtRfc.Text = "" Or Len(txtRfc.Text) = 0 Or Mid$(txtRfc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtRfc, "Debe ingresar un Rfc")
            Return False
        Else
            ErrorProv.SetError(txtRfc, "")
        End If

        Return True
    End Function

    ''' <summary>
    ''' Resets the edit flags, empties and locks every field, clears all error marks, disables Save
    ''' and Cut, and then reloads the grid, so each call also queries the database.
    ''' </summary>
    Private Sub Inicializar_Campos()
        mTipCon = 0
        chkBorTodo.Checked = False
        bolNvaCve = False
        bolAct = False

        cmbRegFis.SelectedIndex = 0
        cmbUsoCfdi.SelectedIndex = 0

        txtCve.Text = ""
        txtRfc.Text = ""
        txtNom.Text = ""
        txtDom.Text = ""
        txtCol.Text = ""
        txtCiu.Text = ""
        txtCveCiu.Text = ""
        txtNum.Text = ""
        txtCP.Text = ""
        txtEma.Text = ""
        txtNip.Text = ""
        txtTel.Text = ""
        txtCel.Text = ""
        txtLin1.Text = ""
        txtLin2.Text = ""
        txtLin3.Text = ""
        txtLin4.Text = ""
        txtLimCreDia.Text = ""
        txtLimCreMes.Text = ""
        txtDias.Text = ""

        ' Unchecked before the fields are locked, so the credit-limit boxes end up disabled.
        chkHabCre.Checked = False
        txtCve.Enabled = True
        ActivarInactivar_Campos(False)

        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtNom, "")
        ErrorProv.SetError(txtRfc, "")
        ErrorProv.SetError(txtDom, "")
        ErrorProv.SetError(txtCol, "")
        ErrorProv.SetError(txtCiu, "")
        ErrorProv.SetError(txtCveCiu, "")
        ErrorProv.SetError(txtNum, "")
        ErrorProv.SetError(txtCP, "")
        ErrorProv.SetError(txtEma, "")
        ErrorProv.SetError(txtNip, "")
        ErrorProv.SetError(txtTel, "")
        ErrorProv.SetError(txtCel, "")
        ErrorProv.SetError(txtLin1, "")
        ErrorProv.SetError(txtLin2, "")
        ErrorProv.SetError(txtLin3, "")
        ErrorProv.SetError(txtLin4, "")

        GuardarToolStripButton.Enabled = False
        CortarToolStripButton.Enabled = False
        Revisar_BtnCedis()
        Exhibe_grid()
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Enables or disables the editable controls together, while txtCve is handled separately by
    ''' the callers.
    ''' </summary>
    Private Sub ActivarInactivar_Campos(ByVal bolValor As Boolean)
        txtNom.Enabled = bolValor
        txtRfc.Enabled = bolValor
        txtDom.Enabled = bolValor
        txtCol.Enabled = bolValor
        txtCiu.Enabled = bolValor
        txtCveCiu.Enabled = bolValor
        txtNum.Enabled = bolValor
        txtCP.Enabled = bolValor
        txtEma.Enabled = bolValor
        txtNip.Enabled = bolValor
        txtTel.Enabled = bolValor
        txtCel.Enabled = bolValor
        txtLin1.Enabled = bolValor
        txtLin2.Enabled = bolValor
        txtLin3.Enabled = bolValor
        txtLin4.Enabled = bolValor
        cmbRegFis.Enabled = bolValor
        cmbUsoCfdi.Enabled = bolValor
        txtLimCreDia.Enabled = bolValor
        txtLimCreMes.Enabled = bolValor
        txtDias.Enabled = bolValor
        chkHabCre.Enabled = bolValor

        ' The string cases are converted to Boolean, so "0" matches an unchecked box and "1" a
        ' checked one. Even when bolValor is True, the limit boxes stay disabled while credit is
        ' off.
        Select Case chkHabCre.Checked
            Case "0"
                chkHabCre.Checked = False
                txtLimCreDia.Enabled = False
                txtLimCreMes.Enabled = False
            Case "1"
                chkHabCre.Checked = True
                txtLimCreDia.Enabled = True
                txtLimCreMes.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only value becomes the keyword NULL without quotes. Otherwise quotes
    ''' are doubled, and the value is trimmed and wrapped in single quotes, for example " ab'c "
    ''' becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" + strValor.Trim() + "'"
        End If
    End Function

    ''' <summary>
    ''' Keeps strStaCre in the same "0"/"1" form that Leer_CliPdv reads from column 15, and locks
    ''' the limit boxes while credit is off.
    ''' </summary>
    Private Sub chkHabCre_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHabCre.CheckedChanged
        Select Case chkHabCre.Checked
            Case False
                strStaCre = "0"
                txtLimCreDia.Enabled = False
                txtLimCreMes.Enabled = False
            Case True
                strStaCre = "1"
                txtLimCreDia.Enabled = True
                txtLimCreMes.Enabled = True
        End Select
    End Sub

    Private Sub ConsultarEmpleadosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarEmpleadosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' The lookup dialog is modal; its choice is read back from mCveCli after it closes, and an
        ' empty value means nothing was picked.
        Dim clp As New frmPdv_ConsultarCli
        clp.ShowDialog()
        clp.Dispose()

        If mCveCli = "" Then
            txtCve.Focus()
        Else
            bolExiste = True
            txtCve.Text = mCveCli
            Proceso_Cliente()
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub grdCli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCli.Click
        ' CurrentRowIndex is -1 when the grid has no current row. Otherwise it is used as a
        ' position in davCli, the view bound to the grid, to fetch that row's aCve key.
        If grdCli.CurrentRowIndex <> -1 Then
            grdCli.Select(grdCli.CurrentRowIndex)
            txtCve.Text = davCli.Item(grdCli.CurrentRowIndex)("aCve").ToString.Trim()
            Proceso_Cliente()
        End If
    End Sub

End Class
