Imports System.Data.SqlClient

Partial Public Class frmPdv_AltaEstPre
    Inherits System.Windows.Forms.Form

    Private Sub grdPos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdPos.Click
        'Leer estado y estrategia de precios del POS seleccionado en el grid...
        If grdPos.CurrentRowIndex <> -1 Then
            grdPos.Select(grdPos.CurrentRowIndex)
            txtCve.Text = davPos(grdPos.CurrentRowIndex)("aCve").ToString.Trim
            txtCve.Focus()
        End If
    End Sub

    Private Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click
        Dim intD As Int32

        intD = cmbDiaSem.SelectedIndex
        ' Index 7 is the all-days entry: the same window goes into every day from 1 to 7.
        If intD = 7 Then
            For intI = 0 To 6
                ' The label array is 1-based while combo indexes start at 0. Each time is saved as
                ' five characters, so only two-character hour and minute items give an "HH:MM"
                ' that fits.
                lblEp(intI + 1, cmbNum.SelectedIndex + 1, 1).Text = cmbHorIni.SelectedItem & ":" & cmbMinIni.SelectedItem
                lblEp(intI + 1, cmbNum.SelectedIndex + 1, 2).Text = cmbHorFin.SelectedItem & ":" & cmbMinFin.SelectedItem
                lblEp(intI + 1, cmbNum.SelectedIndex + 1, 3).Text = cmbTab.SelectedItem
            Next intI
        Else
            lblEp(cmbDiaSem.SelectedIndex + 1, cmbNum.SelectedIndex + 1, 1).Text = cmbHorIni.SelectedItem & ":" & cmbMinIni.SelectedItem
            lblEp(cmbDiaSem.SelectedIndex + 1, cmbNum.SelectedIndex + 1, 2).Text = cmbHorFin.SelectedItem & ":" & cmbMinFin.SelectedItem
            lblEp(cmbDiaSem.SelectedIndex + 1, cmbNum.SelectedIndex + 1, 3).Text = cmbTab.SelectedItem
        End If
    End Sub

    Private Sub btnStd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStd.Click
        'Poner estrategia estandar para todos los dias...
        cmbDiaSem.SelectedIndex = 7
        Inicializar_Std()
    End Sub

    Private Sub Inicializar_Std()
        cmbNum.SelectedIndex = 0
        cmbHorIni.SelectedIndex = 0
        cmbMinIni.SelectedIndex = 0
        ' Indexes 23 and 59 give 23:59 only while the hour and minute lists run from 0 at index 0.
        cmbHorFin.SelectedIndex = 23
        cmbMinFin.SelectedIndex = 59
        cmbTab.SelectedIndex = 0
    End Sub

#Region "Exhibe_grid..."

    Private Sub Exhibe_grid()

        'Mostrar Grid de POS's...

        Try

            'Abrir conexion a BD PdV local POS...
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()

            'Armar instruccion SQL para leer cada registro y exhibir valores en la ventana...
            strPos = "SELECT * FROM vwPos "

            'Declarar adaptador de datos para ese Select...
            dapPos.SelectCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
            dasPos = New DataSet
            dapPos.Fill(dasPos, "tabPos")
            datPos = dasPos.Tables("tabPos")

            'Definir view de ese datatable: tabPos...
            If Not dasPos Is Nothing Then
                davPos = New DataView
                davPos = dasPos.Tables("tabPos").DefaultView()

                'Llenar grid...
                grdPos.DataSource = davPos

                'Seleccionar fila 1...
                If grdPos.CurrentRowIndex <> -1 Then grdPos.Select(0)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPos.Dispose()
            dasPos.Dispose()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try

        'Exhibir cant de registros leidos...
        lblReg.Text = davPos.Count.ToString

    End Sub

