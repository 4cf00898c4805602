Partial Public Class frmPdv_AltaMulPlu
    Inherits System.Windows.Forms.Form

    ' From its twin in frmPdv_AltaEnrutamiento.PrintersAndDuplicate.vb.
    ''' <summary>
    ''' Replaces aPluDes with the long name aNomC from davPlus for rows where aVec has "1" at
    ''' 1-based position 22, 30, 40, 41 or 102, or where aCve starts with "888". Every matching
    ''' davPlus row is applied, so the last match wins.
    ''' </summary>
    Private Sub Reasignar_NombreLargo()
        For intZ = 0 To davCdx.Count - 1
            ' A failure on one row is ignored so the remaining rows are still processed.
            Try
                If Mid(davCdx(intZ).Item("aVec"), 22, 1) = "1" Or Mid(davCdx(intZ).Item("aVec"), 30, 1) = "1" Or Mid(davCdx(intZ).Item("aVec"), 40, 1) = "1" Or Mid(davCdx(intZ).Item("aVec"), 41, 1) = "1" Or Mid(davCdx(intZ).Item("aCve"), 1, 3) = "888" Or Mid(davCdx(intZ).Item("aVec"), 102, 1) = "1" Then
                    For intY = 0 To davPlus.Count - 1
                        If davCdx(intZ).Item("aPlu") = davPlus(intY).Item("aCve") Then davCdx(intZ).Item("aPluDes") = davPlus(intY).Item("aNomC")
                    Next
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

    ' From its twin in frmPdv_AltaPlu.ToolbarAndImport.vb: the same toolbar button opens and closes GroupBox10 (btnOk and its options).
    Private Sub SustituirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SustituirToolStripButton1.Click
        If Not GroupBox10.Enabled Then
            GroupBox10.Enabled = True
        Else
            GroupBox10.Enabled = False
        End If
    End Sub

    ' In the shape of AltaPlu's btnOk_Click (frmPdv_AltaPlu.NameCaseAndPlatforms.vb): the text of the base buttons (radBas) or of the
    ' board buttons (radTab) to upper (radMay) or lower case (radMin), after a confirmation.
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Beep()
        If radMay.Checked = True And radBas.Checked = True Then
            Respuesta = MessageBox.Show("¿ Desea cambiar a mayúsculas el texto de todos los botones base ?" + vbCr _
              + vbCr + "Confirmar...", "Cambiar a mayúsculas...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            intSel = 1
        ElseIf radMay.Checked = False And radBas.Checked = True Then
            Respuesta = MessageBox.Show("¿ Desea cambiar a minúsculas el texto de todos los botones base ?" + vbCr _
              + vbCr + "Confirmar...", "Cambiar a minúsculas...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            intSel = 2
        ElseIf radMay.Checked = True And radBas.Checked = False Then
            Respuesta = MessageBox.Show("¿ Desea cambiar a mayúsculas el texto de todos los botones de los tableros ?" + vbCr _
              + vbCr + "Confirmar...", "Cambiar a mayúsculas...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            intSel = 3
        Else
            Respuesta = MessageBox.Show("¿ Desea cambiar a minúsculas el texto de todos los botones de los tableros ?" + vbCr _
              + vbCr + "Confirmar...", "Cambiar a minúsculas...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            intSel = 4
        End If

        If Respuesta = MsgBoxResult.Yes Then
            Select Case intSel
                Case 1
                    strDatos = "UPDATE PdvBas SET PdvBas_Txt = UPPER(PdvBas_Txt)"
                    strMsg = "Modifica a mayúsculas texto botones base"
                Case 2
                    strDatos = "UPDATE PdvBas SET PdvBas_Txt = LOWER(PdvBas_Txt)"
                    strMsg = "Modifica a minúsculas texto botones base"
                Case 3
                    strDatos = "UPDATE PdvTbc SET PdvTbc_Txt = UPPER(PdvTbc_Txt)"
                    strMsg = "Modifica a mayúsculas texto botones tableros"
                Case 4
                    strDatos = "UPDATE PdvTbc SET PdvTbc_Txt = LOWER(PdvTbc_Txt)"
                    strMsg = "Modifica a minúsculas texto botones tableros"
            End Select
            If Not Actualiza_datos() Then Exit Sub

            strTipo = "P"
            strActividad = "Modificación Botones:  " + strMsg
            Registra_seguridad()
            Beep()
        End If
    End Sub

    ' From its twin in frmPdv_AltaPlu.ToolbarAndImport.vb (strPsw and stmRuta, declared here and used by nothing else, are its fields).
    Private Sub PicLogo_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        'PASSWORD
        strPsw = InputBox("Para uso exclusivo de Norvex...", "Clave de acceso...")
        If strPsw <> ((Now.Year + Now.Month) + Now.Day + 1991).ToString Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        opfExplorador.Reset()
        opfExplorador.InitialDirectory = strPathDocs                        'Directorio default "" para abrir el cuadro de dialogo
        opfExplorador.Filter = "csv files (*.csv)|*.csv|All files (*.csv)|*.csv"  'Filtro de archivos de texto
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then  '*si se eligio un archivo
            Try
                stmRuta = opfExplorador.OpenFile                            '***abre el archivo en el objeto Stream
            Catch ex As Exception
                Beep()
                MessageBox.Show("El archivo " + opfExplorador.FileName.Trim + " está en uso", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
            If Not stmRuta Is Nothing Then                                  '***si ya se abrio el archivo en el objeto Stream
                strTxt = opfExplorador.FileName.Trim
                stmRuta.Close()
                Cursor.Current = Cursors.WaitCursor
                Calcular_registros()
                Cursor.Current = Cursors.Default
                Respuesta = MessageBox.Show("Desea dar de alta los plus que contiene el archivo " + Chr(13) + (strTxt) + " ?" + Chr(13) + "Total: " + intKont.ToString + " Plus" + Chr(13) + Chr(13) + "PROCESO: " + Chr(13) + "     Alta de nuevos PLUS. " + Chr(13) + "     Actualización de PLUS existentes. " + Chr(13) + Chr(13) + "Confirmar...", "Alta de PLUS...", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If Respuesta = MsgBoxResult.Yes Then
                    Registrar_Plus()
                    Exhibe_Plu()
                    If intErr > 0 Then
                        Beep()
                        MessageBox.Show("Se detectaron " + intErr.ToString + " registros con error. " + Chr(13), "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exhibe_Errores()
                    Else
                        Beep()
                        MessageBox.Show("Fueron registradas " + intAlt.ToString + " altas de plus. " + Chr(13), "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        End If
    End Sub

End Class
