' Runs a form that shows up to numCtas order grids, refreshes them on timers and deletes the grids
' the user has marked. The constructor hooks a raw keyboard input source. Load reads the
' configuration, shows the orders for the first time, resizes and formats the grids, and then
' starts Timer1, which refreshes the grids from then on. Every per-grid array (dgv, dav,
' intVecCve, intMinutos, btnBump) is indexed from 1 to numCtas, so one index names the same grid,
' its view, its order key and its buttons. Timer0 makes the buttons of overdue grids blink, and
' btn_Borrar deletes the orders of grids whose background is yellow.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Data.OleDb
Imports RawInput_dll
Partial Public Class frmCmd_F10

    Inherits System.Windows.Forms.Form

    Private WithEvents DataGridViewList As List(Of DataGridView) = New List(Of DataGridView)
#Region "Variables Globales"

    Dim bolCmd As Boolean = False
    Dim cnnBDPdv As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Dim cnnBDImp As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Dim cnnBDSon As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Dim cnnBDCtas As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Dim cnnBDNot As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Dim cnnBDCdx As SqlClient.SqlConnection = New SqlClient.SqlConnection
    ''' <summary>
    ''' cnnBDCdx1 through cnnBDCdx10 each pair with the numbered adapter, command, dataset, view and
    ''' table set below that has the same suffix.
    ''' </summary>
    Dim cnnBDCdx1 As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Dim cnnBDCdx2 As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Dim cnnBDCdx3 As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Dim cnnBDCdx4 As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Dim cnnBDCdx5 As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Dim cnnBDCdx6 As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Dim cnnBDCdx7 As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Dim cnnBDCdx8 As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Dim cnnBDCdx9 As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Dim cnnBDCdx10 As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Dim dapPdv As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Dim cmdPdv As SqlClient.SqlCommand = New SqlClient.SqlCommand
    Dim dasPdv As New DataSet()
    Dim davPdv As New DataView()
    Dim datPdv As DataTable = New DataTable()

    Dim dapImp As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Dim cmdImp As SqlClient.SqlCommand = New SqlClient.SqlCommand

    Dim dasImp As New DataSet()
    Dim davImp As New DataView()
    Dim datImp As DataTable = New DataTable()
    Dim dapCon As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter

    Dim dapCtas As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Dim cmdCtas As SqlClient.SqlCommand = New SqlClient.SqlCommand

    Dim dasCtas As New DataSet()
    Dim davCtas As New DataView()
    Dim datCtas As DataTable = New DataTable()

    Dim dapNot As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Dim cmdNot As SqlClient.SqlCommand = New SqlClient.SqlCommand

    Dim dasNot As New DataSet()
    Dim davNot As New DataView()
    Dim datNot As DataTable = New DataTable()

    Dim dapCdx As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Dim cmdCdx As SqlClient.SqlCommand = New SqlClient.SqlCommand

    Dim dasCdx As New DataSet()
    Dim davCdx As New DataView()
    Dim datCdx As DataTable = New DataTable()

    Dim dapCdx1 As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Dim cmdCdx1 As SqlClient.SqlCommand = New SqlClient.SqlCommand

    Dim dasCdx1 As New DataSet()
    Dim davCdx1 As New DataView()
    Dim datCdx1 As DataTable = New DataTable()

    Dim dapCdx2 As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Dim cmdCdx2 As SqlClient.SqlCommand = New SqlClient.SqlCommand

    Dim dasCdx2 As New DataSet()
    Dim davCdx2 As New DataView()
    Dim datCdx2 As DataTable = New DataTable()

    Dim dapCdx3 As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Dim cmdCdx3 As SqlClient.SqlCommand = New SqlClient.SqlCommand

    Dim dasCdx3 As New DataSet()
    Dim davCdx3 As New DataView()
    Dim datCdx3 As DataTable = New DataTable()

    Dim dapCdx4 As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Dim cmdCdx4 As SqlClient.SqlCommand = New SqlClient.SqlCommand

    Dim dasCdx4 As New DataSet()
    Dim davCdx4 As New DataView()
    Dim datCdx4 As DataTable = New DataTable()

    Dim dapCdx5 As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Dim cmdCdx5 As SqlClient.SqlCommand = New SqlClient.SqlCommand

    Dim dasCdx5 As New DataSet()
    Dim davCdx5 As New DataView()
    Dim datCdx5 As DataTable = New DataTable()

    Dim dapCdx6 As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Dim cmdCdx6 As SqlClient.SqlCommand = New SqlClient.SqlCommand

    Dim dasCdx6 As New DataSet()
    Dim davCdx6 As New DataView()
    Dim datCdx6 As DataTable = New DataTable()

    Dim dapCdx7 As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Dim cmdCdx7 As SqlClient.SqlCommand = New SqlClient.SqlCommand

    Dim dasCdx7 As New DataSet()
    Dim davCdx7 As New DataView()
    Dim datCdx7 As DataTable = New DataTable()

    Dim dapCdx8 As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Dim cmdCdx8 As SqlClient.SqlCommand = New SqlClient.SqlCommand

    Dim dasCdx8 As New DataSet()
    Dim davCdx8 As New DataView()
    Dim datCdx8 As DataTable = New DataTable()

    Dim dapCdx9 As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Dim cmdCdx9 As SqlClient.SqlCommand = New SqlClient.SqlCommand

    Dim dasCdx9 As New DataSet()
    Dim davCdx9 As New DataView()
    Dim datCdx9 As DataTable = New DataTable()

    Dim dapCdx10 As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Dim cmdCdx10 As SqlClient.SqlCommand = New SqlClient.SqlCommand

    Dim dasCdx10 As New DataSet()
    Dim davCdx10 As New DataView()
    Dim datCdx10 As DataTable = New DataTable()

    Dim cmdDatos As SqlClient.SqlCommand = New SqlClient.SqlCommand
    Dim dapDatos As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter

    ''' <summary>
    ''' The upper bound is 10, so slots 0 to 10 exist and the loops use 1 to numCtas; a numCtas
    ''' above 10 would throw IndexOutOfRangeException here and in every array below. Slot n holds
    ''' the order key for grid n, which btn_Borrar copies into intCve before it calls
    ''' Borrar_Comanda.
    ''' </summary>
    Dim intVecCve(10) As Integer


    Dim intMax1 As Integer = 150
    Dim intMax2 As Integer = 169