#End Region

    Private Sub Leer_Pos()

        'Obtener datos y estrategia del punto de venta indicado...

        Try

            'Inicializa band de posteo existente...
            bolExistePos = False

            'Inicializar variables de campos extraidos...
            Inicializar_VariablesSeg()

            'Inicializa descripcion...
            lblDes.Text = ""

            'Obtener datos y estado del punto de venta indicado...
            mVecPos = StrDup(200, "0")

            'Abrir tabla de POS...
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()

            'Leer POS (control de acceso)...
            strPos = "SELECT * FROM PdvPos WHERE PdvPos_Cve = " & PreparaStr(strCvePos)
            cmdPos = New SqlClient.SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
            darPos = cmdPos.ExecuteReader()
            If darPos.HasRows Then
                If darPos.Read Then
                    'Leer descricpion del POS...
                    Try
                        lblDes.Text = darPos.GetString(1).Trim
                    Catch ex As Exception
                        lblDes.Text = ""
                    End Try
                    'Leer estrategia de precios para este POS...
                    Try
                        ' Column 12 of SELECT * is taken as the schedule, so this depends on the
                        ' column order of PdvPos. A NULL makes GetString throw, which is treated
                        ' as an empty schedule.
                        strEstPre = darPos.GetString(12).TrimEnd
                    Catch ex As Exception
                        strEstPre = StrDup(700, " ")
                    End Try
                    ' Pads to the 700 characters the layout needs. A stored value longer than 700
                    ' gives StrDup a negative count, which throws and is reported by the outer
                    ' handler.
                    strEstPre = strEstPre & StrDup(700 - Len(strEstPre), " ")
                    'Exhibir estrategia de precios para este POS...
                    Exhibir_EstPre()
                    'Encender bandera POS si es registrado...
                    bolExistePos = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPos.Dispose()
            dapPos.Dispose()
            If Not darPos Is Nothing Then darPos.Close()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try

    End Sub

    Private Sub Leer_Pos2()

        'Obtener datos del punto de venta indicado...

        Try

            'Inicializa band de posteo existente...
            bolExistePos = False

            'Inicializar variables de campos extraidos...
            Inicializar_VariablesSeg()

            'Inicializa descripcion...
            strDes2 = ""

            'Obtener datos y estado del punto de venta indicado...
            mVecPos = StrDup(200, "0")

            'Abrir tabla de POS...
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()

            'Leer POS (control de acceso)...
            strPos = "SELECT * FROM PdvPos WHERE PdvPos_Cve = " & PreparaStr(strCvePos)
            cmdPos = New SqlClient.SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
            darPos = cmdPos.ExecuteReader()
            If darPos.HasRows Then
                If darPos.Read Then
                    'Leer descricpion del POS...
                    Try
                        strDes2 = darPos.GetString(1).Trim
                    Catch ex As Exception
                        strDes2 = ""
                    End Try
                    'Encender bandera POS si es registrado...
                    bolExistePos = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPos.Dispose()
            dapPos.Dispose()
            If Not darPos Is Nothing Then darPos.Close()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try

    End Sub

