' Sets up the order display screen and keeps it refreshed. The constructor routes raw keyboard
' input to OnKeyPressed, and Load builds the buttons, shows the orders once, optionally resizes
' and places the form, and then starts Timer1. Timer1 redraws the orders and buttons on every
' sixth tick. Timer2 waits until its own counter passes Module1.mTimer2Interval, calls
' Proceso_Activar, and hands control back to Timer1. Timer0 runs only when the print flag in
' Module1.mVecImp is on, and it marks buttons for orders that have waited at least Module1.mintMin
' minutes. The exit button and FormClosing stop the timers.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Drawing.Text
Imports RawInput_dll

Imports System.Data.OleDb

Partial Public Class frmCmd_F20
    Inherits System.Windows.Forms.Form

#Region "Code"

#Region "Variables"
    Private cnnBDPdv As New SqlConnection
    Private cnnBDImp As New SqlConnection
    Private cnnBDSon As New SqlConnection
    Private cnnBDCtas As New SqlConnection
    Private cnnBDNot As New SqlConnection
    'Base de datos para Comandas. 
    Private cnnBDCdx As New SqlConnection
    ''' <summary>
    ''' cnnBDCdx1 to cnnBDCdx10 line up by number with the numbered dapCdx groups below.
    ''' </summary>
    Private cnnBDCdx1 As New SqlConnection
    Private cnnBDCdx2 As New SqlConnection
    Private cnnBDCdx3 As New SqlConnection
    Private cnnBDCdx4 As New SqlConnection
    Private cnnBDCdx5 As New SqlConnection
    Private cnnBDCdx6 As New SqlConnection
    Private cnnBDCdx7 As New SqlConnection
    Private cnnBDCdx8 As New SqlConnection
    Private cnnBDCdx9 As New SqlConnection
    Private cnnBDCdx10 As New SqlConnection

    ''' <summary>
    ''' Each group below is an adapter, command, DataSet, DataView and DataTable that share one
    ''' suffix.
    ''' </summary>
    Private dapPdv As New SqlDataAdapter
    Private cmdPdv As New SqlCommand
    Private dasPdv As New DataSet
    Private davPdv As New DataView
    Private datPdv As New DataTable

    Private dapCtas As New SqlDataAdapter
    Private cmdCtas As New SqlCommand
    Private dasCtas As New DataSet
    Private davCtas As New DataView
    Private datCtas As New DataTable

    Private dapImp As New SqlDataAdapter
    Private cmdImp As New SqlCommand
    Private dasImp As New DataSet
    Private davImp As New DataView
    Private datImp As New DataTable

    Private dapCon As New SqlDataAdapter

    Private dapNot As New SqlDataAdapter
    Private cmdNot As New SqlCommand
    Private dasNot As New DataSet
    Private davNot As New DataView
    Private datNot As New DataTable

    ''' <summary>
    ''' davCdx is the view Timer0 indexes by order number, so its row count limits which buttons
    ''' Timer0 checks.
    ''' </summary>
    Private dapCdx As New SqlDataAdapter  'Todas las cuentas
    Private cmdCdx As New SqlCommand
    Private dasCdx As New DataSet
    Private davCdx As New DataView
    Private datCdx As New DataTable

    Private dapCdx1 As New SqlDataAdapter 'Primera cuenta
    Private cmdCdx1 As New SqlCommand
    Private dasCdx1 As New DataSet
    Private davCdx1 As New DataView
    Private datCdx1 As New DataTable

    Private dapCdx2 As New SqlDataAdapter 'Segunda cuenta
    Private cmdCdx2 As New SqlCommand
    Private dasCdx2 As New DataSet
    Private davCdx2 As New DataView
    Private datCdx2 As New DataTable

    Private dapCdx3 As New SqlDataAdapter 'Tercera cuenta
    Private cmdCdx3 As New SqlCommand
    Private dasCdx3 As New DataSet
    Private davCdx3 As New DataView
    Private datCdx3 As New DataTable

    Private dapCdx4 As New SqlDataAdapter 'Cuarta cuenta
    Private cmdCdx4 As New SqlCommand
    Private dasCdx4 As New DataSet
    Private davCdx4 As New DataView
    Private datCdx4 As New DataTable

    Private dapCdx5 As New SqlDataAdapter 'Quinta cuenta
    Private cmdCdx5 As New SqlCommand
    Private dasCdx5 As New DataSet
    Private davCdx5 As New DataView
    Private datCdx5 As New DataTable

    Private dapCdx6 As New SqlDataAdapter 'Sexta cuenta
    Private cmdCdx6 As New SqlCommand
    Private dasCdx6 As New DataSet
    Private davCdx6 As New DataView
    Private datCdx6 As New DataTable

    Private dapCdx7 As New SqlDataAdapter 'Septima cuenta
    Private cmdCdx7 As New SqlCommand
    Private dasCdx7 As New DataSet
    Private davCdx7 As New DataView
    Private datCdx7 As New DataTable

    Private dapCdx8 As New SqlDataAdapter 'Octava cuenta
    Private cmdCdx8 As New SqlCommand
    Private dasCdx8 As New DataSet
    Private davCdx8 As New DataView
    Private datCdx8 As New DataTable

    Private dapCdx9 As New SqlDataAdapter 'Novena cuenta
    Private cmdCdx9 As New SqlCommand
    Private dasCdx9 As New DataSet
    Private davCdx9 As New DataView
    Private datCdx9 As New DataTable

    Private dapCdx10 As New SqlDataAdapter 'Decima cuenta
    Private cmdCdx10 As New SqlCommand
    Private dasCdx10 As New DataSet
    Private davCdx10 As New DataView
    Private datCdx10 As New DataTable

    Private cmdDatos As New SqlCommand
    Private dapDatos As New SqlDataAdapter
    Private intVecCve(5) As Integer
    ''' <summary>
    ''' VB array bounds are inclusive, so btnCmd(20) holds indexes 0 to 20. Timer0 uses indexes 1 to
    ''' 20 and pairs btnCmd(n) with intMinutos(n) and davCdx row n-1.
    ''' </summary>
    Private btnCmd(20) As Button
    Private btnSet(4) As Button
    Private intMinutos(20) As Integer
    Private bolCmd As Boolean = False
    Private intMax1 As Integer = 150                               'Maximo de comandas activas
    Private intMax2 As Integer = 167                               'Maximo de comandas
    Private capturandoComando As Boolean = False
    Private comandoActual As String = ""
    Private nuevoComando As Boolean = False
    Private teclaProcesada As Boolean = False
    ' Variable a nivel de clase para los colores de celdas de DataGridView
    Private ReadOnly DGVCellStyleYellow As New DataGridViewCellStyle() With {.BackColor = Color.Yellow}
    Private ReadOnly DGVCellStyleWhite As New DataGridViewCellStyle() With {.BackColor = Color.White}
    Private ReadOnly DGVCellStyleLightGray As New DataGridViewCellStyle() With {.BackColor = Color.LightGray}

    'Parametros del PDV
    Dim fontSize As Integer = 12
    Dim fontResize As Boolean = False
    Dim bolUpDown As Boolean = False
    ''' <summary>
    ''' Set to True only at the end of Load, after every grid has been formatted.
    ''' </summary>
    Dim bolLoad As Boolean = False                                ' Pantalla cargada

    ' Arrays de botones
    Dim dgv(10) As DataGridView
    Dim btnBump(10) As Button
    Dim btnBumpYellow(10) As Boolean

    ''' <summary>
    ''' Limits the FormatDataGridView loop in Load and appears in the log lines zero-padded to two
    ''' digits, so 5 is written as "05".
    ''' </summary>
    Dim numCtas As Integer = 5                    'Numero de cuentas