#End Region

#Region "Variables RawInput & capturando comando"
    Dim capturandoComando As Boolean = False
    Dim comandoActual As String = ""
    Dim nuevoComando As Boolean = False
    Dim teclaProcesada As Boolean = False
#End Region

#Region "Variables de Pantalla"
    Dim fontSize As Single = 12
    Dim bolUpDown As Boolean = False
    ''' <summary>
    ''' Stays False until Load has shown the first orders and started Timer1, so handlers can tell a
    ''' setup pass from user activity.
    ''' </summary>
    Dim bolLoad As Boolean = False
    ''' <summary>
    ''' Each style is built once and shared by every cell that uses it, so the grids do not allocate
    ''' a new style for each cell they paint.
    ''' </summary>
    Private ReadOnly DGVCellStyleYellow As DataGridViewCellStyle = New DataGridViewCellStyle With {.BackColor = Color.Yellow}
    Private ReadOnly DGVCellStyleWhite As DataGridViewCellStyle = New DataGridViewCellStyle With {.BackColor = Color.White}
    Private ReadOnly DGVCellStyleLightGray As DataGridViewCellStyle = New DataGridViewCellStyle With {.BackColor = Color.LightGray}
#End Region

#Region "Var Update Grid"

    ''' <summary>
    ''' Eleven slots per array with slot 0 unused by the loops shown here; dgv(n), dav(n) and the
    ''' rest all describe grid n.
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

#End Region

#Region "Var GeneralesAreglo"

    Dim btnBump(10) As Button

    Dim btnBumpYellow(10) As Boolean

    Dim btnCmd(10) As Button
    Dim intMinutos(10) As Integer

    Dim intPriCmd As Integer = 0

    Dim bolExtraCmd As Boolean = False

    Dim page As Integer = 1

    Dim bolCambiandoPagina As Boolean = False

    ''' <summary>
    ''' A field initializer copies the value once, so pTemp starts at 1 and does not follow later
    ''' changes to page.
    ''' </summary>
    Dim pTemp As Integer = page

#End Region

#Region "Clase Resize"
    ''' <summary>
    ''' Only used when mRes = 1, to scale the form and its grids to mWidht × mHeight.
    ''' </summary>
    Dim claResize As claseResizeForm = New claseResizeForm

