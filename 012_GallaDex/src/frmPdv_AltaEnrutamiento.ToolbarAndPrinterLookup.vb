' Saves and deletes routing entries, each pairing a POS terminal key with a PLU key, and also
' handles the toolbar and printer-lookup actions of the routing form. The scope of a save or
' delete comes from the POS and PLU text boxes and from the chkTodPos and chkBorTabRef checkboxes.
' The scope can be a single PLU, every five-character PLU under a one-to-four-character prefix,
' one terminal, all terminals, or the terminals listed in davPos2. Helpers are called without
' arguments, so values such as strPosX, strPluX, strClave, strPlus, strTipo and strActividad are
' assigned on the form just before each call. Most paths end by reloading the grid through
' Exhibe_Cdx, Procesa_grid and Verificar_Borrar. The printer menu items return a lookup dialog's
' answer through mCveImp and fill txtIa1 to txtIa5 in sequence.
Imports System.Data.SqlClient
Partial Public Class frmPdv_AltaEnrutamiento
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Save handler: chooses the save path from the length of the PLU text, where lengths 1 to 4
    ''' mean a prefix covering many PLUs and length 5 means one full PLU key.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        '-- Guardar
        If chkTodPos.Checked = True Then
            txtPos.Text = ""
        End If
        ' Validation runs first; on failure nothing is written and the grid is not refreshed.
        If ValidaEnruta() = False Then
            Beep()
            Exit Sub
        End If
        Try

            '-- Grabar --
            strCvePlu = txtPlu.Text.Trim
            Asignar_strVecImp()
            ' Any length outside 1 to 5, including an empty box, matches no Case, so nothing is
            ' written but the refresh after End Select still runs.
            Select Case Len(txtPlu.Text)
                Case 1
                    Confirmar()
                    If Respuesta = MsgBoxResult.Yes Then
                        ' Builds the PLU query for a one-character prefix. Only five-character,
                        ' non-modifier keys qualify, and keys starting with 9, 88 or 89 are
                        ' excluded. For prefix "8", key 81234 is selected while 88123 and 89001
                        ' are not.
                        strPlus = "SELECT * FROM vwPlu " & _
                                  "WHERE SUBSTRING(aCve,1,1) = " & PreparaStr(txtPlu.Text.Trim) & " AND aLen = " & PreparaStr(5) & " AND aMod = " & PreparaStr("0") & " AND NOT SUBSTRING(aCve,1,1) = " & PreparaStr("9") & " AND NOT SUBSTRING(aCve,1,2) = " & PreparaStr("88") & " AND NOT SUBSTRING(aCve,1,2) = " & PreparaStr("89")
                        ' strPlus must be assigned before Cargar_plus. davPlus.Count is read after
                        ' Grabar_Plus, so the logged total is the number of rows loaded here.
                        Cargar_plus()
                        Grabar_Plus()
                        ' The log text is built from the text boxes before Proceso_cancelar runs,
                        ' so it records the values that were just saved.
                        strMsg = "Pos:" & txtPos.Text & _
                                 "  Plu:" & txtPlu.Text & _
                                 "  Imp:" & txtImp.Text & _
                                 "  Imp2:  Sta:" & strSta
                        strTipo = "P"
                        strActividad = "Actualización automática Tabla de Referencia:  " & davPlus.Count.ToString & " Plus  " & _
                                        strMsg
                        ' Registra_seguridad is called only after strTipo and strActividad have
                        ' been set just above.
                        Registra_seguridad()
                        Proceso_cancelar()
                        Beep()
                    End If
                ' Same flow as Case 1, but it matches on the first two characters of aCve; for
                ' example, "12" selects 12345 and 12999.
                Case 2
                    Confirmar()
                    If Respuesta = MsgBoxResult.Yes Then
                        strPlus = "SELECT * FROM vwPlu " & _
                                  "WHERE SUBSTRING(aCve,1,2) = " & PreparaStr(txtPlu.Text.Trim) & " AND aLen = " & PreparaStr(5) & " AND aMod = " & PreparaStr("0") & " AND NOT SUBSTRING(aCve,1,1) = " & PreparaStr("9") & " AND NOT SUBSTRING(aCve,1,2) = " & PreparaStr("88") & " AND NOT SUBSTRING(aCve,1,2) = " & PreparaStr("89")
                        Cargar_plus()
                        Grabar_Plus()
                        strMsg = "Pos:" & txtPos.Text & _
                                  "  Plu:" & txtPlu.Text & _
                                  "  Imp:" & txtImp.Text & _
                                  "  Imp2:  Sta:" & strSta
                        strTipo = "P"
                        strActividad = "Actualización automática Tabla de Referencia:  " & davPlus.Count.ToString & " Plus  " & _
                                        strMsg
                        Registra_seguridad()
                        Proceso_cancelar()
                        Beep()
                    End If
                ' Same flow with a three-character prefix.
                Case 3
                    Confirmar()
                    If Respuesta = MsgBoxResult.Yes Then
                        strPlus = "SELECT * FROM vwPlu " & _
                                  "WHERE SUBSTRING(aCve,1,3) = " & PreparaStr(txtPlu.Text.Trim) & " AND aLen = " & PreparaStr(5) & " AND aMod = " & PreparaStr("0") & " AND NOT SUBSTRING(aCve,1,1) = " & PreparaStr("9") & " AND NOT SUBSTRING(aCve,1,2) = " & PreparaStr("88") & " AND NOT SUBSTRING(aCve,1,2) = " & PreparaStr("89")
                        Cargar_plus()
                        Grabar_Plus()
                        strMsg = "Pos:" & txtPos.Text & _
                                  "  Plu:" & txtPlu.Text & _
                                  "  Imp:" & txtImp.Text & _
                                  "  Imp2:  Sta:" & strSta
                        strTipo = "P"
                        strActividad = "Actualización automática Tabla de Referencia:  " & davPlus.Count.ToString & " Plus  " & _
                                        strMsg
                        Registra_seguridad()
                        Proceso_cancelar()
                        Beep()
                    End If
                ' Same flow with a four-character prefix, the narrowest prefix before the full
                ' five-character key.
                Case 4
                    Confirmar()
                    If Respuesta = MsgBoxResult.Yes Then
                        strPlus = "SELECT * FROM vwPlu " & _
                                  "WHERE SUBSTRING(aCve,1,4) = " & PreparaStr(txtPlu.Text.Trim) & " AND aLen = " & PreparaStr(5) & " AND aMod = " & PreparaStr("0") & " AND NOT SUBSTRING(aCve,1,1) = " & PreparaStr("9") & " AND NOT SUBSTRING(aCve,1,2) = " & PreparaStr("88") & " AND NOT SUBSTRING(aCve,1,2) = " & PreparaStr("89")
                        Cargar_plus()
                        Grabar_Plus()
                        strMsg = "Pos:" & txtPos.Text & _
                                  "  Plu:" & txtPlu.Text & _
                                  "  Imp:" & txtImp.Text & _
                                  "  Imp2:  Sta:" & strSta
                        strTipo = "P"
                        strActividad = "Actualización automática Tabla de Referencia:  " & davPlus.Count.ToString & " Plus  " & _
                                        strMsg
                        Registra_seguridad()
                        Proceso_cancelar()
                        Beep()
                    End If
                ' Full key: if a POS is typed, one entry is written for that terminal; otherwise
                ' the entry is applied across a group of terminals.
                Case 5
                    If txtPos.Text <> "" Then
                        '-- Abrir BD --
                        cnnBDRef.ConnectionString = modstrcnnBDPdv
                        ' cnnBDRef is opened before the modifier check so that every exit from
                        ' this branch closes it.
                        cnnBDRef.Open()
                        ' strMod is form state set outside this handler. A value of "1" rejects
                        ' the save, flags txtPlu and closes the connection before leaving.
                        If strMod = "1" Then
                            Beep()
                            ErrorProv.SetError(txtPlu, "Es modificador")
                            cnnBDRef.Close()
                            Exit Sub
                        Else
                            ErrorProv.SetError(txtPlu, "")
                        End If
                        '-- Grabar --
                        Try
                            ' The current grid row is remembered so it can be reselected after
                            ' Exhibe_Cdx reloads the grid; if reading it throws, 0 is used.
                            intCRI = grdCdx.CurrentRowIndex
                        Catch w As Exception
                            intCRI = 0
                        End Try
                        ' Grabar_plu runs while cnnBDRef is open, and the connection is closed and
                        ' disposed only after it finishes.
                        Grabar_plu()
                        Proceso_cancelar()
                        '-- Cerrar BD --
                        cnnBDRef.Close()
                        cnnBDRef.Dispose()
                        Exhibe_Cdx()
                        ' Reselection happens only when the reloaded grid has a current row. A
                        ' stored -1 becomes 0, and if the old index no longer exists the exception
                        ' is swallowed and the selection is left as it is.
                        If grdCdx.CurrentRowIndex <> -1 Then
                            If intCRI = -1 Then intCRI = 0
                            Try
                                grdCdx.CurrentRowIndex = intCRI
                                grdCdx.UnSelect(intCRI)
                                grdCdx.Select(intCRI)
                            Catch q As Exception
                            End Try
                        End If
                        Procesa_grid()
                        Verificar_Borrar()
                        txtPos.Focus()
                    Else
                        '-- Abrir BD --
                        cnnBDPdv.ConnectionString = modstrcnnBDPdv
                        ' Both connections are opened here and closed at the end of whichever
                        ' inner branch runs. The outer Catch also closes both connections if any
                        ' step throws.
                        cnnBDPdv.Open()
                        cnnBDRef.ConnectionString = modstrcnnBDPdv
                        cnnBDRef.Open()
                        '-- Grabar --
                        If chkTodPos.Checked = False Then
                            ' Without chkTodPos, the typed POS is paired with every PLU row in
                            ' davPlus after the user confirms.
                            Beep()
                            Respuesta = MessageBox.Show("Este proceso dará de alta todos " & vbCr &
                                                        "los Plus que inicien con " & strCvePlu & vbCr & vbCr &
                                                        "Confirmar...", "Registrar Plus.",
                                                         MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                            If Respuesta = MsgBoxResult.Yes Then
                                Try
                                    strPosX = txtPos.Text
                                Catch ex As Exception
                                    strPosX = ""
                                End Try
                                Try
                                    strImpX = txtImp.Text
                                Catch q As Exception
                                    strImpX = ""
                                End Try
                                Try
                                    strImpCons = txtImp2.Text
                                Catch e3 As Exception
                                    strImpCons = ""
                                End Try
                                ' intMax sets the progress bar range before
                                ' Parametros_ProgressBar, and each loop pass advances the bar by
                                ' one step.
                                intMax = davPlus.Count
                                Parametros_ProgressBar()
                                ' The loop runs only when strPosX is non-empty. Each key is POS
                                ' followed by PLU; for example, POS "03" with aCve "12345" gives
                                ' strClave "0312345".
                                If strPosX <> "" Then
                                    For intI = 0 To davPlus.Count - 1
                                        PBar1.PerformStep()
                                        Try
                                            ' The inner Try discards a failure on a single row, so
                                            ' the remaining rows are still processed.
                                            Try
                                                strPluX = davPlus.Item(intI).Item("aCve")
                                                strCveX = strPosX & strPluX
                                                strClave = strCveX
                                                Grabar_TabRef()
                                            Catch w As Exception
                                            End Try
                                        Catch ex As Exception
                                            MessageBox.Show(ex.Message.ToString)
                                        End Try
                                    Next
                                End If
                            End If
                            ' This branch closes both connections but does not log the change.
                            cnnBDPdv.Close()
                            cnnBDRef.Close()
                        Else
                            ' With chkTodPos checked, the single PLU typed is written once for
                            ' each terminal listed in davPos2.
                            Beep()
                            Respuesta = MessageBox.Show("Desea dar de alta el enrutamiento de todos los plus" & vbCr &
                                                        "que inicien con " & strCvePlu & " " & lblPlu.Text & vbCr &
                                                        "en las terminales pos seleccionadas ?." & vbCr & vbCr,
                                                        "Confirmar",
                                                         MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                            If Respuesta = MsgBoxResult.Yes Then
                                Try
                                    strPluX = txtPlu.Text.Trim
                                Catch q As Exception
                                    strPluX = ""
                                End Try
                                intMax = davPos2.Count
                                Parametros_ProgressBar()
                                For intPos = 0 To davPos2.Count - 1
                                    PBar1.PerformStep()
                                    Try
                                        ' A row whose aCve cannot be read leaves strPosX empty,
                                        ' and that row is skipped at the check below.
                                        strPosX = davPos2.Item(intPos).Item("aCve")
                                    Catch w As Exception
                                        strPosX = ""
                                    End Try
                                    Try
                                        strImpX = txtImp.Text
                                    Catch e2 As Exception
                                        strImpX = ""
                                    End Try
                                    Try
                                        strImpCons = txtImp2.Text
                                    Catch e3 As Exception
                                        strImpCons = ""
                                    End Try
                                    If strPosX <> "" Then
                                        ' Same key layout as above: terminal key first, then the
                                        ' trimmed PLU.
                                        strCveX = strPosX & strPluX
                                        strClave = strCveX
                                        Grabar_TabRef()
                                    End If
                                Next
                            End If
                            PBar1.Visible = False
                            '-- Cerrar BD --
                            cnnBDPdv.Close()
                            cnnBDPdv.Dispose()
                            cnnBDRef.Close()
                            cnnBDRef.Dispose()
                            ' The change is logged only if the user confirmed. The message reports
                            ' 1 Plus because one PLU key was applied across the terminals.
                            If Respuesta = MsgBoxResult.Yes Then
                            strMsg = "Pos:" & txtPos.Text & _
                                     "  Plu:" & txtPlu.Text & _
                                     "  Imp:" & txtImp.Text & _
                                     "  Imp2:  Sta:" & strSta
                            strTipo = "P"
                            strActividad = "Actualización automática Tabla de Referencia:  1 Plus  " & _
                                            strMsg
                            Registra_seguridad()
                            End If
                            Proceso_cancelar()
                            Beep()
                        End If
                    End If
            End Select
            ' The grid is refreshed after every Case, including lengths that matched no Case and
            ' confirmations the user declined.
            Exhibe_Cdx()
            Procesa_grid()
            Verificar_Borrar()
            txtPos.Focus()
        Catch ex As Exception
            ' Closing both connections in the Catch ensures neither is left open when a step
            ' throws partway through.
            cnnBDPdv.Close()
            cnnBDRef.Close()
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Delete handler: chkBorTabRef takes priority over everything else; otherwise the scope
    ''' depends on whether a POS and a PLU were typed and on chkTodPos.
    ''' </summary>
    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        '-- Borrar 
        Dim bTodoPlu As Boolean
        ' bTodoPlu is always True, so the comparison further down holds whenever chkTodPos is
        ' checked.
        bTodoPlu = True
        If chkBorTabRef.Checked = True Then
            '-- Borrar toda la tabla de referencia --
            Beep()
            Respuesta = MessageBox.Show("Desea borrar todos los enrutamientos " & vbCr & _
                                        "de todas las terminales POS ?." & vbCr, "Confirmar.",
                                         MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            If Respuesta = MsgBoxResult.Yes Then
                Try
                    ' TRUNCATE removes every row of PdvRef, which deletes all routings for all
                    ' terminals at once.
                    strRef = "TRUNCATE TABLE PdvRef" '-- Truncate recupera mas rapido la memoria del log.
                    dapPos.DeleteCommand = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
                    ' strDatos carries the statement into Actualiza_datos.
                    strDatos = strRef
                    Actualiza_datos()
                    Exhibe_Cdx()
                    Proceso_cancelar()
                    strMsg = "Todos los enrutamientos fueron borrados"
                    strTipo = "P"
                    strActividad = strMsg
                    Registra_seguridad()
                    Beep()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                Finally
                    ' Finally disposes dapPos whether or not the truncate succeeded.
                    dapPos.Dispose()
                End Try
            End If
            ' Verificar_Borrar runs even if the user answered No.
            Verificar_Borrar()
        Else
            '---- Pos no ingresado ---
            Select Case Len(txtPos.Text)
                ' No POS typed: a PLU is required. The Case then chooses between all terminals and
                ' the selected terminals.
                Case 0
                    ' The comparisons evaluate left to right as (Len > 0) = False, which is true
                    ' only when the PLU box is empty. In that case the handler exits without
                    ' refreshing the grid.
                    If Len(txtPlu.Text) > 0 = False Then
                        MessageBox.Show("Debe seleccionar un registro a borrar",
                                        "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    Else
                        ' chkTodPos unchecked: Borra_TodoEnruta removes the PLU's routings from
                        ' every terminal.
                        If chkTodPos.Checked = False Then
                            '--Plu : Todas las posiciones--
                            Respuesta = MessageBox.Show("Desea borrar los enrutamientos de todos los plus que" & vbCr &
                                                        "inicien con " & txtPlu.Text.Trim & " " & lblPlu.Text.Trim & vbCr &
                                                        "En todas las terminales POS ?. " & vbCr,
                                                        "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                            If Respuesta = MsgBoxResult.Yes Then
                                Borra_TodoEnruta()
                            End If
                        Else
                            ' The selected-terminals path; the prompt shows how many terminals
                            ' davPos2 holds.
                            If chkTodPos.Checked = bTodoPlu Then
                                '-- Borrar de las posiciones POS seleccionadas --
                                Respuesta = MessageBox.Show("Desea borrar los enrutamientos de todos los plus que" & vbCr & _
                                                            "inicien con " & txtPlu.Text.Trim & " " & lblPlu.Text.Trim & vbCr & _
                                                            "En las " & davPos2.Count.ToString & " terminales POS seleccionadas ?" & vbCr,
                                                            "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                                If Respuesta = MsgBoxResult.Yes Then
                                    '-- Abrir BD --
                                    cnnBDPdv.ConnectionString = modstrcnnBDPdv
                                    ' Only cnnBDPdv is opened for the per-terminal deletes, and it
                                    ' is closed and disposed after the loop.
                                    cnnBDPdv.Open()
                                    For intPos = 0 To davPos2.Count - 1
                                        Try
                                            ' strPosX and strDes are set for each row before
                                            ' Borra_TodoEnrutaPosSel is called. A row whose key
                                            ' cannot be read is skipped.
                                            strPosX = davPos2.Item(intPos).Item("aCve")
                                        Catch ex As Exception
                                            strPosX = ""
                                        End Try
                                        Try
                                            strDes = davPos2.Item(intPos).Item("aDes").Trim
                                        Catch ex As Exception
                                            strDes = ""
                                        End Try
                                        If strPosX <> "" Then
                                            Borra_TodoEnrutaPosSel()
                                        End If
                                    Next
                                    '-- Cerrar BD --
                                    cnnBDPdv.Close()
                                    cnnBDPdv.Dispose()
                                End If 'messsage
                            End If 'todas pos
                        End If 'todos plu
                    End If 'plu
                ' POS typed: whether or not a PLU was entered, both prompts end in the same call
                ' to Borra_TodoEnrutaUnaPos; only the confirmation text differs here.
                Case Else
                    '----- Pos ingresado -----
                    If Len(txtPlu.Text) > 0 = False Then
                        '-- Sin Plu --
                        Respuesta = MessageBox.Show("Desea borrar los enrutamientos de todos los plus de la" & vbCr &
                                                    "terminal POS " & txtPos.Text & " " & lblPos.Text & " ?" & vbCr,
                                                    "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                        If Respuesta = MsgBoxResult.Yes Then
                            Borra_TodoEnrutaUnaPos()
                        End If
                    Else
                        '-- Plu determinado --
                        Respuesta = MessageBox.Show("Desea borrar los enrutamientos de todos los plus que" & vbCr & _
                                                    "inicien con " & txtPlu.Text.Trim & " " & lblPlu.Text.Trim & vbCr & _
                                                    "de la terminal POS " & txtPos.Text & " " & lblPos.Text & " ?" & vbCr,
                                                    "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                        If Respuesta = MsgBoxResult.Yes Then
                            Borra_TodoEnrutaUnaPos()
                        End If
                    End If 'plu
            End Select
            '-- Termina --
            Exhibe_Cdx()
            ' Grid reload, reset and focus run after every path of the Select except the early
            ' Exit Sub when both boxes are empty.
            Proceso_cancelar()
            txtPos.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Prints the grid's current view by handing davCdx to the report dialog through modDataView,
    ''' with modRep and a filter caption in modFiltros.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        '-- Imprime lo que este el en DataView
        Cursor.Current = Cursors.WaitCursor
        modRep = 36
        modFiltros = "ENRUTAMIENTO  "
        ' Only non-empty filter boxes are added to the caption; for example, POS filter "03" and
        ' printer filter "2" give "ENRUTAMIENTO   Pos:03 Imp:2".
        If txtPosF.Text <> "" Then modFiltros = modFiltros & " Pos:" & txtPosF.Text.Trim
        If txtPluF.Text <> "" Then modFiltros = modFiltros & " Plu:" & txtPluF.Text.Trim
        If txtImpF.Text <> "" Then modFiltros = modFiltros & " Imp:" & txtImpF.Text.Trim
        modDataView = davCdx
        ' The report form is shown modally and disposed as soon as it closes.
        Dim frmPdv_ImpReportes As New frmPdv_ImpReportes
        frmPdv_ImpReportes.ShowDialog()
        frmPdv_ImpReportes.Dispose()
        Cursor.Current = Cursors.Default
        Verificar_Borrar()
    End Sub
    ''' <summary>
    ''' Reloads the grid, resets the entry fields and moves focus back to the POS box.
    ''' </summary>
    Private Sub ExhibirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExhibirToolStripButton.Click
        Exhibe_Cdx()
        Proceso_cancelar()
        txtPos.Focus()
    End Sub
    ''' <summary>
    ''' Opens frmPdv_ModImp modally, then reloads the grid so it shows the current data after the
    ''' dialog closes.
    ''' </summary>
    Private Sub SustituirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SustituirToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPdv_ModImp
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
        Exhibe_Cdx()
        Verificar_Borrar()
    End Sub
    ''' <summary>
    ''' bLoad suppresses grid reprocessing while the form is loading. Outside loading, any change to
    ''' a printer box, including one made by the lookups below, reruns Procesa_grid.
    ''' </summary>
    Private Sub txtIa1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIa1.TextChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub
    Private Sub txtIa2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIa2.TextChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub
    Private Sub txtIa3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIa3.TextChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub
    Private Sub txtIa4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIa4.TextChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub
    Private Sub txtIa5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIa5.TextChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub
    ''' <summary>
    ''' Printer lookup for txtIa1: mStaRep is 0 while the search dialog is open and is set back to 1
    ''' afterwards. The chosen key comes back in mCveImp.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem2.Click
        Dim Frm As New frmPdv_ConsultarImp
        mStaRep = 0 '-- El status de busqueda
        Frm.ShowDialog()
        mStaRep = 1
        Frm.Dispose()

        '-- Respuesta --
        If mCveImp = "" Then
            ' An empty mCveImp means nothing was chosen, so focus stays on the same box. Otherwise
            ' the box is filled, which fires its TextChanged, and focus moves to the next box.
            txtIa1.Focus()
        Else
            txtIa1.Text = mCveImp
            txtIa2.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same lookup, filling txtIa2 and then moving to txtIa3.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem3.Click
        Dim Frm As New frmPdv_ConsultarImp
        mStaRep = 0 '-- El status de busqueda
        Frm.ShowDialog()
        mStaRep = 1
        Frm.Dispose()

        '-- Respuesta --
        If mCveImp = "" Then
            txtIa2.Focus()
        Else
            txtIa2.Text = mCveImp
            txtIa3.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same lookup, filling txtIa3 and then moving to txtIa4.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem5.Click
        Dim Frm As New frmPdv_ConsultarImp
        mStaRep = 0 '-- El status de busqueda
        Frm.ShowDialog()
        mStaRep = 1
        Frm.Dispose()

        '-- Respuesta --
        If mCveImp = "" Then
            txtIa3.Focus()
        Else
            txtIa3.Text = mCveImp
            txtIa4.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same lookup, filling txtIa4 and then moving to txtIa5.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem6.Click
        Dim Frm As New frmPdv_ConsultarImp
        mStaRep = 0 '-- El status de busqueda
        Frm.ShowDialog()
        mStaRep = 1
        Frm.Dispose()

        '-- Respuesta --
        If mCveImp = "" Then
            txtIa4.Focus()
        Else
            txtIa4.Text = mCveImp
            txtIa5.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same lookup for the last printer box, txtIa5; after a choice, focus moves to txtImpF2.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem8.Click
        Dim Frm As New frmPdv_ConsultarImp
        mStaRep = 0 '-- El status de busqueda
        Frm.ShowDialog()
        mStaRep = 1
        Frm.Dispose()

        '-- Respuesta --
        If mCveImp = "" Then
            txtIa5.Focus()
        Else
            txtIa5.Text = mCveImp
            txtImpF2.Focus()
        End If
    End Sub

End Class