#Region "Proceso de grabar..."

    Private Sub Proceso_grabar()

        Dim bolResp As Boolean = True

        'Armar cadena de texto de estrategia de precios...
        Cargar_strEstPre()

        ' The terminal is the one typed in txtCve or, in copy mode, the target typed in txtDup.
        ' In copy mode the labels still show the source schedule, so the update writes it onto
        ' the target.
        Try

            'Actualizar estr de precios del pos en tabla PdvPos...
            strPos = "UPDATE PdvPos SET PdvPos_EstPre = '" & Replace(strEstPre, "'", "''") & "' WHERE PdvPos_Cve = " & PreparaStr(If(chkDup.Checked, txtDup.Text, txtCve.Text))

            'Proceso para salvar cambios...
            dapPos.UpdateCommand = New SqlClient.SqlCommand(strPos, cnnBDPdv)
            strDatos = strPos
            Actualiza_datos()
            If bolFalloDatos Then Exit Sub

            'Registrar cambio PdvPos...
            bolCamSeg = True

            'Grabar cambio en registro de seguridad (cuando aplique)...
            If bolCamSeg Then
                strTipo = "M"
                If Not chkDup.Checked Then
                    strActividad = "Modificación Estrategia de Precios:  " & txtCve.Text & "  " & lblDes.Text
                ElseIf chkDup.Checked = bolResp Then
                    ' In copy mode the log names the target terminal and the description read by
                    ' Leer_Pos2.
                    strActividad = "Modificación Estrategia de Precios:  " & txtDup.Text & "  " & strDes2
                End If
                Registra_seguridad()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTab.Dispose()
        End Try

        'Grabar en archivos cdx...
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        ' Actualiza_datos2 uses cnnBDPdv without opening it, so it must be open here. Borrar_Cdx
        ' runs before Grabar_Cdx so the rebuilt rows do not collide with the old keys.
        cnnBDPdv.Open()

        'Borrar registros PdvPep...
        Borrar_Cdx()

        'Grabar en tablas cdx...
        Grabar_Cdx()

        'Cerrar conexion bd de Pdv...
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()

        'Inicializar campos...
        Inicializar_Campos()

    End Sub

    Private Sub Borrar_Cdx()

        'Eliminar registros de PdvPep...
        Dim bolResp As Boolean = True

        'Borrar estrategia del POS en tabla cdx...
        If Not chkDup.Checked Then
            strPos = "DELETE PdvPep WHERE PdvPep_Pos = " & PreparaStr(txtCve.Text)
        ElseIf chkDup.Checked = bolResp Then
            strPos = "DELETE PdvPep WHERE PdvPep_Pos = " & PreparaStr(txtDup.Text)
        End If

        dapPos.DeleteCommand = New SqlClient.SqlCommand(strPos, cnnBDPdv)
        strDatos = strPos
        Actualiza_datos2()

    End Sub

    Private Sub Grabar_Cdx()

        'Grabar en tablas cdx...
        Dim bolResp As Boolean = True

        'Cadena de la llave de PdvPep (PdvPep_Cve)...
        For intD = 1 To 7
            For intN = 1 To 5

                'Inicia llave...
                If Not chkDup.Checked Then
                    ' The key is terminal + day + window, e.g. terminal "07", day 3, window 2
                    ' gives "0732".
                    strCve = txtCve.Text & intD.ToString() & intN.ToString()
                    strCvePos = txtCve.Text
                ElseIf chkDup.Checked = bolResp Then
                    strCve = txtDup.Text & intD.ToString() & intN.ToString()
                    strCvePos = txtDup.Text
                End If

                'Insertar registro en tabla PdvPep...
                strHr1 = lblEp(intD, intN, 1).Text.Trim
                strHr2 = lblEp(intD, intN, 2).Text.Trim
                strTabPre = lblEp(intD, intN, 3).Text.Trim
                ' A window is stored only when start, end and table are all present.
                If strHr1 <> "" AndAlso strHr2 <> "" AndAlso strTabPre <> "" Then
                    ' Values are positional, so their order must match the columns of PdvPep.
                    strPos = "INSERT INTO PdvPep VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strCvePos) & "," & PreparaStr(intD.ToString()) & "," & PreparaStr(intN.ToString()) & "," & PreparaStr(strHr1) & "," & PreparaStr(strHr2) & "," & PreparaStr(strTabPre) & ")"
                    dapPos.InsertCommand = New SqlClient.SqlCommand(strPos, cnnBDPdv)
                    strDatos = strPos
                    Actualiza_datos2()
                End If

            Next intN
        Next intD

        Beep()

    End Sub

    Private Sub Cargar_strEstPre()

        For intD = 1 To 7
            For intN = 1 To 5
                For intC = 1 To 3
                    ' Each day takes a 100-character block and each window 11 characters: start
                    ' time (5), end time (5) and price table (1). Day 2, window 3, table: 100 + 22
                    ' + 10 + 1 = 133. The last field, day 7 window 5 table, sits at 655, inside
                    ' the 700-character string.
                    intE = 100 * (intD - 1) + 11 * (intN - 1) + 5 * (intC - 1) + 1
                    Select Case intC
                        Case 1, 2
                            ' The Mid statement overwrites in place and never grows strEstPre, so
                            ' the string must already hold 700 characters. A label shorter than
                            ' its field replaces only its own length, and an empty label leaves
                            ' the earlier characters as they were.
                            Mid(strEstPre, intE, 5) = lblEp(intD, intN, intC).Text
                        Case 3
                            ' Only the first character of the table label is kept.
                            Mid(strEstPre, intE, 1) = lblEp(intD, intN, intC).Text
                    End Select
                Next intC
            Next intN
        Next intD

    End Sub

