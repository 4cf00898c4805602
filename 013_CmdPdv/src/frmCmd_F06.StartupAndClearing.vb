' Shows pending orders in six grids, refreshes them on a timer, and lets the operator mark the
' yellow-highlighted orders as cleared in the database. Load builds the grids, reads
' configuration, shows the first orders, optionally resizes and centers the form, and then starts
' Timer1. Timer1 redisplays orders, Timer0 makes buttons blink for orders that have waited too
' long, and Timer2 runs Proceso_Activar after a delay. Clearing goes from btn_Borrar through
' Borrar_Comanda and Actualiza_datos to Boton_Azul. These methods pass values through shared
' fields (intCve, intBtn, intTip, strAdj, strDatos, strFecBorG), so each field must be set before
' the method that reads it is called.
Partial Public Class frmCmd_F06
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The raw input object is created on this form's window handle after InitializeComponent, and
    ''' its message filter is added so that device key presses reach OnKeyPressed.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        _rawinput = New RawInput_dll.RawInput(Me.Handle, False)

        _rawinput.AddMessageFilter()
        RawInput_dll.Win32.DeviceAudit()
        AddHandler _rawinput.KeyPressed, AddressOf OnKeyPressed
    End Sub

    ''' <summary>
    ''' Unhooks OnKeyPressed so the raw input object stops calling into a form that is closing.
    ''' </summary>
    Private Sub frmCmd_F06_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        RemoveHandler _rawinput.KeyPressed, AddressOf OnKeyPressed
    End Sub

    Dim cnnBDPdv, cnnBDImp, cnnBDSon As New SqlClient.SqlConnection
    Dim cnnBDCtas, cnnBDNot As New SqlClient.SqlConnection
    Dim cnnBDCdx, cnnBDCdx1, cnnBDCdx2, cnnBDCdx3, cnnBDCdx4, cnnBDCdx5 As New SqlClient.SqlConnection
    Dim cnnBDCdx6, cnnBDCdx7, cnnBDCdx8, cnnBDCdx9, cnnBDCdx10 As New SqlClient.SqlConnection

    Dim dapPdv As New SqlClient.SqlDataAdapter, cmdPdv As New SqlClient.SqlCommand, dasPdv As New DataSet, davPdv As New DataView, datPdv As New DataTable
    Dim dapImp As New SqlClient.SqlDataAdapter, cmdImp As New SqlClient.SqlCommand, dasImp As New DataSet, davImp As New DataView, datImp As New DataTable
    Dim dapCon As New SqlClient.SqlDataAdapter, dapCtas As New SqlClient.SqlDataAdapter, cmdCtas As New SqlClient.SqlCommand, dasCtas As New DataSet, davCtas As New DataView, datCtas As New DataTable
    Dim dapNot As New SqlClient.SqlDataAdapter, cmdNot As New SqlClient.SqlCommand, dasNot As New DataSet, davNot As New DataView, datNot As New DataTable
    Dim dapCdx As New SqlClient.SqlDataAdapter, cmdCdx As New SqlClient.SqlCommand, dasCdx As New DataSet, davCdx As New DataView, datCdx As New DataTable
    Dim dapCdx1 As New SqlClient.SqlDataAdapter, cmdCdx1 As New SqlClient.SqlCommand, dasCdx1 As New DataSet, davCdx1 As New DataView, datCdx1 As New DataTable
    Dim dapCdx2 As New SqlClient.SqlDataAdapter, cmdCdx2 As New SqlClient.SqlCommand, dasCdx2 As New DataSet, davCdx2 As New DataView, datCdx2 As New DataTable
    Dim dapCdx3 As New SqlClient.SqlDataAdapter, cmdCdx3 As New SqlClient.SqlCommand, dasCdx3 As New DataSet, davCdx3 As New DataView, datCdx3 As New DataTable
    Dim dapCdx4 As New SqlClient.SqlDataAdapter, cmdCdx4 As New SqlClient.SqlCommand, dasCdx4 As New DataSet, davCdx4 As New DataView, datCdx4 As New DataTable
    Dim dapCdx5 As New SqlClient.SqlDataAdapter, cmdCdx5 As New SqlClient.SqlCommand, dasCdx5 As New DataSet, davCdx5 As New DataView, datCdx5 As New DataTable
    Dim dapCdx6 As New SqlClient.SqlDataAdapter, cmdCdx6 As New SqlClient.SqlCommand, dasCdx6 As New DataSet, davCdx6 As New DataView, datCdx6 As New DataTable
    Dim dapCdx7 As New SqlClient.SqlDataAdapter, cmdCdx7 As New SqlClient.SqlCommand, dasCdx7 As New DataSet, davCdx7 As New DataView, datCdx7 As New DataTable
    Dim dapCdx8 As New SqlClient.SqlDataAdapter, cmdCdx8 As New SqlClient.SqlCommand, dasCdx8 As New DataSet, davCdx8 As New DataView, datCdx8 As New DataTable
    Dim dapCdx9 As New SqlClient.SqlDataAdapter, cmdCdx9 As New SqlClient.SqlCommand, dasCdx9 As New DataSet, davCdx9 As New DataView, datCdx9 As New DataTable
    Dim dapCdx10 As New SqlClient.SqlDataAdapter, cmdCdx10 As New SqlClient.SqlCommand, dasCdx10 As New DataSet, davCdx10 As New DataView, datCdx10 As New DataTable
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim dapDatos As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Holds one order key per grid slot. btn_Borrar copies the entry for a yellow grid into intCve
    ''' before clearing it.
    ''' </summary>
    Dim intVecCve(10) As Integer
    Dim bolCmd As Boolean = False
    Private intMax1 As Integer = 150
    Private intMax2 As Integer = 169
    Dim strSql As String


    Private capturandoComando As Boolean = False
    Private comandoActual As String = ""
    Private nuevoComando As Boolean = False

    Private teclaProcesada As Boolean = False

    Private fontSize As Integer = 12
    Private bolUpDown As Boolean = False
    Private bolLoad As Boolean = False

    ''' <summary>
    ''' Each array declared with (10) has indices 0 to 10. The code in this file only uses slots 1
    ''' to 6, one for each grid and its pair of buttons.
    ''' </summary>
    Dim dgv(10) As DataGridView
    Dim cnn(10) As SqlClient.SqlConnection
    Dim dap(10) As SqlClient.SqlDataAdapter
    Dim cmd(10) As SqlClient.SqlCommand
    Dim dar(10) As SqlClient.SqlDataAdapter
    Dim das(10) As DataSet
    Dim dav(10) As DataView
    Dim dat(10) As DataTable
    Dim str(10) As String
    Dim tab(10) As String
    Dim btnBump(10) As Button
    ''' <summary>
    ''' Set to True only when Boton_Amarillo loads the yellow image. Any image failure or a call to
    ''' Boton_Azul sets it back to False.
    ''' </summary>
    Dim btnBumpYellow(10) As Boolean
    Dim btnCmd(10) As Button

    ''' <summary>
    ''' Timer0 compares each slot's value with mintMin to decide which buttons blink.
    ''' </summary>
    Dim intMinutos(10) As Integer

    Dim intPriCmd As Integer = 0
    Dim bolExtraCmd As Boolean = False

    Dim page As Integer = 1
    Private bolCambiandoPagina As Boolean = False

    Private claResize As New claseResizeForm

    Dim DGVCellStyleYellow As New DataGridViewCellStyle With {.BackColor = Color.Yellow}
    Dim DGVCellStyleWhite As New DataGridViewCellStyle With {.BackColor = Color.White}
    Dim DGVCellStyleLightGray As New DataGridViewCellStyle With {.BackColor = Color.LightGray}

    Private WithEvents DataGridViewList As New List(Of DataGridView)

    ''' <summary>
    ''' Field initializers run in declaration order, so this takes the initial page value of 1.
    ''' </summary>
    Dim pTemp As Integer = page


