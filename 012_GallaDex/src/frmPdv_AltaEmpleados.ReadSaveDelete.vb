' Reads, saves and deletes employee rows in PdvEmp for the employee form. Leer_Empleado fills the
' fields from one row and keeps a "Seg" copy of each loaded value. Proceso_grabar runs an UPDATE
' or an INSERT depending on bolExisteEmp, and Proceso_Borrar runs a DELETE. All three build SQL by
' joining values quoted through PreparaStr, and both writers hand that SQL to Actualiza_datos
' through strDatos. Actualiza_datos reports failure in bolFalloDatos, and the callers check it
' before writing a security record. A save that passes name validation, and any delete prompt, end
' in Inicializar_Campos, which clears the form and reloads the grid.
Imports System.Data.SqlClient

Partial Public Class frmPdv_AltaEmpleados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by Actualiza_datos to True when its statement throws. Callers read it right after the
    ''' call to skip the security log or undo bolExisteEmp.
    ''' </summary>
    Private bolFalloDatos As Boolean

    ''' <summary>
    ''' Blanks the fields and vectors before the query, so an unknown code leaves an empty form with
    ''' bolExisteEmp False. Columns are read by ordinal (1, 2, 3, 4, 5, 6, 8, 9, 10, 12, 13), and
    ''' each read has its own Try. A NULL or wrongly typed column therefore falls back to its
    ''' default without stopping the later reads.
    ''' </summary>
    Private Sub Leer_Empleado()
        Try
            bolExisteEmp = False
            Inicializar_VariablesSeg()
            txtNomL.Text = ""
            txtNomC.Text = ""
            txtEmail.Text = ""
            txtPsw.Text = ""
            intMaxCta = 0
            mVecEmp = StrDup(200, "0")
            mVecEmpPos = StrDup(100, "0")
            'Abre la base
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()
            'Lee empleado
            strEmp = "SELECT * FROM PdvEmp WHERE PdvEmp_Cve = " & PreparaStr(strCveEmp)
            cmdEmp = New SqlCommand(strEmp, cnnBDEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDEmp)
            darEmp = cmdEmp.ExecuteReader()
            If darEmp.HasRows Then
                If darEmp.Read() Then
                    Try
                        txtNomL.Text = darEmp.GetString(1).Trim
                    Catch ex As Exception
                        txtNomL.Text = ""
                    End Try
                    ' Keeps the value exactly as loaded, before the user edits the field, so a
                    ' later save has the original value to compare against.
                    strNomLSeg = txtNomL.Text
                    Try
                        txtNomC.Text = darEmp.GetString(2).Trim
                    Catch ex As Exception
                        txtNomC.Text = ""
                    End Try
                    strNomCSeg = txtNomC.Text
                    Try
                        mStaEmp = darEmp.GetString(3).Trim
                    Catch ex As Exception
                        mStaEmp = "0"
                    End Try
                    ' A status other than "0" or "1" leaves chkAct in whatever state it already
                    ' had.
                    Select Case mStaEmp
                        Case "0"
                            chkAct.Checked = False
                        Case "1"
                            chkAct.Checked = True
                    End Select
                    Try
                        strAut = darEmp.GetString(4).Trim
                    Catch ex As Exception
                        strAut = "0"
                    End Try
                    ' Only the first character is kept, so "9x" becomes "9". If that character is
                    ' not a digit, or is past the last combo item, CInt or SelectedIndex throws
                    ' and the combo falls back to index 0.
                    strAut = Mid(strAut, 1, 1)
                    strAutSeg = strAut
                    Try
                        cmbAut.SelectedIndex = CInt(strAut)
                    Catch ex As Exception
                        cmbAut.SelectedIndex = 0
                    End Try
                    Try
                        mVecEmp = darEmp.GetString(5).Trim
                    Catch ex As Exception
                        mVecEmp = StrDup(200, "0")
                    End Try
                    ' Three copies of the stored vector are taken before Exhibir_CheckBox runs, so
                    ' each holds the value as read from the table.
                    mVecEmpOri = mVecEmp
                    strVecEmp = mVecEmp
                    strVecSeg = mVecEmp
                    Exhibir_CheckBox()
                    Try
                        txtPsw.Text = darEmp.GetString(6).Trim
                    Catch ex As Exception
                        txtPsw.Text = ""
                    End Try
                    strPswSeg = txtPsw.Text
                    Try
                        mTur = darEmp.GetString(8).Trim
                    Catch ex As Exception
                        mTur = "0"
                    End Try
                    Select Case mTur
                        Case "0"
                            chkTur.Checked = False
                        Case "1"
                            chkTur.Checked = True
                    End Select
                    Try
                        txtEmail.Text = darEmp.GetString(9).Trim
                    Catch ex As Exception
                        txtEmail.Text = ""
                    End Try
                    strEmailSeg = txtEmail.Text
                    Try
                        decMaxEfe = darEmp.GetDecimal(10)
                    Catch ex As Exception
                        decMaxEfe = 0
                    End Try
                    ' Formats the amount with two decimals, e.g. 1234.5 shows as "1234.50" and a
                    ' missing value shows as "0.00".
                    txtMaxEfe.Text = Format(decMaxEfe, "##0.00").ToString
                    decMaxEfeSeg = decMaxEfe
                    Try
                        mVecEmpPos = darEmp.GetString(12).Trim
                    Catch ex As Exception
                        mVecEmpPos = StrDup(100, "0")
                    End Try
                    strVecEmpPosSeg = mVecEmpPos
                    Exhibir_CheckBoxVecEmpPos()
                    Try
                        intMaxCta = darEmp.GetInt32(13)
                    Catch ex As Exception
                        intMaxCta = 0
                    End Try
                    txtMaxCta.Text = intMaxCta.ToString
                    intMaxCtaSeg = intMaxCta
                    ' Set only after every column has been handled. An error opening the
                    ' connection or running the reader skips it, so the row counts as missing.
                    bolExisteEmp = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            If Not darEmp Is Nothing Then darEmp.Close()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Resets the baselines to the same defaults Leer_Empleado uses for missing columns, including
    ''' the vector lengths of 200 and 100.
    ''' </summary>
    Private Sub Inicializar_VariablesSeg()
        strNomLSeg = ""
        strNomCSeg = ""
        strAutSeg = ""
        strVecSeg = StrDup(200, "0")
        strVecEmpPosSeg = StrDup(100, "0")
        strPswSeg = ""
    End Sub

    ''' <summary>
    ''' A failed name check returns before Inicializar_Campos, so the entered data stays on screen
    ''' for correction.
    ''' </summary>
    Private Sub Proceso_grabar()
        'Valida nombre
        If ValidaNom() = False Then
            txtNomL.Focus()
            Exit Sub
        End If
        If chkAct.Checked Then
            mStaEmp = "1"
        Else
            mStaEmp = "0"
        End If
        Try
            strPsw = txtPsw.Text.Trim
        Catch ex As Exception
            strPsw = ""
        End Try
        ' Text that does not convert, such as "" or "abc", is saved as 0.
        Try
            decMaxEfe = CDec(txtMaxEfe.Text)
        Catch ex As Exception
            decMaxEfe = 0
        End Try
        Try
            intMaxCta = CDec(txtMaxCta.Text)
        Catch ex As Exception
            intMaxCta = 0
        End Try
        ' Runs before the statements are built, because both statements embed mVecEmp and
        ' mVecEmpPos.
        Asignar_CheckBox()
        Asignar_CheckBoxVecEmpPos()
        Try
            If bolExisteEmp = True Then
                ' The level is stored as the combo index, e.g. index 7 is written as '7'. The
                ' status and turn columns are not part of this UPDATE.
                strEmp = "UPDATE PdvEmp SET PdvEmp_NomL = " & PreparaStr(txtNomL.Text) & " ,PdvEmp_NomC = " & PreparaStr(txtNomC.Text) & " ,PdvEmp_Aut = " & PreparaStr(cmbAut.SelectedIndex.ToString) & " ,PdvEmp_Vec = " & PreparaStr(mVecEmp) & " ,PdvEmp_Psw = " & PreparaStr(strPsw) & " ,PdvEmp_Email = " & PreparaStr(txtEmail.Text) & " ,PdvEmp_MaxEfe = " & PreparaStr(CStr(decMaxEfe)) & " ,PdvEmp_VecEmpPos = " & PreparaStr(mVecEmpPos) & " ,PdvEmp_MaxCta = " & PreparaStr(CStr(intMaxCta)) & " WHERE PdvEmp_Cve = " & PreparaStr(txtCve.Text)
                dapEmp.UpdateCommand = New SqlCommand(strEmp, cnnBDEmp)
                strDatos = strEmp
                Actualiza_datos()
                ' On failure the change check and the audit record are skipped, but Finally and
                ' Inicializar_Campos still run.
                If bolFalloDatos Then Exit Try
                Verificar_CambiosSeg()
                If bolCamSeg Then
                    Asignar_VecSeg()
                    strTipo = "M"
                    strActividad = "Modificación Empleado:  " & strMsg
                    Registra_seguridad()
                End If
                bolExisteEmp = True
                Beep()
            Else
                bolExisteEmp = True
                ' Values are positional, in table column order. A new row always gets status '0',
                ' so it starts inactive. The last value, PreparaStr(""), becomes NULL. strCveEmp
                ' is the code that txtCve_TextChanged captured for the lookup.
                strEmp = "INSERT INTO PdvEmp VALUES (" & PreparaStr(strCveEmp) & "," & PreparaStr(txtNomL.Text) & "," & PreparaStr(txtNomC.Text) & "," & PreparaStr("0") & "," & PreparaStr(cmbAut.SelectedIndex.ToString) & "," & PreparaStr(mVecEmp) & "," & PreparaStr(strPsw) & "," & PreparaStr(0) & "," & PreparaStr("0") & "," & PreparaStr(txtEmail.Text) & "," & PreparaStr(decMaxEfe) & "," & PreparaStr(0) & "," & PreparaStr(mVecEmpPos) & "," & PreparaStr(intMaxCta) & "," & PreparaStr("") & ")"
                dapEmp.InsertCommand = New SqlCommand(strEmp, cnnBDEmp)
                strDatos = strEmp
                Actualiza_datos()
                ' The flag ends False whether the insert fails or succeeds.
                If bolFalloDatos Then
                    bolExisteEmp = False
                    Exit Try
                End If
                Asignar_VecSeg()
                ' Fallback audit text: code, then the selected level item, then the long name,
                ' e.g. "0007 <level> <name>".
                If strMsg = "" Then
                    strMsg = strCveEmp & " " & cmbAut.SelectedItem & " " & txtNomL.Text
                End If
                strTipo = "A"
                strActividad = "Alta empleado:  " & strMsg
                Registra_seguridad()
                bolExisteEmp = False
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
        End Try

        Inicializar_Campos()
    End Sub

    ''' <summary>
    ''' Asks first, with No as the default button. The PdvEmp delete runs before the PdvFgr delete.
    ''' If the first delete fails, nothing else is deleted and nothing is logged.
    ''' </summary>
    Private Sub Proceso_Borrar()
        Beep()
        Me.Respuesta = MessageBox.Show("¿ Desea borrar el empleado " & strCveEmp & " " & txtNomL.Text.Trim & " ?" & Chr(13) & Chr(13) & "Confirmar...", "Borrar empleado...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        ' DialogResult.Yes and MsgBoxResult.Yes share the value 6, so this comparison matches a
        ' Yes click.
        If Respuesta = MsgBoxResult.Yes Then
            strEmp = "DELETE PdvEmp WHERE PdvEmp_Cve = " & PreparaStr(strCveEmp)
            dapEmp.DeleteCommand = New SqlCommand(strEmp, cnnBDEmp)
            strDatos = strEmp
            Actualiza_datos()
            If bolFalloDatos Then
                Inicializar_Campos()
                Exit Sub
            End If
            strEmp = "DELETE PdvFgr WHERE PdvFgr_Cve = " & PreparaStr(strCveEmp)
            dapEmp.DeleteCommand = New SqlCommand(strEmp, cnnBDEmp)
            strDatos = strEmp
            Actualiza_datos()
            strMsg = strCveEmp
            strTipo = "B"
            strActividad = "Borrar empleado:  " & strMsg
            Registra_seguridad()
            Beep()
        End If
        Inicializar_Campos()
    End Sub

    ''' <summary>
    ''' Opens a new connection from modstrcnnBDPdv for each statement and closes and disposes it in
    ''' Finally. The flag is cleared first, so an earlier failure does not carry over.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolFalloDatos = False
        Try
            cnnBDEmp.ConnectionString = modstrcnnBDPdv
            cnnBDEmp.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDEmp)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolFalloDatos = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDEmp.Close()
            cnnBDEmp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Uses cnnBDEmp as it is, so the caller must have opened it already. This variant neither
    ''' opens nor closes the connection and does not set bolFalloDatos.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDEmp)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Rejects a name that is empty or starts with a space, so " Ana" and an all-blank entry both
    ''' fail while a trailing space is accepted. The long name is checked first, and only the first
    ''' failing field gets an error mark.
    ''' </summary>
    Private Function ValidaNom() As Boolean
        If txtNomL.Text = "" Or Len(txtNomL.Text) = 0 Or Mid(txtNomL.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtNomL, "Debe ingresar una nombre")
            Return False
        Else
            ErrorProv.SetError(txtNomL, "")
        End If
        If txtNomC.Text = "" Or Len(txtNomC.Text) = 0 Or Mid(txtNomC.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtNomC, "Debe ingresar una nombre")
            Return False
        Else
            ErrorProv.SetError(txtNomC, "")
        End If
        Return True
    End Function

    Private Sub Inicializar_Campos()
        lblPluX.Text = ""
        lblPluY.Text = ""
        lblPluZ.Text = ""
        chkBorTodo.Checked = False
        bolAct = False
        btnAct.Text = "Activar Todo"
        ' The empty text still raises TextChanged, but a length of 0 never equals MaxLength, so no
        ' lookup starts.
        txtCve.Text = ""
        txtNomL.Text = ""
        txtNomC.Text = ""
        txtMaxCta.Text = ""
        txtEmail.Text = ""
        txtMaxEfe.Text = ""
        cmbAut.SelectedIndex = 0
        txtPsw.Text = ""
        fraRep.Enabled = False
        fraRep2.Enabled = False
        btnAct.Enabled = False
        chkDup.Checked = False
        chkDup.Visible = False
        PicDup.Visible = False
        txtDup.Visible = False
        grdEmp.Enabled = True
        chkReEnv.Visible = False
        chkReEnv.Checked = False
        ' The vector length follows intMaxOpc here, unlike the 200-character default in
        ' Leer_Empleado.
        strVecEmp = StrDup(intMaxOpc, "0")
        chkRep07.Text = "07  Venta de Plus por Pos"
        Asignar_False()
        Asignar_FalseVecEmpPos()
        txtCve.Enabled = True
        ActivarInactivar_Campos(False)
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtNomL, "")
        ErrorProv.SetError(txtNomC, "")
        ErrorProv.SetError(txtMaxCta, "")
        ErrorProv.SetError(txtPsw, "")
        ErrorProv.SetError(txtEmail, "")
        Me.GuardarToolStripButton.Enabled = False
        Me.CortarToolStripButton.Enabled = False
        Me.EstadisticaToolStripButton.Enabled = False
        ' Reloads the grid and the record count, so the list reflects each save or delete.
        Exhibe_grid()
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' chkAct and chkTur are disabled in both modes, so they only display the stored status and
    ''' turn.
    ''' </summary>
    Private Sub ActivarInactivar_Campos(ByVal bolValor As Boolean)
        chkAct.Enabled = False
        chkTur.Enabled = False
        txtNomL.Enabled = bolValor
        txtNomC.Enabled = bolValor
        txtMaxCta.Enabled = bolValor
        txtEmail.Enabled = bolValor
        txtMaxEfe.Enabled = bolValor
        cmbAut.Enabled = bolValor
        fraChkBox.Enabled = bolValor
        fraChkBtn.Enabled = bolValor
        fraChkBtn2.Enabled = bolValor
        txtPsw.Enabled = bolValor
        fraRep.Enabled = bolValor
        fraRep2.Enabled = bolValor
        btnAct.Enabled = bolValor
        fraVecEmpPos1.Enabled = bolValor
        fraVecEmpPos2.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only input becomes the unquoted word NULL. Any other input has each
    ''' single quote doubled, is trimmed and is wrapped in quotes, e.g. "O'Neil " becomes 'O''Neil'.
    ''' A Nothing value throws on Trim and also returns NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        Try
            If strValor.Trim = "" Then
                Return "NULL"
            Else
                strValor = Replace(strValor, "'", "''")
                Return "'" & strValor.Trim & "'"
            End If
        Catch ex As Exception
            Return "NULL"
        End Try
    End Function

    Private Sub ConsultarEmpleadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarEmpleadosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ofrmPdvConsultarEmp As New frmPdv_ConsultarEmp2()
        ofrmPdvConsultarEmp.ShowDialog()
        ofrmPdvConsultarEmp.Dispose()
        ' An empty mCveEmp means the dialog returned no employee. Otherwise setting txtCve.Text
        ' goes through TextChanged. Once the code reaches MaxLength, that runs Leer_Empleado,
        ' which sets bolExisteEmp again from the row it finds.
        If mCveEmp = "" Then
            txtCve.Focus()
        Else
            bolExisteEmp = True
            txtCve.Text = mCveEmp
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