#End Region

    Private Sub Exhibir_EstPre()

        For intD = 1 To 7
            For intN = 1 To 5
                For intC = 1 To 3
                    intE = 100 * (intD - 1) + 11 * (intN - 1) + 5 * (intC - 1) + 1
                    Select Case intC
                        Case 1, 2
                            ' Unused positions come back as spaces; Grabar_Cdx trims them, so an
                            ' empty window is not inserted.
                            lblEp(intD, intN, intC).Text = Mid(strEstPre, intE, 5)
                        Case 3
                            lblEp(intD, intN, intC).Text = Mid(strEstPre, intE, 1)
                    End Select
                Next intC
            Next intN
        Next intD

    End Sub

    Private bolFalloDatos As Boolean

    ''' <summary>
    ''' Opens, closes and disposes cnnBDPdv itself, so it must not be called while a caller is using
    ''' that connection.
    ''' </summary>
    Private Sub Actualiza_datos()

        'Abrir tabla indicada en strDatos para alta, baja o cambio...
        bolFalloDatos = False
        Try

            'Abrir conexion a BD requerido...
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            'Grabar cambios...
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            bolFalloDatos = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Requires cnnBDPdv already open; it neither opens nor closes the connection.
    ''' </summary>
    Private Sub Actualiza_datos2()

        'Actualizar tabla indicada en strDatos...
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolFalloDatos = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try

    End Sub

    Private Sub Inicializar_Campos()

        'Inicializa campos y prepara nueva captura...
        txtCve.Text = ""
        lblDes.Text = ""
        txtCve.Enabled = True

        'Inicializar labels...
        ActivarInactivar_Campos(False)

        'Quita descrip de errorProvider...
        ErrorProv.SetError(txtCve, "")

        chkDup.Checked = False
        chkDup.Visible = False

        'Desactivar botones...
        GuardarToolStripButton.Enabled = False
        BorrarToolStripButton.Enabled = False

        'Poner dia en curso 0:00 - 23:59 ...
        cmbDiaSem.SelectedIndex = (Now.DayOfWeek + 6) Mod 7 'Lunes = 0
        Inicializar_Std()

        Inicializar_Labels()

    End Sub

    Private Sub Inicializar_Labels()

        For intD = 1 To 7
            For intN = 1 To 5
                For intC = 1 To 3
                    lblEp(intD, intN, intC).Text = ""
                Next intC
            Next intN
        Next intD

    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String

        'Prepara una cadena de bytes (strValor) para SQL...
        If strValor.Trim = "" Then
            ' Blank input becomes an unquoted SQL NULL rather than an empty string.
            PreparaStr = "NULL"
            Exit Function
        End If
        ' Single quotes are doubled so the value stays inside one SQL literal.
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"

    End Function

    Private Sub ConsultarTerminalesPOSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarTerminalesPOSToolStripMenuItem.Click

        'Exhibir cursor en forma de reloj de arena...
        Cursor.Current = Cursors.WaitCursor

        'Exhibir grid con catalogo de POS...
        Dim frm As New frmPdv_ConsultarPos
        frm.ShowDialog()
        frm.Dispose()

        'Reanendar campo de clave de pdV en curso de introdución de teclado...
        If mCvePos = "" Then
            txtCve.Focus()
        Else
            bolExistePos = True
            txtCve.Text = mCvePos
        End If

        'Cambiar cursor por flecha (puntero)...
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ConsultarLocalizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Exhibir cursor en forma de reloj de arena...
        Cursor.Current = Cursors.WaitCursor

        'Exhibe catalogo de localizaciones de ventas a distintas empresas...
        Dim frm As New frmPdv_ConsultarLoc
        frm.ShowDialog()
        frm.Dispose()

        'Pasar a siguiente campo...
        If mCveLoc = "" Then
            txtCve.Focus()
        Else
            bolExisteLoc = True
            txtCve.Text = mCveLoc
        End If

        'Cambiar cursor por flecha (puntero)...
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ActivarInactivar_Campos(ByVal bolValor As Boolean)

        'Inactivar campos adicionales...
        fraReg.Enabled = bolValor
        btnStd.Enabled = bolValor

    End Sub

    Private Sub Inicializar_VariablesSeg()

        'Inicializar campos y prepara nueva captura...    
        strNomPosSeg = ""

    End Sub

    ''' <summary>
    ''' Callers set strTipo and strActividad before calling.
    ''' </summary>
    Public Sub Registra_seguridad()

        'Grabar logs en bd de seguridad (requiere enviar: strTipo and strActividad)... 
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo   '"M", "A", "B"
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()

    End Sub

