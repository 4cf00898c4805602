' Shows pending orders in five on-screen grid slots, each with a status button, and lets the user
' mark slots for deletion or switch to a recall view of earlier orders. Cargar_Comandas loads the
' pending list into davCdx. Exhibe_Comanda then fills one slot with the rows of the order whose
' key is in intCve, using that slot's own connection, adapter, dataset and table name, which
' Cargar_Variables must create first. Calcular_Tiempo turns datFec into intHor, intMin and strTie,
' which Calcula_Tiempo and Verificar_Sonido read. intBtn and intCmd pick the slot a button routine
' acts on. A yellow grid background is the selection flag shared by Seleccionar_Grid,
' Proceso_Activar, Verificar_Borrar and Boton_Parpadear.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class frmCmd_F05
    Inherits System.Windows.Forms.Form

#Region "Recibir comandas de F04"

#Region "Verificar si hay comandas para vaciar el buffer"

    ''' <summary>
    ''' Computes the wait in minutes for up to five rows starting at intPriCmd and sets bolSonRec
    ''' when any wait reaches mintMin. It then starts bw1 only when the sixth flag of mVecImp is on.
    ''' </summary>
    Private Sub Verificar_Sonido()
        bolSonRec = False
        For intK As Integer = intPriCmd To davCdx.Count - 1
            ' Only the five rows from intPriCmd have an on-screen slot, because
            ' intMinutos(intK - intPriCmd + 1) maps them onto slots 1..5.
            If intK - intPriCmd > 4 Then Exit For
            Try
                ' A missing or unreadable aFec falls back to today at midnight, so the wait is
                ' counted from the start of the day.
                datFec = davCdx(intK)("aFec")
            Catch ex As Exception
                datFec = Today()
            End Try
            ' With an empty mRec no minutes are stored and bolSonRec stays False, so nothing is
            ' started below.
            If mRec = "" Then
                'No existe sonido a reproducir
            Else
                strSonido = mRec
                Calcular_Tiempo()
                Try
                    ' Example: 1 h 25 min elapsed gives 25 + 1 * 60 = 85 minutes. Past 99 hours
                    ' Calcular_Tiempo caps the parts at 99 and 59, so the total is 5999.
                    intMinutos(intK - intPriCmd + 1) = intMin + (intHor * 60)
                    If intMinutos(intK - intPriCmd + 1) >= mintMin Then bolSonRec = True
                Catch ex As Exception
                    'Error al asignar minutos espera
                End Try
            End If
        Next
        ' Mid is 1-based, so this reads the sixth character of mVecImp.
        If Mid(mVecImp, 6, 1) = "1" Then
            'Comanda con sonido
            If bolSonRec Then
                ' Skipping while a page change is under way or bw1 is already running keeps
                ' RunWorkerAsync from being called on a busy BackgroundWorker, which would throw.
                If bolCambiandoPagina Then
                ElseIf bw1.IsBusy Then
                Else
                    bw1.RunWorkerAsync()
                End If
            Else
                'Sin sonido a reproducir
            End If
        End If
    End Sub

#End Region

#Region "Borrar contenido del grid"

    ''' <summary>
    ''' Setting intCve to -1 makes every Exhibe_Comanda call below query vwCmx with key -1 instead
    ''' of a real order key.
    ''' </summary>
    Private Sub Borrar_Grids()
        intCve = -1
        ' With Count rows from intPriCmd on, slots Count through 5 are cleared, and 0 or 1 rows
        ' clear all five. Example: 3 rows clear slots 3, 4 and 5. With more than five rows and
        ' bolExtraCmd set, no branch matches and nothing is cleared.
        If davCdx.Count < 5 OrElse bolExtraCmd Then
            If davCdx.Count - intPriCmd <= 1 Then
                Exhibe_Comanda(1)
                Exhibe_Comanda(2)
                Exhibe_Comanda(3)
                Exhibe_Comanda(4)
                Exhibe_Comanda(5)
            ElseIf davCdx.Count - intPriCmd = 2 Then
                Exhibe_Comanda(2)
                Exhibe_Comanda(3)
                Exhibe_Comanda(4)
                Exhibe_Comanda(5)
            ElseIf davCdx.Count - intPriCmd = 3 Then
                Exhibe_Comanda(3)
                Exhibe_Comanda(4)
                Exhibe_Comanda(5)
            ElseIf davCdx.Count - intPriCmd = 4 Then
                Exhibe_Comanda(4)
                Exhibe_Comanda(5)
            ElseIf davCdx.Count - intPriCmd = 5 Then
                Exhibe_Comanda(5)
            End If
        End If
    End Sub

