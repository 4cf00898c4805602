' Runs the startup, refresh timers and order-clearing logic of a form that shows up to five orders
' at once, one per grid slot numbered 1 to 5 (index 0 of every slot array is unused). Load wires
' the grids, loads settings and shows the first batch through Exhibir_Comandas; Timer1 then
' re-reads the orders every sixth tick, and Timer0 can blink slots whose orders have waited too
' long. Clearing walks the grids with a yellow background, marks each order cleared in PdvCmc
' through Borrar_Comanda and Actualiza_datos, and resets its buttons through Boton_Azul. Most
' values pass between methods through shared variables such as intCve, intTip, intBtn and
' strDatos, so a caller must set them before each call.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Globalization
Imports System.IO


Partial Public Class frmCmd_F05
    Inherits System.Windows.Forms.Form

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
    Dim dapPdv As New SqlDataAdapter
    Dim dapImp As New SqlDataAdapter
    Dim dapCon As New SqlDataAdapter
    Dim dapCtas As New SqlDataAdapter
    Dim dapNot As New SqlDataAdapter
    Dim dapCdx As New SqlDataAdapter
    Dim dapCdx1 As New SqlDataAdapter
    Dim dapCdx2 As New SqlDataAdapter
    Dim dapCdx3 As New SqlDataAdapter
    Dim dapCdx4 As New SqlDataAdapter
    Dim dapCdx5 As New SqlDataAdapter
    Dim dapCdx6 As New SqlDataAdapter
    Dim dapCdx7 As New SqlDataAdapter
    Dim dapCdx8 As New SqlDataAdapter
    Dim dapCdx9 As New SqlDataAdapter
    Dim dapCdx10 As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    Dim cmdImp As New SqlCommand
    Dim cmdCtas As New SqlCommand
    Dim cmdNot As New SqlCommand
    Dim cmdCdx As New SqlCommand
    Dim cmdCdx1 As New SqlCommand
    Dim cmdCdx2 As New SqlCommand
    Dim cmdCdx3 As New SqlCommand
    Dim cmdCdx4 As New SqlCommand
    Dim cmdCdx5 As New SqlCommand
    Dim cmdCdx6 As New SqlCommand
    Dim cmdCdx7 As New SqlCommand
    Dim cmdCdx8 As New SqlCommand
    Dim cmdCdx9 As New SqlCommand
    Dim cmdCdx10 As New SqlCommand
    Dim dasPdv As New DataSet
    Dim dasImp As New DataSet
    Dim dasCtas As New DataSet
    Dim dasNot As New DataSet
    Dim dasCdx As New DataSet
    Dim dasCdx1 As New DataSet
    Dim dasCdx2 As New DataSet
    Dim dasCdx3 As New DataSet
    Dim dasCdx4 As New DataSet
    Dim dasCdx5 As New DataSet
    Dim dasCdx6 As New DataSet
    Dim dasCdx7 As New DataSet
    Dim dasCdx8 As New DataSet
    Dim dasCdx9 As New DataSet
    Dim dasCdx10 As New DataSet
    Dim davPdv As New DataView
    Dim davImp As New DataView
    Dim davCtas As New DataView
    Dim davNot As New DataView
    Dim davCdx As New DataView
    Dim davCdx1 As New DataView
    Dim davCdx2 As New DataView
    Dim davCdx3 As New DataView
    Dim davCdx4 As New DataView
    Dim davCdx5 As New DataView
    Dim davCdx6 As New DataView
    Dim davCdx7 As New DataView
    Dim davCdx8 As New DataView
    Dim davCdx9 As New DataView
    Dim davCdx10 As New DataView
    Dim datPdv As New DataTable
    Dim datImp As New DataTable
    Dim datCtas As New DataTable
    Dim datNot As New DataTable
    Dim datCdx As New DataTable
    Dim datCdx1 As New DataTable
    Dim datCdx2 As New DataTable
    Dim datCdx3 As New DataTable
    Dim datCdx4 As New DataTable
    Dim datCdx5 As New DataTable
    Dim datCdx6 As New DataTable
    Dim datCdx7 As New DataTable
    Dim datCdx8 As New DataTable
    Dim datCdx9 As New DataTable
    Dim datCdx10 As New DataTable
    Dim cmdDatos As New SqlCommand
    Dim dapDatos As New SqlDataAdapter
    ''' <summary>
    ''' Order key shown in each slot 1 to 5; Exhibir_Comandas resets it to 0 before repainting, and
    ''' btn_Borrar reads it to find which order to clear.
    ''' </summary>
    Dim intVecCve(10) As Integer
    Dim bolCmd As Boolean = False
    Dim intMax1 As Integer = 150
    Dim intMax2 As Integer = 169
    Public capturandoComando As Boolean = False
    Public comandoActual As String = ""
    Private nuevoComando As Boolean = False
    Public teclaProcesada As Boolean = False
    Public fontSize As Integer = 12
    Dim bolUpDown As Boolean = False
    ''' <summary>
    ''' Stays False while Load is running and becomes True only once timers and screen setup are
    ''' done, just before the grids are formatted.
    ''' </summary>
    Dim bolLoad As Boolean = False

    ''' <summary>
    ''' Per-slot arrays: this file uses indices 1 to 5, though each declaration allows 0 to 10.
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
    ''' <summary>
    ''' True only when the bump button of that slot is showing the yellow image; an image that fails
    ''' to load leaves it False.
    ''' </summary>
    Dim btnBumpYellow(10) As Boolean
    Dim btnCmd(10) As Button
    ''' <summary>
    ''' Minutes per slot; Timer0 compares them with mintMin to decide which slots blink.
    ''' </summary>
    Dim intMinutos(10) As Integer
    ''' <summary>
    ''' Index in davCdx of the first order to display; Exhibir_Comandas starts filling slots from
    ''' this row.
    ''' </summary>
    Dim intPriCmd As Integer = 0
    ''' <summary>
    ''' When set, Timer2 returns to page 1 after its wait, and btn_Borrar forces a full repaint
    ''' through bolPriVez.
    ''' </summary>
    Dim bolExtraCmd As Boolean = False
    Public page As Integer = 1
    ''' <summary>
    ''' While True, Exhibir_Comandas neither plays nor marks order sounds, so changing page does not
    ''' replay them.
    ''' </summary>
    Dim bolCambiandoPagina As Boolean = False
    Dim claResize As New claseResizeForm
    Dim DGVCellStyleYellow As New DataGridViewCellStyle With {.BackColor = Color.Yellow}
    Dim DGVCellStyleWhite As New DataGridViewCellStyle With {.BackColor = Color.White}
    Dim DGVCellStyleLightGray As New DataGridViewCellStyle With {.BackColor = Color.LightGray}
    Dim DataGridViewList As New List(Of DataGridView)
    ''' <summary>
    ''' Captures page when the form is built, so it starts at 1.
    ''' </summary>
    Dim pTemp As Integer = page

    Public Sub New()
        InitializeComponent()
        ' Raw keyboard input is bound to this form's handle, and its KeyPressed event feeds
        ' OnKeyPressed until Closing detaches it.
        _rawinput = New RawInput_dll.RawInput(Me.Handle, False)
        _rawinput.AddMessageFilter()
        RawInput_dll.Win32.DeviceAudit()
        AddHandler _rawinput.KeyPressed, AddressOf OnKeyPressed
    End Sub

    Private Sub frmCmd_F05_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Detaches the key handler so the raw input object stops calling into a form that is
        ' closing.
        RemoveHandler _rawinput.KeyPressed, AddressOf OnKeyPressed
    End Sub

    ''' <summary>
    ''' The order of the steps matters: grids are collected before Pantalla and the first display,
    ''' and formatting runs only after any resize.
    ''' </summary>
    Private Sub frmCmd_F05_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bolLoad = False
        KeyPreview = True

        ' Logs only when the debug marker file exists; Mid(CurDir(), 1, 2) takes the current
        ' drive, e.g. "D:" from "D:\App".
        If File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
            strMsgLog = "Iniciando comanda electronica " & numCtas.ToString.PadLeft(2, "0") & " cuentas."
            Grabar_ErrLog(strMsgLog)
        End If

        mWidthRatio = 1
        mHeightRatio = 1

        AddDataGridViews(Me)

        'Exhibe pantalla
        Pantalla()

        ' On a 64-bit processor strPF gets the 32-bit Program Files folder, otherwise the normal
        ' one.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        'Cargar variables
        Cargar_Variables()
        'cargar impresora de registro para salidas
        LblImp.Text = mImp

        ' Exhibe version
        Exhibe_Version()

        intNumCmd = 0
        ' bolPriVez True makes Exhibir_Comandas repaint even if the order count matches intNumCmd;
        ' it is reset right after so later refreshes can skip unchanged data.
        bolPriVez = True
        intPriCmd = 0
        Exhibir_Comandas()
        bolPriVez = False

        btnBorrar.Enabled = False
        btnPag.Enabled = True

        'programar verificacion de estado de impresoras
        If Mid(mVecImp, 5, 1) = "1" Then
            Timer0.Interval = 1000
            Timer0.Enabled = True
        End If

        'programar redimensionamiento
        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Dim dInd As Integer
            For dInd = 1 To 5
                claResize.ResizeGridView(dgv(dInd))
            Next
            mGrd = DataGrid11
            claResize.ResizeGrid()
            mGrd = DataGrid12
            claResize.ResizeGrid()
            If mPantalla = "2" Then
                Dim myScreen As Screen = Screen.FromControl(Me)
                ' Centers the form on the screen that holds it, e.g. bounds 1920 to 3840 wide with
                ' a 1000-pixel form give 1920 + (960 - 500) = 2380 for the left edge.
                Dim screenWidth As Double = myScreen.Bounds.Left + ((myScreen.Bounds.Right - myScreen.Bounds.Left) / 2 - Me.Width / 2)
                Dim screenHeight As Double = myScreen.Bounds.Top + ((myScreen.Bounds.Bottom - myScreen.Bounds.Top) / 2 - Me.Height / 2)
                Me.StartPosition = FormStartPosition.Manual
                Me.Location = New Point(screenWidth, screenHeight)
            Else
                Me.CenterToScreen()
            End If
        End If

        Exhibe_Ctas()
        intK = 0
        bolRecall = False
        bolPage = False
        ' Timer1 starts counting from intK = 0, so the first timed refresh comes on its sixth
        ' tick.
        Timer1.Enabled = True

        bolLoad = True

        Dim Ind As Integer
        ' Grids are formatted and fonts applied after the resize so the final sizes are used.
        For Ind = 1 To 5
            FormatDataGridView(dgv(Ind), False)
        Next

        For Ind = 1 To 5
            SetFontStyle(Ind, False)
        Next

        ' Writes the current font size and timer intervals back to the local settings.
        Guarda_Conf_Local(fontSize, mTimer2Interval, mHomePageInterval)
        lblRealFontSize.Visible = False

    End Sub
    ''' <summary>
    ''' Each second, every slot with rows whose minutes have reached mintMin gets the type of its
    ''' first row in intTip (1 if it can't be read) and then Boton_Parpadear, which works from that
    ''' shared value.
    ''' </summary>
    Private Sub Timer0_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer0.Tick
        For intCmd = 1 To 5
            If dav(intCmd).Count > 0 Then
                If intMinutos(intCmd) >= mintMin Then
                    'Parpadear boton se renglón
                    Try
                        intTip = dav(intCmd)(0).Item("aTip")
                    Catch ex As Exception
                        intTip = 1
                    End Try
                    Call Boton_Parpadear()
                End If
            End If
        Next

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The reload runs when intK reaches 6; the timer is off while Exhibir_Comandas runs and
        ' back on afterwards, with the count starting again from 0.
        intK = intK + 1
        If intK > 5 Then
            Timer1.Enabled = False
            Call Exhibir_Comandas()
            intK = 0
            Timer1.Enabled = True
        End If

    End Sub
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        ' Once intK2 passes mTimer2Interval, Timer2 turns itself off, runs Proceso_Activar and
        ' restarts Timer1 with a fresh count; it is not turned back on here.
        intK2 = intK2 + 1
        If intK2 > mTimer2Interval Then
            Timer2.Enabled = False
            Call Proceso_Activar()
            intK = 0
            Timer1.Enabled = True

            If Me.bolExtraCmd Then
                Me.bolExtraCmd = False
                Me.Regresa_Pagina1()
            End If

        End If

    End Sub

    Private Sub frmCmd_F05_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Stops the refresh and blink timers so no tick reaches a form that is closing; Timer0 is
        ' stopped only when its mVecImp switch is on.
        Timer1.Enabled = False
        'programar verificacion de estado de impresoras
        If Mid(mVecImp, 5, 1) = "1" Then
            Timer0.Enabled = False
        End If

        If File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
            strMsgLog = "Cerrando comanda electronica " & numCtas.ToString.PadLeft(2, "0") & " cuentas."
            Grabar_ErrLog(strMsgLog)
        End If

    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' Does nothing while GroupBox1 is shown; otherwise it asks for confirmation through the
        ' shared message variables and closes only when the dialog leaves mRespuesta at 0.
        If GroupBox1.Visible = True Then Exit Sub
        Me.LblImp.Focus()
        mMsg1 = "¿ Desea cerrar la pantalla ?" & Chr(13) & "Confirmar..."
        mMsg1Aut = "Cerrar proceso"
        mRespuesta = 1
        mintMsgAut = 2
        Dim frmMensaje As New frmCmd_Mensaje
        Call frmMensaje.ShowDialog()
        frmMensaje.Dispose()
        If mRespuesta = 0 Then
            Timer1.Enabled = False
            Timer2.Enabled = False
            Timer0.Enabled = False
            Me.Close()
        End If
        Me.LblImp.Focus()
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        btn_Borrar()
    End Sub

    ''' <summary>
    ''' Clears every slot whose grid background is yellow, with Timer1 paused so no refresh repaints
    ''' the grids halfway through the loop.
    ''' </summary>
    Private Sub btn_Borrar()
        If GroupBox1.Visible = True Then Exit Sub

        Timer1.Enabled = False
        Dim Ind As Integer
        For Ind = 1 To 5

            If dgv(Ind).BackgroundColor = System.Drawing.Color.Yellow Then

                ' intCve and intTip are shared values that Borrar_Comanda and Boton_Azul read, so
                ' they must be set before those calls.
                intCve = intVecCve(Ind)
                Try
                    intTip = dav(Ind)(0).Item("aTip")
                Catch ex As Exception
                    intTip = 1
                End Try
                Try
                    Call Borrar_Comanda()
                Catch ex As Exception
                    ' On failure the slot is logged and skipped, so its grid stays yellow and its
                    ' button keeps its color.
                    cnnBDPdv.Close()
                    strMsgLog = "ERROR F10 btn_Borrar - " & ex.Message.ToString
                    Call Grabar_ErrLog(strMsgLog)
                    Continue For
                End Try

                'actualizar estatus en boton
                intBtn = Ind
                Call Boton_Azul()

                dgv(Ind).BackgroundColor = System.Drawing.Color.White

                ' 2023.10.09
                If File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Debug_CmdEle.dat") Then
                    If lstCtas.Contains(intCve) Then
                        ' Elapsed time runs from the open time in column 4 to strFecBorG, which
                        ' Borrar_Comanda set; hours are not wrapped, so 25 h 3 min 9 s prints as
                        ' "25:03:09". If parsing fails, dtCloseF10 stays DateTime.MinValue.
                        Dim dtOpenF10 As DateTime = CDate(dav(Ind)(0).Item(4))
                        Dim dtCloseF10 As DateTime
                        DateTime.TryParseExact(strFecBorG, "yyyyMMdd HH:mm:ss", _
                                CultureInfo.InvariantCulture, DateTimeStyles.None, dtCloseF10)

                        Dim ts As TimeSpan = dtCloseF10 - dtOpenF10
                        Dim stTS As String = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(ts.TotalHours)), ts.Minutes, ts.Seconds)
                        strMsgLog = "Borrando comanda clave: " & dav(Ind)(0).Item(0).ToString.PadLeft(10, " ") & " cuenta: " & _
                            dav(Ind)(0).Item(1).ToString.PadLeft(6, "0") & " pos: " & dav(Ind)(0).Item(2).ToString & " plus: " & _
                            dav(Ind).Count.ToString.PadLeft(3, " ") & " fecha: " & dtOpenF10.ToString("yyyy/MM/dd HH:mm:ss") & _
                            " tiempo: " & stTS & _
                            " dgv: " & Ind.ToString.PadLeft(2, "0") & " pagina: " & page.ToString.PadLeft(2, "0")
                        Grabar_ErrLog(strMsgLog)
                    End If
                End If
            End If
        Next

        btnBorrar.Enabled = False

        If bolExtraCmd Then
            ' Forces the next display to repaint fully, so the cleared orders disappear even if
            ' the count happens to match.
            bolPriVez = True
        End If

        Limpiar_Grids()
        Exhibir_Comandas()
        Timer1.Enabled = True
        ' Setting intNumCmd to 0 after the display makes the next timed Exhibir_Comandas skip its
        ' unchanged-count check and repaint.
        intNumCmd = 0
        Me.LblImp.Focus()

    End Sub

    ''' <summary>
    ''' Resets the buttons of slot intBtn: types 6 to 9 get green, all others blue, with darker
    ''' colors and white text on page 1 and lighter colors with black text on other pages; the bump
    ''' button gets the white base image.
    ''' </summary>
    Private Sub Boton_Azul()
        Dim strBumpAdj As String
        strBumpAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\" _
        & "SierraD300_BotonBlanco.png"

        Select Case intTip
            Case 6, 7, 8, 9

                If page <> 1 Then
                    strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\" _
                    & "SierraD300_BotonC1.png"
                    btnCmd(intBtn).BackColor = System.Drawing.Color.LimeGreen
                    btnCmd(intBtn).ForeColor = Color.Black
                Else
                    strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\" _
                       & "SierraD300_BotonC9.png"
                    btnCmd(intBtn).BackColor = System.Drawing.Color.Green
                    btnCmd(intBtn).ForeColor = Color.White
                End If
            Case Else
                If page <> 1 Then
                    strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\" _
                    & "SierraD300_BotonC10.png"
                    btnCmd(intBtn).BackColor = System.Drawing.Color.DarkCyan
                    btnCmd(intBtn).ForeColor = Color.Black
                Else
                    strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\" _
                    & "SierraD300_BotonC12.png"
                    btnCmd(intBtn).BackColor = System.Drawing.Color.Blue
                    btnCmd(intBtn).ForeColor = Color.White

                End If
        End Select


        Try
            Cambiar_Imagen(btnCmd(intBtn), System.Drawing.Image.FromFile(strAdj))
            Cambiar_Imagen(btnBump(intBtn), System.Drawing.Image.FromFile(strBumpAdj))
            btnBumpYellow(intBtn) = False
        Catch ex As Exception
            ' If either image fails to load, both buttons lose their background image and the slot
            ' counts as not yellow.
            Cambiar_Imagen(btnCmd(intBtn), Nothing)
            Cambiar_Imagen(btnBump(intBtn), Nothing)
            btnBumpYellow(intBtn) = False
        End Try
        btnBump(intBtn).ForeColor = Color.Black

    End Sub


    ''' <summary>
    ''' Paints slot intBtn yellow with the same image on both buttons; btnBumpYellow becomes True
    ''' only when the images load.
    ''' </summary>
    Private Sub Boton_Amarillo()
        strAdj = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\" _
        & "SierraD300_BotonC7.png"

        btnCmd(intBtn).BackColor = System.Drawing.Color.Yellow
        Try
            Cambiar_Imagen(btnCmd(intBtn), System.Drawing.Image.FromFile(strAdj))
            Cambiar_Imagen(btnBump(intBtn), System.Drawing.Image.FromFile(strAdj))
            btnBumpYellow(intBtn) = True
        Catch ex As Exception
            Cambiar_Imagen(btnCmd(intBtn), Nothing)
            Cambiar_Imagen(btnBump(intBtn), Nothing)
            btnBumpYellow(intBtn) = False
        End Try
        btnCmd(intBtn).ForeColor = Color.Black
        btnBump(intBtn).ForeColor = Color.Black

    End Sub

    ''' <summary>
    ''' Swaps a button's background and disposes the old image, because Image.FromFile holds its
    ''' file open until disposed; the check skips disposal when the same image is set again.
    ''' </summary>
    Private Sub Cambiar_Imagen(ByVal btn As Button, ByVal img As System.Drawing.Image)
        Dim imgAnt As System.Drawing.Image = btn.BackgroundImage
        btn.BackgroundImage = img
        If imgAnt IsNot Nothing AndAlso imgAnt IsNot img Then imgAnt.Dispose()
    End Sub


    ''' <summary>
    ''' Marks order intCve as cleared in PdvCmc: status "1", clear date and time taken from Now. The
    ''' same strFecBorG value is later read by btn_Borrar's log.
    ''' </summary>
    Private Sub Borrar_Comanda()

        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()

        strFecBorG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        strHorG = Format(Now, "HH:mm:ss").ToString

        strPdv = "UPDATE PdvCmc SET PdvCmc_Sta = " & PreparaStr("1") & " " & _
                ",PdvCmc_FecBor = " & PreparaStr(strFecBorG) & " " & _
                ",PdvCmc_Hor = " & PreparaStr(strHorG) & " " & _
                "WHERE PdvCmc_Cve = " & PreparaStr(intCve)

        dapPdv.DeleteCommand = New SqlCommand(strCta, cnnBDPdv)
        ' Actualiza_datos logs and swallows its own SQL errors, so only failures outside it, such
        ' as opening the connection, reach btn_Borrar's handler.
        strDatos = strPdv
        Call Actualiza_datos()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()

    End Sub

    ''' <summary>
    ''' Runs the statement in strDatos on cnnBDPdv, which the caller must already have opened; the
    ''' command is disposed whether or not it succeeds.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "ERROR F10 Borrar_Comanda - " & ex.Message.ToString
            Call Grabar_ErrLog(strMsgLog)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    Private Sub Sel_Dgv(ByVal dgvId As Integer)
        If GroupBox1.Visible = True Then Exit Sub
        ' Slot numbers above 5 are ignored, since only five grids hold orders.
        If dgvId > 5 Then Exit Sub
        intBtn = dgvId
        intBtnX = intBtn
        intSelectedRow = 0

        ' The previous selection is cleared first so only the first row of the chosen grid stays
        ' selected; an empty or failing grid just leaves nothing selected.
        Eliminar_Selected()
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
        Call Sel_Dgv(1)
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        Call Sel_Dgv(2)
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        Call Sel_Dgv(3)
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        Call Sel_Dgv(4)
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        Call Sel_Dgv(5)
    End Sub

    ''' <summary>
    ''' Reloads davCdx through Cargar_Comandas and then either only checks times or rebuilds all
    ''' five slots.
    ''' </summary>
    Private Sub Exhibir_Comandas()

        Cargar_Comandas()

        'Status 1 = No procesada 2 = Pendientes, 3 = Resueltas, 4 = Recall
        If bolPriVez = False Then
            ' Outside the first display, a nonzero intNumCmd that equals the new count means
            ' nothing changed: e.g. 7 stored and 7 loaded runs Verifica_Tiempo(1) and returns,
            ' while 8 loaded falls through to a repaint.
            If intNumCmd <> 0 Then
                If davCdx.Count >= 5 Then
                    If davCdx.Count = intNumCmd Then
                        Call Verifica_Tiempo(1)
                        Exit Sub
                    End If
                Else
                    If davCdx.Count = intNumCmd Then
                        Call Verifica_Tiempo(1)
                        Exit Sub
                    End If
                End If
            End If
        End If
        intNumCmd = davCdx.Count

        Borrar_Grids()
        Dim Ind As Integer
        For Ind = 1 To 5
            intVecCve(Ind) = 0
        Next
        intCmd = 0
        bolSonRec = False
        Dim intRow As Integer
        ' Each field is read inside Try with a default (0, "" or today), so a missing column or a
        ' failed conversion never stops the loop.
        For intRow = intPriCmd To davCdx.Count - 1
            intTip = 0
            Try
                intCve = davCdx(intRow).Item("aCve")
            Catch ex As Exception
                intCve = 0
            End Try
            Try
                strCta = davCdx(intRow).Item("aCta")
            Catch ex As Exception
                strCta = ""
            End Try
            Try
                strPos = davCdx(intRow).Item("aPos")
            Catch ex As Exception
                strPos = ""
            End Try
            Try
                datFec = davCdx(intRow).Item("aFec")
            Catch ex As Exception
                datFec = Today
            End Try

            Try
                intSon1 = davCdx(intRow).Item("aSon1")
            Catch ex As Exception
                intSon1 = 0
            End Try

            Try
                If IsDBNull(davCdx(intRow).Item("aArc1")) = True Then
                    strSonido1 = ""
                Else
                    strSonido1 = davCdx(intRow).Item("aArc1").ToString.Trim
                End If
            Catch ex As Exception
                strSonido1 = ""
            End Try

            ' A row with a sound file and aSon1 = 0 sends the sound only when the sixth mVecImp
            ' character is "1", then calls Actualizar_Sonido1; both steps are skipped while a page
            ' change is in progress.
            If strSonido1 <> "" Then
                If intSon1 = 0 Then
                    strSonido = strSonido1
                    If bolCambiandoPagina = False Then
                        If Mid(mVecImp, 6, 1) = "1" Then
                            Call Enviar_Sonido()
                        End If
                        Call Actualizar_Sonido1()
                    End If
                End If
            End If

            'mesero
            Try
                strEmp = davCdx(intRow).Item("aEmp")
            Catch ex As Exception
                strEmp = ""
            End Try


            Try
                strNomC = davCdx(intRow).Item("aNomC").Trim
            Catch ex As Exception
                strNomC = ""
            End Try

            ' The first five rows from intPriCmd fill slots 1 to 5; each row beyond those calls
            ' Verificar_Sonido instead, e.g. 7 rows fill five slots and make two extra calls
            ' before the final call at the end.
            intCmd = intCmd + 1
            If intCmd > 5 Then
                Dim intCount As Integer = intMinutos.Count
                Call Verificar_Sonido()
            End If
            If intCmd <= 5 Then
                intVecCve(intCmd) = intCve
                Call Exhibe_Comanda(intCmd)
            End If
        Next

        Call Verificar_Sonido()

    End Sub

End Class