#Region "Cargar_Label..."

    Private Sub Cargar_Label()

        lblEp(1, 1, 1) = lbl111
        lblEp(1, 2, 1) = lbl121
        lblEp(1, 3, 1) = lbl131
        lblEp(1, 4, 1) = lbl141
        lblEp(1, 5, 1) = lbl151
        lblEp(1, 1, 2) = lbl112
        lblEp(1, 2, 2) = lbl122
        lblEp(1, 3, 2) = lbl132
        lblEp(1, 4, 2) = lbl142
        lblEp(1, 5, 2) = lbl152
        lblEp(1, 1, 3) = lbl113
        lblEp(1, 2, 3) = lbl123
        lblEp(1, 3, 3) = lbl133
        lblEp(1, 4, 3) = lbl143
        lblEp(1, 5, 3) = lbl153

        lblEp(2, 1, 1) = lbl211
        lblEp(2, 2, 1) = lbl221
        lblEp(2, 3, 1) = lbl231
        lblEp(2, 4, 1) = lbl241
        lblEp(2, 5, 1) = lbl251
        lblEp(2, 1, 2) = lbl212
        lblEp(2, 2, 2) = lbl222
        lblEp(2, 3, 2) = lbl232
        lblEp(2, 4, 2) = lbl242
        lblEp(2, 5, 2) = lbl252
        lblEp(2, 1, 3) = lbl213
        lblEp(2, 2, 3) = lbl223
        lblEp(2, 3, 3) = lbl233
        lblEp(2, 4, 3) = lbl243
        lblEp(2, 5, 3) = lbl253

        lblEp(3, 1, 1) = lbl311
        lblEp(3, 2, 1) = lbl321
        lblEp(3, 3, 1) = lbl331
        lblEp(3, 4, 1) = lbl341
        lblEp(3, 5, 1) = lbl351
        lblEp(3, 1, 2) = lbl312
        lblEp(3, 2, 2) = lbl322
        lblEp(3, 3, 2) = lbl332
        lblEp(3, 4, 2) = lbl342
        lblEp(3, 5, 2) = lbl352
        lblEp(3, 1, 3) = lbl313
        lblEp(3, 2, 3) = lbl323
        lblEp(3, 3, 3) = lbl333
        lblEp(3, 4, 3) = lbl343
        lblEp(3, 5, 3) = lbl353

        lblEp(4, 1, 1) = lbl411
        lblEp(4, 2, 1) = lbl421
        lblEp(4, 3, 1) = lbl431
        lblEp(4, 4, 1) = lbl441
        lblEp(4, 5, 1) = lbl451
        lblEp(4, 1, 2) = lbl412
        lblEp(4, 2, 2) = lbl422
        lblEp(4, 3, 2) = lbl432
        lblEp(4, 4, 2) = lbl442
        lblEp(4, 5, 2) = lbl452
        lblEp(4, 1, 3) = lbl413
        lblEp(4, 2, 3) = lbl423
        lblEp(4, 3, 3) = lbl433
        lblEp(4, 4, 3) = lbl443
        lblEp(4, 5, 3) = lbl453

        lblEp(5, 1, 1) = lbl511
        lblEp(5, 2, 1) = lbl521
        lblEp(5, 3, 1) = lbl531
        lblEp(5, 4, 1) = lbl541
        lblEp(5, 5, 1) = lbl551
        lblEp(5, 1, 2) = lbl512
        lblEp(5, 2, 2) = lbl522
        lblEp(5, 3, 2) = lbl532
        lblEp(5, 4, 2) = lbl542
        lblEp(5, 5, 2) = lbl552
        lblEp(5, 1, 3) = lbl513
        lblEp(5, 2, 3) = lbl523
        lblEp(5, 3, 3) = lbl533
        lblEp(5, 4, 3) = lbl543
        lblEp(5, 5, 3) = lbl553

        lblEp(6, 1, 1) = lbl611
        lblEp(6, 2, 1) = lbl621
        lblEp(6, 3, 1) = lbl631
        lblEp(6, 4, 1) = lbl641
        lblEp(6, 5, 1) = lbl651
        lblEp(6, 1, 2) = lbl612
        lblEp(6, 2, 2) = lbl622
        lblEp(6, 3, 2) = lbl632
        lblEp(6, 4, 2) = lbl642
        lblEp(6, 5, 2) = lbl652
        lblEp(6, 1, 3) = lbl613
        lblEp(6, 2, 3) = lbl623
        lblEp(6, 3, 3) = lbl633
        lblEp(6, 4, 3) = lbl643
        lblEp(6, 5, 3) = lbl653

        lblEp(7, 1, 1) = lbl711
        lblEp(7, 2, 1) = lbl721
        lblEp(7, 3, 1) = lbl731
        lblEp(7, 4, 1) = lbl741
        lblEp(7, 5, 1) = lbl751
        lblEp(7, 1, 2) = lbl712
        lblEp(7, 2, 2) = lbl722
        lblEp(7, 3, 2) = lbl732
        lblEp(7, 4, 2) = lbl742
        lblEp(7, 5, 2) = lbl752
        lblEp(7, 1, 3) = lbl713
        lblEp(7, 2, 3) = lbl723
        lblEp(7, 3, 3) = lbl733
        lblEp(7, 4, 3) = lbl743
        lblEp(7, 5, 3) = lbl753

    End Sub

