' Drives the startup, refresh timers and order-clearing logic of an eight-panel order display
' form, where each panel is a grid with a command button and a bump button, all indexed 1 to 8
' through parallel arrays. The constructor hooks raw keyboard input, and Load reads settings,
' fills the grids, starts the timers and resizes the layout. Timer1 reloads the orders, Timer0
' flashes buttons for old orders and Timer2 hands control to Proceso_Activar. Clearing marks each
' yellow-highlighted grid's order as deleted in the database, restores its button colors, logs it,
' then rebuilds all grids. Shared module variables such as intBtn, intTip, intCve and strFecBorG
' carry values between these methods, so they must be set before the helpers that read them are
' called.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Microsoft
Imports System.IO
Imports System.Globalization
Partial Public Class frmCmd_F08
    Inherits System.Windows.Forms.Form

#Region "controls"

#End Region

#Region "shared vars"

    Private WithEvents DataGridViewList As New List(Of DataGridView)
#End Region

#Region "private vars"

    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDImp As New SqlConnection
    Dim cnnBDSon As New SqlConnection
    Dim cnnBDCtas As New SqlConnection
    Dim cnnBDNot As New SqlConnection
    Dim cnnBDCdx As New SqlConnection
    Dim cnnBDCdx1 As New SqlConnection
    Dim cnnBDCdx2 As New SqlConnection
    Dim cnnBDCdx3 As New SqlConnection
    Dim cnnBDCdx4 As New SqlConnection
    Dim cnnBDCdx5 As New SqlConnection
    Dim cnnBDCdx6 As New SqlConnection
    Dim cnnBDCdx7 As New SqlConnection
    Dim cnnBDCdx8 As New SqlConnection
    Dim cnnBDCdx9 As New SqlConnection
    Dim cnnBDCdx10 As New SqlConnection

    Dim dapPdv As New SqlClient.SqlDataAdapter
    Dim cmdPdv As New SqlClient.SqlCommand
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable

    Dim dapImp As New SqlClient.SqlDataAdapter
    Dim cmdImp As New SqlClient.SqlCommand
    Dim dasImp As New DataSet
    Dim davImp As New DataView
    Dim datImp As New DataTable

    Dim dapCon As New SqlClient.SqlDataAdapter
    Dim dapCtas As New SqlClient.SqlDataAdapter
    Dim cmdCtas As New SqlClient.SqlCommand
    Dim dasCtas As New DataSet
    Dim davCtas As New DataView
    Dim datCtas As New DataTable

    Dim dapNot As New SqlClient.SqlDataAdapter
    Dim cmdNot As New SqlClient.SqlCommand
    Dim dasNot As New DataSet
    Dim davNot As New DataView
    Dim datNot As New DataTable

    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim dasCdx As New DataSet
    Dim davCdx As New DataView
    Dim datCdx As New DataTable

    Dim dapCdx1 As New SqlClient.SqlDataAdapter
    Dim cmdCdx1 As New SqlClient.SqlCommand
    Dim dasCdx1 As New DataSet
    Dim davCdx1 As New DataView
    Dim datCdx1 As New DataTable

    Dim dapCdx2 As New SqlClient.SqlDataAdapter
    Dim cmdCdx2 As New SqlClient.SqlCommand
    Dim dasCdx2 As New DataSet
    Dim davCdx2 As New DataView
    Dim datCdx2 As New DataTable

    Dim dapCdx3 As New SqlClient.SqlDataAdapter
    Dim cmdCdx3 As New SqlClient.SqlCommand
    Dim dasCdx3 As New DataSet
    Dim davCdx3 As New DataView
    Dim datCdx3 As New DataTable

    Dim dapCdx4 As New SqlClient.SqlDataAdapter
    Dim cmdCdx4 As New SqlClient.SqlCommand
    Dim dasCdx4 As New DataSet
    Dim davCdx4 As New DataView
    Dim datCdx4 As New DataTable

    Dim dapCdx5 As New SqlClient.SqlDataAdapter
    Dim cmdCdx5 As New SqlClient.SqlCommand
    Dim dasCdx5 As New DataSet
    Dim davCdx5 As New DataView
    Dim datCdx5 As New DataTable

    Dim dapCdx6 As New SqlClient.SqlDataAdapter
    Dim cmdCdx6 As New SqlClient.SqlCommand
    Dim dasCdx6 As New DataSet
    Dim davCdx6 As New DataView
    Dim datCdx6 As New DataTable

    Dim dapCdx7 As New SqlClient.SqlDataAdapter
    Dim cmdCdx7 As New SqlClient.SqlCommand
    Dim dasCdx7 As New DataSet
    Dim davCdx7 As New DataView
    Dim datCdx7 As New DataTable

    Dim dapCdx8 As New SqlClient.SqlDataAdapter
    Dim cmdCdx8 As New SqlClient.SqlCommand
    Dim dasCdx8 As New DataSet
    Dim davCdx8 As New DataView
    Dim datCdx8 As New DataTable

    Dim dapCdx9 As New SqlClient.SqlDataAdapter
    Dim cmdCdx9 As New SqlClient.SqlCommand
    Dim dasCdx9 As New DataSet
    Dim davCdx9 As New DataView
    Dim datCdx9 As New DataTable

    Dim dapCdx10 As New SqlClient.SqlDataAdapter
    Dim cmdCdx10 As New SqlClient.SqlCommand
    Dim dasCdx10 As New DataSet
    Dim davCdx10 As New DataView
    Dim datCdx10 As New DataTable

    Dim cmdDatos As New SqlCommand
    Dim dapDatos As New SqlDataAdapter
    ''' <summary>
    ''' Holds the order key shown in each panel, read by btn_Borrar to know which database row to
    ''' mark as deleted.
    ''' </summary>
    Dim intVecCve(10) As Integer
    Dim bolCmd As Boolean = False
    Dim intMax1 As Integer = 150
    Dim intMax2 As Integer = 169

    Dim capturandoComando As Boolean = False
    Dim comandoActual As String = ""
    Dim nuevoComando As Boolean = False
    Dim teclaProcesada As Boolean = False

    Dim fontSize As Integer = 12

    Dim bolUpDown As Boolean = False
    Dim bolLoad As Boolean = False
    ''' <summary>
    ''' Each array here declared with upper bound 10 has 11 slots, but the code in this file only
    ''' uses indexes 1 to 8, one per order panel; index 0 and 9 to 10 are left unused.
    ''' </summary>
    Dim dgv(10) As DataGridView
    Dim cnn(10) As SqlConnection
    Dim dap(10) As SqlDataAdapter
    Dim cmd(10) As SqlCommand
    Dim dar(10) As SqlDataAdapter
    Dim das(10) As DataSet
    Dim dav(10) As DataView
    Dim dat(10) As DataTable
    Dim str(10) As String
    Dim tab(10) As String
    Dim btnBump(10) As Button
    Dim btnBumpYellow(10) As Boolean
    Dim btnCmd(10) As Button
    Dim intMinutos(10) As Integer
    Dim intPriCmd As Integer = 0
    Dim bolExtraCmd As Boolean = False
    Dim page As Integer = 1
    Dim bolCambiandoPagina As Boolean = False
    Dim claResize As New claseResizeForm

