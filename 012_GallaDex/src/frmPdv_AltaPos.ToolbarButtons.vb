' Handles the toolbar buttons of the point-of-sale registration form: save, delete, and opening
' the POS groups dialog. Saving checks the included-tip PLU, counts registered devices of the
' chosen kind, and compares tablet and phone counts with the licensed limits. It then checks the
' kiosk cashier and ValidaTableros before Proceso_grabar runs. After saving it resets the fields,
' reloads the grid and reselects the row that was current. Deleting runs ValidaBaja before
' Proceso_Borrar, then refreshes the grid.
Imports System.Data.SqlClient
Partial Public Class frmPdv_AltaPos
    Inherits System.Windows.Forms.Form

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Dim bolGuardar As Boolean
        bolGuardar = True
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        '************************************
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        '/** Primer filtro Errorprovider
        ErrorProv.SetError(txtPropInc, "")
        ' Leer_Plu reads strPluX and reports through bolExistePlu, so strPluX must be set before
        ' the call.
        If chkPropInc.Checked = True Then
            strPluX = txtPropInc.Text
            Leer_Plu()
            Select Case bolExistePlu
                Case True
                    ' continua
                Case False
                    Beep()
                    ErrorProv.SetError(txtPropInc, "El Plu no existe")
                    Exit Sub
                    ' salir
            End Select

            'validar plu propina incluida
            Try
                ' Mid is 1-based, so "92905" passes and "93001" is rejected.
                If Mid(strPluX, 1, 3) <> "929" Then
                    Beep()
                    ErrorProv.SetError(txtPropInc, "El Plu debe ser 929xx propina incluida")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
            ErrorProv.SetError(txtPropInc, "")
        End If
        ' The connection is opened once for the count and closed and disposed after the Select
        ' Case, whichever device type was chosen.
        cnnBDSum.ConnectionString = modstrcnnBDPdv 'cadena de conexion
        cnnBDSum.Open() 'abre la BD
        '/-----------------------------------------------------
        Select Case cmbPos.SelectedIndex
            Case 0 '*** Escritorio
                ' SQL SUBSTRING is 1-based, so this counts records whose 72nd character of
                ' PdvPos_Vec is "0". Cases 1 and 2 use "1" and "2" for tablets and phones.
                strSum = "SELECT COUNT(PdvPos_Cve) FROM PdvPos WHERE SUBSTRING(PdvPos_Vec,72,1) = " & PreparaStr("0")
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    Dim oEjec As Object = cmdSum.ExecuteScalar

                    If IsDBNull(oEjec) = True Then
                        intPosReg = 0
                    Else
                        intPosReg = oEjec
                        ' For a new record the count is raised by one so it includes the device
                        ' being saved. With 3 registered, adding one gives 4; editing an existing
                        ' one keeps 3.
                        If bolExistePos = False Then
                            intPosReg += 1
                        End If
                    End If
                Catch ex As Exception
                    ' If the query fails, the count is set to 0.
                    intPosReg = 0
                End Try

            Case 1 '*** Tableta
                strSum = "SELECT COUNT(PdvPos_Cve) FROM PdvPos WHERE SUBSTRING(PdvPos_Vec,72,1) = " & PreparaStr("1")
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    Dim oEjec As Object = cmdSum.ExecuteScalar

                    If IsDBNull(oEjec) = True Then
                        intTabReg = 0

                    Else
                        intTabReg = oEjec


                        If bolExistePos = False Then
                            intTabReg += 1
                        End If
                    End If

                Catch ex As Exception
                    intTabReg = 0
                End Try

            Case 2 '*** Celular
                strSum = "SELECT COUNT(PdvPos_Cve) FROM PdvPos WHERE SUBSTRING(PdvPos_Vec,72,1) = " & PreparaStr("2")
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    Dim oEjec As Object = cmdSum.ExecuteScalar

                    If IsDBNull(oEjec) = True Then
                        intCelReg = 0

                    Else
                        intCelReg = oEjec

                        If bolExistePos = False Then
                            intCelReg += 1
                        End If
                    End If

                Catch ex As Exception
                    intCelReg = 0
                End Try

        End Select
        cnnBDSum.Close()
        cnnBDSum.Dispose()

        Select Case cmbPos.SelectedIndex
            Case 0
                'sin seguro
            Case 1 '**tableta
                ' With mTabAut = "3", a fourth new tablet gives 4 > 3 and is refused. The screen
                ' is reset and nothing is saved.
                If intTabReg > CInt(mTabAut) Then
                    Beep()
                    MessageBox.Show("Sólo tiene autorizado  " & mTabAut & "  licencias de tabletas.", _
                          "No Autorizado...", _
                           MessageBoxButtons.OK, _
                           MessageBoxIcon.Warning)
                    Inicializar_Campos() '//incializa la pantalla
                    txtCve.Focus()
                    Exit Sub
                End If
            Case 2 '*** Celular
                ' Phones follow the same rule against mCelAut. Desktops have no limit.
                If intCelReg > CInt(mCelAut) Then
                    Beep()
                    MessageBox.Show("Sólo tiene autorizado  " & mCelAut & "  licencias de celulares.", _
                          "No Autorizado...", _
                           MessageBoxButtons.OK, _
                           MessageBoxIcon.Warning)
                    Inicializar_Campos() '//incializa la pantalla
                    txtCve.Focus()
                    Exit Sub

                End If
        End Select

        ' A kiosk position can only be saved when a cashier has been loaded into lblEmp.
        If chkKio.Checked = True And lblEmp.Text = "" Then
            Beep()
            ErrorProv.SetError(lblEmp, "Debe asignar un cajero al kiosco.")
            txtCve.Text = ""
            txtCve.Focus()
            Exit Sub
        End If

        If ValidaTableros() = False Then
            Exit Sub
        End If
        Try
            ' The current row is remembered because Exhibe_grid reloads the grid after saving.
            intCRI = grdPos.CurrentRowIndex
        Catch ex As Exception
            intCRI = 0
        End Try
        Proceso_grabar() 'Graba datos
        Inicializar_Campos()
        Exhibe_grid()
        If grdPos.CurrentRowIndex <> -1 Then
            ' No previous selection (-1) falls back to the first row.
            If intCRI = -1 Then
                intCRI = 0
            End If
            Try
                ' Errors from a row index that no longer exists after the reload are swallowed,
                ' leaving the grid as loaded.
                grdPos.CurrentRowIndex = intCRI
                grdPos.UnSelect(intCRI)
                grdPos.Select(intCRI)
            Catch ex As Exception

            End Try
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
        ' Asignar_VecSeg runs only when bolCamSeg is set, and only after the record has been
        ' saved.
        If bolCamSeg = True Then
            Asignar_VecSeg()
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
        txtCve.Focus()
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click


        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The selected key strCvePos is copied into strPosX before ValidaBaja and Proceso_Borrar
        ' run.
        strPosX = strCvePos
        If ValidaBaja() = False Then
            Exit Sub
        End If

        Proceso_Borrar()

        Exhibe_grid()
        Windows.Forms.Cursor.Current = Cursors.Default
        txtCve.Focus()
    End Sub

    Private Sub GrupoToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrupoToolStripButton1.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim oTabla As New frmPdv_GruposPos
        ' The groups dialog is modal. It is disposed explicitly because closing a form shown with
        ' ShowDialog does not dispose it.
        oTabla.ShowDialog()
        oTabla.Dispose()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
End Class