#End Region

#Region "Carga_controles..."

    Private Sub Carga_controles()

        'Carga nombre de contrles de menu asociados...
        ctrlMenu(1) = ConsultarTerminalesPOSToolStripMenuItem

    End Sub

#End Region

    Private Sub Autoriza_Opciones()

        'Autoriza o no los catalogos del menu...
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 24
                    Autoriza_opcion()
            End Select
        Next intJ

    End Sub

    Private Sub Autoriza_opcion()

        'Autoriza una opcion del catalogo de pdVs...
        If Mid$(modOpciones, intAut, 1) = "1" Then
            ' Menu item intJ is enabled only when character intAut of modOpciones is "1". intJ is
            ' the loop index from Autoriza_Opciones.
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If

    End Sub

    Private Sub Autoriza_botones()

    End Sub

    Private Sub chkDup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDup.CheckedChanged

        'Activar campos para seleccionar pos y replicar estrategia...
        Dim bolResp As Boolean = True

        If Not chkDup.Checked Then

            'Prepara campos para proceso de replicación de estrategia...
            txtDup.Text = ""
            PicDup.Visible = False
            txtDup.Visible = False
            grdPos.Enabled = True
            GuardarToolStripButton.Enabled = True
            BorrarToolStripButton.Enabled = True
            bolExistePos = True

        ElseIf chkDup.Checked = bolResp Then

            'Prepara campos para proceso de replicación de estrategia...
            txtDup.Text = ""
            PicDup.Visible = True
            txtDup.Visible = True
            grdPos.Enabled = False
            GuardarToolStripButton.Enabled = False
            BorrarToolStripButton.Enabled = False
            ' Stays false, with Save disabled, until txtDup_TextChanged confirms the target
            ' exists.
            bolExistePos = False
            txtDup.Focus()

        End If

    End Sub

    Private Sub txtDup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDup.KeyDown

        'Permitir captura de caracteres validos...
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) Then
            ' Len is used as a condition: any nonzero length counts as true.
            If Len(txtDup.Text) Then
                ' Pads to two digits, e.g. "7" becomes "07". This assumes at most two characters,
                ' since a longer text gives StrDup a negative count. The new text fires
                ' TextChanged, which looks the terminal up once the length reaches MaxLength.
                txtDup.Text = StrDup(2 - Len(txtDup.Text), "0") & txtDup.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    Private Sub txtDup_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDup.KeyPress

        'Permitir captura de caracteres validos...
        If (e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape)) Then
            ' Enter, Tab and Escape are swallowed; only digits and control keys such as Backspace
            ' reach the box.
            e.Handled = True

        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            Else
                e.Handled = True
            End If

        End If

    End Sub

    Private Sub txtDup_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDup.TextChanged

        'Teclear clave del punto de venta...
        If Not bLoad Then

            'Reescribe clave de punto de venta...
            If Len(txtDup.Text) = txtDup.MaxLength Then

                'Leer registro de PdvPos...
                strCvePos = txtDup.Text
                ' The look-up runs only once the code is complete, so partial keystrokes do not
                ' query the database. Leer_Pos2 sets strCvePos and bolExistePos but leaves the
                ' labels alone, so the source schedule stays on screen for copying.
                Leer_Pos2()
                If bolExistePos Then

                    ' Copying a terminal onto itself is refused; Save stays disabled until a
                    ' different existing terminal is entered.
                    If txtDup.Text = txtCve.Text Then
                        Beep()
                        ErrorProv.SetError(txtDup, "Las terminales son iguales.")
                        txtDup.Focus()
                    Else
                        GuardarToolStripButton.Enabled = True
                        BorrarToolStripButton.Enabled = False
                        ErrorProv.SetError(txtDup, "")
                    End If

                Else
                    Beep()
                    ErrorProv.SetError(txtDup, "La terminal " & strCvePos & " no existe...")
                    txtDup.Focus()
                End If
            End If
        End If

    End Sub

