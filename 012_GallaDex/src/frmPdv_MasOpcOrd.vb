' Lets the user restyle the twenty-six option buttons of one point-of-sale screen and saves each
' style to the PdvBas table. On load the form maps each panel button to a slot in intB4 and fills
' default image paths and captions. It then reads every stored row for tab intTab from vwBas and
' paints the panel through Asignar_BotonPan. Clicking a panel button sets intBtn and runs
' Asignar_Pantalla3, which does one of three things: copies that button's stored look into the
' btnImg preview (chkDup), restores its default image and caption (chkBtnOrig), or applies the
' current color or image, letter color, size and weight and writes them back with an UPDATE. The
' steps pass data through shared form fields such as intBtn, strAdj, strTxt and intNegBla rather
' than parameters, so the order of calls decides what gets applied and saved.
Imports System.Data.SqlClient

Public Class frmPdv_MasOpcOrd
    Dim cnnBDBas As New SqlConnection
    Dim cnnBDPdv As New SqlConnection
    Dim dapBas As New SqlDataAdapter
    Dim dasBas As New DataSet
    Dim darBas As SqlDataReader
    Dim cmdBas As New SqlCommand
    Dim strBas As String
    Dim davBas As New DataView
    Dim datBas As New DataTable
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim dapDatos As New SqlDataAdapter
    Dim ofd As New Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps only the drive part of the current directory, so a current
    ''' directory of "C:\Apps" gives "C:\SierraDocs\Pdv\Botones\Base".
    ''' </summary>
    Dim strPathBtnBas As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base"
    Dim strAdj, strTxt As String
    Dim strFuente As String = "Microsoft Sans Serif"
    ''' <summary>
    ''' Slots 1 to 26 hold the panel buttons set by Cargar_Botones; the same index is used in strIo4
    ''' (default image path) and strTo4 (default caption), and intBtn selects the slot.
    ''' </summary>
    Dim intB4(50) As System.Windows.Forms.Button
    Dim strIo4(50), strTo4(50) As String
    ''' <summary>
    ''' intTab filters the rows loaded and the row updated, while intPan is the tab used by
    ''' Leer_Boton; intExhBot is 1 only while the stored layout is painted at load.
    ''' </summary>
    Dim intBtn, intI, intPan, intExhTxt, intTab, intTam, intNegBla, intTamLet, intNorNeg, intExhBot As Integer

    Dim bolExisteBtn As Boolean
    Dim strAdjBtn, strImgX, strColx, strPdf, strPF As String
    Dim strColor As System.Drawing.Color
    Dim strDirPdv As String = "\Sistemas SIERRA\Punto de Venta\Imagenes\"
    Dim proProc As New Process

    Private Sub frmPdv_MasOpcOrd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On a 64-bit processor architecture the 32-bit Program Files folder is taken; otherwise
        ' the plain Program Files folder.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        intPan = 6
        intTab = 6

        cmbNegBla.SelectedIndex = 1


        Combo_Colores()
        Cargar_Botones()
        Cargar_BotonesOriginales()
        ' With intExhBot at 1, Asignar_BotonPan keeps each row's stored image or color instead of
        ' taking the color combo's selection.
        intExhBot = 1
        Exhibir_Botones()
        intExhBot = 0
        Try
            ' Default preview image shown before any button is chosen: Gris10.png in the base
            ' buttons folder.
            strAdj = strPathBtnBas & "\Gris10.png"
        Catch ex As Exception
            strAdj = Nothing
        End Try
        strAdjBtn = strAdj
        intPan = 6
        ' The size, letter-color and weight combos are set only after the stored layout has been
        ' painted, so they become the defaults for later edits.
        cmbTamLet.SelectedIndex = 4
        cmbNegBla.SelectedIndex = 0
        CmbNorNeg.SelectedIndex = 0
        ' Painting color rows leaves cmbWebColor selected through Leer_strColor; clearing it here
        ' keeps the first click from applying that leftover color.
        Inicializar_Campos()
        ' When mRes is 1, the form is rescaled to mWidht by mHeight and recentred.
        If mRes = 1 Then
            Dim cla_resize As New claseResizeForm
            cla_resize.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        Dim clase2 As New claseLogoSierra
        clase2.clase_ExhibeLogo()
        Try
            PicLogo.Image = clase2.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Icon = clase2.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Links each panel button to its fixed index; the click handlers below set intBtn to the same
    ''' numbers, and stored rows refer to buttons by these numbers in aBtn and PdvBas_Btn.
    ''' </summary>
    Private Sub Cargar_Botones()
        intB4(1) = btnPre
        intB4(2) = btnUpc
        intB4(3) = btnSku
        intB4(4) = btnAsiNom
        intB4(5) = btnModNot
        intB4(6) = btnModPer
        intB4(7) = btnSepNot
        intB4(8) = btnFirma
        intB4(9) = btnVtasDom
        intB4(10) = btnDlls
        intB4(11) = btnCredito
        intB4(12) = btnCancCta
        intB4(13) = btnMemo
        intB4(14) = btnModTipo
        intB4(15) = btnImpConsolidado
        intB4(16) = btnDuplicado
        intB4(17) = btnBasculaManual
        intB4(18) = btnAsigPro
        intB4(19) = btnAsiRep
        intB4(20) = btnExiUpcSku
        intB4(21) = btnTabPre
        intB4(22) = btnPinPad
        intB4(23) = btnImp2V
        intB4(24) = btnSalir
        intB4(25) = btnGerente
        intB4(26) = btnAltSku
    End Sub

    ''' <summary>
    ''' Default look of each button, by the same index as intB4: image paths under BaseSistema on
    ''' the current drive and the captions written when text is shown.
    ''' </summary>
    Private Sub Cargar_BotonesOriginales()
        strIo4(1) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\MostrarPrecio.png"
        strIo4(2) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Upc.png"
        strIo4(3) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Sku.png"
        strIo4(4) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\AsignarNombreaCuentas.png"
        strIo4(5) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ModificarNotas.png"
        strIo4(6) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ModificarPersonas.png"
        strIo4(7) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\SepararNotas.png"
        strIo4(8) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ExhibirFirmaEnNota.png"
        strIo4(9) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\VentasPorTelefono.png"
        strIo4(10) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Dolares.png"
        strIo4(11) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Credito.png"
        strIo4(12) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\CancelarCuenta.png"
        strIo4(13) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Memo.png"
        strIo4(14) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ModificarTipo.png"
        strIo4(15) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ImprimirConsolidado.png"
        strIo4(16) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\DuplicadoDeNota.png"
        strIo4(17) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\BasculaManual.png"
        strIo4(18) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\AsignarPromotor.png"
        strIo4(19) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\AsignarRepartidor.png"
        strIo4(20) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ExistenciaUpcSku.png"
        strIo4(21) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\TablaDePrecios.png"
        strIo4(22) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\InicializarPinPad.jpg"
        strIo4(23) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ImprimirNota2veces.png"
        strIo4(24) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Salir.png"
        strIo4(25) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Gerente.png"
        strIo4(26) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\AltaSku.png"

        strTo4(1) = "Mostrar Precio"
        strTo4(2) = "UPC"
        strTo4(3) = "SKU"
        strTo4(4) = "Asignar Nombre a Cuentas"
        strTo4(5) = "Modificar Notas"
        strTo4(6) = "Modificar Personas"
        strTo4(7) = "Separar Notas"
        strTo4(8) = "Exhibir Firma en Nota"
        strTo4(9) = "Ventas por Teléfono"
        strTo4(10) = "Dólares"
        strTo4(11) = "Crédito"
        strTo4(12) = "Cancelar Cuenta"
        strTo4(13) = "Memo"
        strTo4(14) = "Modificar Tipo"
        strTo4(15) = "Imprimir Consolidado"
        strTo4(16) = "Duplicado de Nota"
        strTo4(17) = "Báscula Manual"
        strTo4(18) = "Asignar Promotor"
        strTo4(19) = "Asignar Repartidor"
        strTo4(20) = "Existencia UPC / SKU"
        strTo4(21) = "Tabla de Precios"
        strTo4(22) = "Inicializar Pin Pad"
        strTo4(23) = "Imprimit nota 2 veces"
        strTo4(24) = "Salir"
        strTo4(25) = "Gerente"
        strTo4(26) = "Alta de UPCs/SKUs"
    End Sub

    ''' <summary>
    ''' The rows come ordered by aBtn, and each is applied by loading its values into the shared
    ''' fields and the cmbNegBla and chkTxt controls, then calling Asignar_BotonPan.
    ''' </summary>
    Private Sub Exhibir_Botones()
        'Lee toda la configuración de la tabla de botones
        'Y la exhibe en el formulario.
        Leer_BtnBas()
        For intI = 0 To davBas.Count - 1
            '-------------------------------
            Try
                intPan = davBas(intI).Item("aTab")
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                ' aBtn must be one of the indices filled by Cargar_Botones, from 1 to 26, because
                ' Asignar_BotonPan uses it directly as the intB4 slot.
                intBtn = davBas(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strTxt = davBas(intI).Item("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            Try
                strAdj = davBas(intI).Item("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = davBas(intI).Item("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try
            Try
                intNegBla = davBas(intI).Item("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try
            ' Setting the combo also fires cmbNegBla_SelectedIndexChanged, and Asignar_BotonPan
            ' reads the letter color back from this combo.
            cmbNegBla.SelectedIndex = intNegBla
            Try
                ' intTamLet and intNorNeg from the row only take effect when cmbTamLet or
                ' CmbNorNeg has no selection, since Asignar_BotonPan overrides them from a
                ' selected combo.
                intTamLet = davBas(intI).Item("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas(intI).Item("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try
            ' aExhTxt 0 means the caption is shown and 1 means it is hidden; chkTxt carries that
            ' choice into Asignar_BotonPan.
            Select Case intExhTxt
                Case 0
                    chkTxt.Checked = True
                Case 1
                    chkTxt.Checked = False
            End Select
            Asignar_BotonPan()
        Next intI
    End Sub

    ''' <summary>
    ''' Styles the intB4(intBtn) button from strAdj, the combos and chkTxt, and leaves intNegBla,
    ''' intTamLet, intNorNeg, intExhTxt and strTxt set for Actualizar_Boton to save.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        'Asigna boton sin hacer cambios en el archivo
        Dim strColor11 As System.Drawing.Color
        ' The old image is disposed after it is detached, which releases the file Image.FromFile
        ' held open for it.
        Dim imgAnt As Image = intB4(intBtn).BackgroundImage
        intB4(intBtn).BackgroundImage = Nothing
        If imgAnt IsNot Nothing Then imgAnt.Dispose()
        ' strColor11 is never assigned, so it holds Color.Empty, which returns the button to its
        ' default background.
        intB4(intBtn).BackColor = strColor11
        intNegBla = cmbNegBla.SelectedIndex
        Try
            Select Case cmbWebColor.SelectedIndex
                ' Index -1 counts as no choice.
                Case -1
                    'No se tomó un color
                Case Else
                    ' Outside the load-time painting, a selected web color wins over any image
                    ' path in strAdj, so the selected color name is what gets applied and saved.
                    If intExhBot = 0 Then
                        strAdj = cmbWebColor.SelectedItem
                    End If

            End Select
            ' Only values starting with a drive letter and ":\" are loaded as image files.
            ' Everything else goes to the color-name lookup.
            If Not Mid(strAdj, 2, 2) = ":\" Then
                'No es color
                Try
                    intB4(intBtn).BackgroundImage = Nothing
                Catch ex As Exception

                End Try
                ' For example, strAdj "Red" selects "Red" in cmbWebColor and paints the button
                ' Color.Red. An empty strAdj leaves strColor empty and the default background.
                strImgX = strAdj
                Leer_strColor()
                Try
                    intB4(intBtn).BackColor = strColor
                Catch ex As Exception
                    intB4(intBtn).BackColor = strColor11
                End Try

            Else
                ' Image.FromFile keeps the file open until the image is disposed. A missing or
                ' unreadable file leaves no image; the letter color, font and text still apply.
                Try
                    intB4(intBtn).BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception
                    intB4(intBtn).BackgroundImage = Nothing
                End Try
            End If
            Try
                intNegBla = cmbNegBla.SelectedIndex
            Catch ex As Exception
                intNegBla = 0
            End Try
            ' Only indices 0 and 1 change the letter color; any other value leaves the previous
            ' ForeColor.
            Select Case intNegBla
                Case 0
                    intB4(intBtn).ForeColor = Color.Black
                Case 1
                    intB4(intBtn).ForeColor = Color.White
            End Select
            If cmbTamLet.SelectedIndex <> -1 Then
                intTamLet = cmbTamLet.SelectedIndex
            End If
            If CmbNorNeg.SelectedIndex <> -1 Then
                intNorNeg = CmbNorNeg.SelectedIndex
            End If
            ' The size index maps to points by adding 6, so index 4 gives a 10-point font.
            intTam = intTamLet + 6
            Select Case intNorNeg
                Case 0
                    intB4(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB4(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception 'No cambiar este botón
        End Try

        ' strTxt and intExhTxt are set here because Actualizar_Boton saves them after this method
        ' returns.
        If chkTxt.Checked = True Then
            strTxt = strTo4(intBtn)
            intExhTxt = 0
        Else
            strTxt = ""
            intExhTxt = 1
        End If
        Try
            intB4(intBtn).Text = strTxt
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the stored look of button intBtn on tab intPan into the shared fields and shows it on
    ''' btnImg. A following panel click with chkDup cleared applies and saves those values on the
    ''' clicked button.
    ''' </summary>
    Private Sub Leer_Boton()
        Try
            bolExisteBtn = False
            cnnBDBas.ConnectionString = Module1.modstrcnnBDPdv
            cnnBDBas.Open()

            ' Columns are read by position: 2 text, 3 image, 4 text flag and 5 letter color. A
            ' failed read of any one column falls back to its default.
            strBas = "SELECT * FROM PdvBas WHERE PdvBas_Tab = " & PreparaStr(intPan) & " AND PdvBas_Btn = " _
            & PreparaStr(intBtn)
            cmdBas = New SqlCommand(strBas, cnnBDBas)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            darBas = cmdBas.ExecuteReader()
            If darBas.HasRows Then
                If darBas.Read Then
                    Try
                        strTxt = (darBas.GetString(2)).Trim
                    Catch ex As Exception
                        strTxt = ""
                    End Try
                    Try
                        strAdj = (darBas.GetString(3)).Trim
                    Catch ex As Exception
                        strAdj = ""
                    End Try
                    Try
                        intExhTxt = darBas.GetInt32(4)
                    Catch ex As Exception
                        intExhTxt = 0
                    End Try
                    Try
                        intNegBla = darBas.GetInt32(5)
                    Catch ex As Exception
                        intNegBla = 1
                    End Try
                    bolExisteBtn = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            If Not darBas Is Nothing Then darBas.Close()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try

        ' The preview runs even when the query failed or found no row, using whatever the shared
        ' fields already held.
        Try
            btnImg.BackgroundImage = Image.FromFile(strAdj)
        Catch ex As Exception
            btnImg.BackgroundImage = Nothing
        End Try
        Try
            btnImg.Text = strTxt
        Catch ex As Exception
            btnImg.Text = ""
        End Try

        ' Changing the combo fires cmbNegBla_SelectedIndexChanged, so intNegBla and the combo stay
        ' equal.
        cmbNegBla.SelectedIndex = intNegBla
        Select Case intNegBla
            Case 0
                btnImg.ForeColor = Color.Black
            Case 1
                btnImg.ForeColor = Color.White
        End Select

        ' The preview font size depends only on the button index: 14 points for buttons 1 to 10
        ' and 13, and 12 points for the rest.
        Select Case intBtn
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 13
                intTam = 14
                btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
            Case Else
                intTam = 12
                btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
        End Select
    End Sub

    ''' <summary>
    ''' Fills davBas with the view of every vwBas row for tab intTab; Exhibir_Botones walks this
    ''' view by position.
    ''' </summary>
    Private Sub Leer_BtnBas()
        'Lee todos los botones de la tabla de manera secuencial por número de botón
        Try
            cnnBDBas.ConnectionString = Module1.modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE aTab = " & _
            PreparaStr(intTab) & _
            " ORDER BY aBtn "
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            Me.dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If dasBas Is Nothing = False Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs after a panel click has set intBtn. chkBtnOrig restores the default look and saves it,
    ''' chkDup only reads the clicked button into the preview, and otherwise the current edits are
    ''' applied and saved.
    ''' </summary>
    Private Sub Asignar_Pantalla3()
        'Si se selecciona el botón original
        Const bTrue As Boolean = True
        Select Case chkBtnOrig.Checked
            Case False
                Select Case chkDup.Checked
                    Case False
                        ' Realigns cmbNegBla with intNegBla before applying, because
                        ' Asignar_BotonPan takes the letter color from the combo.
                        Select Case intNegBla
                            Case 0
                                cmbNegBla.SelectedIndex = 0
                            Case 1
                                cmbNegBla.SelectedIndex = 1
                        End Select
                        Asignar_BotonPan()
                        Actualizar_Boton()
                    Case bTrue
                        Leer_Boton()
                End Select

            Case bTrue
                ' The chkBtnOrig handler has cleared cmbWebColor, so strAdj keeps this default
                ' image path through Asignar_BotonPan.
                strAdj = strIo4(intBtn)
                chkTxt.Checked = False
                chkDup.Checked = False
                Asignar_BotonPan()
                ' With chkTxt cleared the caption is hidden, but the default caption is still
                ' saved as the text so it can be shown again later.
                strTxt = strTo4(intBtn)
                Actualizar_Boton()
        End Select
    End Sub

    ''' <summary>
    ''' Builds an UPDATE of the PdvBas row for tab intTab and button intBtn from the shared fields.
    ''' A missing row is not created, so nothing changes for a button with no stored row.
    ''' </summary>
    Private Sub Actualizar_Boton()

        'Asignar los datos del cuadro de texto al formulario
        '------------------
        strDatos = "UPDATE PdvBas SET PdvBas_Txt = " & PreparaStr(strTxt) & _
            ",PdvBas_Img = " & PreparaStr(strAdj) & _
            ",PdvBas_ExhTxt = " & PreparaStr(intExhTxt) & _
            ",PdvBas_Let = " & PreparaStr(intNegBla) & _
            ",PdvBas_TamLet = " & PreparaStr(intTamLet) & _
            ",PdvBas_NorNeg = " & PreparaStr(intNorNeg) & _
            " WHERE PdvBas_Tab = " & PreparaStr(intTab) & _
            " AND PdvBas_Btn = " & PreparaStr(intBtn)
        dapDatos.UpdateCommand = New SqlCommand(strDatos, cnnBDPdv)
        ' The statement executed is the one Actualiza_datos builds from strDatos.
        Actualiza_datos()
    End Sub

    Private Sub Actualiza_datos()

        'Realiza actualización en la base de datos
        Try

            cnnBDPdv.ConnectionString = Module1.modstrcnnBDPdv
            ' Errors are shown in a message. The connection is closed but kept for the
            ' next save.
            cnnBDPdv.Open()
            ' strDatos must already hold the full statement; Actualizar_Boton sets it just before
            ' calling.
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Turns the color name in strImgX into strColor by selecting it in cmbWebColor, so only names
    ''' in the known-color list give a color.
    ''' </summary>
    Private Sub Leer_strColor()
        ' In Visual Basic an empty string also equals Nothing here, so an empty image value gives
        ' Color.Empty.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Dim bolTxt As Boolean = chkTxt.Checked
            Try
                ' Changing the selection runs cmbWebColor_SelectedIndexChanged, which also
                ' recolors btnImg and checks chkTxt. chkTxt is restored afterwards, since the
                ' text step in Asignar_BotonPan reads it.
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            chkTxt.Checked = bolTxt
            Try
                ' With no item selected, the index is -1, the lookup throws, and strColor falls
                ' back to Color.Empty.
                strColor = Color.FromName(CStr(cmbWebColor.Items(cmbWebColor.SelectedIndex)))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal: blank or whitespace gives NULL, and otherwise apostrophes
    ''' are doubled and the trimmed value is quoted, so " O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Prepara una cadena para ser insertada o actualizada
        '--------------------------------------
        'Si la cadena viene vacía
        Try
            ' A Nothing value makes Trim throw, and the Catch below also returns NULL; a number
            ' such as 0 becomes "0", which is not blank and is quoted.
            If strValor.Trim() = "" Then
                PreparaStr = "NULL"
                Exit Function
            End If

            'Elimina los apostrofes
            strValor = Replace(strValor, "'", "''")

            'Envia la cadena con los apostrofes al inicio y final 
            'de la cadena e inhabilita los espacios iniciales o finales
            'para ser almacenadados en la base de datos
            PreparaStr = "'" & strValor.Trim() & "'"
        Catch ex As Exception
            PreparaStr = "NULL"
        End Try
    End Function

    Private Sub btnImg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImg.Click
        Asignar_Boton()
    End Sub

    ''' <summary>
    ''' Lets the user pick an image file for the preview. strAdj is cleared first, so a cancelled
    ''' dialog leaves it empty, and the next panel click treats it as neither image nor color.
    ''' </summary>
    Private Sub Asignar_Boton()
        strAdj = ""
        ofd.InitialDirectory = strPathBtnBas
        ofd.Filter = "all files |*.*"
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' A color still selected in cmbWebColor replaces this path when a panel button is
            ' clicked. The path is applied as an image only if it starts with a drive letter and ":\".
            strAdj = ofd.FileName
            strAdjBtn = strAdj
            Try
                btnImg.BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
                btnImg.BackgroundImage = Nothing
            End Try
            btnImg.Text = ""
        End If
    End Sub

    Private Sub cmbNegBla_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNegBla.SelectedIndexChanged
        ' Keeps intNegBla in step with the combo, including when code changes the selection.
        intNegBla = cmbNegBla.SelectedIndex
    End Sub

    Private Sub chkBtnOrig_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBtnOrig.CheckedChanged
        Const bTrue As Boolean = True
        ' Checking it clears the color selection and locks the color combo and the two group
        ' boxes, so only the default look can be applied; unchecking clears the preview and
        ' unlocks them.
        Select Case chkBtnOrig.Checked
            Case False
                Inicializar_Campos()
                cmbWebColor.Enabled = True
                GroupBox4.Enabled = True
                GroupBox5.Enabled = True
            Case bTrue
                Try
                    cmbWebColor.SelectedItem = Nothing
                Catch ex As Exception
                End Try
                Try
                    strAdj = strPathBtnBas & "\Gris10.png"
                Catch ex As Exception
                    strAdj = Nothing
                End Try
                Try
                    ' A missing Gris10.png leaves the preview without an image.
                    btnImg.BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception
                    btnImg.BackgroundImage = Nothing
                End Try
                chkTxt.Checked = False
                cmbWebColor.Enabled = False
                GroupBox4.Enabled = False
                GroupBox5.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Each panel button handler sets intBtn to the index that Cargar_Botones gave it, then runs
    ''' Asignar_Pantalla3.
    ''' </summary>
    Private Sub btnPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPre.Click
        intBtn = 1
        Asignar_Pantalla3()
    End Sub

    Private Sub btnUpc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpc.Click
        intBtn = 2
        Asignar_Pantalla3()
    End Sub

    Private Sub btnSku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSku.Click
        intBtn = 3
        Asignar_Pantalla3()
    End Sub

    Private Sub btnAsiNom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAsiNom.Click
        intBtn = 4
        Asignar_Pantalla3()
    End Sub

    Private Sub btnModNot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModNot.Click
        intBtn = 5
        Asignar_Pantalla3()
    End Sub

    Private Sub btnModPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModPer.Click
        intBtn = 6
        Asignar_Pantalla3()
    End Sub

    Private Sub btnSepNot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSepNot.Click
        intBtn = 7
        Asignar_Pantalla3()
    End Sub

    Private Sub btnFirma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirma.Click
        intBtn = 8
        Asignar_Pantalla3()
    End Sub

    Private Sub btnVtasDom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVtasDom.Click
        intBtn = 9
        Asignar_Pantalla3()
    End Sub

    Private Sub btnDlls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDlls.Click
        intBtn = 10
        Asignar_Pantalla3()
    End Sub

    Private Sub btnCredito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCredito.Click
        intBtn = 11
        Asignar_Pantalla3()
    End Sub

    Private Sub btnCancCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancCta.Click
        intBtn = 12
        Asignar_Pantalla3()
    End Sub

    Private Sub btnMemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMemo.Click
        intBtn = 13
        Asignar_Pantalla3()
    End Sub

    Private Sub btnModTipo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModTipo.Click
        intBtn = 14
        Asignar_Pantalla3()
    End Sub

    Private Sub btnImpConsolidado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpConsolidado.Click
        intBtn = 15
        Asignar_Pantalla3()
    End Sub

    Private Sub btnDuplicado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicado.Click
        intBtn = 16
        Asignar_Pantalla3()
    End Sub

    Private Sub btnBasculaManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBasculaManual.Click
        intBtn = 17
        Asignar_Pantalla3()
    End Sub

    Private Sub btnAsigPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAsigPro.Click
        intBtn = 18
        Asignar_Pantalla3()
    End Sub

    Private Sub btnAsiRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAsiRep.Click
        intBtn = 19
        Asignar_Pantalla3()
    End Sub

    Private Sub btnExiUpcSku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExiUpcSku.Click
        intBtn = 20
        Asignar_Pantalla3()
    End Sub

    Private Sub btnTabPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTabPre.Click
        intBtn = 21
        Asignar_Pantalla3()
    End Sub

    Private Sub btnPinPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPinPad.Click
        intBtn = 22
        Asignar_Pantalla3()
    End Sub

    Private Sub btnImp2V_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImp2V.Click
        intBtn = 23
        Asignar_Pantalla3()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        intBtn = 24
        Asignar_Pantalla3()
    End Sub

    Private Sub btnGerente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGerente.Click
        intBtn = 25
        Asignar_Pantalla3()
    End Sub

    ''' <summary>
    ''' Index 26 is the last slot Cargar_Botones fills.
    ''' </summary>
    Private Sub btnAltSku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAltSku.Click
        intBtn = 26
        Asignar_Pantalla3()
    End Sub


    Private Sub Combo_Colores()
        ' Fixes the preview at 120 by 60 pixels with a one-pixel border and fills the color list.
        btnImg.Size = New Size(120, 60)
        btnImg.Text = String.Empty
        btnImg.FlatStyle = FlatStyle.Standard
        btnImg.FlatAppearance.BorderSize = 1
        BindWebColors()
    End Sub

    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        ' The list holds every KnownColor name, and sorting makes it alphabetical; lookups
        ' elsewhere go by name, so the order does not matter to them.
        Dim WebColors As String() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(WebColors)
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' Index -1 is drawn when there is no item to paint, for example while the list is empty.
        If e.Index = -1 Then
            Exit Sub
        End If
        ' Each entry shows a 30-pixel swatch in its own color followed by its name; the brush is
        ' disposed right after filling the swatch.
        Dim currentEntryBrush As Brush = New SolidBrush(Color.FromName(CStr(cmbWebColor.Items(e.Index))))
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(currentEntryBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        currentEntryBrush.Dispose()
        e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' A chosen color removes any preview image and checks chkTxt, so text is shown on color
    ''' buttons unless the user clears it again.
    ''' </summary>
    Private Sub cmbWebColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbWebColor.SelectedIndexChanged
        If cmbWebColor.SelectedIndex <> -1 Then
            btnImg.BackgroundImage = Nothing
            btnImg.BackColor = Color.FromName(CStr(cmbWebColor.Items(cmbWebColor.SelectedIndex)))
            chkTxt.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Resets the color selection and the preview; the color-change handler ignores the -1 index
    ''' this causes, and BackColor Nothing means Color.Empty, the default background.
    ''' </summary>
    Private Sub Inicializar_Campos()
        Try
            cmbWebColor.SelectedItem = Nothing
        Catch ex As Exception
        End Try
        Try
            btnImg.BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            btnImg.BackColor = Nothing
        Catch ex As Exception
        End Try


    End Sub

End Class
