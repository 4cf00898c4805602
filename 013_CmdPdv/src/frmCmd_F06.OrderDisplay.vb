Imports System.Data.SqlClient
Partial Public Class frmCmd_F06

    Inherits System.Windows.Forms.Form

    'para cambio de pagina


    Private Sub Exhibir_Comandas() 'Utiliza Exhibe_Comanda

        'primera verificación - si ya hay comandas exhibidas
        'para verificar si se cambiaron de posición.

        Cargar_Comandas()

        If Not bolPriVez _
            AndAlso intNumCmd <> 0 Then 'There is no intNumCmd when the program starts.

            'If we have 6 or more commands and the number of commands haven't changed
            'then show commands
            If davCdx.Count >= 6 AndAlso davCdx.Count = intNumCmd Then
                Verifica_Tiempo(1)
                Exit Sub
            End If

            If davCdx.Count = intNumCmd Then  'vecCount = oldCount
                Verifica_Tiempo(1)
                Exit Sub
            End If
        End If

        ' The count is stored before reloading so the next call compares against this load.
        intNumCmd = davCdx.Count

        Borrar_Grids()

        'initialize the array of command numbers
        'set the array to 0 spaces
        For i = 1 To 6
            intVecCve(i) = 0
        Next

        intCmd = 0
        'initialize sound received
        bolSonRec = False

        For z As Integer = intPriCmd To davCdx.Count() - 1

            intTip = 0
            Try
                ' Each column is read in its own Try, so a null or missing value gets a default
                ' without skipping the order.
                intCve = davCdx.Item(z).Item("aCve")
            Catch ex As Exception
                intCve = 0
            End Try
            Try
                strCta = davCdx.Item(z).Item("aCta")
            Catch ex As Exception
                strCta = ""
            End Try
            Try
                strPos = davCdx.Item(z).Item("aPos")
            Catch ex As Exception
                strPos = ""
            End Try
            Try
                datFec = davCdx.Item(z).Item("aFec")
            Catch ex As Exception
                ' A missing date counts from midnight today.
                datFec = Today
            End Try
            Try
                intSon1 = davCdx.Item(z).Item("aSon1")
            Catch ex As Exception
                intSon1 = 0
            End Try
            'Checks the value of Arc1
            Try
                If IsDBNull(davCdx.Item(z).Item("aArc1")) Then
                    strSonido1 = ""
                    ' The jump skips the trim for a null aArc1.
                    GoTo no_tiene_sonido
                End If
                strSonido1 = (davCdx.Item(z).Item("aArc1")).ToString.Trim
            Catch ex As Exception
                strSonido1 = ""
            End Try