#End Region

#Region "property vars"

    ''' <summary>
    ''' Read-only styles shared by every grid cell that uses them, so each color exists as one style
    ''' object rather than one per cell.
    ''' </summary>
    Private ReadOnly DGVCellStyleYellow As New DataGridViewCellStyle With {.BackColor = Color.Yellow}
    Private ReadOnly DGVCellStyleWhite As New DataGridViewCellStyle With {.BackColor = Color.White}
    Private ReadOnly DGVCellStyleLightGray As New DataGridViewCellStyle With {.BackColor = Color.LightGray}

    ''' <summary>
    ''' Initialized once from page, which is 1 at construction; later page changes do not update it.
    ''' </summary>
    Dim pTemp As Integer = page

#End Region

#Region "functions"

    Public Sub New()

        InitializeComponent()

        ' The raw input object is bound to this form's window handle, so it must be created after
        ' InitializeComponent has built the form.
        _rawinput = New RawInput_dll.RawInput(Handle, False)
        _rawinput.AddMessageFilter() ' Adding a message filter will cause keypresses to be handled
        RawInput_dll.Win32.DeviceAudit()

        ' Adds a delegate to an event that occurs when user keystrokes are read in.
        AddHandler _rawinput.KeyPressed, New RawInput_dll.RawKeyboard.DeviceEventHandler(AddressOf OnKeyPressed)
    End Sub

    Private Sub frmCmd_F08_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' Cleanup (unhook main window):
        ' Removes our delegate from the KeyPressed event.
        RemoveHandler _rawinput.KeyPressed, New RawInput_dll.RawKeyboard.DeviceEventHandler(AddressOf OnKeyPressed)
    End Sub

    Private Sub frmCmd_F08_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' bolLoad stays False for the whole load sequence and only becomes True at its end,
        ' marking the form as fully initialized.
        bolLoad = False

        Me.KeyPreview = True
        'Log avance proceso pdv
        If File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
            ' numCtas.ToString.PadLeft(2, "0") writes "08".
            strMsgLog = "Iniciando comanda electronica " & numCtas.ToString.PadLeft(2, "0") & " cuentas."
            Grabar_ErrLog(strMsgLog)
        End If

        ' Resets the scaling ratios to 1 before the grids are collected and the screen layout is
        ' built.
        mWidthRatio = 1
        mHeightRatio = 1
        AddDataGridViews(Me)
        Pantalla()

        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' On a 64-bit processor the 32-bit Program Files folder is chosen, otherwise the plain
        ' Program Files folder.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        'Declarar valores vars globales
        Cargar_Variables()
        LblImp.Text = mImp
        Exhibe_Version()

        intNumCmd = 0
        ' bolPriVez is True only during this first Exhibir_Comandas call, so the first fill of the
        ' grids is marked as the initial one.
        bolPriVez = True
        intPriCmd = 0

        Exhibir_Comandas()
        bolPriVez = False

        btnBorrar.Enabled = False
        btnPag.Enabled = True
        ' The fifth character of mVecImp switches the one-second flashing timer on; when it is not
        ' "1", Timer0 never runs.
        If Mid(mVecImp, 5, 1) = "1" Then
            Timer0.Interval = 1000
            Timer0.Enabled = True
        End If

        If mRes = 1 Then
            claResize.ResizeForm(CType(Me, Form), mWidht, mHeight)
            Dim i As Integer
            ' Resizing covers only the eight order grids; the two other grids are handled next
            ' through the shared mGrd variable.
            For i = 1 To 8
                claResize.ResizeGridView(CType(dgv(i), DataGridView))
            Next i

            ' ResizeGrid works on whatever mGrd holds, so mGrd must be assigned before each call.
            mGrd = DataGrid11
            claResize.ResizeGrid()

            mGrd = DataGrid12
            claResize.ResizeGrid()
            If mPantalla = "2" Then
                Dim scr As Screen = Screen.FromControl(Me)
                ' Manual centering on the screen that holds the form: with a screen from 1920 to
                ' 3840 and a form 1200 wide, W0 = 960 - 600 = 360 and W1 = 1920 + 360 = 2280.
                Dim W0 As Double = (scr.Bounds.Right - scr.Bounds.Left) / 2 - Me.Width / 2
                Dim W1 As Double = scr.Bounds.Left + W0
                Dim H0 As Double = (scr.Bounds.Bottom - scr.Bounds.Top) / 2 - Me.Height / 2
                Dim H1 As Double = scr.Bounds.Top + H0
                Me.StartPosition = FormStartPosition.Manual
                Me.Location = New System.Drawing.Point(W1, H1)
            Else
                Me.CenterToScreen()
            End If

        End If

        Exhibe_Ctas()
        ' Resets the Timer1 tick counter so the first automatic refresh comes a full cycle after
        ' load.
        intK = 0
        bolRecall = False
        bolPage = False
        Timer1.Enabled = True
        bolLoad = True

        For i As Integer = 1 To 8
            FormatDataGridView(dgv(i), False)
        Next

        For i As Integer = 1 To 8
            SetFontStyle(i, False)
        Next
        ' Saves the current font size and the two timer intervals locally once grid formatting is
        ' finished.
        Guarda_Conf_Local(fontSize, mTimer2Interval, mHomePageInterval)

        lblRealFontSize.Visible = False
    End Sub

    Private Sub Timer0_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer0.Tick

        ' Scans the eight panels; any panel with rows whose elapsed minutes reach mintMin triggers
        ' Boton_Parpadear.
        For intCmd = 1 To 8
            If dav(intCmd).Count > 0 Then
                If intMinutos(intCmd) >= mintMin Then
                    Try
                        ' The order type comes from the first row's aTip column, falling back to 1
                        ' if it cannot be read.
                        intTip = dav(intCmd)(0)("aTip")
                    Catch ex As Exception
                        intTip = 1
                    End Try


                    Boton_Parpadear()
                End If
            End If
        Next
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' intK counts ticks, and the grids are reloaded on the sixth tick, when intK passes 5.
        intK += 1

        If intK > 5 Then
            ' The timer is stopped while reloading so a slow reload cannot be re-entered by
            ' further ticks.
            Timer1.Enabled = False
            Exhibir_Comandas()
            intK = 0
            Timer1.Enabled = True
        End If

    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        intK2 += 1

        ' After more than mTimer2Interval ticks, Timer2 stops itself and normal refreshing through
        ' Timer1 resumes from a zeroed counter.
        If intK2 > mTimer2Interval Then
            Timer2.Enabled = False
            Proceso_Activar()
            intK = 0
            Timer1.Enabled = True
            ' When extra orders were being shown, the display goes back to page 1 and the flag is
            ' cleared.
            If bolExtraCmd Then
                bolExtraCmd = False
                Regresa_Pagina1()
            End If
        End If
    End Sub

    Private Sub frmCmd_F08_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Timer1.Enabled = False
        If Mid(mVecImp, 5, 1) = "1" Then
            Timer0.Enabled = False
        End If
        'Log avance pdv
        If File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
            ' Mirrors the startup log line so each session has a matching close entry when the
            ' debug file is present.
            strMsgLog = "Cerrando comanda electronica " & numCtas.ToString.PadLeft(2, "0") & " cuentas."
            Grabar_ErrLog(strMsgLog)
        End If
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' No action while GroupBox1 is visible.
        If GroupBox1.Visible Then Exit Sub

        LblImp.Focus()
        mMsg1 = "¿ Desea cerrar la pantalla ?" & Chr(13) & "Confirmar..."
        mMsg1Aut = "Cerrar proceso"
        ' mRespuesta is preset to 1 and the form only closes if the confirmation dialog sets it to
        ' 0.
        mRespuesta = 1
        mintMsgAut = 2
        Dim frm As New frmCmd_Mensaje
        frm.ShowDialog()
        frm.Dispose()
        If mRespuesta = 0 Then
            ' All three timers are stopped before closing so no tick fires against a closing form.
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
        If GroupBox1.Visible Then Exit Sub

        ' Timer1 is paused for the whole clearing pass so an automatic reload cannot change the
        ' grids while their keys are being read.
        Timer1.Enabled = False

        Dim i As Integer

        For i = 1 To 8
            ' A panel marked for clearing is one whose grid background is yellow; intVecCve
            ' supplies that panel's order key.
            If dgv(i).BackgroundColor = Color.Yellow Then
                intCve = intVecCve(i)
                Try
                    Borrar_Comanda()
                Catch ex As Exception
                    ' If Borrar_Comanda throws, the connection is closed, the error logged, and
                    ' that panel is skipped, so it stays yellow.
                    cnnBDPdv.Close()
                    strMsgLog = "ERROR F10 btn_Borrar - " & ex.Message.ToString
                    Grabar_ErrLog(strMsgLog)
                    Continue For
                End Try
                ' intBtn and intTip must be set here because Boton_Azul reads them to choose the
                ' panel's button colors.
                intBtn = i
                Try
                    intTip = dav(i)(0)("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try
                'Regresa a color blanco
                Boton_Azul()
                dgv(i).BackgroundColor = Color.White

                'Log avance comandas
                If File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
                    ' Only orders whose key is in lstCtas are logged.
                    If lstCtas.Contains(intCve) Then

                        Dim vFec As Date = dav(i)(0)(4)
                        Dim vFecR As New DateTime
                        ' strFecBorG was just set by Borrar_Comanda, so the elapsed time runs from
                        ' the order's date in column 4 to the moment of clearing.
                        DateTime.TryParseExact(strFecBorG, "yyyyMMdd HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, vFecR)
                        Dim result As TimeSpan = vFecR - vFec
                        ' Hours use TotalHours, so they can exceed 23: 26 h 5 m 7 s gives
                        ' "26:05:07", while 1 h 5 m 7 s gives "01:05:07".
                        Dim vTie As String = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(result.TotalHours)), result.Minutes, result.Seconds)
                        strMsgLog = _
                        "Borrando comanda clave: " & dav(i)(0)(0).ToString.PadLeft(10, " ") & _
                        " cuenta: " & dav(i)(0)(1).ToString.PadLeft(6, "0") & _
                        " pos: " & dav(i)(0)(2).ToString & _
                        " plus: " & dav(i).Count.ToString.PadLeft(3, " ") & _
                        " fecha: " & vFec.ToString("yyyy/MM/dd HH:mm:ss") & _
                        " tiempo: " & vTie & _
                        " dgv: " & i.ToString.PadLeft(2, "0") & _
                        " pagina: " & page.ToString.PadLeft(2, "0")
                        Grabar_ErrLog(strMsgLog)
                    End If
                End If
            End If
        Next

        btnBorrar.Enabled = False

        ' When extra orders were shown, bolPriVez is raised so the following reload behaves like
        ' the initial fill.
        If bolExtraCmd Then bolPriVez = True
        ' Grids are emptied and reloaded from the database after all marked orders are updated.
        Limpiar_Grids()

        Exhibir_Comandas()

        Timer1.Enabled = True
        intNumCmd = 0
        Beep()
        LblImp.Focus()
    End Sub

    Private Sub Boton_Azul()

        Dim strAdj2 As String

        strAdj2 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonBlanco.png"

        ' Types 6 to 9 get green buttons, all others blue; page 1 uses the darker color with white
        ' text, other pages a lighter color with black text.
        Select Case intTip
            Case 6, 7, 8, 9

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

        ' If either image fails to load, both buttons lose their images; the bump button is marked
        ' not yellow in both cases.
        Try
            btnCmd(intBtn).BackgroundImage = Cargar_ImagenBoton(strAdj)
            btnBump(intBtn).BackgroundImage = Cargar_ImagenBoton(strAdj2)
            btnBumpYellow(intBtn) = False
        Catch ex As Exception
            btnCmd(intBtn).BackgroundImage = Nothing
            btnBump(intBtn).BackgroundImage = Nothing
            btnBumpYellow(intBtn) = False
        End Try

        btnBump(intBtn).ForeColor = Color.Black
    End Sub

    Private Sub Boton_Amarillo()
        ' The same yellow image is used for both the command and the bump button of panel intBtn.
        strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\SierraD300_BotonC7.png"
        btnCmd(intBtn).BackColor = Color.Yellow

        Try
            btnCmd(intBtn).BackgroundImage = Cargar_ImagenBoton(strAdj)
            btnBump(intBtn).BackgroundImage = Cargar_ImagenBoton(strAdj)
            ' btnBumpYellow is True only when both images loaded; on failure both images are
            ' removed and the flag is cleared.
            btnBumpYellow(intBtn) = True
        Catch ex As Exception
            btnCmd(intBtn).BackgroundImage = Nothing
            btnBump(intBtn).BackgroundImage = Nothing
            btnBumpYellow(intBtn) = False

        End Try

        btnCmd(intBtn).ForeColor = Color.Black
        btnBump(intBtn).ForeColor = Color.Black

    End Sub

    Private Sub Borrar_Comanda()

        ' The connection string is assigned before each open, since the connection is closed and
        ' disposed at the end of every call.
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()

        ' strFecBorG is shared, so btn_Borrar reuses it as the clearing time; the format matches
        ' the one it parses, "yyyyMMdd HH:mm:ss".
        strFecBorG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString
        strHorG = Format(Now(), "HH:mm:ss").ToString

        ' Clearing does not delete the row; it sets the status to 1 and stamps the deletion date
        ' and hour on the row with key intCve.
        strPdv = _
        "UPDATE PdvCmc SET " & _
        "PdvCmc_Sta = " & PreparaStr("1") & _
        " ,PdvCmc_FecBor = " & PreparaStr(strFecBorG) & _
        " ,PdvCmc_Hor = " & PreparaStr(strHorG) & _
        " WHERE PdvCmc_Cve = " & PreparaStr(intCve)

        dapPdv.DeleteCommand = New SqlClient.SqlCommand(strCta, cnnBDPdv)
        ' Actualiza_datos runs whatever SQL is in strDatos on cnnBDPdv, which must already be
        ' open.
        strDatos = strPdv
        Actualiza_datos()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
    End Sub
    Private Sub Actualiza_datos()

        Try
            ' A failed command is logged and not rethrown, so the caller continues as if the
            ' update succeeded.
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            strMsgLog = "ERROR F10 Borrar_Comanda - " & ex.Message.ToString
            Grabar_ErrLog(strMsgLog)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    Private Sub Sel_Dgv(ByVal dgvId As Integer)
        If GroupBox1.Visible Then Exit Sub
        ' Only panels 1 to 8 exist, so higher ids are ignored.
        If dgvId > 8 Then Exit Sub
        intBtn = dgvId
        intBtnX = intBtn
        ' Selection state is reset before the previous selection is removed and the new grid
        ' selected.
        intSelectedRow = 0
        Eliminar_Selected()
        If mRes = 0 Then
            If dav(dgvId).Count > 12 Then
            End If

        End If
        ' Selecting the first row is skipped for empty grids, and any failure here is ignored so
        ' selection still proceeds.
        Try
            If dgv(dgvId).RowCount > 0 Then
                dgv(dgvId).Rows(0).Selected = True
            End If

        Catch ex As Exception
        End Try
        ' Marks the chosen grid, then Borra_Consultar runs and focus returns to LblImp.
        Seleccionar_Grid(dgvId)
        Borra_Consultar()
        LblImp.Focus()
    End Sub
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        ' Each of the eight buttons selects the panel with its own number.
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

#End Region

End Class