#Region "Inicio"

    Private Sub frmCmd_F06_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stays False while Load runs and is set True only after the grids are built, shown and
        ' started.
        bolLoad = False
        KeyPreview = True
        ' Mid(CurDir(), 1, 2) gives the current drive, such as "C:". The debug log is written only
        ' when this marker file exists on that drive.
        If IO.File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
            strMsgLog = "Iniciando comanda electronica " & numCtas.ToString.PadLeft(2, "0") & " cuentas." : Grabar_ErrLog(strMsgLog)
        End If
        mWidthRatio = 1
        mHeightRatio = 1
        AddDataGridViews(Me)
        Pantalla()
        ' On a 64-bit processor the 32-bit Program Files folder is used. Otherwise the plain
        ' Program Files folder is used.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        Cargar_Variables()
        LblImp.Text = mImp
        Exhibe_Version()
        intNumCmd = 0
        ' The first Exhibir_Comandas call runs with bolPriVez True, and the flag is cleared right
        ' after it.
        bolPriVez = True
        intPriCmd = 0
        Exhibir_Comandas()
        bolPriVez = False
        btnBorrar.Enabled = False
        btnPag.Enabled = True
        ' The fifth character of mVecImp turns on the one-second Timer0 blink check. FormClosing
        ' tests the same flag.
        If Mid(mVecImp, 5, 1) = "1" Then
            Timer0.Interval = 1000
            Timer0.Enabled = True
        End If
        Dim scr As Screen
        Dim x, y As Double
        ' mGrd is a shared field that ResizeGrid reads, so it is set to each grid just before that
        ' call.
        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            For i = 1 To 6
                claResize.ResizeGridView(dgv(i))
            Next
            mGrd = DataGrid11
            claResize.ResizeGrid()
            mGrd = DataGrid12
            claResize.ResizeGrid()
            If mPantalla = "2" Then
                scr = Screen.FromControl(Me)
                ' Centers the form on the screen that contains it. For example, with bounds Left
                ' 1920 and Right 3840 and a form 1000 wide: x = 1920 + (960 − 500) = 2380.
                ' StartPosition must be Manual for Location to take effect.
                x = scr.Bounds.Left + ((scr.Bounds.Right - scr.Bounds.Left) / 2 - Me.Width / 2)
                y = scr.Bounds.Top + ((scr.Bounds.Bottom - scr.Bounds.Top) / 2 - Me.Height / 2)
                Me.StartPosition = FormStartPosition.Manual
                Me.Location = New Point(CInt(x), CInt(y))
            Else
                CenterToScreen()
            End If
        End If
        Exhibe_Ctas()
        intK = 0
        bolRecall = False
        bolPage = False
        ' The periodic refresh starts only after the first display and the account list are in
        ' place.
        Timer1.Enabled = True
        bolLoad = True
        For i = 1 To 6
            FormatDataGridView(dgv(i), False)
        Next
        For i = 1 To 6
            SetFontStyle(i, False)
        Next
        Guarda_Conf_Local(fontSize, mTimer2Interval, mHomePageInterval)
        lblRealFontSize.Visible = False
    End Sub

