' Packs the PLU form's checkboxes, combo codes and per-day labels into the fixed-position
' character string strVecPlu, and runs single SQL statements for the PLU record. Actualizar_VecPlu
' writes into strVecPlu and copies the result to mVecPlu. Actualizar_ModificadorPluTableros and
' Proceso_Borrar put their SQL text in strDatos and then call Actualiza_datos, which runs it and
' reports failure through bolErrorDatos. Proceso_Borrar reads that flag to decide whether the
' deletion is logged. ValidaDesc checks the description and the modifier board code, and sets
' bolStaTab as a side effect.
Imports System.Data.SqlClient

Partial Public Class frmPdv_AltaPlu
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
#Region "Validaciones"

    ''' <summary>
    ''' Each flag owns one fixed character position, so the order of the blocks does not matter but
    ''' the positions do. Mid as a statement only overwrites characters and never lengthens the
    ''' string, so strVecPlu must already reach position 115. Positions 7 and 104 to 112 are never
    ''' written here, so they keep whatever strVecPlu already held. Example: with only chkSolProp
    ''' and chkDom checked, positions 1 and 11 become "1" and every other checkbox position written
    ''' here becomes "0".
    ''' </summary>
    Private Sub Actualizar_VecPlu()

        ' Position 1. Each block that follows writes "1" for checked and "0" for unchecked at its
        ' own position.
        If chkSolProp.Checked = False Then
            Mid(strVecPlu, 1, 1) = "0"
        ElseIf chkSolProp.Checked = True Then
            Mid(strVecPlu, 1, 1) = "1"
        End If

        If chkSolPerAut.Checked = False Then
            Mid(strVecPlu, 2, 1) = "0"
        ElseIf chkSolPerAut.Checked = True Then
            Mid(strVecPlu, 2, 1) = "1"
        End If

        If chkNotDup.Checked = False Then
            Mid(strVecPlu, 3, 1) = "0"
        ElseIf chkNotDup.Checked = True Then
            Mid(strVecPlu, 3, 1) = "1"
        End If

        If chkInvLin.Checked = False Then
            Mid(strVecPlu, 4, 1) = "0"
        ElseIf chkInvLin.Checked = True Then
            Mid(strVecPlu, 4, 1) = "1"
        End If

        If chkPluAgo.Checked = False Then
            Mid(strVecPlu, 5, 1) = "0"
        ElseIf chkPluAgo.Checked = True Then
            Mid(strVecPlu, 5, 1) = "1"
        End If

        If chkPagMayDeb.Checked = False Then
            Mid(strVecPlu, 6, 1) = "0"
        ElseIf chkPagMayDeb.Checked = True Then
            Mid(strVecPlu, 6, 1) = "1"
        End If

        ' This flag goes to position 8. Position 6 is the previous flag and position 7 is skipped.
        If chkVel.Checked = False Then
            Mid(strVecPlu, 8, 1) = "0"
        ElseIf chkVel.Checked = True Then
            Mid(strVecPlu, 8, 1) = "1"
        End If

        If chkRedEnt.Checked = False Then
            Mid(strVecPlu, 9, 1) = "0"
        ElseIf chkRedEnt.Checked = True Then
            Mid(strVecPlu, 9, 1) = "1"
        End If

        If chkSolPesBas.Checked = False Then
            Mid(strVecPlu, 10, 1) = "0"
        ElseIf chkSolPesBas.Checked = True Then
            Mid(strVecPlu, 10, 1) = "1"
        End If

        If chkDom.Checked = False Then
            Mid(strVecPlu, 11, 1) = "0"
        ElseIf chkDom.Checked = True Then
            Mid(strVecPlu, 11, 1) = "1"
        End If
        ' Positions 11 through 17 hold one flag per weekday, starting with Sunday at 11 and ending
        ' with Saturday at 17.
        If chkLun.Checked = False Then
            Mid(strVecPlu, 12, 1) = "0"
        ElseIf chkLun.Checked = True Then
            Mid(strVecPlu, 12, 1) = "1"
        End If

        If chkMar.Checked = False Then
            Mid(strVecPlu, 13, 1) = "0"
        ElseIf chkMar.Checked = True Then
            Mid(strVecPlu, 13, 1) = "1"
        End If

        If chkMie.Checked = False Then
            Mid(strVecPlu, 14, 1) = "0"
        ElseIf chkMie.Checked = True Then
            Mid(strVecPlu, 14, 1) = "1"
        End If

        If chkJue.Checked = False Then
            Mid(strVecPlu, 15, 1) = "0"
        ElseIf chkJue.Checked = True Then
            Mid(strVecPlu, 15, 1) = "1"
        End If

        If chkVie.Checked = False Then
            Mid(strVecPlu, 16, 1) = "0"
        ElseIf chkVie.Checked = True Then
            Mid(strVecPlu, 16, 1) = "1"
        End If

        If chkSab.Checked = False Then
            Mid(strVecPlu, 17, 1) = "0"
        ElseIf chkSab.Checked = True Then
            Mid(strVecPlu, 17, 1) = "1"
        End If

        If chkSolTarjCre.Checked = False Then
            Mid(strVecPlu, 18, 1) = "0"
        ElseIf chkSolTarjCre.Checked = True Then
            Mid(strVecPlu, 18, 1) = "1"
        End If

        If chkSujPagCms.Checked = False Then
            Mid(strVecPlu, 19, 1) = "0"
        ElseIf chkSujPagCms.Checked = True Then
            Mid(strVecPlu, 19, 1) = "1"
        End If

        If chkSujPagBon.Checked = False Then
            Mid(strVecPlu, 20, 1) = "0"
        ElseIf chkSujPagBon.Checked = True Then
            Mid(strVecPlu, 20, 1) = "1"
        End If

        If chkNoAcumPtos.Checked = False Then
            Mid(strVecPlu, 21, 1) = "0"
        ElseIf chkNoAcumPtos.Checked = True Then
            Mid(strVecPlu, 21, 1) = "1"
        End If

        If chkCmbMac.Checked = False Then
            Mid(strVecPlu, 22, 1) = "0"
        ElseIf chkCmbMac.Checked = True Then
            Mid(strVecPlu, 22, 1) = "1"
        End If

        If chkSolCom.Checked = False Then
            Mid(strVecPlu, 23, 1) = "0"
        ElseIf chkSolCom.Checked = True Then
            Mid(strVecPlu, 23, 1) = "1"
        End If

        If chkPluAbi.Checked = False Then
            Mid(strVecPlu, 24, 1) = "0"
        ElseIf chkPluAbi.Checked = True Then
            Mid(strVecPlu, 24, 1) = "1"
        End If
        '●ZALVIRIO2012
        If chkPluTie.Checked = False Then
            Mid(strVecPlu, 25, 1) = "0"
        ElseIf chkPluTie.Checked = True Then
            Mid(strVecPlu, 25, 1) = "1"
        End If
        ''ChkPreZro
        If chkPreZro.Checked = False Then
            Mid(strVecPlu, 26, 1) = "0"
        ElseIf chkPreZro.Checked = True Then
            Mid(strVecPlu, 26, 1) = "1"
        End If

        If chkSolRef.Checked = False Then
            Mid(strVecPlu, 27, 1) = "0"
        ElseIf chkSolRef.Checked = True Then
            Mid(strVecPlu, 27, 1) = "1"
        End If

        If chkDscPre1.Checked = False Then
            Mid(strVecPlu, 28, 1) = "0"
        ElseIf chkDscPre1.Checked = True Then
            Mid(strVecPlu, 28, 1) = "1"
        End If

        If chkPagWeb.Checked = False Then
            Mid(strVecPlu, 29, 1) = "0"
        ElseIf chkPagWeb.Checked = True Then
            Mid(strVecPlu, 29, 1) = "1"
        End If

        If chkCmbMacAut.Checked = False Then
            Mid(strVecPlu, 30, 1) = "0"
        ElseIf chkCmbMacAut.Checked = True Then
            Mid(strVecPlu, 30, 1) = "1"
        End If

        If chkMacPaq.Checked = False Then
            Mid(strVecPlu, 31, 1) = "0"
        ElseIf chkMacPaq.Checked = True Then
            Mid(strVecPlu, 31, 1) = "1"
        End If

        If chkAsigPreEnCM.Checked = False Then
            Mid(strVecPlu, 32, 1) = "0"
        ElseIf chkAsigPreEnCM.Checked = True Then
            Mid(strVecPlu, 32, 1) = "1"
        End If
        '●ZALVIRIO2012
        If chkMonExt.Checked = False Then
            Mid(strVecPlu, 33, 1) = "0"
        ElseIf chkMonExt.Checked = True Then
            Mid(strVecPlu, 33, 1) = "1"
        End If

        If chkAntPlu.Checked = False Then
            Mid(strVecPlu, 34, 1) = "0"
        ElseIf chkAntPlu.Checked = True Then
            Mid(strVecPlu, 34, 1) = "1"
        End If

        If chkCla1.Checked = False Then
            Mid(strVecPlu, 35, 1) = "0"
        ElseIf chkCla1.Checked = True Then
            Mid(strVecPlu, 35, 1) = "1"
        End If

        If chkCla2.Checked = False Then
            Mid(strVecPlu, 36, 1) = "0"
        ElseIf chkCla2.Checked = True Then
            Mid(strVecPlu, 36, 1) = "1"
        End If

        If chkCla3.Checked = False Then
            Mid(strVecPlu, 37, 1) = "0"
        ElseIf chkCla3.Checked = True Then
            Mid(strVecPlu, 37, 1) = "1"
        End If

        If chkCla4.Checked = False Then
            Mid(strVecPlu, 38, 1) = "0"
        ElseIf chkCla4.Checked = True Then
            Mid(strVecPlu, 38, 1) = "1"
        End If

        If chkCla5.Checked = False Then
            Mid(strVecPlu, 39, 1) = "0"
        ElseIf chkCla5.Checked = True Then
            Mid(strVecPlu, 39, 1) = "1"
        End If
        '● CUBETAS
        If chkCmbCub.Checked = False Then
            Mid(strVecPlu, 40, 1) = "0"
        ElseIf chkCmbCub.Checked = True Then
            Mid(strVecPlu, 40, 1) = "1"
        End If
        '●ZALVIRIO2012
        If chkCmbCubPro.Checked = False Then
            Mid(strVecPlu, 41, 1) = "0"
        ElseIf chkCmbCubPro.Checked = True Then
            Mid(strVecPlu, 41, 1) = "1"
        End If
        '●ZALVIRIO2012
        If chkCanCmbCub.Checked = False Then
            Mid(strVecPlu, 42, 1) = "0"
        ElseIf chkCanCmbCub.Checked = True Then
            Mid(strVecPlu, 42, 1) = "1"
        End If

        '● CUBETAS
        If chkAgrCcmbCub.Checked = False Then
            Mid(strVecPlu, 43, 1) = "0"
        ElseIf chkAgrCcmbCub.Checked = True Then
            Mid(strVecPlu, 43, 1) = "1"
        End If
        '●ZALVIRIO2012 TARJETA BANCARIA
        If chkSolTerBan.Checked = False Then
            Mid(strVecPlu, 44, 1) = "0"
        ElseIf chkSolTerBan.Checked = True Then
            Mid(strVecPlu, 44, 1) = "1"
        End If
        '●ZALVIRIO2012
        If chkPinPad.Checked = False Then
            Mid(strVecPlu, 45, 1) = "0"
        ElseIf chkPinPad.Checked = True Then
            Mid(strVecPlu, 45, 1) = "1"
        End If
        '●ZALVIRIO2013
        If chkNoDesc.Checked = False Then
            Mid(strVecPlu, 46, 1) = "0"
        ElseIf chkNoDesc.Checked = True Then
            Mid(strVecPlu, 46, 1) = "1"
        End If


        If chkPluMod.Checked = False Then
            Mid(strVecPlu, 47, 1) = "0"
        ElseIf chkPluMod.Checked = True Then
            Mid(strVecPlu, 47, 1) = "1"
        End If
        '●ZALVIRIO2013
        If chkPerCmbPluRes.Checked = False Then
            Mid(strVecPlu, 48, 1) = "0"
        ElseIf chkPerCmbPluRes.Checked = True Then
            Mid(strVecPlu, 48, 1) = "1"
        End If
        '●ZALVIRIO2013
        If chkPromo50.Checked = False Then
            Mid(strVecPlu, 49, 1) = "0"
        ElseIf chkPromo50.Checked = True Then
            Mid(strVecPlu, 49, 1) = "1"
        End If
        '●ZALVIRIO2013
        If chkAgrPro.Checked = False Then
            Mid(strVecPlu, 50, 1) = "0"
        ElseIf chkAgrPro.Checked = True Then
            Mid(strVecPlu, 50, 1) = "1"
        End If
        '●ZALVIRIO2013
        If chkPluModAbi.Checked = False Then
            Mid(strVecPlu, 51, 1) = "0"
        ElseIf chkPluModAbi.Checked = True Then
            Mid(strVecPlu, 51, 1) = "1"
        End If
        '●ZALVIRIO2014
        If chkPagApp.Checked = False Then
            Mid(strVecPlu, 52, 1) = "0"
        ElseIf chkPagApp.Checked = True Then
            Mid(strVecPlu, 52, 1) = "1"
        End If

        '●ZALVIRIO2014
        If chkCombo.Checked = True Then
            ' Position 53 holds the combo flag. The three-character combo codes follow it
            ' directly, starting at position 54.
            Mid(strVecPlu, 53, 1) = "1"
        Else
            Mid(strVecPlu, 53, 1) = "0"
        End If

        ' Each combo text is trimmed and left-padded with zeros to three characters before it is
        ' written. For example, "7" becomes "007" and lands at positions 54 to 56. The four codes
        ' fill positions 54-56, 57-59, 60-62 and 63-65 in turn.
        Try
            strCmb1 = txtCombo1.Text.Trim
        Catch ex As Exception
            strCmb1 = "000"
        End Try
        strCmb1 = StrDup(3 - Len(strCmb1), "0") & strCmb1
        Mid(strVecPlu, 54, 3) = strCmb1

        Try
            strCmb2 = txtCombo2.Text.Trim
        Catch ex As Exception
            strCmb2 = "000"
        End Try
        strCmb2 = StrDup(3 - Len(strCmb2), "0") & strCmb2
        Mid(strVecPlu, 57, 3) = strCmb2

        Try
            strCmb3 = txtCombo3.Text.Trim
        Catch ex As Exception
            strCmb3 = "000"
        End Try
        strCmb3 = StrDup(3 - Len(strCmb3), "0") & strCmb3
        Mid(strVecPlu, 60, 3) = strCmb3

        Try
            strCmb4 = txtCombo4.Text.Trim
        Catch ex As Exception
            strCmb4 = "000"
        End Try
        strCmb4 = StrDup(3 - Len(strCmb4), "0") & strCmb4
        Mid(strVecPlu, 63, 3) = strCmb4

        '●ZALVIRIO2014 AGREGAR A LA CADENA LUNES A DOMINGO
        If lblLun.Text = "00000" Then
            ' The weekday labels fill five-character slots from Monday at 66 to Sunday at 96,
            ' ending at position 100. A label of "00000" is stored as five spaces instead of the
            ' zeros. A label shorter than five characters overwrites only that many characters of
            ' its slot.
            Mid(strVecPlu, 66, 5) = "     "
        Else
            Mid(strVecPlu, 66, 5) = lblLun.Text
        End If
        If lblMar.Text = "00000" Then
            Mid(strVecPlu, 71, 5) = "     "
        Else
            Mid(strVecPlu, 71, 5) = lblMar.Text
        End If
        If lblMie.Text = "00000" Then
            Mid(strVecPlu, 76, 5) = "     "
        Else
            Mid(strVecPlu, 76, 5) = lblMie.Text
        End If
        If lblJue.Text = "00000" Then
            Mid(strVecPlu, 81, 5) = "     "
        Else
            Mid(strVecPlu, 81, 5) = lblJue.Text
        End If
        If lblVie.Text = "00000" Then
            Mid(strVecPlu, 86, 5) = "     "
        Else
            Mid(strVecPlu, 86, 5) = lblVie.Text
        End If
        If lblSab.Text = "00000" Then
            Mid(strVecPlu, 91, 5) = "     "
        Else
            Mid(strVecPlu, 91, 5) = lblSab.Text
        End If
        If lblDom.Text = "00000" Then
            Mid(strVecPlu, 96, 5) = "     "
        Else
            Mid(strVecPlu, 96, 5) = lblDom.Text
        End If

        '●GRAL HABILITAR PRECIO POR MODIFICADOR
        If chkHabPreMod.Checked Then
            ' Position 101 comes right after Sunday's slot (96-100). Positions 102 and 103 follow
            ' with the next two flags.
            Mid(strVecPlu, 101, 1) = "1"
        Else
            Mid(strVecPlu, 101, 1) = "0"
        End If
        '●GRAL CUBETAS MODIFICADORES
        If chkCmbMacCan.Checked = False Then
            Mid(strVecPlu, 102, 1) = "0"
        ElseIf chkCmbMacCan.Checked = True Then
            Mid(strVecPlu, 102, 1) = "1"
        End If

        If chkSolImp.Checked = False Then
            Mid(strVecPlu, 103, 1) = "0"
        ElseIf chkSolImp.Checked = True Then
            Mid(strVecPlu, 103, 1) = "1"
        End If

        ' The remaining flags jump to positions 113, 114 and 115. Positions 104 to 112 are left as
        ' they were.
        If chk929Imp.Checked = False Then
            Mid(strVecPlu, 113, 1) = "0"
        ElseIf chk929Imp.Checked = True Then
            Mid(strVecPlu, 113, 1) = "1"
        End If
        If chkAsiCli.Checked = False Then
            Mid(strVecPlu, 114, 1) = "0"
        ElseIf chkAsiCli.Checked = True Then
            Mid(strVecPlu, 114, 1) = "1"
        End If

        If chkTieAir.Checked = False Then
            Mid(strVecPlu, 115, 1) = "0"
        ElseIf chkTieAir.Checked = True Then
            Mid(strVecPlu, 115, 1) = "1"
        End If

        ' mVecPlu receives the finished string only after every position has been written.
        mVecPlu = strVecPlu

    End Sub

    Private Sub Actualizar_ModificadorPluTableros()
        ' Sets PdvTbc_Mod to strModX on every PdvTbc row whose PdvTbc_Plu equals the current key,
        ' so one PLU can update several board rows.
        strPlu = "UPDATE PdvTbc SET PdvTbc_Mod = " & PreparaStr(strModX) & " WHERE PdvTbc_Plu = " & PreparaStr(txtCve.Text)
        ' The statement is stored as dapPlu's UpdateCommand on cnnBDPlu, but the one that actually
        ' runs is the copy in strDatos, executed by Actualiza_datos on its own connection.
        dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPlu)
        strDatos = strPlu
        Actualiza_datos()
    End Sub

    Private Sub Proceso_Borrar()

        ' The confirmation defaults to the second button (No), so pressing Enter does not delete
        ' the PLU.
        Beep()
        Respuesta = MessageBox.Show("¿ Desea borrar el PLU " & vbCr & txtCve.Text & " " & txtNomL.Text.Trim & " ?" & vbCr & vbCr & "Confirmar...", "Borrar PLU...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If Respuesta = vbYes Then
            ' Deletes the PdvPlu row whose PdvPlu_Cve matches the key in txtCve. Other tables are
            ' not touched here.
            strPlu = "DELETE PdvPlu WHERE PdvPlu_Cve = " & PreparaStr(txtCve.Text)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDPlu)
            strDatos = strPlu
            Actualiza_datos()
            ' If the delete failed, Actualiza_datos has already shown the error, and leaving here
            ' keeps a failed delete out of the security log.
            If bolErrorDatos Then Exit Sub
            strMsg = txtCve.Text
            ' strTipo "B" and strActividad are set as inputs for Registra_seguridad, which records
            ' the deletion.
            strTipo = "B"
            strActividad = "Borrar Plu:  " & strMsg
            Registra_seguridad()
            Beep()
        End If

    End Sub

    ''' <summary>
    ''' Set by Actualiza_datos on every call: False on entry, True only when the statement fails.
    ''' Callers read it right after the call.
    ''' </summary>
    Private bolErrorDatos As Boolean = False

    ''' <summary>
    ''' Runs the SQL text in strDatos, so strDatos must be set before the call. Errors are shown in
    ''' a message box and not passed on; bolErrorDatos is set to True when the statement fails.
    ''' </summary>
    Private Sub Actualiza_datos()

        ' Reset first so that a failure from an earlier call is not reported for this one.
        bolErrorDatos = False
        Try
            ' The connection string is set before every Open because the same connection object is
            ' closed and disposed at the end of each call.
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            bolErrorDatos = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Leaving from the Catch block still runs the Finally block, so the connection is
            ' closed on failure too.
            Exit Sub
        Finally
            ' Runs after both success and failure, so no connection stays open between calls.
            cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

    End Sub

    Private Function ValidaDesc() As Boolean

        ' A description that is empty or starts with a space is rejected; "  Pan" fails, while
        ' "Pan " passes. When this check fails, the function returns before bolStaTab is touched.
        If txtNomL.Text = "" Or Len(txtNomL.Text) = 0 Or Mid(txtNomL.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtNomL, "Debe ingresar una descripción")
            Return False
        Else
            ErrorProv.SetError(txtNomL, "")
        End If

        '● Validación del modificador
        '● TABLERO 89 ES EL ESPECIAL (TIENE QUE SER SIEMPRE TABLERO DE POS)
        If Mid(txtCve.Text, 1, 2) = "89" Then
            ' A key starting with "89" marks the PLU as the special board case through bolStaTab.
            ' This is set whatever the modifier board check below decides.
            bolStaTab = True
        Else
            bolStaTab = False
        End If

        strTabX = txtTab.Text
        ' An empty board code skips the lookup entirely, and the function goes on to return True.
        If strTabX = "" Then
        Else
            '● Abrir la conexión
            cnnBDTab.ConnectionString = modstrcnnBDPdv
            ' cnnBDTab is opened here and then closed and disposed right after Leer_Tablero. The
            ' result is judged from bolExisteTab and strNomTabX as that call leaves them.
            cnnBDTab.Open()

            '● Leer el tablero
            Leer_Tablero()

            '● Cerrar la conexión
            cnnBDTab.Close()
            cnnBDTab.Dispose()

            '● Mostrar el tablero de modificadores
            lblTab.Text = strNomTabX
            ' lblTab already shows strNomTabX before this check, so the label is updated even when
            ' the board is reported as missing.
            If bolExisteTab = False Then
                Beep()
                ErrorProv.SetError(txtTab, "El tablero de modificadores no existe")
                Return False
            Else
                ErrorProv.SetError(txtTab, "")
            End If

        End If

        ' Reached only when the description is valid and the board code is either blank or found.
        ' Both error markers are cleared by then.
        Return True

    End Function


#End Region

#End Region

End Class