#End Region

#Region "Formularios"
#End Region

    ''' <summary>
    ''' RawInput receives the form's window Handle. The message filter is added and the device audit
    ''' runs before OnKeyPressed is attached to KeyPressed.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        'Instantiate input
        _rawinput = New RawInput(Handle, False)
        'Create an event for capturing keypresses
        _rawinput.AddMessageFilter()
        'Add a device audit to enumerations all connected devices
        Win32.DeviceAudit()
        AddHandler _rawinput.KeyPressed, AddressOf OnKeyPressed
    End Sub

    ''' <summary>
    ''' The order of steps matters. bolBor, intSet and intCol are set before Boton_SetRojo and
    ''' before the first Exhibir_Comandas, which runs with bolPriVez True. Both flags are cleared
    ''' afterwards, so every later refresh from Timer1 sees them as False.
    ''' </summary>
    Private Sub frmCmd_F20_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Captura de datos desde codigos de barras, uso de kew down
        Me.KeyPreview = True
        ' The debug log is written only when the marker file exists under \SybeDex\Pdv on the
        ' drive of the current directory; Mid(CurDir(), 1, 2) keeps just the drive, e.g. "C:".
        If System.IO.File.Exists(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\" & "Debug_CmdEle.dat") Then
            strMsgLog = "Iniciando comanda electronica " & numCtas.ToString.PadLeft(2, "0") & " cuentas."
            Grabar_ErrLog(strMsgLog)
        End If
        Module1.mWidthRatio = 1
        Module1.mHeightRatio = 1
        Pantalla()

        intBtnX = 1
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        ' On a 64-bit processor strPF becomes the 32-bit Program Files folder, otherwise the
        ' normal Program Files folder.
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If
        Call Cargar_Botones()
        Call Cargar_BotonesSet()
        Label1.Text = Module1.mImp
        Call Exhibe_Version()
        Call Botones_SetAzul()
        bolBor = True                                          'Borrar
        intSet = 1
        intCol = 1
        Call Boton_SetRojo()
        ' pTemp starts equal to the selected set, which is 1 here.
        pTemp = intSet
        intNumCmd = 0
        bolPriVez = True
        Call Exhibir_Comandas()
        bolPriVez = False
        bolBor = False
        Call Exhibe_Botones()
        Call Habilitar_Botones()
        btnBorrar.Enabled = False

        ' Mid is 1-based and checks the fifth character, so a value of "00001" turns on Timer0 and
        ' "00000" leaves it off.
        If Mid(Module1.mVecImp, 5, 1) = "1" Then
            Timer0.Enabled = True
        End If
        Call SetChks(1)
        Call SetBtnFont(4)
        Call SetBtnFont(3)
        Call SetBtnFont(2)
        Call SetBtnFont(1)

        ' Resizing and positioning happen only when mRes is 1. Otherwise the form keeps its
        ' designed size and start position.
        If Module1.mRes = 1 Then
            Dim _ResizeForm As New claseResizeForm
            _ResizeForm.ResizeForm(Me, Module1.mWidht, Module1.mHeight)
            _ResizeForm.ResizeGridView(DataGridView1)
            _ResizeForm.ResizeGridView(DataGridView2)
            _ResizeForm.ResizeGridView(DataGridView3)
            _ResizeForm.ResizeGridView(DataGridView4)
            _ResizeForm.ResizeGridView(DataGridView5)

            'PAGER
            Module1.mGrd = DataGrid11
            ' ResizeGrid takes no argument, so the grid is chosen by assigning Module1.mGrd just
            ' before each call, first DataGrid11 and then DataGrid12.
            _ResizeForm.ResizeGrid()
            Module1.mGrd = DataGrid12
            _ResizeForm.ResizeGrid()

            If Module1.mPantalla = "2" Then
                ' The form is centred on the screen that currently holds it. For example, with
                ' bounds Left 1920 and Right 3840 and a form width of 800, x = 1920 + (960 - 400)
                ' = 2480. Point converts the Double values to Integer.
                Dim pantallaActual As Screen = Screen.FromControl(Me)

                ' Calcula la posición X e Y
                Dim x As Double = pantallaActual.Bounds.Left + ((pantallaActual.Bounds.Right - pantallaActual.Bounds.Left) / 2 - Me.Width / 2)
                Dim y As Double = pantallaActual.Bounds.Top + ((pantallaActual.Bounds.Bottom - pantallaActual.Bounds.Top) / 2 - Me.Height / 2)

                ' Establece la posición del formulario
                Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
                Me.Location = New System.Drawing.Point(x, y)
            Else
                Me.CenterToScreen()
            End If
        End If

        'AutoSize para los DataGridView
        For i As Integer = 1 To numCtas
            ' Only dgv(1) to dgv(numCtas) are formatted, and index 0 is not used.
            FormatDataGridView(dgv(i), False) ' Quitar scrollbar vertical y horizontal
        Next

        bolLoad = True

        '******************************************    
        intK = 0
        ' intK is zeroed first so that the first refresh comes after six full ticks.
        Timer1.Enabled = True
        intNumCmd = 0
        '****************************************** 
    End Sub

    ''' <summary>
    ''' Timer0 is stopped only under the same mVecImp condition that started it in Load.
    ''' </summary>
    Private Sub frmCmd_F20_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'Si se presiona el boton [X] de Windows
        Timer1.Enabled = False
        If Mid(Module1.mVecImp, 5, 1) = "1" Then
            Timer0.Enabled = False
        End If
        If System.IO.File.Exists(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\" & "Debug_CmdEle.dat") Then
            strMsgLog = "Cerrando comanda electronica " & numCtas.ToString.PadLeft(2, "0") & " cuentas."
            Grabar_ErrLog(strMsgLog)
        End If
    End Sub

    ''' <summary>
    ''' Runs for order numbers 1 to 20 but skips any number greater than davCdx.Count. If aTip
    ''' cannot be read or converted, intTip becomes 0 and that order is skipped. Only orders with
    ''' aTip above 0 and intMinutos at or above mintMin are acted on. For example, with mintMin 10,
    ''' order 7 with aTip 2 and 12 minutes qualifies. intCmd and intTip are not declared here, so
    ''' their values stay visible after the loop.
    ''' </summary>
    Private Sub Timer0_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer0.Tick
        'Enciende el icono de impresion en el boton de la cuenta
        For intCmd = 1 To 20
            ' Buttons above 5 switch between red and the normal colour on each tick, depending on
            ' the current BackColor, and then get the image in strAdj. The first five buttons call
            ' Boton_Parpadear instead.
            If intCmd > 5 Then '110909
                If intCmd <= davCdx.Count() Then
                    Try
                        intTip = davCdx.Item(intCmd - 1)("aTip")
                    Catch ex As Exception
                        intTip = 0
                    End Try
                    If intTip > 0 Then
                        If intMinutos(intCmd) >= Module1.mintMin Then
                            If btnCmd(intCmd).BackColor = Color.Red Then
                                Call Asignar_Color()
                            Else
                                Call Asignar_ColorRojo()
                            End If
                            Call Asignar_Imagen(btnCmd(intCmd), strAdj)
                        End If
                    End If
                End If
            Else
                If intCmd <= davCdx.Count() Then
                    Try
                        intTip = davCdx.Item(intCmd - 1)("aTip")
                    Catch ex As Exception
                        intTip = 0
                    End Try
                    If intTip > 0 Then
                        If intMinutos(intCmd) >= Module1.mintMin Then
                            Call Boton_Parpadear()
                        End If
                    End If
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' The refresh runs when intK reaches 6, and intK then goes back to 0. Turning Timer1 off and
    ''' on again around the refresh restarts its interval, so counting resumes after the redraw
    ''' ends.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        intK += 1
        If intK > 5 Then '150824
            Timer1.Enabled = False
            Call Exhibir_Comandas()
            Call Exhibe_Botones()
            Call Habilitar_Botones()
            Timer1.Enabled = True
            intK = 0
        End If
    End Sub

    ''' <summary>
    ''' If mTimer2Interval is 3, Proceso_Activar runs on the fourth tick. Timer2 then stops itself
    ''' and Timer1 restarts from a zero count.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        intK2 += 1
        If intK2 > Module1.mTimer2Interval Then
            Timer2.Enabled = False
            Call Proceso_Activar()
            Timer1.Enabled = True
            intK = 0
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while GroupBox1 is visible. The message, caption, preset answer 1 and mode are
    ''' placed in Module1 before frmCmd_Mensaje is shown modally. Only an answer of 0 after the
    ''' dialog closes stops the timers and closes the form, so a dialog that leaves the answer at 1
    ''' keeps the screen open.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        If Me.GroupBox1.Visible = True Then
            Exit Sub
        End If

        Module1.mMsg1 = "¿ Desea cerrar la pantalla ?" & Chr(13) & "Confirmar..."
        Module1.mMsg1Aut = "Cerrar proceso"
        Module1.mRespuesta = 1
        Module1.mintMsgAut = 2

        Dim forma As New frmCmd_Mensaje
        forma.ShowDialog()
        forma.Dispose()
        If Module1.mRespuesta = 0 Then
            'Detener los Timer
            Timer1.Enabled = False
            Timer2.Enabled = False
            Timer0.Enabled = False
            ' All three timers are stopped before Close, so no tick runs while the form closes.
            ' FormClosing still runs and writes its log line.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Passes straight to btn_Borrar. The button starts disabled after Load.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        Call btn_Borrar()
    End Sub

#End Region

End Class
