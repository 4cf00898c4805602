Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

#Region "Procedimientos al Cargar el Formulario"

    ''' <summary>
    ''' Each Mid(mVecPos, n, 1) test reads one character of a 1-based flag string, so "1" in
    ''' position 81 is the 81st character. The flag string mVecPos is changed at position 61 before
    ''' anything else runs.
    ''' </summary>
    Private Sub frmPos_Ordenar_K_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        intStatus = 0 'Libera la tecla BackSpace
        intK = 0 'Inicializa Variables de control

        Verificar_AudTie() 'Grabar Auditoria

        'Inhabilitar la Invitacion a Cobrar
        Mid(mVecPos, 61, 1) = "0" 'verifica si se activa el invitar a cobrar

        stw1.Start()

        intTab = 3 'Tablero Principal - Menu Principal

        ' These copy the shared tables into the form's own variables before the board loads,
        ' because Cargar_NuevoTablero and the totals read the form's copies.
        davCat = mdavCat 'arreglo de categorias
        davTbt = mdavTbt 'arreglo de almacenar los cuerpos de los tableros
        davTab = mdavTab 'arreglo de tableros
        davTip = mdavTip ' Indicador para tableros con tablas
        davIva = mdavIva 'Relacion porcentaje de IVA 
        davImp = mdavImp 'Relacion para impresoras
        davPep = mdavPep 'Indicador de PepTien
        davRef = mdavRef 'Almacena el numero de las referencias
        davMsg = mdavMsg 'Almacena los mensajes del pdv
        davTpo = mdavTpo 'Almacena los tipos de pago

        lblHora.Text = TimeOfDay.ToLongTimeString  'Cargar la hora del Pdv
        lblFecha.Text = Now.Date.ToShortDateString  'Cargar la fecha del Pdv

        Cargar_VistaTipos() 'Cargar - Vista  Para Tipos
        Cargar_Botones() 'Cargar Botones

        lblTot.Text = "$0.00"
        If Mid(mVecPos, 81, 1) = "1" Then
            lblTotSinEnv.Text = "0.00"
        Else
            lblTotSinEnv.Text = ""
        End If

        'Verifica Estatus de la Cuenta
        strCta = "UPDATE PdvCta SET PdvCta_Sta = " & _
                    PreparaStr("1") & _
                    " WHERE PdvCta_Con = " & _
                    PreparaStr(mPtr)   'mPTR representa Sierra que ve la pantalla

        'modifica la Cta
        dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)

        strDatos = strCta
        Actualiza_datosCta()

        grdCdx.Visible = True 'Exhibir gridview
        grdCdx2.Visible = False

        fraTotPagos.Visible = False

        'Verifica si se exhibe el panel de cobro
        If Mid(mVecPos, 68, 1) = "1" Then 'Inhabilitada
            'Notas Inhabilitada se verifica si no es dos notas
            'Si es dos notas el boton de notas presenta dos botones no presenta panel de cobro
            If mNot > 1 Then

                ' This size and width are used only when there is more than one note, leaving room
                ' for the note buttons.
                grdCdx.Size = New System.Drawing.Size(1003, 330)
                grdCdx.Columns.Item(1).Width = 207
                Cargar_BotonesN() 'Boton de Notas

                InHabilitar_NotasSep()
                btnConNotSep.Visible = True

                fraNotas.Visible = True

                mNota = "1"

                strImg = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\" + "1.png"

                Try
                    btnN1.BackgroundImage = System.Drawing.Image.FromFile(strImg)
                Catch ex As Exception
                    btnN1.BackgroundImage = Nothing
                End Try

            End If

        Else

            Try
                If mNot > 1 Then
                    ' If the grid has no column 1, the exception drops the form back to
                    ' single-note mode by setting mNot to 1.
                    grdCdx.Columns.Item(1).Width = 207
                End If

            Catch ex As Exception
                mNot = 1
            End Try


        End If

        fraTeclado.Visible = False 'Ocultar Teclado
        bolPago = False

        ActivarInactivar_Botones(True) 'funcion que activa todos los botones

        strUltTab = mTabIni 'Ultima Tabla Exhibida
        strCveTab = mTabIni 'Tabla Actual

        bolRes = False  'No Reserva Insumos
        ' The first board loads with bolRes False so it reserves no supplies. It is set back to
        ' True straight after, so every later board load does reserve them.
        Cargar_NuevoTablero() 'Proceso para Nuevo Tablero

        bolRes = True  'Reserva Insumos

        Inicializar_VistaNota()
        Inicializar_VistaDsc()
        Inicializar_Variables()

        'Verificar si se imprime consultas
        If Mid(mVecPos, 15, 1) = "1" Then
            mImpCons = 1
        Else
            mImpCons = 0
        End If
        mFir = 0
        mNumNota = "1"
        bolTodCat = False

        If mCli <> "" Then 'Verificar si existe cliente
            lblCredito.Visible = True
        Else
            lblCredito.Visible = False
        End If
        Inicializar_Variables2()
        If mCre = 1 Then 'Cliente Identificado el Titular
            lblCredito.Text = "Crédito"
            mdecSalAnt = 0
            ' Calcular_SaldoAnt runs only when mCnxBdCxc is 1. Otherwise the previous balance
            ' stays at the 0 set just above.
            If mCnxBdCxc = 1 Then ' Identificador que indica que ya esta actualizada la cuenta
                'Cargar datos de la cuenta
                Calcular_SaldoAnt()
            End If
        Else
            lblCredito.Text = ""
        End If

        'Exhibir Cuenta
        bolExhCta = True 'bolean que indica que se esta exhibiendo pantalla principal de un tablero
        ' bolExhCta is True only while Exhibe_Cuenta runs, so code it calls can tell it is drawing
        ' the board's main screen.
        Exhibe_Cuenta()
        strPtrOri = mPtr
        bolExhCta = False

        intM = 0 'Inicalizar Variable

        'Verifica si tiene mas de una nota para ordenar
        If mNot > 1 Then
            ' With several notes, lines are grouped by note number and then by key.
            davCdx.Sort = "aNot, aCve"
        End If

        'Exhibir Panel Presupuesto
        If mPanPre > 0 Then

            strLinea1 = ""
            ' The total is right-aligned in 9 characters, e.g. "$0.00" has length 5 and gets 4
            ' leading spaces.
            strLinea2 = "TOTAL Debe " & StrDup(9 - Len(lblTot.Text), " ") & lblTot.Text

            If mBolPanPre = True Then

                ExhibirPanPre(strLinea1, strLinea2)

            End If

        End If

        'Inhabilitar lblPago
        lblPago.Text = ""
        lblPago.Visible = False

        bolNvoReg = False 'No Incluye Nuevo Registro

        bolTotal = False 'No es Total
        'Almacena el total por clasificacion
        For intI = 1 To 8
            ' decTotCla is indexed 1 to 8, so the array must go up to at least 8.
            decTotCla(intI) = 0
        Next intI
        Asignar_PrmGrdCdx()
        bolImpCmd = True 'Imprimir Comandas
        bolNotSep = False 'Notas Separadas
        mdecImp = 0
        strPeso = ""

        '**********************************
        'Verificar Inhabilitar Nombre
        'Mid(mVecPos, 26, 1) indica si se asigna nombre o no
        If Mid(mVecPos, 26, 1) = "1" Then
            btnAsiNom.Visible = False
        End If
        '**********************************

        '**********************************
        'Verificar Inhabilitar Repartidor
        'Mid(mVecPos, 38, 1) indica si se asigna repartidor o no
        If Mid(mVecPos, 38, 1) = "1" Then
            btnAsiRep.Visible = True
        End If
        '**********************************

        'Cargar Botones de Cliente General
        'ver si se tiene que llenar lista de precios
        Leer_CliGrl()
        'Verifica si tiene clasificación o No
        Leer_Clasificacion()

        Inicializar_VistaPagos() 'Cargar Vista Cantidad de Pagos
        Leer_TarjetaDeCredito()
        Leer_SaldoCert()
        Leer_SaldoPuntos()

        'Ocultar el boton efectivo, solo se va a cobrar digital
        If Mid(mVecEmp, 96, 1) = "1" Then
            btnEfectivo.Visible = False
        End If

        'Exhibir Teclado nummerico para Ordenar pdv_kiosco
        If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer Then

            Combo_Colores()
            Cargar_teclado()
            Exhibe_Teclado()
            Cargar_BotonesT()
            Exhibir_Botones()

        End If

        'verificar si se tiene resolusion diferente 
        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            ' The resize calls take no grid argument. The grid is passed through mGrdView and
            ' mGrd, so each assignment must come right before its call.
            mGrdView = grdCdx
            claResize.ResizeGridView(mGrdView)
            mGrd = grdCdx2
            claResize.ResizeGrid()
            Me.CenterToScreen()
        End If

        'Verificar_Botones
        Verificar_Botones()

        'Verifica Si se exhibe Repartidor
        If Mid(mVecPdv, 1, 1) = "1" Then
            mExhRep = "1"
        Else
            mExhRep = "0"
        End If
        'Asignar color amarillo a la celda del renglon 1 del gridview 
        Asignar_colorAmarillo()

        Select Case mbolCobNotSep
            Case False
                Me.ActiveControl = txtSku
                txtSku.Focus()
            Case True
                'si no hay notas separadas que pagar, esta variable se queda visible todo el dia, mostrando que se selecciono la opcion que no toca,
                'es necesario apagarla de forma manual.
                If mNotSep = 0 Then
                    mbolCobNotSep = False
                Else
                    Btn_Total()
                End If
                ActivarInactivar_BotonesOrd(False) 'Inhabilitar Botones durante la cobranza de notas separadas            

        End Select

        ' Cash is hidden whenever more than one note is open, even if mVecEmp allowed it above.
        If Val(mNot) > 1 Then
            btnEfectivo.Visible = False
        End If

        stw1.Stop()

        ' intStw1 holds the load time in milliseconds from stw1.Start to here. Printing, banners
        ' and images are not counted.
        intStw1 = stw1.ElapsedMilliseconds

        If mstaImp = 1 Then
            Proceso_imprimir()
        End If

        strForma = "Ordenar  "

        Verificar_AudTieB() 'Grabar Auditoria

        For intI = 1 To 3
            intNumAlerta(intI) = 0 'Inicializar Alertas Verificadas
        Next intI

        Verificar_ExhibeNumerico()

        Cargar_Banner() 'Cargar los banners de promocion del pdv

        lblNum.Text = "1"
        mintNumKio = 1
        Try
            ' If an image file is missing, the button is left without an image and loading goes
            ' on.
            btnIzq.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Kiosco\Ver_Anterior.png")
        Catch ex As Exception

        End Try
        Try
            btnDer.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Kiosco\Ver_Siguiente.png")
        Catch ex As Exception

        End Try
        Try
            btnSalir.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Kiosco\Cancelar_Orden.png")
        Catch ex As Exception

        End Try
        Try
            btnTabIni.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Kiosco\home.png")
        Catch ex As Exception

        End Try

        Panel2.Visible = False
        If Mid(mVecPos, 120, 1) = "1" Then
            btnIzq.Visible = False
            btnDer.Visible = False
            Button1.Visible = False
        End If

        ' A value in mPluK other than "" or "00000" puts the screen in pay mode. The same test in
        ' Confirmar_Pedido decides between paying and sending to the kitchen.
        If Not mPluK = "" And Not mPluK = "00000" Then
            btnConfirmar.Text = "Confirmar Pagar"
            btnEnviar.Text = "Pagar"

        End If

        ' The timer starts only after everything else in the form has loaded.
        Timer1.Enabled = True

    End Sub

    Private Sub frmPos_Ordenar_K_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

#End Region


    Private Sub btnDer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDer.Click
        'Exhibir siguiente panel de productos

        If btn88910 Then
            Msg_DebeCobrar()
            Exit Sub
        End If

        'No cambiar de tablero si al accionar un producto-> ocurre cambio de tablero
        If intSta97 = 1 Then
            Exhibir_MsgEntEfeCobrar()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        ' With mRes = 1 the form is hidden and reduced while Proceso_Tablero builds the panel,
        ' then scaled back. The board build must stay between ReduceForm and ResizeForm.
        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If

        ' Next always shows panel "2" and previous always shows panel "1". There are no further
        ' steps either way.
        strPan = "2"
        lblPan.Text = strPan

        Proceso_Tablero()

        If mRes = 1 Then
            Me.Visible = True
            claResize.ResizeForm(Me, mWidht, mHeight)
        End If
        Cursor.Current = Cursors.Default

        Verificar_PluEspecial()

        Me.ActiveControl = txtSku
        txtSku.Focus()

    End Sub

    Private Sub btnIzq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIzq.Click
        'Exhibir panel anterior de productos

        If btn88910 Then
            Msg_DebeCobrar()
            Exit Sub
        End If

        'No cambiar de tablero si al accionar un producto-> ocurre cambio de tablero
        If intSta97 = 1 Then
            Exhibir_MsgEntEfeCobrar()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        If mRes = 1 Then
            Me.Visible = False
            claResize.ReduceForm(Me, mWidht, mHeight)
        End If

        strPan = "1"
        lblPan.Text = strPan

        Proceso_Tablero()

        If mRes = 1 Then
            Me.Visible = True
            claResize.ResizeForm(Me, mWidht, mHeight)
        End If
        Cursor.Current = Cursors.Default

        Verificar_PluEspecial()

        Try
            PictureBox1.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\DriveThru\PaqueteFamiliar.png")
        Catch ex As Exception
            PictureBox1.BackgroundImage = Nothing
        End Try

        txtSku.Focus()

    End Sub

    Private Sub Confirmar_Pedido()

        ' Timer1 is not turned back on anywhere in this method, whichever path it takes.
        Timer1.Enabled = False 'Detiene el timer al dar clic

        If mPluK = "" Or mPluK = "00000" Then
            ' In send mode the customer sees the confirmation dialog first. Dispose releases the
            ' default instance, so the next access creates a new one.
            frmPos_Confirmado.ShowDialog()
            frmPos_Confirmado.Dispose()
        End If

        'Verifica si esta Activa la Billetera Digital
        Cursor.Current = Cursors.WaitCursor

        ' With the digital wallet active, the account is made inactive and the form closes before
        ' any of the checks below.
        Leer_StaAbi()
        If strStaAbi = "1" Then
            Inactivar_Cuenta2()
            Me.Close()
            Exit Sub
        End If

        mbolCobNotSep = False
        'NO hacer el cobro hasta que termine de cobrar el combo 
        If bolCmbCub = True Or bolCmbCubPro = True Then
            If bolCmbCubFin = False Then
                Exhibir_MsgCmbCub()
                Me.ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
        End If

        'si el sistema aun no ha alcanzado a cobrar productos con cobro inicial o premisas de cobro 1 producto...no dejarlo cobrar
        If btn88910 Then
            Msg_DebeCobrar()
            Exit Sub
        End If
        ' Printers are assigned even when a later check exits without charging.
        Asignar_Imp2() 'Asignar impresoras por estacion de trabajo del sistema

        'verificar si se falta por liberar un combo          
        If bolCmb Or bolCmbMac Then
            Exhibir_MsgTerminarCmb()
            Exit Sub
        End If

        'No cambiar de tablero si al accionar un producto-> ocurre cambio de tablero
        If intSta97 = 1 Then
            Exhibir_MsgEntEfeCobrar()
            Exit Sub
        End If

        Try

            ' The total is taken from the label text, so the label must hold a value that converts
            ' to a number.
            mdecImpPag = lblTot.Text

        Catch ex As Exception

            mdecImpPag = 0

        End Try

        If Not mPluK = "" And Not mPluK = "00000" Then

            Leer_ExisteCta()
            If Not bolExisteCta Then
                ' If the account no longer exists, the form closes and nothing is charged.
                Me.Close()
            Else
                mbolCobNotSep = False
                ' With mWeb = 1 the method exits here, so Verificar_Alerta and the temp-file
                ' cleanup do not run.
                Select Case mWeb
                    Case 0
                        Cursor.Current = Cursors.WaitCursor
                        Boton_Efectivo() 'Proceso al dar click en boton efectivo
                    Case 1
                        mMsg1 = "debe ser pago Web"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        Me.ActiveControl = txtSku
                        txtSku.Focus()
                        Exit Sub
                End Select

                Verificar_Alerta()

                Borrar_Archivos_Temp() 'Borrar archivos 
            End If

        Else
            Verificar_AudTie()
            Boton_Enviar()

            strForma = "Enviar   "
            Verificar_AudTieB() 'Grabar Auditoria 
            Borrar_Archivos_Temp() 'Borrar archivos 

        End If

    End Sub

#Region "Grabar_ErrLog"

    ''' <summary>
    ''' Appends to the point-of-sale log. Mid(CurDir(), 1, 2) is the current drive, e.g. "C:", so
    ''' logs go under that drive's SierraDocs folder. Any error is swallowed, so a logging failure
    ''' never stops the sale.
    ''' </summary>
    Private Sub Grabar_ErrLog()

        Dim swAll As IO.StreamWriter = Nothing

        Try

            swAll = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_Pos" & mPos & ".log", True)

            ' The timestamp is uppercased so the month abbreviation is written in capitals.
            swAll.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
            swAll.Close()

        Catch ex As Exception
            If swAll IsNot Nothing Then swAll.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' The file is deleted first, so the charge log only ever holds the latest message.
    ''' </summary>
    Private Sub Grabar_CobLog()

        Dim swAll As IO.StreamWriter = Nothing

        Try
            Kill(Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_Pos" & mPos & "_Cobro.log")
        Catch : End Try

        Try

            swAll = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_Pos" & mPos & "_Cobro.log", True)

            swAll.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
            swAll.Close()

        Catch ex As Exception
            If swAll IsNot Nothing Then swAll.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' The file is deleted first, so the print log only ever holds the latest message.
    ''' </summary>
    Private Sub Grabar_ImpLog()

        Dim swAll As IO.StreamWriter = Nothing

        Try
            Kill(Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_Pos" & mPos & "_Imprime.log")
        Catch : End Try

        Try

            swAll = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_Pos" & mPos & "_Imprime.log", True)

            swAll.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
            swAll.Close()

        Catch ex As Exception
            If swAll IsNot Nothing Then swAll.Dispose()
        End Try

    End Sub

#End Region

#Region "Trampa Repartidor"

    ''' <summary>
    ''' The connection string is set on every call because the same connection object is closed and
    ''' disposed at the end of each use.
    ''' </summary>
    Private Sub Verificar_PdvRep()

        'Abre cnn con BDPdv Remoto
        cnnBDTkn.ConnectionString = modstrcnnBDPdv
        cnnBDTkn.Open()

        Leer_PdvRep()

        cnnBDTkn.Close()
        cnnBDTkn.Dispose()

    End Sub

    Private Sub Registrar_PdvRep()

        'Abre cnn con BDPdv Remoto
        cnnBDTkn.ConnectionString = modstrcnnBDPdv
        cnnBDTkn.Open()

        Leer_PdvRep()

        Try
            ' If the label text does not convert, the total is recorded as 0.
            decTotCta = lblTot.Text
        Catch ex As Exception
            decTotCta = 0
        End Try

        ' An existing record is updated only while its PdvRep_Sta is "0".
        If bolExisteTkn Then

            strTkn = "UPDATE PdvRep SET PdvRep_Tot = " & _
                        PreparaStr(decTotCta) & _
                        " ,PdvRep_Pag = " & _
                        PreparaStr(mdecImpPag) & _
                        " ,PdvRep_Cam = " & _
                        PreparaStr(mdecImpCam) & _
                        "WHERE PdvRep_Con = " & _
                        PreparaStr(intCon) & _
                        " AND PdvRep_Sta = " & _
                        PreparaStr("0")

            'modifica 
            dapTkn.UpdateCommand = New SqlClient.SqlCommand(strTkn, cnnBDTkn)

            strDatos = strTkn
            Actualiza_datosTkn()
        Else

            ' strFechaG is written three times in the insert. strHorG keeps only hours and
            ' minutes.
            strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
            strHorG = Format(Now, "HH:mm").ToString

            ' The insert gives no column list, so these twelve values must match the PdvRep
            ' columns in table order.
            strTkn = "INSERT INTO PdvRep VALUES (" & _
                        PreparaStr(mEmp) & "," & _
                        PreparaStr(mCta) & "," & _
                        PreparaStr(strFechaG) & "," & _
                        PreparaStr(strHorG) & "," & _
                        PreparaStr(decTotCta) & "," & _
                        PreparaStr(mdecImpPag) & "," & _
                        PreparaStr(mdecImpCam) & "," & _
                        PreparaStr("") & "," & _
                        PreparaStr("0") & "," & _
                        PreparaStr(strFechaG) & "," & _
                        PreparaStr(strFechaG) & "," & _
                        PreparaStr("") & _
                        ")"

            'Inserta nuevo tkn
            dapTkn.InsertCommand = New SqlClient.SqlCommand(strTkn, cnnBDTkn)

            strDatos = strTkn
            Actualiza_datosTkn()

        End If

        cnnBDTkn.Close()
        cnnBDTkn.Dispose()

    End Sub

#End Region

End Class