#Region "acButtons..."

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click

        'Inicializa campos para alta...
        Cursor.Current = Cursors.WaitCursor

        'Inicializar campos minimos para captura...
        Inicializar_Campos()

        'Exhibir datos en grid...
        Exhibe_grid()

        'Cambiar cursor por flecha (puntero)...
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click

        'Guardar alta-cambio...
        Cursor.Current = Cursors.WaitCursor

        'Validar y actualizar registros de grabado...
        Proceso_grabar()

        'Cambiar cursor por flecha (puntero)...
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click

        Beep()

        'Borrar pos si tiene o no movimientos en curso...
        strPosX = strCvePos
        Respuesta = MessageBox.Show("¿ Desea borrar estrategia de precios de " & vbCr & "   terminal " & txtCve.Text & " " & lblDes.Text.Trim & " ?" & vbCr & vbCr & "Confirmar...", "Borrar estrategia de precios...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        ' DialogResult.Yes and MsgBoxResult.Yes share the value 6, so this comparison holds. The
        ' default button is No.
        If Respuesta = MsgBoxResult.Yes Then

            'Abrir base cdx...
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            ' Opened here because Borrar_Cdx and Actualiza_datos2 run on this connection without
            ' opening it.
            cnnBDPdv.Open()
            bolFalloDatos = False

            'Borrar registros en PdvPep existentes...
            Borrar_Cdx()

            'Actualizar estr de precios del pos en tabla PdvPos...
            strPos = "UPDATE PdvPos SET PdvPos_EstPre = " & PreparaStr("") & " WHERE PdvPos_Cve = " & PreparaStr(txtCve.Text)

            'Proceso para salvar cambios...
            dapPos.UpdateCommand = New SqlClient.SqlCommand(strPos, cnnBDPdv)
            ' PreparaStr("") yields NULL, so the schedule column becomes NULL; Leer_Pos later
            ' reads that as a blank 700-character schedule.
            strDatos = strPos
            Actualiza_datos2()

            'Cerrar conexion bd de Pdv...
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

            'Registrar borrado en log de seguridad...
            strTipo = "B"
            strActividad = "Borar Estrategia de Precios:  " & txtCve.Text & "  " & lblDes.Text

            'Grabar log de actividad...
            If Not bolFalloDatos Then Registra_seguridad()

            'Inicializar controles para nueva captura...
            Inicializar_Campos()

        End If

    End Sub

#End Region

End Class
