' Loads the pending orders (status "0") for the current mImp value and shows up to numCtas of
' them, starting at row intPriCmd, each in a grid slot paired with a command button and a bump
' button. Exhibir_Comandas drives each refresh: Cargar_Comandas fills davCdx, Borrar_Grids blanks
' slots that will not be refilled, then each order's key goes into intVecCve and Exhibe_Comanda
' loads its detail rows and styles its button through Calcula_Tiempo or Boton_Azul.
' Verificar_Sonido recomputes elapsed minutes per slot and starts the bw1 worker once any slot
' reaches mintMin. Borrar_Comanda marks an order as status 1 with a deletion timestamp. Form-level
' fields such as intBtn, intTip, intCve, strCta and page carry state between these methods, so
' each caller sets them before calling the styling routines.
Partial Public Class frmCmd_F10
    Inherits System.Windows.Forms.Form

#Region " Declaracion de variables "

#Region "Variables de la base de datos principal"


#End Region

#Region "Variables de la base de datos secundaria"

#End Region

    'Variables globales para el manejo del movimiento de ctas y paginas

#End Region

    ''' <summary>
    ''' Styles slot intBtn as an order under the time limit or an empty slot. Types 6 to 9 get green
    ''' tones and every other type gets blue. Page 1 uses the darker colour with white text, and
    ''' other pages use the lighter colour with black text.
    ''' </summary>
    Private Sub Boton_Azul()

        ' The path is built from the first two characters of the current directory, e.g. "C:", so
        ' the image folder must sit at the root of that drive; the bump button always gets this
        ' white base image.
        Dim strAdj_Bump As String = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonBlanco.png"

        ' intTip must be set by the caller beforehand; Exhibe_Comanda takes it from the order's
        ' aTip column, with 1 as the fallback.
        Select Case intTip
            Case 6, 7, 8, 9
                If page <> 1 Then
                    strAdj = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC1.png"
                    btnCmd(intBtn).BackColor = Color.LimeGreen
                    btnCmd(intBtn).ForeColor = Color.Black
                Else
                    strAdj = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC9.png"
                    btnCmd(intBtn).BackColor = Color.Green
                    btnCmd(intBtn).ForeColor = Color.White
                End If
            Case Else
                If page <> 1 Then
                    strAdj = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC10.png"
                    btnCmd(intBtn).BackColor = Color.DarkCyan
                    btnCmd(intBtn).ForeColor = Color.Black
                Else
                    strAdj = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC12.png"
                    btnCmd(intBtn).BackColor = Color.Blue
                    btnCmd(intBtn).ForeColor = Color.White
                End If
        End Select

        ' Image.FromFile throws when a file is missing or unreadable; both backgrounds are then
        ' removed so the buttons show only their BackColor. The yellow flag is cleared on either
        ' path.
        Try
            Asignar_Imagen_Boton(btnCmd(intBtn), Image.FromFile(strAdj))
            Asignar_Imagen_Boton(btnBump(intBtn), Image.FromFile(strAdj_Bump))
            btnBumpYellow(intBtn) = False
        Catch ex As Exception
            btnCmd(intBtn).BackgroundImage = Nothing
            btnBump(intBtn).BackgroundImage = Nothing
            btnBumpYellow(intBtn) = False
        End Try
        btnBump(intBtn).ForeColor = Color.Black

    End Sub

    ''' <summary>
    ''' Marks slot intBtn yellow and gives both buttons the same image. btnBumpYellow becomes True
    ''' only when both images load; otherwise both backgrounds are removed and the flag stays False.
    ''' </summary>
    Private Sub Boton_Amarillo()

        strAdj = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC7.png"
        btnCmd(intBtn).BackColor = Color.Yellow
        Try
            btnCmd(intBtn).BackgroundImage = Image.FromFile(strAdj)
            btnBump(intBtn).BackgroundImage = Image.FromFile(strAdj)
            btnBumpYellow(intBtn) = True
        Catch ex As Exception
            btnCmd(intBtn).BackgroundImage = Nothing
            btnBump(intBtn).BackgroundImage = Nothing
            btnBumpYellow(intBtn) = False
        End Try
        btnCmd(intBtn).ForeColor = Color.Black
        btnBump(intBtn).ForeColor = Color.Black

    End Sub

    ''' <summary>
    ''' Marks order intCve as deleted rather than removing it. intCve must hold the target key
    ''' before the call, and the connection opened here must stay open while Actualiza_datos runs.
    ''' </summary>
    Private Sub Borrar_Comanda()

        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()

        'Aqui da de baja la comanda, para ello instruimos la sentencia Update para que modifique el sta y lo tipifique
        'con un 1 que significa baja de comanda. Parte del principio que toda comanda siempre es 0. Posteriormente
        'ejecutamos el sentencia tabla pdvcmc para cambiar sta a 1 y ponerle hora y fecha de baja (borrado)

        strFecBorG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        strHorG = Format(Now, "HH:mm:ss").ToString
        ' Every value, including the numeric status and key, is passed as text through PreparaStr.
        ' FecBor gets the full date and time, while Hor gets only the time.
        strPdv = "UPDATE PdvCmc SET PdvCmc_Sta = " + PreparaStr("1") + " ,PdvCmc_FecBor = " _
        + PreparaStr(strFecBorG) + " ,PdvCmc_Hor = " + PreparaStr(strHorG) + " WHERE PdvCmc_Cve = " + PreparaStr(CStr(intCve))

        dapPdv.DeleteCommand = New SqlClient.SqlCommand(strCta, cnnBDPdv)
        ' Actualiza_datos reads its SQL from the shared strDatos field, so the field must be set
        ' immediately before the call.
        strDatos = strPdv
        Actualiza_datos()

        cnnBDPdv.Close()
        cnnBDPdv.Dispose()

    End Sub

    ''' <summary>
    ''' Runs strDatos as a non-query on cnnBDPdv, which the caller must already have opened.
    ''' Failures are written to the error log under the Borrar_Comanda label and are not raised, so
    ''' the caller cannot tell whether the update succeeded.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "ERROR F10 Borrar_Comanda - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            cmdDatos.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Makes slot dgvId the current one. The call does nothing while GroupBox1 is showing or when
    ''' dgvId is beyond numCtas. intBtn and intBtnX both track the chosen slot, and the row cursor
    ''' is reset to 0 before the old selection is cleared.
    ''' </summary>
    Private Sub Sel_Dgv(ByVal dgvId As Integer)

        If GroupBox1.Visible = True Then Exit Sub
        If dgvId > numCtas Then Exit Sub

        intBtn = dgvId
        intBtnX = intBtn
        intSelectedRow = 0

        Eliminar_Selected()

        If mRes = 0 Then
            If dav(dgvId).Count <= 12 Then
            End If
        End If

        ' Any exception from selecting the first row is ignored, so Seleccionar_Grid and
        ' Borra_Consultar still run, including on an empty grid.
        Try
            If dgv(dgvId).RowCount > 0 Then
                dgv(dgvId).Rows(0).Selected = True
            End If
        Catch ex As Exception
        End Try

        Seleccionar_Grid(dgvId)

        Borra_Consultar()

        Me.LblImp.Focus()

    End Sub

    ''' <summary>
    ''' Buttons 1 to 9 pass their own number as the slot index.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click

        Sel_Dgv(1)

    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click

        Sel_Dgv(2)

    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click

        Sel_Dgv(3)

    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click

        Sel_Dgv(4)

    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click

        Sel_Dgv(5)

    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click

        Sel_Dgv(6)

    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click

        Sel_Dgv(7)

    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click

        Sel_Dgv(8)

    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click

        Sel_Dgv(9)

    End Sub

    ''' <summary>
    ''' The tenth button selects slot numCtas rather than a fixed 10, so it follows the configured
    ''' slot count, just as Borrar_Grids treats numCtas as the slot after 9.
    ''' </summary>
    Private Sub btn10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn10.Click

        Sel_Dgv(numCtas)

    End Sub

    ''' <summary>
    ''' Rebuilds the display only when the order count changes. When this is not the first run and
    ''' the reloaded count equals intNumCmd, Verifica_Tiempo(1) updates the timers and the grids are
    ''' kept. For example, 5 orders followed by 5 gives a timer refresh only, while 5 followed by 6
    ''' gives a full rebuild. Only counts are compared, so swapping one order for another leaves the
    ''' grids unchanged.
    ''' </summary>
    Private Sub Exhibir_Comandas()

        Cargar_Comandas()

        ' When intNumCmd is 0 the rebuild always runs, even if no orders were found.
        If bolPriVez = False AndAlso intNumCmd <> 0 Then
            If davCdx.Count >= numCtas AndAlso davCdx.Count = intNumCmd Then
                Verifica_Tiempo(1)
                Exit Sub
            ElseIf davCdx.Count = intNumCmd Then
                Verifica_Tiempo(1)
                Exit Sub
            End If
        End If

        intNumCmd = davCdx.Count

        Borrar_Grids()

        ' Each slot's key is reset to 0, so any slot left without an order keeps 0 in intVecCve.
        For i = 1 To numCtas
            intVecCve(i) = 0
        Next

        intCmd = 0
        bolSonRec = False
        ' Rows are read from intPriCmd onward, and intCmd counts slot positions, so row intPriCmd
        ' fills slot 1.
        For i As Integer = intPriCmd To davCdx.Count - 1

            intTip = 0

            ' Each column is read in its own Try, so a missing or null value falls back to 0, ""
            ' or Today without skipping the order.
            Try
                intCve = davCdx(i)("aCve")
            Catch ex As Exception
                intCve = 0
            End Try
            Try
                strCta = davCdx(i)("aCta")
            Catch ex As Exception
                strCta = ""
            End Try
            Try
                strPos = davCdx(i)("aPos")
            Catch ex As Exception
                strPos = ""
            End Try
            Try
                datFec = davCdx(i)("aFec")
            Catch ex As Exception
                datFec = Today
            End Try
            Try
                intSon1 = davCdx(i)("aSon1")
            Catch ex As Exception
                intSon1 = 0
            End Try
            Try
                If IsDBNull(davCdx(i)("aArc1")) Then
                    strSonido1 = ""
                Else
                    strSonido1 = davCdx(i)("aArc1").ToString.Trim
                End If
            Catch ex As Exception
                strSonido1 = ""
            End Try
            ' A sound is considered only when the order names a sound file and aSon1 is 0. The
            ' sixth character of mVecImp gates playback alone; Actualizar_Sonido1 still runs
            ' whenever no page change is in progress.
            If strSonido1 <> "" AndAlso intSon1 = 0 Then
                strSonido = strSonido1
                'Si está cambiando la página no hay sonido
                If bolCambiandoPagina = False Then
                    'Si el activador de sonido está encendido
                    If Mid(mVecImp, 6, 1) = "1" Then
                        Enviar_Sonido()
                    End If
                    Actualizar_Sonido1()
                End If
            End If
            Try
                strEmp = davCdx(i)("aEmp")
            Catch ex As Exception
                strEmp = ""
            End Try
            Try
                strNomC = davCdx(i)("aNomC").Trimend
            Catch ex As Exception
                strNomC = ""
            End Try

            ' Rows beyond the first numCtas are not shown, but Verificar_Sonido runs once for each
            ' of them.
            intCmd = intCmd + 1
            If intCmd > numCtas Then
                Dim iCount As Integer = intMinutos.Count
                Verificar_Sonido()
            End If
            ' strCta, strPos, strNomC and datFec from this row stay in the shared fields that
            ' Exhibe_Comanda passes to Calcula_Tiempo for the button text.
            If intCmd <= numCtas Then
                intVecCve(intCmd) = intCve
                Exhibe_Comanda(intCmd)
            End If

        Next

        Verificar_Sonido()

    End Sub

    ''' <summary>
    ''' Recomputes elapsed minutes for each shown slot, using mRec as the alert sound. bolSonRec
    ''' becomes True when any slot reaches mintMin; for example, with mintMin 15 an order 17 minutes
    ''' old sets it. When mRec is empty nothing is timed and bolSonRec stays False.
    ''' </summary>
    Private Sub Verificar_Sonido()

        bolSonRec = False
        For i As Integer = intPriCmd To davCdx.Count - 1

            ' Only the first numCtas rows from intPriCmd are checked; row i maps to slot
            ' i - intPriCmd + 1, e.g. row intPriCmd to slot 1.
            If i - intPriCmd > numCtas - 1 Then Exit For

            Try
                datFec = davCdx(i)("aFec")
            Catch ex As Exception
                datFec = Today
            End Try

            If mRec <> "" Then
                strSonido = mRec
                'Obtiene Tiempo
                Calcular_Tiempo()
                Try
                    ' The Try guards against a slot index outside the intMinutos array; on failure
                    ' that slot is skipped.
                    intMinutos(i - intPriCmd + 1) = intMin + (intHor * 60)
                    If intMinutos(i - intPriCmd + 1) >= mintMin Then
                        bolSonRec = True
                    End If
                Catch ex As Exception
                End Try
            End If

        Next

        'Si activo el sonido y hay comandas por sonarse, activa el aviso
        If Mid(mVecImp, 6, 1) = "1" AndAlso bolSonRec = True Then
            ' RunWorkerAsync throws on a worker that is already running, so the alert is started
            ' only when bw1 is idle; repeated refreshes therefore do not queue alerts.
            If bolCambiandoPagina = False Then
                If bw1.IsBusy <> True Then
                    bw1.RunWorkerAsync()
                End If
            End If
        End If

    End Sub

    Private Sub Borrar_Grids()

        ' Every slot cleared here is loaded by Exhibe_Comanda with key -1. With n orders from intPriCmd on,
        ' slots n to numCtas are reloaded and the loop then refills slot n. With numCtas or more
        ' orders and bolExtraCmd off, every slot will be refilled, so nothing is cleared.
        intCve = -1

        ' Counting from the page offset, intPriCmd 10 with 13 rows gives 3, so slots 3 to 9 and
        ' numCtas are blanked. A result of 1, 0 or below, such as an offset past the end, blanks
        ' every slot.
        If davCdx.Count - intPriCmd >= numCtas AndAlso bolExtraCmd = False Then
            Exit Sub
        ElseIf davCdx.Count - intPriCmd <= 1 Then
            Exhibe_Comanda(1)
            Exhibe_Comanda(2)
            Exhibe_Comanda(3)
            Exhibe_Comanda(4)
            Exhibe_Comanda(5)
            Exhibe_Comanda(6)
            Exhibe_Comanda(7)
            Exhibe_Comanda(8)
            Exhibe_Comanda(9)
            Exhibe_Comanda(numCtas)
            Exit Sub
        ElseIf davCdx.Count - intPriCmd = 2 Then
            Exhibe_Comanda(2)
            Exhibe_Comanda(3)
            Exhibe_Comanda(4)
            Exhibe_Comanda(5)
            Exhibe_Comanda(6)
            Exhibe_Comanda(7)
            Exhibe_Comanda(8)
            Exhibe_Comanda(9)
            Exhibe_Comanda(numCtas)
            Exit Sub
        ElseIf davCdx.Count - intPriCmd = 3 Then
            Exhibe_Comanda(3)
            Exhibe_Comanda(4)
            Exhibe_Comanda(5)
            Exhibe_Comanda(6)
            Exhibe_Comanda(7)
            Exhibe_Comanda(8)
            Exhibe_Comanda(9)
            Exhibe_Comanda(numCtas)
            Exit Sub
        ElseIf davCdx.Count - intPriCmd = 4 Then
            Exhibe_Comanda(4)
            Exhibe_Comanda(5)
            Exhibe_Comanda(6)
            Exhibe_Comanda(7)
            Exhibe_Comanda(8)
            Exhibe_Comanda(9)
            Exhibe_Comanda(numCtas)
            Exit Sub
        ElseIf davCdx.Count - intPriCmd = 5 Then
            Exhibe_Comanda(5)
            Exhibe_Comanda(6)
            Exhibe_Comanda(7)
            Exhibe_Comanda(8)
            Exhibe_Comanda(9)
            Exhibe_Comanda(numCtas)
            Exit Sub
        ElseIf davCdx.Count - intPriCmd = 6 Then
            Exhibe_Comanda(6)
            Exhibe_Comanda(7)
            Exhibe_Comanda(8)
            Exhibe_Comanda(9)
            Exhibe_Comanda(numCtas)
            Exit Sub
        ElseIf davCdx.Count - intPriCmd = 7 Then
            Exhibe_Comanda(7)
            Exhibe_Comanda(8)
            Exhibe_Comanda(9)
            Exhibe_Comanda(numCtas)
            Exit Sub
        ElseIf davCdx.Count - intPriCmd = 8 Then
            Exhibe_Comanda(8)
            Exhibe_Comanda(9)
            Exhibe_Comanda(numCtas)
            Exit Sub
        ElseIf davCdx.Count - intPriCmd = 9 Then
            Exhibe_Comanda(9)
            Exhibe_Comanda(numCtas)
            Exit Sub
        ElseIf davCdx.Count - intPriCmd = numCtas Then
            Exhibe_Comanda(numCtas)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Loads the rows whose aImp equals mImp and whose aSta is "0" into davCdx, then shows their
    ''' count in Label2. On a load error the message is logged and davCdx keeps whatever view it
    ''' held before.
    ''' </summary>
    Private Sub Cargar_Comandas()

        'Obtiene comandas que no estan de baja y con status pendientes (0)
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            strCdx = "SELECT * FROM vwCmc WHERE aImp = " + PreparaStr(mImp) + " AND aSta = " + PreparaStr("0")
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If dasCdx IsNot Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F Cargar_Comandas - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            ' The view stays usable after this Finally block because disposing a DataSet does not
            ' clear its tables.
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try

        Label2.Text = davCdx.Count.ToString

    End Sub

    ''' <summary>
    ''' Refreshes only when no grid has a yellow background; a single yellow grid skips both the
    ''' refresh and the disabling of btnBorrar.
    ''' </summary>
    Private Sub Verificar_Borrar()

        Dim i As Integer
        'Verifica si hay cuentas amarillas para no borrarlas de la pantalla
        For i = 1 To numCtas
            If dgv(i).BackgroundColor = Color.Yellow Then
                Exit Sub
            End If
        Next
        Exhibir_Comandas()
        btnBorrar.Enabled = False

    End Sub

    Private Sub Calcular_Tiempo()

        'Obtiene el tiempo total de la comanda basado en la diferencia de la hora actual con la hora de la comanda
        Try
            ' Hours come from TotalHours, so they can pass 23; e.g. 26 h 7 min gives "26:07".
            ' Above 99 hours the text is "99:59" and intHor and intMin become 99 and 59. On an
            ' exception the previous order's values stay.
            Dim dif As TimeSpan = Now - datFec
            intHor = Math.Floor(dif.TotalHours)
            ' dif.Minutes is the 0 to 59 minute component, paired with the floored total hours;
            ' for example, 95 minutes gives intHor 1, intMin 35 and "01:35".
            intMin = dif.Minutes

            ' Because of the cap, the minute total later derived from these values is at most 99 *
            ' 60 + 59 = 5999.
            If intHor > 99 Then
                strHor = "99"
                intHor = 99
                strMin = "59"
                intMin = 59
                strTie = "99:59"
            Else
                strTie = String.Format("{0:D2}:{1:D2}", intHor, intMin)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Loads the detail rows for intCve into slot dgvId, using that slot's own connection, adapter
    ''' and dataset. The key -1 set by Borrar_Grids returns no rows, so the slot ends up blank.
    ''' After loading, the method may append a price-level row and then styles the slot's button.
    ''' </summary>
    Private Sub Exhibe_Comanda(ByVal dgvId As Integer)

        Try
            cnn(dgvId).ConnectionString = modstrcnnBDPdv
            cnn(dgvId).Open()
            str(dgvId) = "SELECT * FROM vwCmx WHERE aCve = " + PreparaStr(intCve)
            dap(dgvId).SelectCommand = New SqlClient.SqlCommand(str(dgvId), cnn(dgvId))
            das(dgvId) = New DataSet()
            dap(dgvId).Fill(das(dgvId), tab(dgvId))
            dat(dgvId) = das(dgvId).Tables(tab(dgvId))
            If das(dgvId) IsNot Nothing Then
                dav(dgvId) = New DataView()
                dav(dgvId) = das(dgvId).Tables(tab(dgvId)).DefaultView
                dgv(dgvId).DataSource = dav(dgvId)
                FormatDataGridView(dgv(dgvId))
                ' Logging happens only when the debug marker file exists. Each order key is logged
                ' once per run through lstCtas, and a key is added only when Grabar_ErrLog reports
                ' success, so a failed write is retried on the next refresh.
                If dav(dgvId).Count > 0 AndAlso IO.File.Exists(Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
                    If lstCtas.Contains(dav(dgvId)(0).Item(0)) = False Then
                        ' Columns are read by position: 0 key, 1 account, 2 position, and 4 the
                        ' date taken from the last row.
                        Dim datFechaC As Date = dav(dgvId)(dav(dgvId).Count - 1).Item(4)
                        Dim dif As TimeSpan = DateTime.Now - datFechaC
                        Dim lsTiempo As String = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(dif.TotalHours)), dif.Minutes, dif.Seconds)
                        strMsgLog = " Muestra comanda clave: " + dav(dgvId)(0).Item(0).ToString.PadLeft(10, " ") +
                                    " cuenta: " + dav(dgvId)(0).Item(1).ToString.PadLeft(6, "0") +
                                    " pos: " + dav(dgvId)(0).Item(2).ToString +
                                    " plus: " + dav(dgvId).Count.ToString.PadLeft(3, " ") +
                                    " fecha: " + datFechaC.ToString("yyyy/MM/dd HH:mm:ss") +
                                    " tiempo: " + lsTiempo.ToString +
                                    " dgv: " + dgvId.ToString.PadLeft(2, "0") +
                                    " pagina: " + page.ToString.PadLeft(2, "0")
                        If Grabar_ErrLog(strMsgLog) Then
                            lstCtas.Add(CType(dav(dgvId)(0).Item(0), Integer))
                        End If
                    End If
                End If
                ' Even slots start with light gray rows and odd slots with white rows, so
                ' neighbouring grids alternate their striping.
                If dgvId Mod 2 = 0 Then
                    dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleLightGray
                    dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
                Else
                    dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleWhite
                    dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
                End If
                For Each rig As DataGridViewRow In dgv(dgvId).Rows
                    Dim DRConCan As DataGridViewRow
                    DRConCan = rig
                    ' A line whose column 7 contains "** CANCELADO **" is drawn red on white, and
                    ' the account from column 1 is appended after two carriage returns.
                    If DRConCan.Cells(7).Value IsNot Nothing Then
                        If DRConCan.Cells(7).Value.ToString.Contains("** CANCELADO **") Then
                            DRConCan.DefaultCellStyle.BackColor = Color.Red
                            DRConCan.DefaultCellStyle.ForeColor = Color.White
                            DRConCan.Cells(7).Value = DRConCan.Cells(7).Value.ToString.Trim + vbCr + vbCr + "Cuenta: " & DRConCan.Cells(1).Value
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F" & dgvId & " Exhibe_Comanda" & dgvId & " - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
            ' After an error the view is replaced or emptied, so the code below sees Count 0 and
            ' blanks the slot.
            If dav(dgvId) Is Nothing OrElse dav(dgvId).Table Is Nothing Then dav(dgvId) = New DataView Else dav(dgvId).Table.Clear()
        Finally
            dap(dgvId).Dispose()
            das(dgvId).Dispose()
            cnn(dgvId).Close()
            cnn(dgvId).Dispose()
        End Try

        'Usar el campo del nivel de precio para el texto
        If Mid(mVecPdv, 34, 1) <> "1" Then
            ' Unless character 34 of mVecPdv is "1", a non-empty order gets an extra row whose
            ' aNomL is the mdavTpo description at index aTip - 1; for example, aTip 2 reads
            ' mdavTpo(1). The fallbacks are type 1 and "Comedor". The added row raises Count by
            ' one.
            If dav(dgvId).Count > 0 Then
                Try
                    intTip = dav(dgvId)(0)("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try
                Try
                    strNomTip = mdavTpo(intTip - 1)("aDes").Trim
                Catch ex As Exception
                    strNomTip = "Comedor"
                End Try
                'Aqui se modifica el nivel de precio
                Try
                    Dim dv As DataRowView = dav(dgvId).AddNew
                    dv.BeginEdit()
                    dv("aNomL") = strNomTip
                    dv.EndEdit()
                Catch ex As Exception
                End Try
            End If
        End If

        'Cargar los botones tomando en cuenta las grids de consumo
        intBtn = dgvId
        'Obtener datos del primer renglón
        Asignar_Can2(dgvId)
        ' With rows present, the button text and colour come from the elapsed time. With no rows,
        ' the text is cleared and the grid turns white; Count is 0 in this branch, so intTip ends
        ' as 1 and Boton_Azul applies its blue styling.
        If dav(dgvId).Count > 0 Then
            Calcula_Tiempo()
        Else
            btnCmd(dgvId).Text = ""
            dgv(dgvId).BackgroundColor = Color.White
            Try
                intTip = 1
                If dav(dgvId).Count > 0 Then
                    intTip = dav(dgvId)(0)("aTip")
                End If
            Catch ex As Exception
                intTip = 1
            End Try
            Boton_Azul()
        End If

    End Sub

    ''' <summary>
    ''' Builds the text for btnCmd(intBtn) from the shared strCta, strTie and strNomC or strPos
    ''' fields, and stores the slot's elapsed minutes. At or above mintMin the alert image is
    ''' applied, with yellow text off page 1 and white text on page 1. Below the limit, blue styling
    ''' is reapplied only when the grid is white, so a yellow grid keeps its look.
    ''' </summary>
    Private Sub Calcula_Tiempo()

        Calcular_Tiempo()
        If Mid(mVecPdv, 126, 1) = "1" Then
            ' When character 126 of mVecPdv is "1", the name is cut to 8 characters, e.g.
            ' "ABCDEFGHIJ" becomes "ABCDEFGH", and is joined with two spaces; otherwise the
            ' position is used with three spaces.
            If Len(strNomC) > 8 Then
                strNomC = Mid(strNomC, 1, 8)
            End If
            btnCmd(intBtn).Text = strCta + "  " + strTie + "  " + strNomC
        Else
            btnCmd(intBtn).Text = strCta + "   " + strTie + "   " + strPos
        End If
        ' For example, 1 hour 35 minutes is stored as 95, and the alert starts once that value
        ' reaches mintMin.
        intMinutos(intBtn) = intMin + (intHor * 60)
        If intMinutos(intBtn) >= mintMin Then
            strAdj = Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC20.png"
            Try
                Asignar_Imagen_Boton(btnCmd(intBtn), Image.FromFile(strAdj))
            Catch ex As Exception
                btnCmd(intBtn).BackgroundImage = Nothing
            End Try

            If page <> 1 Then
                btnCmd(intBtn).ForeColor = Color.Yellow
            Else
                btnCmd(intBtn).ForeColor = Color.White
            End If
        Else
            If dgv(intBtn).BackgroundColor = Color.White Then
                dgv(intBtn).BackgroundColor = Color.White
                Boton_Azul()
            End If
        End If

    End Sub

End Class