#End Region

#Region "Cargar Comandas del connection del LocalX"

    ''' <summary>
    ''' Builds a query on vwCmc for printer mImp with aSta '0', fills the dataset and points davCdx
    ''' at the table's default view. Errors are logged, not raised.
    ''' </summary>
    Private Sub Cargar_Comandas()
        Try
            ' The connection string is set again on every call because the Finally block below
            ' disposes the connection.
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()
            strCdx = "SELECT * " & _
                     "FROM vwCmc " & _
                    "WHERE aImp = " & PreparaStr(mImp) & " AND " & _
                          "aSta = " & PreparaStr("0")
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If dasCdx Is Nothing Then
            Else
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F Cargar_Comandas - " + ex.Message.ToString()
            Grabar_ErrLog(strMsgLog)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
        ' This runs after the Try, so a failed load leaves davCdx on the previous view and the
        ' label shows that earlier count.
        Label2.Text = davCdx.Count.ToString
    End Sub

#End Region

#Region "Verificar si queda alguna comanda seleccionada"

    ''' <summary>
    ''' Returns at the first grid that is still yellow. Only when none of the five is selected does
    ''' it refresh the display and disable the delete button.
    ''' </summary>
    Private Sub Verificar_Borrar()
        For intI As Integer = 1 To 5
            If dgv(intI).BackgroundColor = Color.Yellow Then Exit Sub
        Next
        Exhibir_Comandas()
        btnBorrar.Enabled = False
    End Sub

#End Region