#End Region

#Region "Construccion"
    ''' <summary>
    ''' Reading Handle forces the window handle to be created, which is why InitializeComponent runs
    ''' first. Every KeyPressed event from the raw input source is then routed to OnKeyPressed.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        Me._rawinput = New RawInput_dll.RawInput(Handle, False)
        Me._rawinput.AddMessageFilter()
        RawInput_dll.Win32.DeviceAudit()
        AddHandler Me._rawinput.KeyPressed, AddressOf OnKeyPressed
    End Sub
#End Region

#Region "Cerrando Proceso por Shutdown de Window 7"

    ''' <summary>
    ''' Detaches OnKeyPressed so that no raw key events reach a form that is closing.
    ''' </summary>
    Private Sub frmCmd_F10_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        RemoveHandler Me._rawinput.KeyPressed, AddressOf OnKeyPressed
    End Sub
#End Region
#Region "Load"
    Private Sub frmCmd_F10_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bolLoad = False


        Me.KeyPreview = True
        ' Mid(CurDir(), 1, 2) keeps the drive letter and colon, so a working folder of D:\Apps
        ' gives D:\SybeDex\Pdv\Debug_CmdEle.dat. Lines are written to the log only when that
        ' marker file exists.
        If File.Exists(Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Debug_CmdEle.dat") Then
            ' Pads the count to two digits, so 5 accounts is logged as "05".
            strMsgLog = "Iniciando comanda electronica " & numCtas.ToString.PadLeft(2, "0"c) & " cuentas."
            Grabar_ErrLog(strMsgLog)
        End If
        ' The ratios are reset to 1 before AddDataGridViews and Pantalla, which come next.
        mWidthRatio = 1
        mHeightRatio = 1
        AddDataGridViews(Me)
        Pantalla()
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' An AMD64 architecture selects the programfiles(x86) variable; any other value selects
        ' programfiles.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        ' Must run before the next lines read mImp and mVecImp and before Exhibir_Comandas fills
        ' the grids.
        Call Cargar_Variables()
        LblImp.Text = mImp
        Call Exhibe_Version()
        intNumCmd = 0
        ' bolPriVez is True only for the first Exhibir_Comandas call; btn_Borrar sets it again
        ' when bolExtraCmd is on.
        bolPriVez = True
        intPriCmd = 0
        Call Exhibir_Comandas()
        bolPriVez = False

        btnBorrar.Enabled = False

        btnPag.Enabled = True

        ' A fifth character of "1" in mVecImp turns on blinking; for example "00001" starts Timer0
        ' at one tick per second. FormClosing tests the same character before it stops Timer0.
        If Mid(mVecImp, 5, 1) = "1" Then
            Timer0.Interval = 1000
            Timer0.Enabled = True
        End If
        If mRes = 1 Then
            Call claResize.ResizeForm(Me, mWidht, mHeight)

            ' Each of the numCtas grids is resized individually after the form itself has been
            ' scaled.
            For x As Integer = 1 To numCtas
                claResize.ResizeGridView(dgv(x))
            Next

            ' ResizeGrid takes no argument and works on mGrd, so mGrd has to be set before each
            ' call.
            mGrd = DataGrid11
            claResize.ResizeGrid()
            mGrd = DataGrid12
            claResize.ResizeGrid()

            ' When mPantalla is "2", the form is centered on the monitor that holds it; any other
            ' value uses CenterToScreen.
            If mPantalla = "2" Then

                Dim scrn As Screen = Screen.FromControl(Me)
                ' Centers the form on the screen holding it. Example: Left 1920, Right 3840, Top 0,
                ' Bottom 1080, form 800×600 gives x = 2480, y = 240.
                Dim x As Double = scrn.Bounds.Left + ((scrn.Bounds.Right - scrn.Bounds.Left) / 2 - Me.Width / 2)
                Dim y As Double = scrn.Bounds.Top + ((scrn.Bounds.Bottom - scrn.Bounds.Top) / 2 - Me.Height / 2)
                Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
                Me.Location = New Drawing.Point(CInt(x), CInt(y))

            Else
                Me.CenterToScreen()

            End If


        End If

        Call Exhibe_Ctas()
        ' Resets the tick counter so the first refresh from Timer1 comes a full cycle after Load.
        intK = 0
        bolRecall = False
        bolPage = False

        Timer1.Enabled = True
        bolLoad = True

        ' Formatting and font setup run after bolLoad is True, once per grid from 1 to numCtas.
        For intCtl As Integer = 1 To numCtas
            FormatDataGridView(dgv(intCtl), False)
        Next

        For nRow As Integer = 1 To numCtas
            SetFontStyle(nRow, False)
        Next

        ' Saves the current font size and both interval settings.
        Call Guarda_Conf_Local(fontSize, mTimer2Interval, mHomePageInterval)

        lblRealFontSize.Visible = False

    End Sub
#End Region

#Region "Timers"
    ''' <summary>
    ''' Checks each grid that has rows and whose age in intMinutos(n) has reached mintMin. The aTip
    ''' value of the grid's first row goes into intTip, with 1 used when the read fails.
    ''' Boton_Parpadear takes no arguments and works from shared values such as intTip.
    ''' </summary>
    Private Sub Timer0_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer0.Tick
        For intCmd = 1 To numCtas
            If dav(intCmd).Count > 0 Then
                If intMinutos(intCmd) >= mintMin Then
                    Try
                        intTip = dav(intCmd).Item(0)("aTip")
                    Catch ex As Exception
                        intTip = 1
                    End Try
                    Call Boton_Parpadear()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' intK counts ticks, and the refresh runs on the sixth tick, when intK passes 5. The timer is
    ''' off while Exhibir_Comandas runs so that a tick cannot start another refresh before this one
    ''' ends.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        intK = intK + 1
        If intK > 5 Then
            Timer1.Enabled = False
            Call Exhibir_Comandas()
            intK = 0
            Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' After more than mTimer2Interval ticks, Timer2 stops and Proceso_Activar runs. Timer1 then
    ''' restarts with intK at zero. If an extra page of orders was shown (bolExtraCmd), the flag is
    ''' cleared and the display goes back to page 1.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        intK2 = intK2 + 1
        If intK2 > mTimer2Interval Then
            Timer2.Enabled = False
            Call Proceso_Activar()
            intK = 0
            Timer1.Enabled = True
            If bolExtraCmd Then
                bolExtraCmd = False
                Regresa_Pagina1()
            End If
        End If
    End Sub
#End Region

#Region "Closing"
    ''' <summary>
    ''' Stops the refresh timer, and the blink timer when it was started, so that no tick runs
    ''' against the closing form.
    ''' </summary>
    Private Sub frmCmd_F10_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Timer1.Enabled = False
        If Mid(mVecImp, 5, 1) = "1" Then
            Timer0.Enabled = False
        End If

        If File.Exists(Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Debug_CmdEle.dat") Then
            strMsgLog = "Cerrando comanda electronica " & numCtas.ToString.PadLeft(2, "0"c) & " cuentas."
            Grabar_ErrLog(strMsgLog)
        End If
    End Sub
#End Region

#Region "Btn Salir"
    ''' <summary>
    ''' Does nothing while GroupBox1 is shown. The message form reads mMsg1, mMsg1Aut and mintMsgAut
    ''' and writes mRespuesta.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender1 As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        If GroupBox1.Visible Then
            Exit Sub
        End If
        LblImp.Focus()
        mMsg1 = "¿ Desea cerrar la pantalla ?" & vbCr & _
        "Confirmar..."
        mMsg1Aut = "Cerrar proceso"
        ' mRespuesta is preset to 1, so a 0 after the dialog closes can only come from the user
        ' confirming.
        mRespuesta = 1
        mintMsgAut = 2
        Dim frm As frmCmd_Mensaje = New frmCmd_Mensaje
        frm.ShowDialog()

        frm.Dispose()
        If mRespuesta = 0 Then
            ' All three timers stop before Close so that no tick fires during shutdown.
            Timer1.Enabled = False
            Timer2.Enabled = False
            Timer0.Enabled = False
            Me.Close()
        End If
        LblImp.Focus()
    End Sub
#End Region
#Region "Borrar Comandas"

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click

        Call btn_Borrar()

    End Sub

    ''' <summary>
    ''' A yellow background marks a grid as selected for deletion. Timer1 stays off for the whole
    ''' loop so that a refresh cannot replace dav(n) while the loop is reading it. dav(n) still
    ''' holds the rows read before the deletion, which the log line below uses.
    ''' </summary>
    Private Sub btn_Borrar()

        If GroupBox1.Visible Then
            Exit Sub
        End If

        Timer1.Enabled = False
        For intGrd As Integer = 1 To numCtas
            If dgv(intGrd).BackgroundColor = Color.Yellow Then
                intCve = intVecCve(intGrd)
                Try
                    Call Borrar_Comanda()
                Catch ex As Exception
                    cnnBDPdv.Close()
                    strMsgLog = "ERROR F10 btn_Borrar - " & ex.Message.ToString
                    Call Grabar_ErrLog(strMsgLog)
                    Continue For
                End Try
                ' Boton_Azul reads intBtn and intTip, so both are set before the call.
                intBtn = intGrd
                Try
                    intTip = dav(intGrd).Item(0)("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try
                Call Boton_Azul()
                dgv(intGrd).BackgroundColor = Color.White
                If File.Exists(Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Debug_CmdEle.dat") Then
                    If lstCtas.Contains(intCve) Then
                        Dim dReg As DateTime
                        dReg = dav(intGrd)(0)(4)
                        Dim dGra As DateTime
                        Dim dateTimeValue As DateTime
                        ' The elapsed time is the gap between column 4 of the grid's first row and
                        ' strFecBorG, which has the format yyyyMMdd HH:mm:ss.
                        DateTime.TryParseExact(strFecBorG, "yyyyMMdd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dateTimeValue)
                        dGra = dateTimeValue
                        Dim difTxt As TimeSpan
                        difTxt = dGra - dReg
                        ' Floor of TotalHours lets durations longer than a day show in full. For
                        ' example, 09:15:00 to 10:20:05 gives 1.08 hours, which prints as
                        ' 01:05:05, and 26 hours prints as 26 in the hours part.
                        Dim sDiff As String = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(difTxt.TotalHours)), _
                                                     difTxt.Minutes,
                                                     difTxt.Seconds)

                        strMsgLog = "Borrando comanda clave: " & dav(intGrd)(0)(0).ToString.PadLeft(10, " "c) & " cuenta: " & dav(intGrd)(0)(1).ToString.PadLeft(6, "0"c) & " pos: " & dav(intGrd)(0)(2).ToString & " plus: " & dav(intGrd).Count.ToString.PadLeft(3, " "c) & " fecha: " & dReg.ToString("yyyy/MM/dd HH:mm:ss") & " tiempo: " & sDiff & " dgv: " & intGrd.ToString.PadLeft(2, "0"c) & " pagina: " & page.ToString.PadLeft(2, "0"c)
                        Grabar_ErrLog(strMsgLog)
                    End If
                End If

            End If
        Next
        ' After every grid has been processed, the grids are cleared and reloaded from the
        ' database before Timer1 restarts.
        btnBorrar.Enabled = False
        If bolExtraCmd Then
            bolPriVez = True
        End If
        Call Limpiar_Grids()
        Call Exhibir_Comandas()

        Timer1.Enabled = True

        intNumCmd = 0
        Beep()
        LblImp.Focus()
    End Sub

#End Region

End Class
