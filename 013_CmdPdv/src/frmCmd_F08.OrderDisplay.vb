' Builds a display of up to eight pending orders for one printer, each in its own grid with a
' button that shows account, elapsed time and position or customer name. Exhibir_Comandas drives
' it: Cargar_Comandas fills davCdx, Borrar_Grids resets the slots the new data won't reach, then
' each row from intPriCmd on sets shared fields (intCve, strCta, datFec, strNomC and others) that
' Exhibe_Comanda and Calcula_Tiempo read, so those fields must be set before each slot is drawn.
' Selecting a grid turns it yellow and pauses Timer1, and Proceso_Activar or a second selection
' restores it. Verificar_Sonido starts bw1 when a shown order reaches mintMin minutes.
Imports System.IO

Partial Public Class frmCmd_F08
    Inherits System.Windows.Forms.Form

    Private Sub Exhibir_Comandas()
        Cargar_Comandas()

        ' After the first pass, a nonzero and unchanged order count only refreshes times through
        ' Verifica_Tiempo(1) and leaves the grids as drawn; both branches of the eight-order test
        ' behave the same way.
        If bolPriVez = False Then
            If intNumCmd <> 0 Then
                If davCdx.Count >= 8 Then
                    If davCdx.Count = intNumCmd Then
                        Verifica_Tiempo(1)
                        Exit Sub
                    End If
                Else
                    If davCdx.Count = intNumCmd Then
                        Verifica_Tiempo(1)
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' Storing the count here lets the next call see whether orders were added or removed.
        intNumCmd = davCdx.Count
        Borrar_Grids()
        Dim intInd As Integer
        ' intVecCve is indexed 1 to 8, one key per grid slot, and is cleared before the loop
        ' refills it.
        For intInd = 1 To 8
            intVecCve(intInd) = 0
        Next intInd
        intCmd = 0
        bolSonRec = False
        ' The loop runs to the end of the view, not only eight rows, so pending sounds are handled
        ' for every order even though only the first eight are drawn.
        For k As Integer = intPriCmd To davCdx.Count - 1
            intTip = 0
            ' Each field is read inside its own Try with a default, so a null or malformed column
            ' falls back to the default and the remaining rows still load.
            Try
                intCve = CInt(davCdx.Item(k)("aCve"))
            Catch ex As Exception
                intCve = 0
            End Try

            Try
                strCta = CStr(davCdx.Item(k)("aCta"))
            Catch ex As Exception
                strCta = ""
            End Try

            Try
                strPos = CStr(davCdx.Item(k)("aPos"))
            Catch ex As Exception
                strPos = ""
            End Try
            Try
                ' The Today() fallback is midnight, so an order with a bad date shows the time
                ' elapsed since midnight.
                datFec = CDate(davCdx.Item(k)("aFec"))
            Catch ex As Exception
                datFec = Today()
            End Try

            Try
                intSon1 = CInt(davCdx.Item(k)("aSon1"))
            Catch ex As Exception
                intSon1 = 0
            End Try

            Try
                If IsDBNull(davCdx.Item(k)("aArc1")) Then
                    strSonido1 = ""
                Else
                    strSonido1 = (davCdx.Item(k)("aArc1")).ToString.Trim
                End If
            Catch ex As Exception
                strSonido1 = ""
            End Try
            ' A row with a sound file and aSon1 = 0 has a sound still pending; position 6 of
            ' mVecImp must be "1" for it to be sent, but Actualizar_Sonido1 runs either way, and
            ' neither call is made while bolCambiandoPagina is true.
            If strSonido1 <> "" AndAlso intSon1 = 0 Then
                strSonido = strSonido1
                If bolCambiandoPagina = False Then
                    If Mid(mVecImp, 6, 1) = "1" Then
                        Enviar_Sonido()
                    End If
                    Actualizar_Sonido1()
                End If
            End If
            Try
                strEmp = CStr(davCdx.Item(k)("aEmp"))
            Catch ex As Exception
                strEmp = ""
            End Try

            Try
                strNomC = CStr(davCdx.Item(k)("aNomC").Trim)       'Cliente
            Catch ex As Exception
                strNomC = ""
            End Try
            ' intCmd numbers rows from intPriCmd; for example, with intPriCmd = 0 and ten rows,
            ' slots 1 to 8 are filled and Verificar_Sonido runs for rows 9 and 10 and once more
            ' after the loop.
            intCmd = intCmd + 1
            If intCmd > 8 Then

                Dim intNumCmd As Integer = intMinutos.Count
                Verificar_Sonido()
            End If
            If intCmd <= 8 Then
                ' The key goes into intVecCve and intCve before Exhibe_Comanda runs, because that
                ' method queries by the shared intCve.
                intVecCve(intCmd) = intCve
                Exhibe_Comanda(intCmd)
            End If
        Next k
        Verificar_Sonido()
    End Sub

    ''' <summary>
    ''' Checks at most the first eight view rows from intPriCmd for orders at or over mintMin
    ''' minutes, and only when mRec is set.
    ''' </summary>
    Private Sub Verificar_Sonido()
        bolSonRec = False
        For k As Integer = intPriCmd To davCdx.Count - 1
            If k - intPriCmd > 7 Then Exit For
            Try
                datFec = CDate(davCdx.Item(k)("aFec"))
            Catch ex As Exception
                datFec = Today()
            End Try
            ' Minutes are recorded and the alarm flag raised only when mRec names a sound, which
            ' also becomes the sound bw1 will use.
            If mRec <> "" Then
                strSonido = mRec
                Calcular_Tiempo()
                Try
                    ' Elapsed minutes are stored by slot number (1 to 8); for example, 1 h 25 min
                    ' gives 85, which sets bolSonRec when mintMin is 20 or less. An index outside
                    ' intMinutos is swallowed.
                    intMinutos(k - intPriCmd + 1) = intMin + (intHor * 60)
                    If intMinutos(k - intPriCmd + 1) >= mintMin Then
                        bolSonRec = True
                    End If
                Catch ex As Exception
                End Try
            End If
        Next k

        If Mid(mVecImp, 6, 1) = "1" Then
            ' Checking IsBusy keeps a second RunWorkerAsync from being started while bw1 is still
            ' running.
            If bolSonRec = True AndAlso bolCambiandoPagina = False AndAlso bw1.IsBusy = False Then
                bw1.RunWorkerAsync()
            End If
        End If
    End Sub

    ''' <summary>
    ''' intCve is set to -1 so the calls below load key -1 instead of the last order read. Slots
    ''' from the count of orders from intPriCmd on up to 8 are reloaded. With 0 or 1 such orders, all eight are reloaded and
    ''' the loop then refills slot 1.
    ''' </summary>
    Private Sub Borrar_Grids()
        intCve = -1
        ' With eight or more orders from intPriCmd on the loop fills every slot, so nothing is
        ' cleared unless bolExtraCmd is set.
        If davCdx.Count - intPriCmd >= 8 AndAlso bolExtraCmd = False Then Exit Sub
        Dim intNumCmd As Integer = davCdx.Count - intPriCmd
        ' For example, with intPriCmd = 0 and three orders, slots 3 to 8 are loaded with key -1
        ' and Exhibir_Comandas then refills slots 1 to 3. A start past the end of the view gives a
        ' zero or negative count and takes this first branch.
        If intNumCmd <= 1 Then
            Exhibe_Comanda(1)
            Exhibe_Comanda(2)
            Exhibe_Comanda(3)
            Exhibe_Comanda(4)
            Exhibe_Comanda(5)
            Exhibe_Comanda(6)
            Exhibe_Comanda(7)
            Exhibe_Comanda(8)
        ElseIf intNumCmd = 2 Then
            Exhibe_Comanda(2)
            Exhibe_Comanda(3)
            Exhibe_Comanda(4)
            Exhibe_Comanda(5)
            Exhibe_Comanda(6)
            Exhibe_Comanda(7)
            Exhibe_Comanda(8)
        ElseIf intNumCmd = 3 Then
            Exhibe_Comanda(3)
            Exhibe_Comanda(4)
            Exhibe_Comanda(5)
            Exhibe_Comanda(6)
            Exhibe_Comanda(7)
            Exhibe_Comanda(8)
        ElseIf intNumCmd = 4 Then
            Exhibe_Comanda(4)
            Exhibe_Comanda(5)
            Exhibe_Comanda(6)
            Exhibe_Comanda(7)
            Exhibe_Comanda(8)
        ElseIf intNumCmd = 5 Then
            Exhibe_Comanda(5)
            Exhibe_Comanda(6)
            Exhibe_Comanda(7)
            Exhibe_Comanda(8)
        ElseIf intNumCmd = 6 Then
            Exhibe_Comanda(6)
            Exhibe_Comanda(7)
            Exhibe_Comanda(8)
        ElseIf intNumCmd = 7 Then
            Exhibe_Comanda(7)
            Exhibe_Comanda(8)
        ElseIf intNumCmd = 8 Then
            Exhibe_Comanda(8)
        End If
    End Sub

    ''' <summary>
    ''' Loads every row of vwCmc whose aImp equals mImp and whose aSta is "0"; a blank mImp becomes
    ''' NULL through PreparaStr, and an equality test with NULL matches no row.
    ''' </summary>
    Private Sub Cargar_Comandas()
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            strCdx = "SELECT * FROM vwCmc WHERE aImp = " & PreparaStr(mImp) & " AND aSta = " & PreparaStr("0")
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")

            datCdx = dasCdx.Tables("tabCdx")
            ' davCdx is replaced only after a successful fill; on an error the message is logged
            ' and davCdx keeps the previous view, which Label2 then shows.
            If dasCdx IsNot Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F Cargar_Comandas - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
        Label2.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Redisplays and disables btnBorrar only when no grid is selected (yellow); while any grid is
    ''' still yellow, nothing changes.
    ''' </summary>
    Private Sub Verificar_Borrar()
        For k As Integer = 1 To 8
            If dgv(k).BackgroundColor = Color.Yellow Then Exit Sub
        Next k
        Exhibir_Comandas()
        btnBorrar.Enabled = False
    End Sub

    Private Sub Calcular_Tiempo()
        Dim ts As TimeSpan
        Try
            ' Hours are the floor of TotalHours, so they keep counting past 24, and minutes are
            ' the remainder; for example, 26 h 5 min gives "26:05", and anything over 99 hours is
            ' capped at "99:59". If an exception is raised, the time fields keep their previous
            ' values.
            ts = Now() - datFec
            intHor = CInt(Math.Floor(ts.TotalHours))
            intMin = ts.Minutes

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
    ''' Fills grid slot dgvId with the lines of order intCve, using that slot's own connection,
    ''' adapter, dataset and view arrays; key -1 leaves the slot empty.
    ''' </summary>
    Private Sub Exhibe_Comanda(ByVal dgvId As Integer)
        Try
            cnn(dgvId).ConnectionString = modstrcnnBDPdv
            cnn(dgvId).Open()
            str(dgvId) = "SELECT * FROM vwCmx WHERE aCve = " & PreparaStr(CStr(intCve))
            dap(dgvId).SelectCommand = New SqlClient.SqlCommand(str(dgvId), cnn(dgvId))

            das(dgvId) = New DataSet
            dap(dgvId).Fill(das(dgvId), tab(dgvId))

            dat(dgvId) = das(dgvId).Tables(tab(dgvId))
            If das(dgvId) IsNot Nothing Then
                dav(dgvId) = New DataView
                dav(dgvId) = das(dgvId).Tables(tab(dgvId)).DefaultView
                dgv(dgvId).DataSource = dav(dgvId)
                FormatDataGridView(dgv(dgvId))

                If dav(dgvId).Count > 0 Then
                    ' When the debug file exists, each order key is logged once; the key joins
                    ' lstCtas only if Grabar_ErrLog reports success, so a failed write is tried
                    ' again on the next redraw. Columns are read by index, and the date comes from
                    ' the last line.
                    If File.Exists(Mid(CurDir, 1, 2) & "\NortexDocs\Pdv\Debug_CmdEle.dat") Then
                        If Not lstCtas.Contains(CInt(dav(dgvId)(0)(0))) Then ' no exista esa cuenta sale mensaje y se almacena la cuenta en lista
                            Dim datFecCmd As Date = CDate(dav(dgvId)(dav(dgvId).Count - 1)(4))
                            Dim ts As TimeSpan = Date.Now - datFecCmd
                            Dim strTieCmd As String = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(ts.TotalHours)), ts.Minutes, ts.Seconds)
                            strMsgLog = " Muestra comanda clave: " & dav(dgvId)(0)(0).ToString.PadLeft(10, " "c) &
                            " cuenta: " & dav(dgvId)(0)(1).ToString.PadLeft(6, "0"c) &
                            " pos: " & dav(dgvId)(0)(2).ToString &
                            " plus: " & dav(dgvId).Count.ToString.PadLeft(3, " "c) &
                            " fecha: " & datFecCmd.ToString("yyyy/MM/dd HH:mm:ss") &
                            " tiempo: " & strTieCmd &
                            " dgv: " & dgvId.ToString.PadLeft(2, "0"c) &
                            " pagina: " & page.ToString.PadLeft(2, "0"c)
                            If Grabar_ErrLog(strMsgLog) Then
                                lstCtas.Add(CInt(dav(dgvId)(0)(0)))
                            End If
                        End If
                    End If
                End If
                ' Even slots start with light gray rows and odd slots with white, so neighbouring
                ' grids alternate.
                If dgvId Mod 2 = 0 Then
                    dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleLightGray
                    dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleWhite

                Else
                    dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleWhite
                    dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
                End If

                Dim row As DataGridViewRow
                For Each row In dgv(dgvId).Rows
                    If row.Cells(7).Value IsNot Nothing Then
                        ' A line whose column 7 text contains the cancel marker is painted red
                        ' with white text, and the account from column 1 is appended below it.
                        If row.Cells(7).Value.ToString().Contains("** CANCELADO **") Then
                            row.DefaultCellStyle.BackColor = Color.Red
                            row.DefaultCellStyle.ForeColor = Color.White
                            row.Cells(7).Value = row.Cells(7).Value.ToString().Trim() & vbCr & vbCr & "Cuenta: " & row.Cells(1).Value
                        End If
                    End If
                Next

            End If
        Catch ex As Exception
            strMsgLog = "ERROR F" & dgvId & " Exhibe_Comanda" & dgvId & " - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
            ' On a failure the slot's view is emptied or replaced, so the Count checks below treat
            ' the slot as having no order.
            If dav(dgvId) Is Nothing OrElse dav(dgvId).Table Is Nothing Then dav(dgvId) = New DataView Else dav(dgvId).Table.Clear()
        Finally
            dap(dgvId).Dispose()
            das(dgvId).Dispose()
            cnn(dgvId).Close()
            cnn(dgvId).Dispose()
        End Try

        ' Unless position 34 of mVecPdv is "1", an extra row is appended whose aNomL is the
        ' customer type name taken from mdavTpo at index intTip - 1; for example, aTip 3 reads
        ' mdavTpo row 2, and any failure falls back to "Comedor".
        If Mid(mVecPdv, 34, 1) = "1" Then
            ' No pide Tipo de Cliente
        Else
            If dav(dgvId).Count > 0 Then
                Try
                    intTip = CInt(dav(dgvId).Item(0)("aTip"))
                Catch ex As Exception
                    intTip = 1
                End Try
                Try
                    strNomTip = CStr(mdavTpo(intTip - 1)("aDes").Trim) ' Nombre Tipo de Cliente
                Catch ex As Exception
                    strNomTip = "Comedor"
                End Try
                Try
                    Dim dvr As DataRowView = dav(dgvId).AddNew()
                    dvr.BeginEdit()
                    dvr("aNomL") = strNomTip
                    dvr.EndEdit()
                Catch ex As Exception
                End Try
            End If
        End If

        ' intBtn tells Calcula_Tiempo and Boton_Azul which slot's button to update.
        intBtn = dgvId
        Asignar_Can2(dgvId)
        If dav(dgvId).Count > 0 Then
            Calcula_Tiempo()
        Else
            ' An empty slot gets blank button text and a white background.
            btnCmd(dgvId).Text = ""
            dgv(dgvId).BackgroundColor = Color.White
            Try
                intTip = 1
                If dav(dgvId).Count > 0 Then
                    intTip = CInt(dav(dgvId).Item(0)("aTip"))
                End If
            Catch ex As Exception
                intTip = 1
            End Try
            Boton_Azul()
        End If
    End Sub

    ''' <summary>
    ''' Reads datFec, strCta, strPos and strNomC as left by the latest row read in Exhibir_Comandas,
    ''' so it must run right after those fields are set for this slot.
    ''' </summary>
    Private Sub Calcula_Tiempo()
        Calcular_Tiempo()
        If Mid(mVecPdv, 126, 1) = "1" Then
            ' With position 126 of mVecPdv set to "1", the customer name replaces the position and
            ' is cut to eight characters; for example, "ABCDEFGHIJ" shows as "ABCDEFGH".
            If Len(strNomC) > 8 Then strNomC = Mid(strNomC, 1, 8)
            btnCmd(intBtn).Text = strCta & "  " & strTie & "  " & strNomC
        Else
            btnCmd(intBtn).Text = strCta & "   " & strTie & "   " & strPos
        End If

        intMinutos(intBtn) = intMin + (intHor * 60)
        ' Orders at or past mintMin minutes get the overdue button image, with yellow text on
        ' pages other than 1; otherwise Boton_Azul runs only while the grid is not selected, so a
        ' yellow grid keeps its button.
        If intMinutos(intBtn) >= mintMin Then
            strAdj = Mid(CurDir, 1, 2) & "\NortexDocs\Pdv\Botones\Base\NortexD300_BotonC20.png"
            Try
                btnCmd(intBtn).BackgroundImage = Cargar_ImagenBoton(strAdj)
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

    ''' <summary>
    ''' Toggles selection of a non-empty grid: white becomes yellow with row 0 selected, and yellow
    ''' goes back to the striped look. An empty grid is ignored.
    ''' </summary>
    Private Sub Seleccionar_Grid(ByVal dgvId As Integer)
        If dgv(dgvId).Rows.Count > 0 Then
            If dgv(dgvId).BackgroundColor = Color.White Then
                dgv(dgvId).BackgroundColor = Color.Yellow
                Boton_Amarillo()
                dgv(dgvId).Rows(0).Selected = True
                ' Setting CurrentCell can scroll sideways, so the horizontal offset is saved first
                ' and restored afterwards; the Math.Max expression always scrolls to row 0.
                Dim intpos As Integer = dgv(dgvId).HorizontalScrollingOffset
                dgv(dgvId).CurrentCell = dgv(dgvId).Rows(0).Cells(7)
                dgv(dgvId).FirstDisplayedScrollingRowIndex = Math.Max(0, 0 - (dgv(dgvId).DisplayedRowCount(False) \ 2))
                dgv(dgvId).HorizontalScrollingOffset = intpos
                dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleYellow
                dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleYellow

                btnBorrar.Enabled = True
                ' While a grid is selected, Timer1 is stopped and Timer2 restarts with intK2 reset
                ' to 0.
                Timer1.Enabled = False
                intK2 = 0
                Timer2.Enabled = True
            Else
                dgv(dgvId).BackgroundColor = Color.White
                If dgvId Mod 2 = 0 Then
                    dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleLightGray
                    dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleWhite

                Else
                    dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleWhite
                    dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
                End If
                Try
                    ' intTip comes from the first row so that Boton_Azul can pick this order's
                    ' colour, and defaults to 1 if it can't be read.
                    intTip = CInt(dav(dgvId).Item(0)("aTip"))
                Catch ex As Exception
                    intTip = 1
                End Try
                Boton_Azul()
                Verificar_Borrar()
                dgv(dgvId).ClearSelection()
                Timer1.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears every yellow grid, then reloads the display and restarts Timer1. Verificar_Borrar
    ''' returns early while any later grid is still yellow.
    ''' </summary>
    Private Sub Proceso_Activar()
        Timer1.Enabled = False
        For k As Integer = 1 To 8
            If dgv(k).BackgroundColor = Color.Yellow Then
                intBtn = k
                dgv(k).BackgroundColor = Color.White
                If k Mod 2 = 0 Then
                    dgv(k).RowsDefaultCellStyle = DGVCellStyleLightGray
                    dgv(k).AlternatingRowsDefaultCellStyle = DGVCellStyleWhite

                Else
                    dgv(k).RowsDefaultCellStyle = DGVCellStyleWhite
                    dgv(k).AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
                End If
                Try
                    intTip = CInt(dav(k).Item(0)("aTip"))
                Catch ex As Exception
                    intTip = 1
                End Try
                Boton_Azul()
                Verificar_Borrar()
                dgv(k).ClearSelection()
            End If
        Next k
        Exhibir_Comandas()
        Timer1.Enabled = True
        Beep()
    End Sub

    ''' <summary>
    ''' Each call flips the button of slot intCmd: a red button goes back to its type colour, or to
    ''' yellow if its grid is selected, and any other button turns red with the overdue image.
    ''' Callers must set intCmd to a slot from 1 to 8.
    ''' </summary>
    Private Sub Boton_Parpadear()
        If btnCmd(intCmd).BackColor = Color.Red Then
            If dgv(intCmd).BackgroundColor = Color.White Then
                Asignar_Color()
            Else
                Asignar_ColorAmarillo()
            End If
            Try
                btnCmd(intCmd).BackgroundImage = Cargar_ImagenBoton(strAdj)
            Catch ex As Exception
                btnCmd(intCmd).BackgroundImage = Nothing
            End Try
        Else
            btnCmd(intCmd).BackColor = Color.Red
            If page <> 1 Then
                btnCmd(intCmd).ForeColor = Color.Yellow
            Else
                btnCmd(intCmd).ForeColor = Color.White
            End If
            strAdj = Mid(CurDir, 1, 2) & "\NortexDocs\Pdv\Botones\Base\NortexD300_BotonC20.png"
            Try
                btnCmd(intCmd).BackgroundImage = Cargar_ImagenBoton(strAdj)
            Catch ex As Exception
                btnCmd(intCmd).BackgroundImage = Nothing
            End Try
        End If
    End Sub

    Private Sub Asignar_Color()
        ' intTip 0 to 5 gets the blue family and any other value the green family; page 1 uses the
        ' darker colour with white text. The chosen image path is left in strAdj for the caller to
        ' load.
        Select Case intTip
            Case 0, 1, 2, 3, 4, 5
                If page <> 1 Then
                    strAdj = Mid(CurDir, 1, 2) & "\NortexDocs\Pdv\Botones\Base\NortexD300_BotonC10.png"
                    btnCmd(intCmd).BackColor = Color.DarkCyan
                    btnCmd(intCmd).ForeColor = Color.Black
                Else
                    strAdj = Mid(CurDir, 1, 2) & "\NortexDocs\Pdv\Botones\Base\NortexD300_BotonC12.png"
                    btnCmd(intCmd).BackColor = Color.Blue
                    btnCmd(intCmd).ForeColor = Color.White
                End If
            Case Else
                If page <> 1 Then
                    strAdj = Mid(CurDir, 1, 2) & "\NortexDocs\Pdv\Botones\Base\NortexD300_BotonC1.png"
                    btnCmd(intCmd).BackColor = Color.LimeGreen
                    btnCmd(intCmd).ForeColor = Color.Black
                Else
                    strAdj = Mid(CurDir, 1, 2) & "\NortexDocs\Pdv\Botones\Base\NortexD300_BotonC9.png"
                    btnCmd(intCmd).BackColor = Color.Green
                    btnCmd(intCmd).ForeColor = Color.White
                End If
        End Select

    End Sub

    Private Sub Asignar_ColorAmarillo()
        strAdj = Mid(CurDir, 1, 2) & "\NortexDocs\Pdv\Botones\Base\NortexD300_BotonC7.png"
        btnCmd(intCmd).BackColor = Color.Yellow
        btnCmd(intCmd).ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' A blank or all-space value returns an unquoted NULL; otherwise single quotes are doubled,
    ''' trailing spaces are trimmed and the result is quoted, so "O'Rey " becomes 'O''Rey'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.TrimEnd & "'"
    End Function

    ''' <summary>
    ''' Images are keyed by full path and kept for the life of the form.
    ''' </summary>
    Private ReadOnly dicImgBoton As New Dictionary(Of String, Image)

    ''' <summary>
    ''' Loads each button image file once and returns the same instance on later calls.
    ''' </summary>
    Private Function Cargar_ImagenBoton(ByVal strRuta As String) As Image
        Dim img As Image = Nothing
        If Not dicImgBoton.TryGetValue(strRuta, img) Then
            ' A load failure throws before anything is cached, so callers fall back to no image
            ' and the next call tries the file again; Image.FromFile keeps the file open while the
            ' image exists.
            img = Image.FromFile(strRuta)
            dicImgBoton(strRuta) = img
        End If
        Return img
    End Function

    Private Sub Exhibe_Version()
        strPath = "\Nortex Soft\Punto de Venta\"
        strSft = "CmdPdv.Exe"
        ' The executable path is strPF followed by the fixed folder; the label shows its file
        ' version and last write date.
        strSft = strPF & strPath & strSft

        Dim Exefile As System.IO.FileInfo = New System.IO.FileInfo(strSft)
        strVerFec = Exefile.LastWriteTime.ToShortDateString
        strVerNum = FileVersionInfo.GetVersionInfo(strSft).FileVersion
        lblVersion.Text = "Versión " & " " & strVerNum & "  " & strVerFec
    End Sub
End Class