#Region "Calcular tiempo de cada comanda"

    ''' <summary>
    ''' Hours are the whole total hours, so they can pass 24. Minutes are the 0-59 remainder.
    ''' Example: 26 h 5 min gives intHor 26, intMin 5 and "26:05". If an exception occurs, the
    ''' previous values are kept.
    ''' </summary>
    Private Sub Calcular_Tiempo()
        Try
            Dim dt As TimeSpan = DateAndTime.Now - datFec
            ' Math.Floor returns a Double, which is implicitly narrowed into intHor.
            intHor = Math.Floor(dt.TotalHours)
            intMin = dt.Minutes
            ' The display is capped at "99:59", and both counters are set to 99 and 59, so
            ' callers see such an order as overdue.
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
            'Errores no identificados
        End Try
    End Sub

#End Region

#Region "Exhibir pedido en celda"

    ''' <summary>
    ''' Fills slot dgvId with the rows for intCve. It then binds the grid, writes a one-time debug
    ''' log line, applies striping, marks cancelled rows and adds a local-type row. Last, it sets
    ''' the slot button from the elapsed time, or blanks it when the slot is empty.
    ''' </summary>
    Private Sub Exhibe_Comanda(ByVal dgvId As Integer)
        Try
            cnn(dgvId).ConnectionString = modstrcnnBDPdv
            cnn(dgvId).Open()
            str(dgvId) = "SELECT * " & _
                         "FROM vwCmx " & _
                        "WHERE aCve = " & PreparaStr(intCve)
            dap(dgvId).SelectCommand = New SqlClient.SqlCommand(str(dgvId), cnn(dgvId))
            das(dgvId) = New DataSet()
            dap(dgvId).Fill(das(dgvId), tab(dgvId))
            dat(dgvId) = das(dgvId).Tables(tab(dgvId))
            If das(dgvId) Is Nothing Then
                'No se encuentra dataset
            Else
                dav(dgvId) = New DataView
                dav(dgvId) = das(dgvId).Tables(tab(dgvId)).DefaultView
                dgv(dgvId).DataSource = dav(dgvId)
                FormatDataGridView(dgv(dgvId))
                'Grabar log detallado de pedidos capturados en los grids "Debug_CmdEle.dat" 
                If dav(dgvId).Count > 0 AndAlso File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Debug_CmdEle.dat") AndAlso Not lstCtas.Contains(CInt(dav(dgvId)(0)(0))) Then
                    Dim elapsed As System.TimeSpan
                    Dim fecha As DateTime
                    Dim tiempo As String
                    ' Age is taken from column 4 of the last row. Example: 1 h 2 min 3 s is
                    ' formatted as "01:02:03".
                    fecha = dav(dgvId)(dav(dgvId).Count - 1)(4)
                    elapsed = System.DateTime.Now - fecha
                    tiempo = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(elapsed.TotalHours)), elapsed.Minutes, elapsed.Seconds)
                    'Grabar Log de error
                    strMsgLog = " Muestra comanda clave: " & dav(dgvId)(0)(0).ToString.PadLeft(10, " ") & " cuenta: " & dav(dgvId)(0)(1).ToString.PadLeft(6, "0") & " pos: " & dav(dgvId)(0)(2).ToString & " plus: " & dav(dgvId).Count.ToString.PadLeft(3, " ") & " fecha: " + fecha.ToString("yyyy/MM/dd HH:mm:ss") & " tiempo: " & tiempo & " dgv: " & dgvId.ToString.PadLeft(2, "0") & " pagina: " & page.ToString.PadLeft(2, "0")
                    ' The key is recorded only if Grabar_ErrLog reports success, so a failed write
                    ' is tried again the next time the slot is shown.
                    If Grabar_ErrLog(strMsgLog) Then lstCtas.Add(CInt(dav(dgvId)(0)(0)))
                End If
                'Asignar color alternado al grid
                If dgvId Mod 2 = 0 Then
                    dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleLightGray
                    dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
                Else
                    dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleWhite
                    dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
                End If
                'Mostrar filas canceladas
                Dim dgvRow As DataGridViewRow
                For Each dgvRow In dgv(dgvId).Rows
                    ' Column 7 holds the item text. Cancelled rows turn red and get the account
                    ' from column 1 added after two carriage returns.
                    If dgvRow.Cells(7).Value Is Nothing Then
                    ElseIf dgvRow.Cells(7).Value.ToString.Contains("** CANCELADO **") Then
                        dgvRow.DefaultCellStyle.BackColor = Color.Red
                        dgvRow.DefaultCellStyle.ForeColor = Color.White
                        dgvRow.Cells(7).Value = dgvRow.Cells(7).Value.ToString.Trim & vbCr & vbCr & "Cuenta: " & dgvRow.Cells(1).Value
                    End If
                Next
            End If
        Catch ex As Exception
            strMsgLog = "ERROR F" & dgvId & " Exhibe_Comanda" & dgvId & " - " & ex.Message.ToString()
            Grabar_ErrLog(strMsgLog)
        Finally
            ' Per-slot objects are released after each fill. Only the connection string is set
            ' again at the top, so the same array entries can be reused on the next call.
            dap(dgvId).Dispose()
            das(dgvId).Dispose()
            cnn(dgvId).Close()
            cnn(dgvId).Dispose()
        End Try
        '----------------------------------------------------------------------------------------------------------------
        'Columnas
        '0=Clave
        '1=Cuenta
        '2=Posiciones
        '3=Desglose artículos del pedido
        '4=Fecha
        '----------------------------------------------------------------------------------------------------------------
        dav(dgvId) = dav(dgvId)
        ' When position 34 of mVecPdv is "1", the local type name is not added.
        If Mid(mVecPdv, 34, 1) = "1" Then
            'No mostrar el Tipo de Local
        Else
            If dav(dgvId).Count > 0 Then
                Try
                    ' aTip from the first row is a 1-based index into mdavTpo. A missing value
                    ' becomes 1, and a failed lookup falls back to "Comedor".
                    intTip = dav(dgvId)(0)("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try
                Try
                    strNomTip = mdavTpo(intTip - 1)("aDes").Trim
                Catch ex As Exception
                    strNomTip = "Comedor"
                End Try
                'Actualizar el Tipo de Local
                Try
                    ' AddNew followed by EndEdit commits a new row holding only aNomL. The grid,
                    ' bound to this view, therefore shows one extra trailing row with the type
                    ' name.
                    Dim drv As DataRowView = dav(dgvId).AddNew
                    drv.BeginEdit()
                    drv("aNomL") = strNomTip
                    drv.EndEdit()
                Catch ex As Exception
                    'Error al asignar el nombre del Tipo de Local
                End Try
            End If
        End If
        'Calcular en que lugar se exhibe la comanda
        intBtn = dgvId
        ' --------------------------------------------------------------
        Asignar_Can2(dgvId)
        ' --------------------------------------------------------------
        'Calcular el tiempo de la comanda e inicializar el color del boton
        If dav(dgvId).Count > 0 Then
            Calcula_Tiempo()
        Else
            btnCmd(dgvId).Text = ""
            dgv(dgvId).BackgroundColor = Color.White
            Try
                intTip = 1
                If dav(dgvId).Count > 0 Then intTip = dav(dgvId)(0)("aTip")
            Catch ex As Exception
                'No asigna intTip
                intTip = 1
            End Try
            Boton_Azul()
        End If
    End Sub

    ''' <summary>
    ''' Fills button intBtn with the account, the elapsed time and either the client name or the
    ''' positions, chosen by position 126 of mVecPdv. When the wait reaches mintMin, it switches the
    ''' button to the alarm image.
    ''' </summary>
    Private Sub Calcula_Tiempo()
        'Calcular tiempo de la comanda
        Calcular_Tiempo()
        'Exhibir tiempo en el boton
        If Mid(mVecPdv, 126, 1) = "1" Then
            'Exhibir nombre cliente
            If Len(strNomC) > 8 Then strNomC = Mid(strNomC, 1, 8)
            btnCmd(intBtn).Text = strCta & "  " & strTie & "  " & strNomC
        Else
            'Exhibir posiciones
            btnCmd(intBtn).Text = strCta & "   " & strTie & "   " & strPos
        End If
        ' Example: strTie "02:15" means intHor 2 and intMin 15, so 135 minutes are stored.
        intMinutos(intBtn) = intMin + (intHor * 60)
        If intMinutos(intBtn) >= mintMin Then
            strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC20.png"
            Try
                ' If the image file is missing, FromFile throws and the button is left with no
                ' image.
                Cambiar_Imagen(btnCmd(intBtn), Image.FromFile(strAdj))
            Catch ex As Exception
                Cambiar_Imagen(btnCmd(intBtn), Nothing)
            End Try
            If page <> 1 Then
                btnCmd(intBtn).ForeColor = Color.Yellow
            Else
                btnCmd(intBtn).ForeColor = Color.White
            End If
        ElseIf dgv(intBtn).BackgroundColor = Color.White Then
            dgv(intBtn).BackgroundColor = Color.White
            ' Reached only when the wait is under the limit. A selected (yellow) grid keeps its
            ' yellow button instead of going back to blue.
            Boton_Azul()
        End If
    End Sub

#End Region

#Region "Seleccionar el grid que vamos a borrar pedido"

    ''' <summary>
    ''' Toggles a non-empty slot between selected and normal. Selecting paints it yellow, scrolls to
    ''' the first row, enables delete, stops Timer1 and starts Timer2 with intK2 at 0. Deselecting
    ''' restores striping and the blue button, checks for other selections and restarts Timer1. An
    ''' empty grid is ignored.
    ''' </summary>
    Private Sub Seleccionar_Grid(ByVal dgvId As Integer)
        If dgv(dgvId).Rows.Count > 0 Then
            If dgv(dgvId).BackgroundColor = Color.White Then
                'Seleccionar grid para borrar
                dgv(dgvId).BackgroundColor = Color.Yellow
                Boton_Amarillo()
                ' --------------------------------------------------------------
                dgv(dgvId).Rows(0).Selected = True
                ' The horizontal offset is saved and restored because setting CurrentCell to
                ' column 7 can scroll the grid sideways.
                Dim hdisp = dgv(dgvId).HorizontalScrollingOffset
                dgv(dgvId).CurrentCell = dgv(dgvId).Rows(0).Cells(7)
                ' 0 minus a non-negative half-count is never positive, so Math.Max always gives 0
                ' and the first row stays at the top.
                dgv(dgvId).FirstDisplayedScrollingRowIndex = Math.Max(0, 0 - dgv(dgvId).DisplayedRowCount(False) \ 2)
                dgv(dgvId).HorizontalScrollingOffset = hdisp
                ' --------------------------------------------------------------
                dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleYellow
                dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleYellow
                btnBorrar.Enabled = True
                Timer1.Enabled = False
                intK2 = 0
                Timer2.Enabled = True
            Else
                'Deseleccionar grid para no borrar
                dgv(dgvId).BackgroundColor = Color.White
                'Asignar color alternado al grid
                If dgvId Mod 2 = 0 Then
                    dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleLightGray
                    dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
                Else
                    dgv(dgvId).RowsDefaultCellStyle = DGVCellStyleWhite
                    dgv(dgvId).AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
                End If
                Try
                    ' The first row's aTip picks the button style. An empty grid or a missing
                    ' column falls back to 1.
                    intTip = dav(dgvId)(0).Item("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try
                Boton_Azul()
                ' Verificar_Borrar refreshes the display and disables delete only if no other slot
                ' is still yellow.
                Verificar_Borrar()
                dgv(dgvId).ClearSelection()
                Timer1.Enabled = True
            End If
        End If
    End Sub

#End Region

#Region "Seleccionar el grid que vamos a borrar pedido con touch"

    ''' <summary>
    ''' Clears every yellow slot back to normal with Timer1 paused, then refreshes the display.
    ''' Verificar_Borrar can also refresh inside the loop once the last selection is cleared, so
    ''' Exhibir_Comandas may run twice.
    ''' </summary>
    Private Sub Proceso_Activar()
        Timer1.Enabled = False
        'Desmarcar grid amarillos
        For intJ As Integer = 1 To 5
            If dgv(intJ).BackgroundColor = Color.Yellow Then
                ' intBtn is set to this slot so that Boton_Azul below works on its button.
                intBtn = intJ
                dgv(intJ).BackgroundColor = Color.White
                'Asignar color alternado al grid
                If intJ Mod 2 = 0 Then
                    dgv(intJ).RowsDefaultCellStyle = DGVCellStyleLightGray
                    dgv(intJ).AlternatingRowsDefaultCellStyle = DGVCellStyleWhite
                Else
                    dgv(intJ).RowsDefaultCellStyle = DGVCellStyleWhite
                    dgv(intJ).AlternatingRowsDefaultCellStyle = DGVCellStyleLightGray
                End If
                Try
                    intTip = dav(intJ)(0).Item("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try
                Boton_Azul()
                Verificar_Borrar()
                dgv(intJ).ClearSelection()
            End If
        Next
        Exhibir_Comandas()
        Timer1.Enabled = True
    End Sub

#End Region

#Region "Parpadear boton alternado azul y rojo"

    ''' <summary>
    ''' Each call flips button intCmd. A red button goes back to its normal color (yellow if its
    ''' grid is selected, otherwise by type) and gets the image whose path that color routine left
    ''' in strAdj. Any other button turns red with the C20 image. Calling it over and over makes the
    ''' button blink.
    ''' </summary>
    Private Sub Boton_Parpadear()
        If btnCmd(intCmd).BackColor = Color.Red Then
            If dgv(intCmd).BackgroundColor = Color.White Then
                Asignar_Color()
            Else
                Asignar_ColorAmarillo()
            End If
            Try
                Cambiar_Imagen(btnCmd(intCmd), Image.FromFile(strAdj))
            Catch ex As Exception
                Cambiar_Imagen(btnCmd(intCmd), Nothing)
            End Try
        Else
            btnCmd(intCmd).BackColor = Color.Red
            If page <> 1 Then
                btnCmd(intCmd).ForeColor = Color.Yellow
            Else
                btnCmd(intCmd).ForeColor = Color.White
            End If
            strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC20.png"
            Try
                Cambiar_Imagen(btnCmd(intCmd), Image.FromFile(strAdj))
            Catch ex As Exception
                Cambiar_Imagen(btnCmd(intCmd), Nothing)
            End Try
        End If
    End Sub

#End Region

#Region "Asignar color al boton indicado cuando se agrega pedido"

    ''' <summary>
    ''' Chooses colors and an image path from intTip and page. Types 0 through 5 get cyan or blue,
    ''' and all others get green. Page 1 uses darker backs with white text, and other pages use
    ''' lighter backs with black text. Example: intTip 7 on page 2 gives LimeGreen, black text and
    ''' the C1 image. Only strAdj is set here; the caller loads the image.
    ''' </summary>
    Private Sub Asignar_Color()
        Select Case intTip
            Case 0 To 5
                If page <> 1 Then
                    strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC10.png"
                    btnCmd(intCmd).BackColor = Color.DarkCyan
                    btnCmd(intCmd).ForeColor = Color.Black
                Else
                    strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC12.png"
                    btnCmd(intCmd).BackColor = Color.Blue
                    btnCmd(intCmd).ForeColor = Color.White
                End If
            Case Else 'rest of them
                If page <> 1 Then
                    strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC1.png"
                    btnCmd(intCmd).BackColor = Color.LimeGreen
                    btnCmd(intCmd).ForeColor = Color.Black
                Else
                    strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC9.png"
                    btnCmd(intCmd).BackColor = Color.Green
                    btnCmd(intCmd).ForeColor = Color.White
                End If
        End Select
    End Sub

#End Region

#Region "Asignar color amarillo al boton indicado cuando se agrega pedido"

    ''' <summary>
    ''' Sets the yellow colors and image path for a selected slot. As with Asignar_Color, the caller
    ''' loads the image from strAdj.
    ''' </summary>
    Private Sub Asignar_ColorAmarillo()
        strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC7.png"
        btnCmd(intCmd).BackColor = Color.Yellow
        btnCmd(intCmd).ForeColor = Color.Black
    End Sub

#End Region

#Region "Preparar strings para acceso a tablas"

    ''' <summary>
    ''' A blank or whitespace-only value becomes the bare word NULL. Otherwise apostrophes are
    ''' doubled, trailing spaces are dropped and the value is wrapped in quotes. Example: "O'Neil "
    ''' becomes 'O''Neil'. Leading spaces are kept, and numeric arguments such as intCve arrive
    ''' already converted to text.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        ' --------------------------------------------------------------------
        ' Prepara el texto para usarlo en el acceso a tablas
        ' --------------------------------------------------------------------
        'Verificar si la variable viene vacia
        If strValor.Trim = "" Then Return "NULL"
        'Duplicar apóstrofes
        strValor = Replace(strValor, "'", "''")
        'Tomar en cuenta apóstrofes
        Return "'" + strValor.TrimEnd + "'"
    End Function

#End Region

#End Region

    Private Sub Exhibe_Version()
        ' --------------------------------------------------------------------
        ' Exhibe la versión del PDV
        ' --------------------------------------------------------------------
        strPath = "\Sistemas SIERRA\Punto de Venta\"
        strSft = "CmdPdv.Exe"
        ' The executable path is strPF followed by the fixed folder. Both its last-write date and
        ' its file version come from that file.
        strSft = strPF & strPath & strSft
        Dim objFileInfo As New System.IO.FileInfo(strSft)
        strVerFec = objFileInfo.LastWriteTime.ToShortDateString()
        strVerNum = FileVersionInfo.GetVersionInfo(strSft).FileVersion
        lblVersion.Text = "Versión  " & strVerNum & "  " & strVerFec
    End Sub

    ''' <summary>
    ''' Maps the five buttons, bump buttons and grids into arrays at indexes 1 to 5, with bump
    ''' highlights cleared. Leer_Conf_Local runs after the grids are mapped and before they are
    ''' formatted. Then it creates ten sets of data objects that the slot routines index by slot
    ''' number.
    ''' </summary>
    Private Sub Cargar_Variables()
        ' Cargar botones
        btnCmd(1) = Button1
        btnCmd(2) = Button2
        btnCmd(3) = Button3
        btnCmd(4) = Button4
        btnCmd(5) = Button5
        ' Cargar botones de bump
        btnBump(1) = btn1
        btnBump(2) = btn2
        btnBump(3) = btn3
        btnBump(4) = btn4
        btnBump(5) = btn5
        For intJ As Integer = 1 To 5
            btnBumpYellow(intJ) = False
        Next
        ' Cargar grids
        dgv(1) = DataGridView1
        dgv(2) = DataGridView2
        dgv(3) = DataGridView3
        dgv(4) = DataGridView4
        dgv(5) = DataGridView5
        Leer_Conf_Local()
        For intJ As Integer = 1 To 5
            FormatDataGridView(dgv(intJ), True)
        Next
        ' Crear componentes de mensajes
        cnn(1) = New SqlClient.SqlConnection
        cnn(2) = New SqlClient.SqlConnection
        cnn(3) = New SqlClient.SqlConnection
        cnn(4) = New SqlClient.SqlConnection
        cnn(5) = New SqlClient.SqlConnection
        cnn(6) = New SqlClient.SqlConnection
        cnn(7) = New SqlClient.SqlConnection
        cnn(8) = New SqlClient.SqlConnection
        cnn(9) = New SqlClient.SqlConnection
        cnn(10) = New SqlClient.SqlConnection
        dap(1) = New SqlClient.SqlDataAdapter
        dap(2) = New SqlClient.SqlDataAdapter
        dap(3) = New SqlClient.SqlDataAdapter
        dap(4) = New SqlClient.SqlDataAdapter
        dap(5) = New SqlClient.SqlDataAdapter
        dap(6) = New SqlClient.SqlDataAdapter
        dap(7) = New SqlClient.SqlDataAdapter
        dap(8) = New SqlClient.SqlDataAdapter
        dap(9) = New SqlClient.SqlDataAdapter
        dap(10) = New SqlClient.SqlDataAdapter
        cmd(1) = New SqlClient.SqlCommand
        cmd(2) = New SqlClient.SqlCommand
        cmd(3) = New SqlClient.SqlCommand
        cmd(4) = New SqlClient.SqlCommand
        cmd(5) = New SqlClient.SqlCommand
        cmd(6) = New SqlClient.SqlCommand
        cmd(7) = New SqlClient.SqlCommand
        cmd(8) = New SqlClient.SqlCommand
        cmd(9) = New SqlClient.SqlCommand
        cmd(10) = New SqlClient.SqlCommand
        dar(1) = New SqlClient.SqlDataAdapter
        dar(2) = New SqlClient.SqlDataAdapter
        dar(3) = New SqlClient.SqlDataAdapter
        dar(4) = New SqlClient.SqlDataAdapter
        dar(5) = New SqlClient.SqlDataAdapter
        dar(6) = New SqlClient.SqlDataAdapter
        dar(7) = New SqlClient.SqlDataAdapter
        dar(8) = New SqlClient.SqlDataAdapter
        dar(9) = New SqlClient.SqlDataAdapter
        dar(10) = New SqlClient.SqlDataAdapter
        das(1) = New DataSet()
        das(2) = New DataSet()
        das(3) = New DataSet()
        das(4) = New DataSet()
        das(5) = New DataSet()
        das(6) = New DataSet()
        das(7) = New DataSet()
        das(8) = New DataSet()
        das(9) = New DataSet()
        das(10) = New DataSet()
        dav(1) = New DataView
        dav(2) = New DataView
        dav(3) = New DataView
        dav(4) = New DataView
        dav(5) = New DataView
        dav(6) = New DataView
        dav(7) = New DataView
        dav(8) = New DataView
        dav(9) = New DataView
        dav(10) = New DataView
        dat(1) = New DataTable
        dat(2) = New DataTable
        dat(3) = New DataTable
        dat(4) = New DataTable
        dat(5) = New DataTable
        dat(6) = New DataTable
        dat(7) = New DataTable
        dat(8) = New DataTable
        dat(9) = New DataTable
        dat(10) = New DataTable
        ' Each slot has its own table name, so Exhibe_Comanda can fill das(dgvId) and read it back
        ' by tab(dgvId) without clashing with other slots.
        tab(1) = "tabCdx1"
        tab(2) = "tabCdx2"
        tab(3) = "tabCdx3"
        tab(4) = "tabCdx4"
        tab(5) = "tabCdx5"
        tab(6) = "tabCdx6"
        tab(7) = "tabCdx7"
        tab(8) = "tabCdx8"
        tab(9) = "tabCdx9"
        tab(10) = "tabCdx10"
    End Sub

    ''' <summary>
    ''' Only the click sets logBtnDel. btn_Consultar clears it at the end, so toggles started from
    ''' other callers are not logged.
    ''' </summary>
    Private Sub btnConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConsultar.Click
        ' --------------------------------------------------------------------
        ' Verificar si hay que mostrar el recall
        ' --------------------------------------------------------------------
        logBtnDel = True
        btn_Consultar()
    End Sub

    ''' <summary>
    ''' Switches between the live slots and the recall view according to bolCmd. Opening puts
    ''' DataGrid11 and DataGrid12 in front of slots 4 and 5, lists earlier accounts and selects the
    ''' first one. Closing reverses that and restores the current page label. Nothing happens while
    ''' GroupBox1 is visible.
    ''' </summary>
    Private Sub btn_Consultar()
        ' --------------------------------------------------------------------
        ' Verificar si hay que mostrar el recall (Botón o Key)
        ' --------------------------------------------------------------------
        If GroupBox1.Visible Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        intSelectedRow = 0
        Select Case bolCmd
            Case False
                If logBtnDel AndAlso File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
                    strMsgLog = "Muestra consulta pedidos anteriores"
                    Grabar_ErrLog(strMsgLog)
                End If
                dgv(4).SendToBack()
                dgv(5).SendToBack()
                DataGrid11.BringToFront()
                DataGrid12.BringToFront()
                DataGrid11.Visible = True
                DataGrid12.Visible = True
                Exhibe_Ctas()
                Limpiar_Nota()
                ' With no earlier orders, row 0 does not exist; the error is ignored and the
                ' lines stay cleared by Limpiar_Nota.
                Try
                    DataGrid11.CurrentRowIndex = 0
                    ' intCve gets the first listed order's aCve, the same key variable
                    ' Exhibe_Comanda uses for its queries.
                    intCve = davCtas(DataGrid11.CurrentRowIndex)("aCve").ToString.Trim
                    DataGrid11.Select(DataGrid11.CurrentRowIndex)
                    Exhibe_Nota()
                Catch Exc As Exception
                End Try
                btnConsultar.Text = "Regresa"
                bolCmd = True
                bolRecall = True
                btnPag.Text = "Pag 1"
                Eliminar_Selected()
            Case True
                If logBtnDel AndAlso File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
                    strMsgLog = " Cierra consulta pedidos anteriores"
                    Grabar_ErrLog(strMsgLog)
                End If
                dgv(4).BringToFront()
                dgv(5).BringToFront()
                DataGrid11.SendToBack()
                DataGrid12.SendToBack()
                DataGrid11.Visible = False
                DataGrid12.Visible = False
                btnConsultar.Text = "Consulta"
                bolCmd = False
                bolRecall = False
                ' bolPage is cleared only on closing, together with the other recall flags.
                bolPage = False
                btnPag.Text = "Pag " & page
        End Select
        ' Reset here so the next call is logged only if it again comes through the button click.
        logBtnDel = False
        LblImp.Focus()
        Cursor.Current = Cursors.Default
    End Sub

End Class