#End Region


#Region "Botones"


#Region "Botones.btn1 a btn6"

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' While GroupBox1 is showing, exit and clearing requests are ignored.
        If GroupBox1.Visible = True Then Exit Sub
        LblImp.Focus()
        mMsg1 = "¿ Desea cerrar la pantalla ?" & Chr(13) & "Confirmar..."
        mMsg1Aut = "Cerrar proceso"

        ' The form closes only if mRespuesta is 0 after the dialog returns. Presetting it to 1
        ' keeps the form open unless the dialog changes it.
        mRespuesta = 1
        mintMsgAut = 2

        Dim FrmCmdMsg = New frmCmd_Mensaje

        FrmCmdMsg.ShowDialog()
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
        FrmCmdMsg.Dispose()

        If mRespuesta = 0 Then
            Timer1.Enabled = False
            Timer2.Enabled = False
            Timer0.Enabled = False
            Me.Close()
        End If
        LblImp.Focus()
    End Sub
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        btn_Borrar()
    End Sub
    Private Sub btn_Borrar()
        If GroupBox1.Visible = True Then Exit Sub
        ' Timer1 is paused so no refresh runs while grids are being cleared. It is re-enabled
        ' after the grids are reloaded.
        Timer1.Enabled = False
        For i = 1 To 6
            ' A yellow grid background marks an order chosen for clearing. Every yellow grid among
            ' 1 to 6 is processed in one pass.
            If dgv(i).BackgroundColor = Color.Yellow Then
                intCve = intVecCve(i)
                Try
                    Borrar_Comanda()
                Catch ex As Exception
                    cnnBDPdv.Close()
                    strMsgLog = "ERROR F10 btn_Borrar - " & ex.Message.ToString : Grabar_ErrLog(strMsgLog)
                    Continue For
                End Try
                intBtn = i
                Try
                    ' The first row's aTip value picks the button color in Boton_Azul. It falls
                    ' back to 1 when the value cannot be read.
                    intTip = dav(i).Item(0).Item("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try
                Boton_Azul()
                dgv(i).BackgroundColor = Color.White
                If IO.File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
                    If lstCtas.Contains(intCve) Then
                        ' Elapsed time is the clearing stamp strFecBorG (set by Borrar_Comanda)
                        ' minus column 4 of the first row. For example, 12:00:00 to 13:05:09 gives
                        ' "01:05:09". Using the floor of TotalHours lets the hours go past 24.
                        Dim strFecBor As Date = dav(i).Item(0).Item(4)
                        Dim dateValue As Date
                        DateTime.TryParseExact(strFecBorG, "yyyyMMdd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dateValue)
                        Dim Diferencia As TimeSpan = dateValue - strFecBor
                        Dim strTiempo As String = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(Diferencia.TotalHours)), Diferencia.Minutes, Diferencia.Seconds)
                        strMsgLog = "Borrando comanda clave: " & dav(i).Item(0).Item(0).ToString.PadLeft(10, " ") & " cuenta: " & dav(i).Item(0).Item(1).ToString.PadLeft(6, "0") & " pos: " & dav(i).Item(0).Item(2).ToString & " plus: " & dav(i).Count.ToString.PadLeft(3, " ") & " fecha: " & strFecBor.ToString("yyyy/MM/dd HH:mm:ss") & " tiempo: " & strTiempo & " dgv: " & i.ToString.PadLeft(2, "0") & " pagina: " & page.ToString.PadLeft(2, "0")
                        Grabar_ErrLog(strMsgLog)
                    End If
                End If
            End If
        Next
        btnBorrar.Enabled = False
        If bolExtraCmd = True Then bolPriVez = True
        ' Grids are emptied before Exhibir_Comandas reloads them, so cleared orders disappear.
        Limpiar_Grids()
        Exhibir_Comandas()
        Timer1.Enabled = True
        intNumCmd = 0
        Beep()
        LblImp.Focus()
    End Sub
    ''' <summary>
    ''' Repaints button slot intBtn according to intTip and page. Tips 6 to 9 get green images and
    ''' colors, and every other tip gets blue or cyan. Page 1 uses the darker color with white text.
    ''' The bump button gets the plain white image. The chosen path is left in the shared field
    ''' strAdj.
    ''' </summary>
    Private Sub Boton_Azul()
        Dim strAdj1 As String = (Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonBlanco.png")
        Select Case intTip
            ' Matches intTip values 6, 7, 8 and 9.
            Case Is = 6, 7, 8, 9
                If page <> 1 Then
                    strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC1.png"
                    btnCmd(intBtn).BackColor = Color.LimeGreen
                    btnCmd(intBtn).ForeColor = Color.Black
                Else
                    strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC9.png"
                    btnCmd(intBtn).BackColor = Color.Green
                    btnCmd(intBtn).ForeColor = Color.White
                End If
            Case Else
                If page <> 1 Then
                    strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC10.png"
                    btnCmd(intBtn).BackColor = Color.DarkCyan
                    btnCmd(intBtn).ForeColor = Color.Black
                Else
                    strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC12.png"
                    btnCmd(intBtn).BackColor = Color.Blue
                    btnCmd(intBtn).ForeColor = Color.White
                End If
        End Select
        ' If either image file fails to load, both buttons lose their images instead of keeping
        ' stale ones.
        Try
            Poner_Imagen(btnCmd(intBtn), Image.FromFile(strAdj))
            Poner_Imagen(btnBump(intBtn), Image.FromFile(strAdj1))
            btnBumpYellow(intBtn) = False
        Catch ex As Exception
            Poner_Imagen(btnCmd(intBtn), Nothing)
            Poner_Imagen(btnBump(intBtn), Nothing)
            btnBumpYellow(intBtn) = False
        End Try
        btnBump(intBtn).ForeColor = Color.Black
    End Sub
    ''' <summary>
    ''' Marks slot intBtn as selected by putting the same yellow image on both the order and bump
    ''' buttons.
    ''' </summary>
    Private Sub Boton_Amarillo()
        strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC7.png"
        btnCmd(intBtn).BackColor = Color.Yellow
        Try
            Poner_Imagen(btnCmd(intBtn), Image.FromFile(strAdj))
            Poner_Imagen(btnBump(intBtn), Image.FromFile(strAdj))
            btnBumpYellow(intBtn) = True
        Catch ex As Exception
            Poner_Imagen(btnCmd(intBtn), Nothing)
            Poner_Imagen(btnBump(intBtn), Nothing)
            btnBumpYellow(intBtn) = False
        End Try
        btnCmd(intBtn).ForeColor = Color.Black
        btnBump(intBtn).ForeColor = Color.Black
    End Sub
    ''' <summary>
    ''' Disposes the image being replaced, unless it is the same instance, so repeated
    ''' Image.FromFile calls do not keep image files and memory held. Passing Nothing simply removes
    ''' the image.
    ''' </summary>
    Private Sub Poner_Imagen(ByVal btn As Button, ByVal img As Image)
        Dim imgAnt As Image = btn.BackgroundImage
        btn.BackgroundImage = img
        If imgAnt IsNot Nothing AndAlso imgAnt IsNot img Then imgAnt.Dispose()
    End Sub
#End Region

#Region "Botones.Borrar Comanda"
    ''' <summary>
    ''' Sets the order with key intCve to status "1" and stamps the clearing date and time. It opens
    ''' and closes its own connection on every call. strFecBorG is kept in a shared field for the
    ''' log in btn_Borrar.
    ''' </summary>
    Private Sub Borrar_Comanda()
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        strFecBorG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        strHorG = Format(Now, "HH:mm:ss").ToString
        strPdv = "UPDATE PdvCmc SET PdvCmc_Sta = " & PreparaStr("1") & " ,PdvCmc_FecBor = " & PreparaStr(strFecBorG) & " ,PdvCmc_Hor = " & PreparaStr(strHorG) & " WHERE PdvCmc_Cve = " & PreparaStr(CStr(intCve))
        dapPdv.DeleteCommand = New SqlClient.SqlCommand(strCta, cnnBDPdv)
        ' strDatos is the SQL text that Actualiza_datos runs.
        strDatos = strPdv
        Actualiza_datos()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
    End Sub
    ''' <summary>
    ''' Runs strDatos on cnnBDPdv, which must already be open. Failures are logged and not rethrown,
    ''' so a failed UPDATE still lets btn_Borrar repaint the button as cleared.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "ERROR F10 Borrar_Comanda - " & ex.Message.ToString : Grabar_ErrLog(strMsgLog)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
#End Region


#End Region
#Region "Seleccionar_Grid(DgvId)"
    ''' <summary>
    ''' Selects grid slot dgvId and ignores ids above 6. It stores the slot in intBtn and intBtnX
    ''' and highlights the first row when there is one, before Seleccionar_Grid runs.
    ''' </summary>
    Private Sub Sel_Dgv(ByVal dgvId As Integer)
        If GroupBox1.Visible = True Then Exit Sub
        If dgvId > 6 Then Exit Sub
        intBtn = dgvId
        intBtnX = intBtn
        intSelectedRow = 0
        Eliminar_Selected()
        ' An empty grid, or one that cannot be selected, is skipped without an error.
        Try
            If dgv(dgvId).RowCount > 0 Then
                dgv(dgvId).Rows(0).Selected = True
            End If
        Catch ex As Exception
        End Try
        Seleccionar_Grid(dgvId)
        Borra_Consultar()
        LblImp.Focus()
    End Sub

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
#End Region
#Region "Timers"


#Region "Timer0 y parpadeo de boton"

    ''' <summary>
    ''' On each tick, checks every grid with rows whose waiting minutes have reached mintMin. It
    ''' reads that grid's tip, defaulting to 1, before calling Boton_Parpadear.
    ''' </summary>
    Private Sub Timer0_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer0.Tick
        For intCmd = 1 To 6
            If dav(intCmd).Count > 0 Then
                If intMinutos(intCmd) >= mintMin Then
                    Try
                        intTip = dav(intCmd).Item(0).Item("aTip")
                    Catch ex As Exception
                        intTip = 1
                    End Try
                    Boton_Parpadear()
                End If
            End If
        Next
    End Sub
#End Region

#Region "Timer1"
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Counts ticks and refreshes on the sixth one: intK goes from 1 to 6, and at 6 (> 5) the
        ' orders are redisplayed and the counter is reset. The timer is disabled during the
        ' refresh so no tick is counted while it runs.
        intK = intK + 1
        If intK > 5 Then
            Timer1.Enabled = False
            Exhibir_Comandas()
            intK = 0
            Timer1.Enabled = True
        End If
    End Sub
#End Region

#Region "Timer2"
    ''' <summary>
    ''' After more than mTimer2Interval ticks, Timer2 stops itself and runs Proceso_Activar. It
    ''' resets intK so the next Timer1 refresh is a full cycle away, and returns to page 1 if an
    ''' extra page was being shown. intK2 is not reset here.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        intK2 = intK2 + 1
        If intK2 > mTimer2Interval Then
            Timer2.Enabled = False
            Proceso_Activar()
            intK = 0
            Timer1.Enabled = True
            If bolExtraCmd = True Then
                bolExtraCmd = False
                Regresa_Pagina1()
            End If
        End If
    End Sub
#End Region


#End Region


    ''' <summary>
    ''' Stops the refresh timer, and also Timer0 when the configuration started it. A closing entry
    ''' is logged when the debug marker file exists.
    ''' </summary>
    Private Sub frmCmd_F06_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Timer1.Enabled = False
        If Mid(mVecImp, 5, 1) = "1" Then
            Timer0.Enabled = False
        End If
        If IO.File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
            strMsgLog = "Cerrando comanda electronica " & numCtas.ToString.PadLeft(2, "0") & " cuentas." : Grabar_ErrLog(strMsgLog)
        End If
    End Sub

End Class
