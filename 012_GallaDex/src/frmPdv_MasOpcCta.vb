' Lets the user restyle a fixed set of thirteen buttons: background image or named colour, caption
' shown or hidden, black or white text, and font size and weight. Each choice is saved as a row of
' the PdvBas table, keyed by screen number and button number. On load the 1-based arrays intB4,
' strIo4 and strTo4 are filled, and then the vwBas rows for screen intTab are painted onto the
' buttons through Asignar_BotonPan. Clicking a button sets intBtn and goes through
' Asignar_Pantalla3, which restyles the button and writes it back. Methods pass data through
' shared fields such as intBtn, strAdj and strTxt rather than through parameters, so callers must
' set those fields before each call.
Imports System.Data.SqlClient

Public Class frmPdv_MasOpcCta
    ''' <summary>
    ''' Used for the reads in Leer_Boton and Leer_BtnBas; the UPDATE in Actualiza_datos uses
    ''' cnnBDPdv instead.
    ''' </summary>
    Dim cnnBDBas As New SqlConnection
    Dim cnnBDPdv As New SqlConnection
    Dim dapBas As New SqlDataAdapter  'recupera de la bd
    Dim dasBas As New DataSet
    Dim darBas As SqlDataReader
    Dim cmdBas As New SqlCommand
    Dim strBas As String
    ''' <summary>
    ''' Holds the vwBas rows for one screen, ordered by aBtn; Exhibir_Botones walks it by position.
    ''' </summary>
    Dim davBas As New DataView
    Dim datBas As New DataTable

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim dapDatos As New SqlDataAdapter

    ''' <summary>
    ''' One dialog instance is reused, so it remembers the last folder and file between picks.
    ''' </summary>
    Dim ofd As New OpenFileDialog
    ''' <summary>
    ''' Uses the drive of the current directory, so a current directory of "D:\Pdv" gives
    ''' "D:\SybeDex\Pdv\Botones\Base".
    ''' </summary>
    Dim strPathBtnBas As String = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base"
    ''' <summary>
    ''' Holds either a full file path or a colour name; Asignar_BotonPan tells them apart by the
    ''' characters after the drive letter.
    ''' </summary>
    Dim strAdj As String
    Dim strTxt As String
    Dim strFuente As String = "Microsoft Sans Serif"

    ''' <summary>
    ''' These three arrays are indexed by button number 1 to 13, the same numbers stored in
    ''' aBtn/PdvBas_Btn and set by the click handlers; index 0 is left empty.
    ''' </summary>
    Dim intB4(50) As Button
    Dim strIo4(50) As String
    Dim strTo4(50) As String
    Dim intBtn As Integer
    Dim intI As Integer
    ''' <summary>
    ''' intPan is the screen number Leer_Boton queries with, while intTab is the one Leer_BtnBas and
    ''' Actualizar_Boton use.
    ''' </summary>
    Dim intPan As Integer
    ''' <summary>
    ''' 0 means the caption is shown and 1 means it is hidden, matching chkTxt checked and
    ''' unchecked.
    ''' </summary>
    Dim intExhTxt As Integer
    Dim intTab As Integer
    Dim intTam As Integer
    ''' <summary>
    ''' Index of cmbNegBla: 0 is black text, 1 is white text.
    ''' </summary>
    Dim intNegBla As Integer
    ''' <summary>
    ''' Index of cmbTamLet; the font size in points is this index plus 6.
    ''' </summary>
    Dim intTamLet As Integer
    ''' <summary>
    ''' Index of CmbNorNeg: 0 is regular, 1 is bold.
    ''' </summary>
    Dim intNorNeg As Integer
    ''' <summary>
    ''' Set to 1 only while the stored buttons are painted at load, so Asignar_BotonPan keeps the
    ''' stored strAdj instead of taking the colour combo's selection.
    ''' </summary>
    Dim intExhBot As Integer
    Dim bolExisteBtn As Boolean
    Dim strAdjBtn As String
    ''' <summary>
    ''' Input to Leer_strColor: the colour name to look up.
    ''' </summary>
    Dim strImgX As String
    Dim strColx As String

    Dim strPdf As String
    Dim strPF As String   ' path de archivos de programas
    ''' <summary>
    ''' Output of Leer_strColor, applied as a button's BackColor.
    ''' </summary>
    Dim strColor As Color
    Dim strDirPdv As String = "\Sistemas VALTORIA\Punto de Venta\Imagenes\"
    Dim proProc As New System.Diagnostics.Process()

    Private Sub frmPdv_MasOpcCta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The architecture variable reflects the running process, so a 64-bit process gets the x86
        ' Program Files folder and a 32-bit one gets the plain Program Files folder.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        ' intTab stays 5 for every query and update in this form.
        intPan = 5
        intTab = 5
        cmbNegBla.SelectedIndex = 1
        ' Must run before the buttons are painted, because Leer_strColor finds stored colour names
        ' among the cmbWebColor items.
        Combo_Colores()
        ' Both arrays must be filled before painting, since Asignar_BotonPan indexes intB4 and
        ' strTo4 by button number.
        Cargar_Botones()
        Cargar_BotonesOriginales()

        intExhBot = 1
        Exhibir_Botones()
        intExhBot = 0

        ' Default preview image for the editor once loading is done.
        Try
            strAdj = strPathBtnBas & "\Gris10.png"
        Catch ex As Exception
            strAdj = Nothing
        End Try
        strAdjBtn = strAdj

        ' Painting left these fields and combos at the last row's values, so the editor is reset
        ' to its starting state here.
        intPan = 5
        cmbTamLet.SelectedIndex = 4
        cmbNegBla.SelectedIndex = 0
        CmbNorNeg.SelectedIndex = 0

        ' Painting may have selected a colour in cmbWebColor and repainted btnImg as a side
        ' effect; this clears both.
        Inicializar_Campos()

        ' When mRes is 1, the form is passed to ResizeForm with mWidht and mHeight and then
        ' centred.
        If mRes = 1 Then
            'Actualiza el tamaño del formulario desde clase claseResizeForm()
            Dim claseReSize As New claseResizeForm
            Call claseReSize.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        Dim clsLogo As New claseLogoSierra
        clsLogo.clase_ExhibeLogo()

        ' If the logo or icon cannot be read, the form keeps its designer image and icon.
        Try
            PicLogo.Image = clsLogo.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Me.Icon = clsLogo.clase_icon
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Binds each button number to its control; the numbers must match those set in the click
    ''' handlers.
    ''' </summary>
    Private Sub Cargar_Botones()
        intB4(1) = btnFac
        intB4(2) = btnConRec
        intB4(3) = btnRedImp
        intB4(4) = btnAltaHue


        intB4(5) = btnSalEmp
        intB4(6) = BtnAbrCaja
        intB4(7) = btnResMes
        intB4(8) = btnReserva
        intB4(9) = btnAltReserva
        intB4(10) = btnActImg
        intB4(11) = btnCancCmd
        intB4(12) = btnSalir
        intB4(13) = btnSku
    End Sub

    ''' <summary>
    ''' Default image path and caption per button number, built on the drive of the current
    ''' directory in the same way as strPathBtnBas.
    ''' </summary>
    Private Sub Cargar_BotonesOriginales()
        strIo4(1) = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\Facturar.png"
        strIo4(2) = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\ConsultarRecetas.png"
        strIo4(3) = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\RedireccionarImpresor.png"
        strIo4(4) = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\AltadeHuellas.png"

        strIo4(5) = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\SalidaEmpleados.png"
        strIo4(6) = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\AbrirCaja.png"
        strIo4(7) = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\ReservarMesa.png"
        strIo4(8) = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\ConsultarReservaciones.png"
        strIo4(9) = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\AltaDeReservaciones.png"
        strIo4(10) = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\ActualizarImagenes.png"
        strIo4(11) = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\CancelarComandas.png"
        strIo4(12) = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\Salir.png"
        strIo4(13) = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\AltaSku.png"

        strTo4(1) = "Facturar"
        strTo4(2) = "Consultar recetas"
        strTo4(3) = "Re-direccionar impresor"
        strTo4(4) = "Alta de huellas"

        strTo4(5) = "Salida a empleados"
        strTo4(6) = "Abrir caja"
        strTo4(7) = "Reservar mesas"
        strTo4(8) = "Consultar reservaciones"
        strTo4(9) = "Alta de reservaciones"
        strTo4(10) = "Actualizar imagenes"
        strTo4(11) = "Cancelar comandas"
        strTo4(12) = "Salir"
        strTo4(13) = "Alta de UPCs/SKUs"
    End Sub

    Private Sub Exhibir_Botones()
        Call Leer_BtnBas()
        ' Each column is read with its own fallback, so a missing column or a DBNull value (CInt
        ' and Trim throw on it) gives the default instead of stopping the loop.
        For intI = 0 To davBas.Count - 1
            Try
                ' intPan takes the row's aTab, but Asignar_BotonPan does not use it.
                intPan = CInt(davBas(intI)("aTab"))
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtn = CInt(davBas(intI)("aBtn"))
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strTxt = davBas(intI)("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            Try
                strAdj = davBas(intI)("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = CInt(davBas(intI)("aExhTxt"))
            Catch ex As Exception
                intExhTxt = 0
            End Try

            Try
                intNegBla = CInt(davBas(intI)("aLet"))
            Catch ex As Exception
                intNegBla = 1
            End Try

            ' Asignar_BotonPan reads the text colour from this combo rather than from intNegBla,
            ' so the row's value is pushed into the combo first.
            cmbNegBla.SelectedIndex = intNegBla

            Try
                intTamLet = CInt(davBas(intI)("aTamLet"))
            Catch ex As Exception
                intTamLet = 4
            End Try

            ' aTamLet and aNorNeg count only when cmbTamLet or CmbNorNeg has no selection;
            ' otherwise Asignar_BotonPan replaces them with the combo indexes.
            Try
                intNorNeg = CInt(davBas(intI)("aNorNeg"))
            Catch ex As Exception
                intNorNeg = 1
            End Try

            ' Any aExhTxt other than 0 or 1 leaves chkTxt as it was from the previous row.
            Select Case intExhTxt
                Case 0
                    chkTxt.Checked = True
                Case 1
                    chkTxt.Checked = False
            End Select
            Call Asignar_BotonPan()
        Next intI
    End Sub

    Private Sub Asignar_BotonPan()
        ' Image and colour are both cleared first, so switching between image and colour leaves
        ' nothing of the old look. Nothing on a Color is Color.Empty. The old image is released.
        Dim imgAnt As Image = intB4(intBtn).BackgroundImage
        intB4(intBtn).BackgroundImage = Nothing
        If imgAnt IsNot Nothing Then imgAnt.Dispose()
        intB4(intBtn).BackColor = Nothing

        intNegBla = cmbNegBla.SelectedIndex
        Try
            ' Index -1 means no colour is selected.
            Select Case cmbWebColor.SelectedIndex
                Case -1
                Case Else
                    ' When editing, the chosen colour name replaces strAdj. No selection keeps
                    ' strAdj as it is.
                    If intExhBot = 0 Then
                        strAdj = cmbWebColor.SelectedItem
                    End If
            End Select
            ' Only a value starting with a drive letter and ":\" is loaded as an image file. Any
            ' other value is looked up as a colour name.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB4(intBtn).BackgroundImage = Nothing
                Catch ex As Exception
                End Try
                ' An empty strAdj compares equal to Nothing in Leer_strColor, so it gives
                ' Color.Empty; "Red", whose second and third characters are "ed", is looked up as
                ' a colour.
                strImgX = strAdj
                Call Leer_strColor()
                Try
                    intB4(intBtn).BackColor = strColor
                Catch ex As Exception
                    intB4(intBtn).BackColor = Nothing
                End Try
            Else
                Try
                    ' A non-image file makes FromFile throw, which leaves the button without an
                    ' image.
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

            Select Case intNegBla 'Color 0 = negro  1=blanco
                Case 0
                    intB4(intBtn).ForeColor = System.Drawing.Color.Black
                Case 1
                    intB4(intBtn).ForeColor = System.Drawing.Color.White
            End Select

            ' Example: cmbTamLet index 4 gives intTamLet 4 and a size of 4 + 6 = 10 points.
            If cmbTamLet.SelectedIndex <> -1 Then
                intTamLet = cmbTamLet.SelectedIndex
            End If


            If CmbNorNeg.SelectedIndex <> -1 Then
                intNorNeg = CmbNorNeg.SelectedIndex
            End If

            intTam = intTamLet + 6
            Select Case intNorNeg 'Si = negrita:    no = normal
                Case 0
                    ' The family is mFuente here, while the btnImg preview in Leer_Boton uses
                    ' strFuente.
                    intB4(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB4(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select

        Catch ex As Exception
        End Try

        ' The caption always comes from strTo4, never from the stored text. So strTxt, which
        ' Actualizar_Boton saves, becomes the default caption or an empty string.
        If chkTxt.Checked Then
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
    ''' Loads one stored button into the btnImg preview and the combos, without touching the real
    ''' button or the database row.
    ''' </summary>
    Private Sub Leer_Boton()

        Try
            bolExisteBtn = False
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()

            ' PreparaStr quotes the numbers, so screen 5 becomes '5' in the WHERE clause.
            strBas = "SELECT * FROM PdvBas WHERE PdvBas_Tab = " & PreparaStr(CStr(intPan)) &
                            " AND PdvBas_Btn = " & PreparaStr(CStr(intBtn))


            cmdBas = New SqlCommand(strBas, cnnBDBas)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            darBas = cmdBas.ExecuteReader()

            ' The columns are read by position (2 text, 3 image, 4 caption flag, 5 text colour)
            ' from SELECT *, so this depends on the PdvBas column order.
            If darBas.HasRows Then
                If darBas.Read Then
                    Try
                        strTxt = darBas.GetString(2).Trim
                    Catch ex As Exception
                        strTxt = ""
                    End Try
                    Try
                        strAdj = darBas.GetString(3).Trim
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
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            If darBas IsNot Nothing Then
                darBas.Close()
            End If
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try

        ' If no row was found, strAdj and strTxt keep their earlier values, and the preview shows
        ' those.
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

        ' Setting the index raises cmbNegBla_SelectedIndexChanged, which copies it back into
        ' intNegBla.
        cmbNegBla.SelectedIndex = intNegBla
        Select Case intNegBla  'Color 0 = negro  1=blanco
            Case 0
                btnImg.ForeColor = System.Drawing.Color.Black
            Case 1
                btnImg.ForeColor = System.Drawing.Color.White
        End Select

        ' Buttons 11, 12 and any unlisted number get 12 points; the listed ones get 14.
        Select Case intBtn
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 13
                intTam = 14
                btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
            Case Else 'Panel central
                intTam = 12
                btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
        End Select

    End Sub
    ''' <summary>
    ''' Replaces davBas with the vwBas rows for screen intTab, ordered by aBtn. On failure an error
    ''' is shown and davBas keeps its previous view, so a first failure leaves the painting loop
    ''' with no rows.
    ''' </summary>
    Private Sub Leer_BtnBas()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(CStr(intTab)) &
                            " ORDER BY aBtn "
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If Not dasBas Is Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Three paths: with both boxes unchecked, the editor settings are applied and saved; with
    ''' chkDup checked, the stored row is only shown in the preview; with chkBtnOrig checked, the
    ''' default image is restored and saved.
    ''' </summary>
    Private Sub Asignar_Pantalla3()
        Dim bolTrue As Boolean = True

        Select Case chkBtnOrig.Checked
            Case False
                Select Case chkDup.Checked
                    Case False
                        ' Asignar_BotonPan takes the text colour from the combo, so the combo is
                        ' made to match intNegBla before the call.
                        Select Case intNegBla 'Color 0 = negro  1=blanco
                            Case 0
                                cmbNegBla.SelectedIndex = 0 'Color 0 = negro  1=blanco
                            Case 1
                                cmbNegBla.SelectedIndex = 1 'Color 0 = negro  1=blanco
                        End Select
                        Call Asignar_BotonPan()
                        Call Actualizar_Boton()
                    Case bolTrue
                        Call Leer_Boton()
                End Select

            Case bolTrue
                ' The colour selection was cleared when chkBtnOrig was checked, so
                ' Asignar_BotonPan keeps this default path instead of a colour.
                strAdj = strIo4(intBtn)
                chkTxt.Checked = False
                chkDup.Checked = False
                Call Asignar_BotonPan()

                ' Unchecking chkTxt made Asignar_BotonPan hide the caption and set strTxt to "".
                ' Here strTxt is set to the default caption again, so the saved row holds the
                ' caption while the button shows none.
                strTxt = strTo4(intBtn)
                Call Actualizar_Boton()
        End Select
    End Sub

    ''' <summary>
    ''' Text and image are passed as parameters in Actualiza_datos, and the numbers are inlined as
    ''' quoted literals such as '0'. The row is found by intTab and intBtn; if no row matches, the
    ''' UPDATE changes nothing and raises no error.
    ''' </summary>
    Private Sub Actualizar_Boton()
        Me.strDatos = "UPDATE PdvBas SET" &
                        " PdvBas_Txt = @Txt" &
                        ",PdvBas_Img = @Img" &
                        ",PdvBas_ExhTxt = " & PreparaStr(CStr(intExhTxt)) &
                        ",PdvBas_Let = " & PreparaStr(CStr(intNegBla)) &
                        ",PdvBas_TamLet = " & PreparaStr(CStr(intTamLet)) &
                        ",PdvBas_NorNeg = " & PreparaStr(CStr(intNorNeg)) &
                        " WHERE PdvBas_Tab = " & PreparaStr(CStr(intTab)) &
                        " AND PdvBas_Btn = " & PreparaStr(CStr(intBtn))

        ' Actualiza_datos builds its own command from strDatos, so strDatos must be set before it
        ' is called.
        dapDatos.UpdateCommand = New SqlCommand(Me.strDatos, cnnBDPdv)
        Call Actualiza_datos()
    End Sub

    ''' <summary>
    ''' Errors are shown in a message, but the button already shows the new look even when the write failed.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            ' A blank caption or image path is stored as NULL, through ParametroStr.
            cmdDatos.Parameters.AddWithValue("@Txt", ParametroStr(strTxt))
            cmdDatos.Parameters.AddWithValue("@Img", ParametroStr(strAdj))
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Assigning SelectedItem raises cmbWebColor_SelectedIndexChanged, which also repaints btnImg
    ''' and checks chkTxt. Reading a stored colour therefore changes the preview as a side effect;
    ''' the text checkbox is put back to its previous state afterwards.
    ''' </summary>
    Private Sub Leer_strColor()
        ' A "" value also matches Nothing in a VB string comparison, so an empty name gives
        ' Color.Empty.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Dim bolTxt As Boolean = chkTxt.Checked
            Try
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            chkTxt.Checked = bolTxt
            Try
                ' With no item selected the index is -1, Items(-1) throws, and strColor falls back
                ' to Color.Empty.
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Example: "O'Neil" becomes 'O''Neil'; a blank value becomes NULL; Nothing makes Trim throw,
    ''' which also returns NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        Try
            If strValor.Trim = "" Then
                PreparaStr = "NULL"
                Exit Function
            End If
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        Catch ex As Exception
            Return "NULL" 'Valor NULO 
        End Try
    End Function

    ''' <summary>
    ''' Nothing, an empty value or all-blank text becomes DBNull; anything else is trimmed.
    ''' </summary>
    Private Function ParametroStr(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value 'Valor NULO 
        End If
        Return strValor.Trim
    End Function

    Private Sub btnImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImg.Click
        Call Asignar_Boton()
    End Sub

    ''' <summary>
    ''' strAdj is cleared first, so cancelling the dialog leaves it empty. A picked file's path
    ''' starts with a drive, so Asignar_BotonPan later loads it as an image.
    ''' </summary>
    Private Sub Asignar_Boton()
        strAdj = ""
        ofd.InitialDirectory = strPathBtnBas
        ofd.Filter = "all files |*.*"
        If ofd.ShowDialog = DialogResult.OK Then
            strAdj = ofd.FileName
            strAdjBtn = strAdj
            Try
                ' The filter allows any file; one that is not an image leaves the preview blank.
                btnImg.BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
                btnImg.BackgroundImage = Nothing
            End Try
            btnImg.Text = ""
        End If
    End Sub

    Private Sub cmbNegBla_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNegBla.SelectedIndexChanged
        ' Also runs when the code sets SelectedIndex, which keeps intNegBla in step with the combo
        ' either way.
        intNegBla = cmbNegBla.SelectedIndex
    End Sub

    Private Sub chkBtnOrig_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBtnOrig.CheckedChanged
        Dim bolTrue As Boolean = True
        Select Case chkBtnOrig.Checked
            Case False
                Call Inicializar_Campos()
                cmbWebColor.Enabled = True
                GroupBox4.Enabled = True
                GroupBox5.Enabled = True
            Case bolTrue
                Try
                    ' Clearing the colour selection stops Asignar_BotonPan from replacing the
                    ' default image path with a colour name.
                    cmbWebColor.SelectedItem = Nothing
                Catch ex As Exception
                End Try
                Try
                    strAdj = strPathBtnBas & "\Gris10.png"
                Catch ex As Exception
                    strAdj = Nothing
                End Try
                Try
                    btnImg.BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception
                    btnImg.BackgroundImage = Nothing
                End Try

                ' Unchecking this raises no colour change; Asignar_Pantalla3 later relies on it to
                ' hide the caption on restored buttons.
                chkTxt.Checked = False
                cmbWebColor.Enabled = False
                GroupBox4.Enabled = False
                GroupBox5.Enabled = False
        End Select
    End Sub

    Private Sub btnFac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFac.Click
        ' Each handler sets intBtn to the number that Cargar_Botones gave its control before
        ' calling Asignar_Pantalla3.
        intBtn = 1
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnConRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConRec.Click
        intBtn = 2
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnRedImp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedImp.Click
        intBtn = 3
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnAltaHue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAltaHue.Click
        intBtn = 4
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnSalEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalEmp.Click
        intBtn = 5
        Call Asignar_Pantalla3()
    End Sub

    Private Sub BtnAbrCaja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAbrCaja.Click
        intBtn = 6
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnResMes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResMes.Click
        intBtn = 7
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnReserva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReserva.Click
        intBtn = 8
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnAltReserva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAltReserva.Click
        intBtn = 9
        Call Asignar_Pantalla3()
    End Sub


    Private Sub btnActImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActImg.Click
        intBtn = 10
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        intBtn = 12
        Call Asignar_Pantalla3()
    End Sub

    Private Sub btnSku_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSku.Click
        intBtn = 13
        Call Asignar_Pantalla3()
    End Sub

    Private Sub Combo_Colores()

        ' Sets up the btnImg preview at 120 by 60 pixels and then fills the colour list.
        btnImg.Size = New Size(120, 60)
        btnImg.Text = String.Empty
        btnImg.FlatStyle = FlatStyle.Standard
        btnImg.FlatAppearance.BorderSize = 1
        Me.BindWebColors()

    End Sub

    Private Sub BindWebColors()
        Me.cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        Me.cmbWebColor.ItemHeight = 20

        ' Bind the Web colors
        Dim temp As [String]() = System.Enum.GetNames(GetType(KnownColor))
        Me.cmbWebColor.Items.AddRange(temp)
        Me.cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' An index of -1 means there is no item to draw.
        If e.Index = -1 Then
            Return
        End If

        Dim myBrush As Brush = New SolidBrush(Color.FromName(Me.cmbWebColor.Items(e.Index)))

        ' Draws a 30-pixel swatch with a black border, then the colour name at x = 35.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(myBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        myBrush.Dispose()
        e.Graphics.DrawString((DirectCast(Me.cmbWebColor.Items(e.Index), String)), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)

        e.DrawFocusRectangle()
    End Sub

    Private Sub cmbWebColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbWebColor.SelectedIndexChanged
        ' Clearing the selection to -1 leaves the preview as it is; any real choice replaces the
        ' preview image with the colour and shows the caption.
        If Me.cmbWebColor.SelectedIndex <> -1 Then
            btnImg.BackgroundImage = Nothing
            btnImg.BackColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            chkTxt.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Setting SelectedItem to Nothing gives index -1, so the SelectedIndexChanged handler does not
    ''' repaint the preview.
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
