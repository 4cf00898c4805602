' Lets the user restyle the nine sale-type buttons on panel 4 and saves each button's look to
' table PdvBas. On load, Leer_BtnBas reads the stored rows from vwBas, and Exhibir_Botones paints
' every button through Asignar_BotonPan. Clicking a button sends it through Asignar_Pantalla3,
' which repaints it from the current colour, image, letter, size and weight choices and then
' writes them with Actualizar_Boton. The routines pass values through shared form fields (intBtn,
' strAdj, strTxt, intNegBla, intTamLet, intNorNeg, intExhTxt), so Asignar_BotonPan must run before
' Actualizar_Boton. intExhBot is 1 only during the initial display, so stored values are not
' replaced by combo selections then.
Imports System.Security.Permissions
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Public Class frmPdv_TipoVenta
    ''' <summary>
    ''' Shared by Leer_Boton and Leer_BtnBas. Each one sets the connection string, opens the
    ''' connection, and closes it in its Finally block.
    ''' </summary>
    Dim cnnBDBas As New SqlConnection
    ''' <summary>
    ''' Used for writes: Actualiza_datos opens it for each UPDATE and closes it afterwards.
    ''' </summary>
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
    Dim ofd As New OpenFileDialog
    ''' <summary>
    ''' Built from the drive of the current directory (its first two characters) plus a fixed
    ''' folder. For example, a current directory of "D:\Apps\Pdv" gives
    ''' "D:\SierraDocs\Pdv\Botones\Base".
    ''' </summary>
    Dim strPathBtnBas As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base"
    Dim strAdj As String
    Dim strTxt As String
    Dim strFuente As String = "Microsoft Sans Serif"
    ''' <summary>
    ''' Indexed by button number 1 to 9, the same number each click handler puts in intBtn. intB4
    ''' holds the button controls, strIo4 the default image paths and strTo4 the default captions.
    ''' Index 0 and indexes 10 to 50 are never filled.
    ''' </summary>
    Dim intB4(50) As Button
    Dim strIo4(50) As String
    Dim strTo4(50) As String
    Dim intBtn As Integer
    Dim intI As Integer
    Dim intPan As Integer
    ''' <summary>
    ''' 0 means the caption is shown and 1 means it is hidden, the opposite of chkTxt.Checked.
    ''' </summary>
    Dim intExhTxt As Integer
    Dim intTab As Integer
    Dim intTam As Integer
    ''' <summary>
    ''' Letter colour: 0 is black and 1 is white, matching cmbNegBla's index.
    ''' </summary>
    Dim intNegBla As Integer
    ''' <summary>
    ''' Index into cmbTamLet. The font size in points is this index plus 6.
    ''' </summary>
    Dim intTamLet As Integer
    ''' <summary>
    ''' 0 is regular weight and 1 is bold, matching CmbNorNeg's index.
    ''' </summary>
    Dim intNorNeg As Integer
    ''' <summary>
    ''' Set to 1 only around the first Exhibir_Botones call.
    ''' </summary>
    Dim intExhBot As Integer
    Dim bolExisteBtn As Boolean
    Dim strAdjBtn As String
    Dim strImgX As String
    Dim strColx As String
    Dim strPdf As String
    Dim strPF As String
    Dim strColor As System.Drawing.Color
    Dim strDirPdv As String = "\Sistemas SIERRA\Punto de Venta\Imagenes\"
    Dim proProc As New Process
    Private Sub frmPdv_TipoVenta_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' If the variable reads AMD64, the x86 program-files folder is used; otherwise the default
        ' program-files folder is used.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        ' intTab selects the rows read by Leer_BtnBas and updated by Actualizar_Boton. intPan is
        ' overwritten by each row during Exhibir_Botones and reset to 4 further down.
        intPan = 4
        intTab = 4

        cmbNegBla.SelectedIndex = 1
        ' Order matters here. The colour list must be filled before Leer_strColor selects names in
        ' it, and intB4 must be filled before Asignar_BotonPan indexes it.
        Combo_Colores()
        Cargar_Botones()
        Cargar_BotonesOriginales()

        ' While intExhBot is 1, Asignar_BotonPan keeps each row's stored image or colour and does
        ' not take the combo selection. The colour combo's change handler also leaves chkTxt
        ' alone.
        intExhBot = 1
        Exhibir_Botones()
        intExhBot = 0

        Try
            strAdj = strPathBtnBas & "\gris10.png"
        Catch ex As Exception
            strAdj = Nothing
            Exit Try
        End Try

        ' strAdjBtn records the last image path chosen for the preview.
        strAdjBtn = strAdj

        intPan = 4
        ' Resets the editors after loading: size index 4 (4 + 6 = 10 points), black letters and
        ' regular weight.
        cmbTamLet.SelectedIndex = 4
        cmbNegBla.SelectedIndex = 0
        CmbNorNeg.SelectedIndex = 0
        ' Clears the colour selection and the preview so the next click does not reuse the colour
        ' of the last row loaded.
        Inicializar_Campos()
        If Module1.mRes = 1 Then
            Dim rs As New claseResizeForm
            rs.ResizeForm(Me, Module1.mWidht, Module1.mHeight)
            Me.CenterToScreen()
        End If
        Dim objLogo As New claseLogoSierra

        objLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception
            Exit Try
        End Try
        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Maps button numbers to controls. The same numbers appear in the aBtn and PdvBas_Btn columns.
    ''' </summary>
    Private Sub Cargar_Botones()
        intB4(1) = btnCom
        intB4(2) = btnLle
        intB4(3) = btnDom
        intB4(4) = btnMos
        intB4(5) = btnAut

        intB4(6) = btnUberEat
        intB4(7) = btnSinDelantal
        intB4(8) = btnRappi
        intB4(9) = btnDidiFood
    End Sub
    ''' <summary>
    ''' Buttons 1 to 5 default to PNG files under BaseSistema and buttons 6 to 9 to JPG logos. All
    ''' paths use the drive of the current directory.
    ''' </summary>
    Private Sub Cargar_BotonesOriginales()
        strIo4(1) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Comedor.png"
        strIo4(2) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ParaLLevar.png"
        strIo4(3) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Adomicilio.png"
        strIo4(4) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Mostrador.png"
        strIo4(5) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\EnAuto.png"

        strIo4(6) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Logo\UberEats.jpg"
        strIo4(7) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Logo\SinDelantal.jpg"
        strIo4(8) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Logo\Rappi.jpg"
        strIo4(9) = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Logo\DidiFood.jpg"

        strTo4(1) = "Comedor"
        strTo4(2) = "Para llevar"
        strTo4(3) = "A domicilio"
        strTo4(4) = "Mostrador"
        strTo4(5) = "En auto"

        strTo4(6) = "Uber Eats"
        strTo4(7) = "Sin delantal"
        strTo4(8) = "Rappi"
        strTo4(9) = "Didi Food"
    End Sub
    ''' <summary>
    ''' Paints one button for each vwBas row, in aBtn order. Each column is read in its own Try, so
    ''' a null or missing value falls back to a default: panel 0, button 0, empty text, empty image,
    ''' text shown, white letters, size index 4 and bold.
    ''' </summary>
    Private Sub Exhibir_Botones()
        Leer_BtnBas()
        For intI = 0 To davBas.Count - 1
            Try
                intPan = davBas(intI).Item("aTab")
            Catch ex As Exception
                intPan = 0
                Exit Try
            End Try
            Try
                intBtn = davBas(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
                Exit Try
            End Try

            Try
                strTxt = davBas(intI).Item("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
                Exit Try
            End Try
            Try
                strAdj = davBas(intI).Item("aImg").Trim
            Catch ex As Exception
                strAdj = ""
                Exit Try
            End Try
            Try
                intExhTxt = davBas(intI).Item("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
                Exit Try
            End Try
            Try
                intNegBla = davBas(intI).Item("aLet")
            Catch ex As Exception
                intNegBla = 1
                Exit Try
            End Try

            ' Asignar_BotonPan reads the letter colour back from this combo, so the stored value
            ' must be applied to the combo before painting.
            cmbNegBla.SelectedIndex = intNegBla
            Try
                ' Asignar_BotonPan replaces this stored size, and the stored weight below, with
                ' the combo selection whenever that combo has one.
                intTamLet = davBas(intI).Item("aTamLet")
            Catch ex As Exception
                intTamLet = 4
                Exit Try
            End Try
            Try
                intNorNeg = davBas(intI).Item("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
                Exit Try
            End Try
            ' Only decides whether the caption appears. Asignar_BotonPan then sets the text to the
            ' default caption from strTo4 or to empty, so the stored aTxt is not displayed.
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
    ''' Paints intB4(intBtn) from strAdj and the editor combos. The old background image is disposed
    ''' first so that its file is released.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        If intB4(intBtn).BackgroundImage IsNot Nothing Then intB4(intBtn).BackgroundImage.Dispose()
        intB4(intBtn).BackgroundImage = Nothing
        intB4(intBtn).BackColor = Nothing

        intNegBla = cmbNegBla.SelectedIndex

        Try
            Select Case cmbWebColor.SelectedIndex
                ' No selection leaves strAdj as it was.
                Case -1

                Case Else
                    ' During normal editing a chosen colour name replaces strAdj, so a colour wins
                    ' over an image picked with btnImg.
                    If intExhBot = 0 Then
                        strAdj = cmbWebColor.SelectedItem
                    End If
            End Select

            ' A value starting with a drive letter and ":\" is loaded as an image file; anything
            ' else, including an empty string, is taken as a colour name.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB4(intBtn).BackgroundImage = Nothing
                Catch ex As Exception
                    Exit Try
                End Try
                ' strImgX carries the colour name to Leer_strColor. For example, strAdj "Red"
                ' selects Red in the combo and yields Color.Red. An empty strAdj gives
                ' Color.Empty, which restores the control's default back colour.
                strImgX = strAdj
                Leer_strColor()
                Try
                    intB4(intBtn).BackColor = strColor
                Catch ex As Exception
                    intB4(intBtn).BackColor = Nothing
                    Exit Try
                End Try
            Else
                ' The file stays locked while the bitmap is in use; it is released on the next
                ' assignment. A missing file leaves no image and the letter and font still apply.
                Try
                    intB4(intBtn).BackgroundImage = Bitmap.FromFile(strAdj)
                Catch ex As Exception
                    intB4(intBtn).BackgroundImage = Nothing
                    Exit Try
                End Try
            End If
            Try
                intNegBla = cmbNegBla.SelectedIndex
            Catch ex As Exception
                intNegBla = 0
                Exit Try
            End Try
            ' Any index other than 0 or 1 leaves the fore colour unchanged.
            Select Case intNegBla
                Case 0
                    intB4(intBtn).ForeColor = System.Drawing.Color.Black
                Case 1
                    intB4(intBtn).ForeColor = System.Drawing.Color.White
            End Select
            If cmbTamLet.SelectedIndex <> -1 Then
                intTamLet = cmbTamLet.SelectedIndex
            End If
            If CmbNorNeg.SelectedIndex <> -1 Then
                intNorNeg = CmbNorNeg.SelectedIndex
            End If
            ' For example, index 4 gives 10 points and index 0 gives 6 points.
            intTam = intTamLet + 6
            ' Uses Module1.mFuente, while the preview in Leer_Boton uses strFuente.
            Select Case intNorNeg
                Case 0
                    intB4(intBtn).Font = New Font(Module1.mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB4(intBtn).Font = New Font(Module1.mFuente, intTam, FontStyle.Bold)
            End Select

        Catch ex As Exception
            Exit Try
        End Try
        ' Also sets what is saved: strTxt becomes the default caption with intExhTxt 0, or empty
        ' with intExhTxt 1. PreparaStr turns the empty text into NULL.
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
            Exit Try
        End Try
    End Sub
    ''' <summary>
    ''' Loads the stored PdvBas row for intPan and intBtn into the preview btnImg without saving
    ''' anything. Columns are read by position: 2 is the text, 3 the image path, 4 the show-text
    ''' flag and 5 the letter colour.
    ''' </summary>
    Private Sub Leer_Boton()
        Try
            bolExisteBtn = False
            cnnBDBas.ConnectionString = Module1.modstrcnnBDPdv

            cnnBDBas.Open()

            ' Numbers pass through PreparaStr as quoted text. For example, panel 4 and button 3
            ' give "PdvBas_Tab = '4' AND PdvBas_Btn = '3'".
            strBas = "SELECT * FROM PdvBas WHERE " & _
                     "PdvBas_Tab = " & (PreparaStr(intPan)) & " AND " & _
                     "PdvBas_Btn = " & (PreparaStr(intBtn))

            cmdBas = New SqlCommand(strBas, cnnBDBas)

            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            darBas = cmdBas.ExecuteReader()
            If darBas.HasRows Then
                If darBas.Read Then
                    Try
                        strTxt = darBas.GetString(2).Trim
                    Catch ex As Exception
                        strTxt = ""
                        Exit Try
                    End Try
                    Try
                        strAdj = darBas.GetString(3).Trim
                    Catch ex As Exception
                        strAdj = ""
                        Exit Try
                    End Try
                    Try
                        intExhTxt = darBas.GetInt32(4)
                    Catch ex As Exception
                        intExhTxt = 0
                        Exit Try
                    End Try
                    Try
                        intNegBla = darBas.GetInt32(5)
                    Catch ex As Exception
                        intNegBla = 1
                        Exit Try
                    End Try

                    ' bolExisteBtn stays False when no row matches. The preview then uses whatever
                    ' strTxt and strAdj held before the call.
                    bolExisteBtn = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            If Not darBas Is Nothing Then darBas.Close()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
        ' A colour name or an empty value makes FromFile throw, which leaves the preview without
        ' an image.
        Try
            btnImg.BackgroundImage = System.Drawing.Bitmap.FromFile(strAdj)
        Catch ex As Exception
            btnImg.BackgroundImage = Nothing
            Exit Try
        End Try
        Try
            btnImg.Text = strTxt
        Catch ex As Exception
            btnImg.Text = ""
            Exit Try
        End Try
        ' Setting the combo also raises its handler, which writes the same value back into
        ' intNegBla.
        cmbNegBla.SelectedIndex = intNegBla
        Select Case intNegBla
            Case 0
                btnImg.ForeColor = System.Drawing.Color.Black
            Case 1
                btnImg.ForeColor = System.Drawing.Color.White
        End Select
        ' Buttons 1 to 10 and 13 get 14-point preview text; any other number gets 12-point.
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
    ''' Fills dataset table "tabBas" with the rows for panel intTab, ordered by button, and exposes
    ''' them through davBas as the table's DefaultView. On an error the message is shown and davBas
    ''' keeps its previous contents.
    ''' </summary>
    Private Sub Leer_BtnBas()
        Try
            cnnBDBas.ConnectionString = Module1.modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE " & _
                     "aTab = " & (PreparaStr(intTab)) & " " & _
                     "ORDER BY aBtn "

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
    ''' Handles a click in one of three modes. With chkBtnOrig checked, the button gets its default
    ''' image without a caption and is saved. With chkDup checked, only the preview is loaded from
    ''' the stored row and nothing is saved. Otherwise the current editor choices are painted and
    ''' saved.
    ''' </summary>
    Private Sub Asignar_Pantalla3()
        Select Case chkBtnOrig.Checked
            Case True
                ' chkBtnOrig's handler has already cleared the colour selection, so strAdj keeps
                ' this path, starts with a drive, and is loaded as an image.
                strAdj = strIo4(intBtn)
                chkTxt.Checked = False
                chkDup.Checked = False
                Asignar_BotonPan()
                ' Set after painting, so the default caption is stored even though intExhTxt is 1
                ' and the button shows no text.
                strTxt = strTo4(intBtn)
                Actualizar_Boton()
            Case False
                Select Case chkDup.Checked
                    Case True
                        Leer_Boton()
                    Case False
                        ' Copies intNegBla back into the combo because Asignar_BotonPan takes the
                        ' letter colour from the combo.
                        Select Case intNegBla
                            Case 0
                                cmbNegBla.SelectedIndex = 0
                            Case 1
                                cmbNegBla.SelectedIndex = 1
                        End Select
                        Asignar_BotonPan()

                        Actualizar_Boton()

                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Writes all six settings of button intBtn on panel intTab. Only an existing row is changed;
    ''' if no row matches, none is added.
    ''' </summary>
    Private Sub Actualizar_Boton()
        strDatos = "UPDATE PdvBas SET " & _
                   "PdvBas_Txt = " & (PreparaStr(strTxt)) & "," & _
                   "PdvBas_Img = " & (PreparaStr(strAdj)) & "," & _
                   "PdvBas_ExhTxt = " & (PreparaStr(intExhTxt)) & "," & _
                   "PdvBas_Let = " & (PreparaStr(intNegBla)) & "," & _
                   "PdvBas_TamLet = " & (PreparaStr(intTamLet)) & "," & _
                   "PdvBas_NorNeg = " & (PreparaStr(intNorNeg)) & " " & _
                   "WHERE " & _
                   "PdvBas_Tab = " & (PreparaStr(intTab)) & " AND " & _
                   "PdvBas_Btn = " & (PreparaStr(intBtn))

        dapDatos.UpdateCommand = New SqlCommand(strDatos, cnnBDPdv)

        Actualiza_datos()
    End Sub
    ''' <summary>
    ''' Runs the statement in strDatos on its own connection. Any failure is shown in a message box
    ''' and nothing else changes.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDPdv.ConnectionString = Module1.modstrcnnBDPdv
            cnnBDPdv.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
        End Try
    End Sub
    ''' <summary>
    ''' VB treats Nothing and "" as equal here, so an empty name also gives Color.Empty.
    ''' </summary>
    Private Sub Leer_strColor()
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If
        Try
            ' Changing the selection raises cmbWebColor_SelectedIndexChanged, which repaints
            ' btnImg and, outside the initial load, checks chkTxt.
            cmbWebColor.SelectedItem = strImgX
        Catch ex As Exception
            Exit Try
        End Try

        Try
            ' Reads the colour back from the combo's selection. With no selection, Items(-1)
            ' throws and the colour becomes Nothing.
            strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
        Catch ex As Exception
            strColor = Nothing
            Exit Try
        End Try
    End Sub
    ''' <summary>
    ''' Formats a value as a SQL literal. Blank or whitespace-only input, or Nothing (whose Trim
    ''' throws), gives NULL. Otherwise single quotes are doubled and the trimmed value is wrapped in
    ''' quotes, so O'Hara becomes 'O''Hara'. Integers arrive converted to text, so 0 becomes '0'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        Try
            If strValor.Trim = "" Then
                Return "NULL"
            End If
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        Catch ex As Exception
            Return "NULL"
        End Try
    End Function
    Private Sub btnImg_Click(sender As System.Object, e As System.EventArgs) Handles btnImg.Click
        Asignar_Boton()
    End Sub
    ''' <summary>
    ''' The chosen path goes into strAdj, and the next button click paints and saves it as long as
    ''' no colour is selected. Cancelling leaves strAdj empty, and the next click then clears the
    ''' button's colour instead.
    ''' </summary>
    Private Sub Asignar_Boton()
        strAdj = ""
        ofd.InitialDirectory = strPathBtnBas
        ofd.Filter = "all files |*.*"

        If ofd.ShowDialog() = DialogResult.OK Then
            strAdj = ofd.FileName
            strAdjBtn = strAdj
            Try
                btnImg.BackgroundImage = Bitmap.FromFile(strAdj)
            Catch ex As Exception
                btnImg.BackgroundImage = Nothing
                Exit Try
            End Try

            btnImg.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Keeps intNegBla in step with the letter-colour combo.
    ''' </summary>
    Private Sub cmbNegBla_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbNegBla.SelectedIndexChanged
        intNegBla = cmbNegBla.SelectedIndex
    End Sub
    ''' <summary>
    ''' Checking chkBtnOrig clears the colour selection, shows a grey preview, hides the caption and
    ''' locks the editors, so the next click restores a default. Unchecking it clears the preview
    ''' and unlocks the editors.
    ''' </summary>
    Private Sub chkBtnOrig_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkBtnOrig.CheckedChanged
        Select Case chkBtnOrig.Checked
            Case False
                Inicializar_Campos()
                cmbWebColor.Enabled = True
                GroupBox4.Enabled = True
                GroupBox5.Enabled = True
            Case True
                Try
                    cmbWebColor.SelectedItem = Nothing
                Catch ex As Exception
                    Exit Try
                End Try
                Try
                    ' Only for the preview. Asignar_Pantalla3 replaces strAdj with the button's
                    ' default path.
                    strAdj = strPathBtnBas & "\Gris10.png"
                Catch ex As Exception
                    strAdj = Nothing
                    Exit Try
                End Try
                Try
                    btnImg.BackgroundImage = Bitmap.FromFile(strAdj)
                Catch ex As Exception
                    btnImg.BackgroundImage = Nothing
                    Exit Try
                End Try
                chkTxt.Checked = False
                cmbWebColor.Enabled = False
                GroupBox4.Enabled = False
                GroupBox5.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Each click handler sets the button number used by intB4, strIo4, strTo4 and the PdvBas row,
    ''' and then runs Asignar_Pantalla3.
    ''' </summary>
    Private Sub btnCom_Click(sender As System.Object, e As System.EventArgs) Handles btnCom.Click
        intBtn = 1
        Asignar_Pantalla3()
    End Sub
    Private Sub btnLle_Click(sender As System.Object, e As System.EventArgs) Handles btnLle.Click
        intBtn = 2
        Asignar_Pantalla3()
    End Sub

    Private Sub btnDom_Click(sender As System.Object, e As System.EventArgs) Handles btnDom.Click
        intBtn = 3
        Asignar_Pantalla3()
    End Sub

    Private Sub btnMos_Click(sender As System.Object, e As System.EventArgs) Handles btnMos.Click
        intBtn = 4
        Asignar_Pantalla3()
    End Sub

    Private Sub btnAut_Click(sender As System.Object, e As System.EventArgs) Handles btnAut.Click
        intBtn = 5
        Asignar_Pantalla3()
    End Sub
    Private Sub btnUberEat_Click(sender As Object, e As EventArgs) Handles btnUberEat.Click
        intBtn = 6
        Asignar_Pantalla3()
    End Sub

    Private Sub btnSinDelantal_Click(sender As Object, e As EventArgs) Handles btnSinDelantal.Click
        intBtn = 7
        Asignar_Pantalla3()
    End Sub

    Private Sub btnRappi_Click(sender As Object, e As EventArgs) Handles btnRappi.Click
        intBtn = 8
        Asignar_Pantalla3()
    End Sub

    Private Sub btnDidiFood_Click(sender As Object, e As EventArgs) Handles btnDidiFood.Click
        intBtn = 9
        Asignar_Pantalla3()
    End Sub
    ''' <summary>
    ''' Sizes the preview button to 120 by 60 and fills the colour list.
    ''' </summary>
    Private Sub Combo_Colores()
        btnImg.Size = New Size(120, 60)
        btnImg.Text = String.Empty
        btnImg.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        btnImg.FlatAppearance.BorderSize = 1
        BindWebColors()

    End Sub
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        ' Includes every KnownColor name, system colours among them. Sorting changes the item
        ' order, so colours are always looked up by name rather than by index.
        Dim colors() As String = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(colors)
        cmbWebColor.Sorted = True

    End Sub
    ''' <summary>
    ''' Owner-draws each entry as a 30-pixel bordered swatch in the named colour, with the name
    ''' drawn at x = 35.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then
            Exit Sub
        End If
        Dim aBrush As Brush = New SolidBrush(Color.FromName(CType(cmbWebColor.Items(e.Index), String)))
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(aBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        aBrush.Dispose()
        e.Graphics.DrawString(CType(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub
    ''' <summary>
    ''' Shows the chosen colour on the preview and removes any preview image.
    ''' </summary>
    Private Sub cmbWebColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWebColor.SelectedIndexChanged
        If cmbWebColor.SelectedIndex <> -1 Then
            btnImg.BackgroundImage = Nothing
            btnImg.BackColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            ' Choosing a colour turns the text on. During the initial load the stored setting is
            ' kept.
            If intExhBot = 0 Then
                chkTxt.Checked = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Setting the selection to Nothing gives index -1, which the colour handler ignores, so the
    ''' preview is cleared directly here.
    ''' </summary>
    Private Sub Inicializar_Campos()
        Try
            cmbWebColor.SelectedItem = Nothing
        Catch ex As Exception
            Exit Try
        End Try
        Try
            btnImg.BackgroundImage = Nothing
        Catch ex As Exception
            Exit Try
        End Try
        Try
            btnImg.BackColor = Nothing
        Catch ex As Exception
            Exit Try
        End Try
    End Sub
End Class