no_tiene_sonido:
            ' intSon1 is compared with False, which VB converts to 0, so an order's own sound in
            ' aArc1 is used only when aSon1 is 0 and aArc1 is not blank.
            If strSonido1 <> "" AndAlso intSon1 = False Then
                'comanda que tiene su propio sonido
                strSonido = strSonido1
                If Not bolCambiandoPagina Then
                    ' The sixth character of mVecImp turns sounds on.
                    If Mid(mVecImp, 6, 1) = "1" Then
                        Enviar_Sonido()
                    End If
                    'cambia el sonido del maestro si la comanda tiene uno distinto.
                    'Puede que se esté exhibiendo una comanda que no es la primera
                    'entonces el sonido cambia solo si esa comanda tiene sonido diferente
                    Actualizar_Sonido1()
                End If

            End If

            Try
                strEmp = davCdx.Item(z).Item("aEmp")
            Catch ex As Exception
                strEmp = ""
            End Try
            Try
                strNomC = davCdx.Item(z).Item("aNomC").Trim
            Catch ex As Exception
                strNomC = ""
            End Try

            intCmd = intCmd + 1

            ' Orders past the sixth get no grid; only the alert check runs for them.
            If intCmd > 6 Then
                Dim Minutos = intMinutos.Count
                Verificar_Sonido()
            End If
            If intCmd <= 6 Then
                intVecCve(intCmd) = intCve
                Exhibe_Comanda(intCmd)
            End If

        Next
        Verificar_Sonido()

    End Sub
    Private Sub Verificar_Sonido()
        'Verificacion del sonido para reloj
        bolSonRec = False
        For z As Integer = intPriCmd To davCdx.Count() - 1
            ' Only the six rows from intPriCmd are checked, and row z writes slot z-intPriCmd+1 of
            ' intMinutos. An index error is swallowed, which leaves that row out of the alert.
            If z - intPriCmd > 5 Then
                Exit For
            End If

            Try
                datFec = davCdx.Item(z).Item("aFec")
            Catch ex As Exception
                datFec = Today
            End Try
            ' A non-blank mRec replaces any per-order sound left in strSonido before bw1 starts.
            If mRec <> "" Then ' si contiene nombre de archivo
                strSonido = mRec
                Calcular_Tiempo()
                Try
                    intMinutos(z - intPriCmd + 1) = intMin + (intHor * 60)
                    If intMinutos(z - intPriCmd + 1) >= mintMin Then
                        bolSonRec = True
                    End If
                Catch ex As Exception

                End Try

            Else ' No Contiene archivo
            End If
        Next

        'Revisa los tiempos de los botones y activa el sonido
        If Mid(mVecImp, 6, 1) = "1" Then
            ' RunWorkerAsync throws while the worker is still running, so a new alert starts only
            ' after the previous one ends. No alert starts during a page change.
            If bolSonRec AndAlso Not bolCambiandoPagina AndAlso Not bw1.IsBusy Then
                bw1.RunWorkerAsync()
            End If

        End If

    End Sub

    Private Sub Borrar_Grids()

        ' Key -1 is passed to Exhibe_Comanda for the slots past the order count from intPriCmd;
        ' slots that hold orders are filled again by the caller's loop. With 0 or 1 orders all six
        ' are reloaded, and with 6 or more and no bolExtraCmd none are.
        intCve = -1

        If davCdx.Count >= 6 AndAlso Not bolExtraCmd Then
            Exit Sub
        ElseIf davCdx.Count() - intPriCmd <= 1 Then
            Exhibe_Comanda(1)
            Exhibe_Comanda(2)
            Exhibe_Comanda(3)
            Exhibe_Comanda(4)
            Exhibe_Comanda(5)
            Exhibe_Comanda(6)
            Exit Sub
        ElseIf davCdx.Count() - intPriCmd = 2 Then
            Exhibe_Comanda(2)
            Exhibe_Comanda(3)
            Exhibe_Comanda(4)
            Exhibe_Comanda(5)
            Exhibe_Comanda(6)
            Exit Sub
        ElseIf davCdx.Count() - intPriCmd = 3 Then
            Exhibe_Comanda(3)
            Exhibe_Comanda(4)
            Exhibe_Comanda(5)
            Exhibe_Comanda(6)
            Exit Sub
        ElseIf davCdx.Count() - intPriCmd = 4 Then
            Exhibe_Comanda(4)
            Exhibe_Comanda(5)
            Exhibe_Comanda(6)
            Exit Sub
        ElseIf davCdx.Count() - intPriCmd = 5 Then
            Exhibe_Comanda(5)
            Exhibe_Comanda(6)
            Exit Sub
        ElseIf davCdx.Count() - intPriCmd = 6 Then
            Exhibe_Comanda(6)
            Exit Sub
        End If

    End Sub
    Private Sub Cargar_Comandas()
        Try
            ' This is set again on every call because the Finally block disposes this connection
            ' after each load.
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            strCdx = "SELECT * FROM vwCmc WHERE aImp = @aImp" _
                   & " AND aSta = " & PreparaStr("0")

            dapCdx.SelectCommand = _
              New SqlCommand(strCdx, cnnBDCdx)
            ' A blank station is sent as NULL, and aImp = NULL matches no row under default ANSI
            ' null handling, so the screen shows no orders instead of every station's orders.
            If mImp.Trim = "" Then
                dapCdx.SelectCommand.Parameters.AddWithValue("@aImp", DBNull.Value)
            Else
                dapCdx.SelectCommand.Parameters.AddWithValue("@aImp", mImp.TrimEnd())
            End If
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If

        Catch Ex As Exception
            ' If the query fails, davCdx still points to the previous view, so the count and grids
            ' stay at the last successful load.
            strMsgLog = "ERROR F " & "Cargar_Comandas - " & Ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
        Label2.Text = davCdx.Count.ToString

    End Sub
    Private Sub Verificar_Borrar()

        ' While any grid is yellow, the current orders stay on screen and the delete button stays
        ' enabled.
        For i = 1 To 6
            If dgv(i).BackgroundColor = Color.Yellow Then
                Exit Sub
            End If
        Next

        Exhibir_Comandas()
        btnBorrar.Enabled = False

    End Sub
    Private Sub Calcular_Tiempo()

        ' On an error strTie keeps its previous value.
        Try
            Dim Span As TimeSpan = Now - datFec

            ' intHor is whole hours and intMin the minutes past them; 125 minutes gives 2 and 5,
            ' "02:05", and 125 in intMinutos.
            intHor = Math.Floor(Span.TotalHours)
            intMin = Span.Minutes
            ' Past 99 hours the text is fixed at "99:59" and both counters are set to 99 and 59,
            ' so the age in minutes computed from them afterwards is 5999.
            If intHor > 99 Then
                strHor = "99"
                intHor = 99
                strMin = "59"
                intMin = 59
                strTie = "99" & ":" & "59"
                Exit Sub
            End If

            strTie = String.Format("{0:D2}:{1:D2}", intHor, intMin)

        Catch ex As Exception
        End Try

    End Sub

    Private Sub Exhibe_Comanda(ByVal dgvId As Integer)

        Try
            'kill 2 flies here
            'we are loading the data for the command,
            'but preloading the btn
            cnn(dgvId).ConnectionString = modstrcnnBDPdv
            cnn(dgvId).Open()

            str(dgvId) = "SELECT * FROM vwCmx WHERE " _
                 & "aCve = " & PreparaStr(CStr(intCve))

            dap(dgvId).SelectCommand =
                    New SqlClient.SqlCommand(str(dgvId), cnn(dgvId))
            das(dgvId) = New DataSet
            dap(dgvId).Fill(das(dgvId), tab(dgvId))
            dat(dgvId) = das(dgvId).Tables(tab(dgvId))

            If Not das(dgvId) Is Nothing Then
                dav(dgvId) = New DataView
                dav(dgvId) = das(dgvId).Tables(tab(dgvId)).DefaultView
                dgv(dgvId).DataSource = dav(dgvId)
                FormatDataGridView(dgv(dgvId))

                ' Debug logging runs only when Debug_CmdEle.dat exists under SybeDex\Pdv on the
                ' current drive; Mid(CurDir, 1, 2) is that drive, such as "C:".
                If dav(dgvId).Count > 0 AndAlso IO.File.Exists(Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Debug_CmdEle.dat") Then
                    ' lstCtas holds keys already logged, so each order is written once. A key is
                    ' added only when Grabar_ErrLog returns True, so a failed write is tried again
                    ' on the next display.
                    If Not lstCtas.Contains(CInt(dav(dgvId)(0)(0))) Then
                        ' Elapsed time is measured from column 4 of the last item row and shown as
                        ' hours:minutes:seconds, with hours not capped at 24.
                        Dim dtFec2 = CDate(dav(dgvId)(dav(dgvId).Count - 1)(4))
                        Dim Span As TimeSpan = System.DateTime.Now - dtFec2

                        Dim strTie As String = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(Span.TotalHours)), Span.Minutes, Span.Seconds)

                        strMsgLog = " Muestra comanda clave:" _
                                    & " " & dav(dgvId)(0)(0).ToString().PadLeft(10, CChar(" ")) _
                                    & " cuenta: " & dav(dgvId)(0)(1).ToString().PadLeft(6, CChar("0")) _
                                    & " pos: " & dav(dgvId)(0)(2).ToString() _
                                    & " plus: " & dav(dgvId).Count.ToString().PadLeft(3, CChar(" ")) _
                                    & " fecha: " & dtFec2.ToString("yyyy/MM/dd HH:mm:ss") _
                                    & " tiempo: " & strTie _
                                    & " dgv: " & dgvId.ToString().PadLeft(2, CChar("0")) _
                                    & " pagina: " & page.ToString().PadLeft(2, CChar("0"))

                        If Grabar_ErrLog(strMsgLog) Then
                            lstCtas.Add(CInt(dav(dgvId)(0)(0)))
                        End If

                    End If

                End If


                'grid background color respects the button color
                If dgvId Mod 2 = 0 Then
                    ' Row stripes alternate by slot parity so each grid matches its button, and
                    ' the same rule restores them on deselect.
                    dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleLightGray
                    dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
                Else
                    dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleWhite
                    dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
                End If


                'check for *** CANCELADO ***
                For Each row As DataGridViewRow In dgv(dgvId).Rows
                    ' Rows whose column 7 contains the cancel marker turn red with white text. The
                    ' account from column 1 is appended after two carriage returns.
                    If row.Cells(7).Value IsNot Nothing AndAlso
                        row.Cells(7).Value.ToString().Contains("** CANCELADO **") Then

                        row.DefaultCellStyle.BackColor = Color.Red
                        row.DefaultCellStyle.ForeColor = Color.White
                        row.Cells(7).Value = (row.Cells(7).Value.ToString().Trim() & vbCr & vbCr &
                                             "Cuenta: ") & row.Cells(1).Value
                    End If
                Next

            End If

        Catch ex As Exception

            strMsgLog = "ERROR F" & dgvId & " Exhibe_Comanda" & dgvId & " - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            dap(dgvId).Dispose()
            das(dgvId).Dispose()
            cnn(dgvId).Close()
            cnn(dgvId).Dispose()
        End Try


        ' Unless character 34 of mVecPdv is "1", a row holding only the type name in aNomL is
        ' appended, so the grid shows one more row than the order has items.
        If Mid(mVecPdv, 34, 1) <> "1" Then
            If dav(dgvId).Count > 0 Then
                'dav es generico, dgvId es el que vamos guardando
                Try
                    ' A missing aTip counts as type 1.
                    intTip = dav(dgvId)(0)("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try
                Try
                    ' Types are looked up at position intTip - 1 in mdavTpo, and a missing or
                    ' out-of-range type falls back to "Comedor".
                    strNomTip = mdavTpo(intTip - 1)("aDes").Trim
                Catch ex As Exception
                    strNomTip = "Comedor"
                End Try
                Try
                    'De todas maneras le pone el nombre al tipo
                    Dim drv As DataRowView = dav(dgvId).AddNew()
                    drv.BeginEdit()
                    drv.Item("aNomL") = strNomTip
                    drv.EndEdit()
                Catch ex As Exception
                End Try
            End If
        End If
        ' Calcula_Tiempo works on slot intBtn, so intBtn must be set first.
        intBtn = dgvId

        Asignar_Can2(dgvId)

        'solo se calcula el tiempo si hay registros en la tabla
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
    Private Sub Calcula_Tiempo()

        ' The button text uses strCta, strPos and strNomC as last set by the Exhibir_Comandas
        ' loop, so they must hold this slot's order before the call.
        Calcular_Tiempo()
        If Mid(mVecPdv, 126, 1) = "1" Then
            ' With flag 126 on, the name is cut to 8 characters. Account 15 at twelve minutes
            ' shows "15  00:12  " followed by those characters.
            If Len(strNomC) > 8 Then
                strNomC = Mid(strNomC, 1, 8)
            End If
            btnCmd(intBtn).Text = strCta & "  " & strTie & "  " & strNomC
        Else
            btnCmd(intBtn).Text = strCta & "   " & strTie & "   " & strPos
        End If

        ' This is the age in minutes for each slot; 1 h 20 min is 80, and it is compared with
        ' mintMin to mark the order late.
        intMinutos(intBtn) = intMin + (intHor * 60)
        If intMinutos(intBtn) >= mintMin Then
            strAdj = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\" _
            & "MimeTia_BotonC20.png"
            Try
                Poner_Imagen(btnCmd(intBtn), Image.FromFile(strAdj))
            Catch ex As Exception
                Poner_Imagen(btnCmd(intBtn), Nothing)
            End Try
            'para pagina 1
            If page = 1 Then
                btnCmd(intBtn).ForeColor = Color.White
            Else
                btnCmd(intBtn).ForeColor = Color.Yellow
            End If
        Else
            ' Only an unselected white grid gets its button reset; a selected yellow grid keeps
            ' its colour.
            If dgv(intBtn).BackgroundColor = Color.White Then
                dgv(intBtn).BackgroundColor = Color.White
                Boton_Azul()
            End If
        End If

    End Sub

    Private Sub Seleccionar_Grid(ByVal dgvId As Integer)


        ' An empty grid cannot be selected.
        If dgv(dgvId).Rows.Count <= 0 Then
            Exit Sub
        End If
        If dgv(dgvId).BackgroundColor = Color.White Then
            dgv(dgvId).BackgroundColor = Color.Yellow
            Boton_Amarillo()
            dgv(dgvId).Rows(0).Selected = True

            ' Setting CurrentCell scrolls column 7 into view, so the horizontal offset is saved
            ' and restored around it.
            Dim SC = dgv(dgvId).HorizontalScrollingOffset
            dgv(dgvId).CurrentCell = dgv(dgvId).Rows(0).Cells(7)
            ' This expression is always 0, which puts the first row at the top.
            dgv(dgvId).FirstDisplayedScrollingRowIndex = Math.Max(0, 0 - dgv(dgvId).DisplayedRowCount(False) \ 2)

            dgv(dgvId).HorizontalScrollingOffset = SC
            'Select the dgv if the color is white

            'this screen change is to reuse the user interfase for the commands already processed

            dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleYellow
            ' Alternating rows turn yellow too, so the whole grid reads as selected until parity
            ' styles are restored.
            dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleYellow

            btnBorrar.Enabled = True
            Timer1.Enabled = False
            intK2 = 0
            Timer2.Enabled = True
        Else
            'deselect a grid
            dgv(dgvId).BackgroundColor = Color.White

            If dgvId Mod 2 = 0 Then
                dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleLightGray
                dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
            Else
                dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleWhite
                dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
            End If

            Try
                intTip = dav(dgvId).Item(0).Item("aTip")
            Catch ex As Exception
                intTip = 1
            End Try
            Boton_Azul()
            ' Verificar_Borrar reloads the orders only when no other grid is still yellow.
            Verificar_Borrar()

            dgv(dgvId).ClearSelection() 'esta instrucción es MUY importante para no marcar todas las filas durante la sesión

            'Deselect the grid if color is not white
            Timer1.Enabled = True
        End If

    End Sub

    Private Sub Proceso_Activar()

        ' Timer1 stays off while selected grids are cleared and the orders reloaded.
        Timer1.Enabled = False

        For i As Integer = 1 To 6
            'Searches for the grid selected to deselect it and turn it blue
            If dgv(i).BackgroundColor = Color.Yellow Then
                intBtn = i
                dgv(i).BackgroundColor = Color.White
                If i Mod 2 = 0 Then
                    dgv(i).RowsDefaultCellStyle = DGVCellStyleLightGray
                    dgv(i).AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
                Else
                    dgv(i).RowsDefaultCellStyle = DGVCellStyleWhite
                    dgv(i).AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
                End If
                Try
                    intTip = dav(i).Item(0).Item("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try
                Boton_Azul()
                Verificar_Borrar()

                dgv(i).ClearSelection()  'esta instrucción es MUY importante para no marcar todas las filas durante la sesión
            End If
        Next
        Exhibir_Comandas()
        Timer1.Enabled = True
        Beep()

    End Sub

    Private Sub Boton_Parpadear()

        'Verifica si la comanda que se muestra es nueva o vieja
        'agregado para corregir problema anterior
        'no lo hace cuando intCmd es mayor a 6
        If btnCmd(intCmd).BackColor = Color.Red Then
            ' When coming back from red, a selected grid gets the yellow button instead of the
            ' type colour. Either call sets strAdj, which is loaded below.
            If dgv(intCmd).BackgroundColor = Color.White Then
                Asignar_Color()
            Else
                Asignar_ColorAmarillo()
            End If

            Try
                Poner_Imagen(btnCmd(intCmd), Image.FromFile(strAdj))
            Catch ex As Exception
                Poner_Imagen(btnCmd(intCmd), Nothing)
            End Try
        Else
            btnCmd(intCmd).BackColor = Color.Red
            'para pagina 1
            If page = 1 Then
                btnCmd(intCmd).ForeColor = Color.White
            Else
                btnCmd(intCmd).ForeColor = Color.Yellow
            End If
            strAdj = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\" _
            & "MimeTia_BotonC20.png"

            Try
                Poner_Imagen(btnCmd(intCmd), Image.FromFile(strAdj))
            Catch ex As Exception
                Poner_Imagen(btnCmd(intCmd), Nothing)
            End Try

        End If


    End Sub

    Private Sub Asignar_Color()
        'aqui es donde se sustituye el switch
        Select Case intTip
            Case 0, 1, 2, 3, 4, 5
                If page <> 1 Then
                    strAdj = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\" _
                    & "MimeTia_BotonC10.png" 'Azul verdoso
                    btnCmd(intCmd).BackColor = Color.DarkCyan
                    btnCmd(intCmd).ForeColor = Color.Black
                Else : strAdj = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\" _
                    & "MimeTia_BotonC12.png"
                    btnCmd(intCmd).BackColor = Color.Blue
                    btnCmd(intCmd).ForeColor = Color.White
                End If
            Case Else
                If page <> 1 Then
                    strAdj = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\" _
                    & "MimeTia_BotonC1.png"
                    btnCmd(intCmd).BackColor = Color.LimeGreen
                    btnCmd(intCmd).ForeColor = Color.Black
                Else
                    strAdj = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\" _
                    & "MimeTia_BotonC9.png"
                    btnCmd(intCmd).BackColor = Color.Green
                    btnCmd(intCmd).ForeColor = Color.White
                End If

        End Select

    End Sub

    Private Sub Asignar_ColorAmarillo()
        strAdj = Mid(CurDir, 1, 2) & "\SybeDex\Pdv\Botones\Base\" _
                    & "MimeTia_BotonC7.png"
        btnCmd(intCmd).BackColor = Color.Yellow
        btnCmd(intCmd).ForeColor = Color.Black
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank value becomes an unquoted NULL, which no row equals. Otherwise single quotes are
        ' doubled and trailing spaces trimmed, so O'Neil becomes 'O''Neil'.
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = _
                "'" & strValor.TrimEnd() & "'"
        End If

    End Function

    Private Sub Exhibe_Version()
        strPath = "\Soluciones Ejemplo\Punto de Venta\"
        strSft = "CmdPdv.Exe"
        strSft = strPF & strPath & strSft
        Dim itm As System.IO.FileInfo
        itm = New System.IO.FileInfo(strSft)
        strVerFec = itm.LastWriteTime.ToShortDateString
        ' GetVersionInfo throws FileNotFoundException when the executable is not at this path, and
        ' nothing here catches it.
        strVerNum = FileVersionInfo.GetVersionInfo(strSft).FileVersion
        lblVersion.Text = "Versión " & " " & strVerNum & "  " & strVerFec

    End Sub


End Class
