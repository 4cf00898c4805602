''' <summary>
''' Lets the user restyle the fourteen keys of an on-screen numeric keypad and saves each key's look
''' to the PdvBas table. On load the form maps key indexes 1 to 14 to the button controls and to
''' their default images and labels. It then reads the saved rows for tab 3 from vwBas and paints
''' every key through Asignar_BotonPan. Clicking a key sets intBtn and runs Asignar_Pantalla3,
''' which, depending on chkBtnOrig and chkDup, restores the default image, copies the key's saved
''' settings into the btnImg preview, or applies the current colour or image, letter colour, size
''' and style and writes them with an UPDATE. Nearly all state travels in shared form fields such as
''' intBtn, strAdj, strTxt and intNegBla, so each helper relies on values left by the one before it.
''' intExhBot is 1 only during the initial paint, which keeps the colour combo from overriding
''' stored settings.
''' </summary>
Public Class frmPdv_TabNumerico

    Dim cnnBDBas As New SqlClient.SqlConnection
    Dim cnnBDPdv As New SqlClient.SqlConnection
    Dim dapBas As New SqlClient.SqlDataAdapter
    Dim dasBas As New DataSet
    Dim darBas As SqlClient.SqlDataReader
    Dim cmdBas As New SqlClient.SqlCommand
    Dim strBas As String
    Dim davBas As New DataView
    Dim datBas As New DataTable

    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim dapDatos As New SqlClient.SqlDataAdapter
    Dim ofd As New OpenFileDialog
    ''' <summary>
    ''' Built from the first two characters of the current directory, which is the drive part; a
    ''' current directory of D:\App gives a path starting with D:.
    ''' </summary>
    Dim strPathBtnBas As String = Mid(CurDir, 1, 2) & "\NimboDocs\Pdv\Botones\Base"

    Dim strAdj, strTxt As String
    Dim strFuente As String = "Microsoft Sans Serif"
    ''' <summary>
    ''' Only indexes 1 to 14 are filled by Cargar_Botones and the rest stay Nothing, so any intBtn
    ''' used with this array, including aBtn values read from vwBas, must lie in 1 to 14.
    ''' </summary>
    Dim intB4(50) As Button
    ''' <summary>
    ''' Parallel to intB4 by index: strIo4 holds each key's default image path and strTo4 the label
    ''' shown when chkTxt is ticked.
    ''' </summary>
    Dim strIo4(50), strTo4(50) As String
    Dim intBtn, intI, intPan, intExhTxt, intTab, intTam, intNegBla, intTamLet, intNorNeg, intExhBot As Integer
    Dim bolExisteBtn As Boolean
    Dim strAdjBtn, strImgX, strColx, strPdf, strPF As String
    Dim strColor As Color
    Dim strDirPdv As String = "\Sistemas NIMBO\Punto de Venta\Imagenes\"
    Dim proProc As New System.Diagnostics.Process

    Private Sub frmPdv_TabNumerico_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' strPF ends up holding the 32-bit Program Files folder when the architecture variable
        ' reads AMD64, and the standard one otherwise.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        intPan = 3
        ' intTab stays 3 for the life of the form; every vwBas read and every UPDATE filters on
        ' it.
        intTab = intPan

        cmbNegBla.SelectedIndex = 1
        Call Combo_Colores()
        Call Cargar_Botones()
        Call Cargar_BotonesOriginales()
        ' While intExhBot is 1, Asignar_BotonPan keeps the image or colour read from each row, and
        ' the colour combo's change handler leaves chkTxt alone.
        intExhBot = 1
        Call Exhibir_Botones()
        intExhBot = 0
        Try
            strAdj = strPathBtnBas & "\Gris10.png"
        Catch ex As Exception
            strAdj = Nothing
        End Try

        strAdjBtn = strAdj

        ' Exhibir_Botones overwrote intPan with each row's aTab, and Leer_Boton filters PdvBas on
        ' intPan, so it is set back to 3 here.
        intPan = 3
        ' These defaults apply to later edits, not to the keys already painted; size index 4 gives
        ' a 10-point font because Asignar_BotonPan adds 6.
        cmbTamLet.SelectedIndex = 4

        cmbNegBla.SelectedIndex = 0
        CmbNorNeg.SelectedIndex = 0

        Call Inicializar_Campos()

        ''redimensionamiento de la pantalla
        If mRes = 1 Then
            Dim ResizeForm As New claseResizeForm()
            ResizeForm.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        'logotipo en todos los recuadros desplegables
        Dim xLsr As New claseLogoSierra()
        xLsr.clase_ExhibeLogo()
        ' Failures when assigning the logo or icon are swallowed, so the form still opens without
        ' them.
        Try
            PicLogo.Image = xLsr.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = xLsr.clase_icon
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Cargar_Botones()
        intB4(1) = btn0
        intB4(2) = btn1
        intB4(3) = btn2
        intB4(4) = btn3
        intB4(5) = btn4
        intB4(6) = btn5
        intB4(7) = btn6
        intB4(8) = btn7
        intB4(9) = btn8
        intB4(10) = btn9
        intB4(11) = btn00
        intB4(12) = btnBack
        intB4(13) = btnEnter
        intB4(14) = btnPun
    End Sub
    Private Sub Cargar_BotonesOriginales()
        strIo4(1) = Mid(CurDir, 1, 2) & "\NimboDocs\Pdv\Botones\Base\BaseSistema\0n.png"
        strIo4(2) = Mid(CurDir, 1, 2) & "\NimboDocs\Pdv\Botones\Base\BaseSistema\1n.png"
        strIo4(3) = Mid(CurDir, 1, 2) & "\NimboDocs\Pdv\Botones\Base\BaseSistema\2n.png"
        strIo4(4) = Mid(CurDir, 1, 2) & "\NimboDocs\Pdv\Botones\Base\BaseSistema\3n.png"
        strIo4(5) = Mid(CurDir, 1, 2) & "\NimboDocs\Pdv\Botones\Base\BaseSistema\4n.png"
        strIo4(6) = Mid(CurDir, 1, 2) & "\NimboDocs\Pdv\Botones\Base\BaseSistema\5n.png"
        strIo4(7) = Mid(CurDir, 1, 2) & "\NimboDocs\Pdv\Botones\Base\BaseSistema\6n.png"
        strIo4(8) = Mid(CurDir, 1, 2) & "\NimboDocs\Pdv\Botones\Base\BaseSistema\7n.png"
        strIo4(9) = Mid(CurDir, 1, 2) & "\NimboDocs\Pdv\Botones\Base\BaseSistema\8n.png"
        strIo4(10) = Mid(CurDir, 1, 2) & "\NimboDocs\Pdv\Botones\Base\BaseSistema\9n.png"
        strIo4(11) = Mid(CurDir, 1, 2) & "\NimboDocs\Pdv\Botones\Base\BaseSistema\00n.png"
        strIo4(12) = Mid(CurDir, 1, 2) & "\NimboDocs\Pdv\Botones\Base\BaseSistema\Corregir.png"
        strIo4(13) = Mid(CurDir, 1, 2) & "\NimboDocs\Pdv\Botones\Base\BaseSistema\Entern.png"
        strIo4(14) = Mid(CurDir, 1, 2) & "\NimboDocs\Pdv\Botones\Base\BaseSistema\Punton.png"
        strTo4(1) = "0"
        strTo4(2) = "1"
        strTo4(3) = "2"
        strTo4(4) = "3"
        strTo4(5) = "4"
        strTo4(6) = "5"
        strTo4(7) = "6"
        strTo4(8) = "7"
        strTo4(9) = "8"
        strTo4(10) = "9"
        strTo4(11) = "00"
        strTo4(12) = "Corregir"
        strTo4(13) = "Enter"
        strTo4(14) = "."

    End Sub
    Private Sub Exhibir_Botones()
        ' davBas is refilled here; on a failed read the error is shown and the previous view is
        ' kept.
        Call Leer_BtnBas()
        For intI = 0 To davBas.Count - 1
            Try
                ' Each column is read in its own Try, so a NULL or unconvertible value falls back
                ' to that column's default; for example, a NULL aLet gives white letters (1) and a
                ' NULL aTamLet gives size index 4.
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
                strTxt = CStr(davBas(intI)("aTxt").Trim)
            Catch ex As Exception
                strTxt = ""
            End Try
            Try
                strAdj = CStr(davBas(intI)("aImg").Trim)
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
            ' Setting the combo also updates intNegBla through its change handler, and
            ' Asignar_BotonPan reads the letter colour back from this combo.
            cmbNegBla.SelectedIndex = intNegBla

            Try
                intTamLet = CInt(davBas(intI)("aTamLet"))
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = CInt(davBas(intI)("aNorNeg"))
            Catch ex As Exception
                intNorNeg = 1
            End Try

            ' aExhTxt 0 means the label is shown; any other value leaves chkTxt as it was.
            Select Case intExhTxt
                Case 0
                    chkTxt.Checked = True
                Case 1
                    chkTxt.Checked = False
            End Select

            ' strTxt read from the row is replaced inside Asignar_BotonPan by the fixed label in
            ' strTo4 or by an empty string, depending on chkTxt.
            Call Asignar_BotonPan()
        Next
    End Sub
    Private Sub Asignar_BotonPan()
        ' Both image and colour are cleared first, so a key that switches from image to colour, or
        ' back, does not keep the old look. The old image is released so its file is not held.
        Dim imgAnterior As Image = intB4(intBtn).BackgroundImage
        intB4(intBtn).BackgroundImage = Nothing
        If imgAnterior IsNot Nothing Then imgAnterior.Dispose()
        intB4(intBtn).BackColor = Nothing

        ' Reading the combo back here means the values set by the caller through cmbNegBla,
        ' CmbNorNeg and cmbTamLet win over the fields.
        intNegBla = cmbNegBla.SelectedIndex
        Try
            ' Index -1 leaves strAdj untouched.
            Select Case cmbWebColor.SelectedIndex
                Case -1
                Case Else
                    If intExhBot = 0 Then
                        strAdj = CStr(cmbWebColor.SelectedItem)
                    End If
            End Select
            ' Only values starting with a drive letter and ":\" are loaded as image files. Anything else, including
            ' an empty value, goes through the colour-name lookup.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB4(intBtn).BackgroundImage = Nothing
                Catch ex As Exception
                End Try
                strImgX = strAdj
                Call Leer_strColor()
                Try
                    intB4(intBtn).BackColor = strColor
                Catch ex As Exception
                    intB4(intBtn).BackColor = Nothing
                End Try
            Else
                Try
                    Using imgArchivo As Image = Image.FromFile(strAdj)
                        ' The file image is copied into a new Bitmap and disposed at once, so the
                        ' key does not keep the file open.
                        intB4(intBtn).BackgroundImage = New Bitmap(imgArchivo)
                    End Using
                Catch ex As Exception
                    intB4(intBtn).BackgroundImage = Nothing
                End Try
            End If
            Try
                intNegBla = cmbNegBla.SelectedIndex
            Catch ex As Exception
                intNegBla = 0
            End Try

            ' Letter colour index 0 gives black and 1 white; any other index leaves the current
            ' ForeColor.
            Select Case intNegBla
                Case 0
                    intB4(intBtn).ForeColor = Color.Black
                Case 1
                    intB4(intBtn).ForeColor = Color.White
            End Select

            ' A selected size or style overrides the value read from vwBas; only when a combo has
            ' no selection is the stored value used.
            If cmbTamLet.SelectedIndex <> -1 Then
                intTamLet = cmbTamLet.SelectedIndex
            End If
            If CmbNorNeg.SelectedIndex <> -1 Then
                intNorNeg = CmbNorNeg.SelectedIndex
            End If
            intTam = intTamLet + 6
            Select Case intNorNeg
                Case 0
                    intB4(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB4(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select

        Catch ex As Exception
        End Try

        ' intExhTxt is set to match the checkbox so that Actualizar_Boton stores 0 for a shown
        ' label and 1 for a hidden one.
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
    Private Sub Leer_Boton()
        Try
            bolExisteBtn = False
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()

            ' Columns are later read by position (2 text, 3 image, 4 show-text flag, 5 letter
            ' colour), so this query relies on the column order of PdvBas.
            strBas = "SELECT * FROM PdvBas WHERE PdvBas_Tab = " & PreparaStr(intPan) & _
                                           " AND PdvBas_Btn = " & PreparaStr(intBtn)

            cmdBas = New SqlClient.SqlCommand(strBas, cnnBDBas)
            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDBas)
            darBas = cmdBas.ExecuteReader

            If darBas.HasRows = True Then
                If darBas.Read Then
                    Try
                        strTxt = CStr(darBas.GetString(2)).Trim
                    Catch ex As Exception
                        strTxt = ""
                    End Try
                    Try
                        strAdj = CStr(darBas.GetString(3)).Trim
                    Catch ex As Exception
                        strAdj = ""
                    End Try
                    Try
                        intExhTxt = CInt(darBas.GetInt32(4))
                    Catch ex As Exception
                        intExhTxt = 0
                    End Try
                    Try
                        intNegBla = CInt(darBas.GetInt32(5))
                    Catch ex As Exception
                        intNegBla = 1
                    End Try

                    ' bolExisteBtn becomes True only when a matching row was read; fields keep
                    ' their earlier values when no row exists.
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
        ' The preview shows the saved image, if strAdj is a loadable file, and the saved text;
        ' nothing is written to the database.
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

        ' Setting the combo here leaves the copied letter colour in place for the next key click
        ' that applies settings.
        cmbNegBla.SelectedIndex = intNegBla
        Select Case intNegBla
            Case 0
                btnImg.ForeColor = Color.Black
            Case 1
                btnImg.ForeColor = Color.White
        End Select
        ' Digits and Enter get a 14-point preview font; 00, Corregir and the point get 12.
        Select Case intBtn
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 13
                intTam = 14
                btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
            Case 11, 12
                intTam = 12
                btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
            Case Else
                intTam = 12
                btnImg.Font = New Font(strFuente, intTam, FontStyle.Regular)
        End Select

    End Sub
    Private Sub Leer_BtnBas()
        Try

            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            ' Rows come ordered by aBtn, so keys are painted in index order.
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(intTab) & " ORDER BY aBtn "
            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet()

            ' dasBas is replaced before filling, so each call starts from an empty DataSet, and
            ' davBas is pointed at the new table's default view.
            dapBas.Fill(dasBas, "tabBas")

            datBas = dasBas.Tables("tabBas")
            If dasBas Is Nothing Then
            Else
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
    Private Sub Asignar_Pantalla3()
        ' Select Case True runs the first branch whose checkbox is ticked, so chkBtnOrig takes
        ' precedence over chkDup.
        Dim i As Boolean = True
        Select Case i
            Case chkBtnOrig.Checked
                ' Ticking chkBtnOrig cleared the colour selection, so Asignar_BotonPan keeps this
                ' default image path instead of a colour name.
                strAdj = strIo4(intBtn)
                chkTxt.Checked = False
                chkDup.Checked = False
                Call Asignar_BotonPan()
                ' Asignar_BotonPan blanked strTxt because chkTxt is unticked; the default label is
                ' restored afterwards so it is saved while display stays off.
                strTxt = strTo4(intBtn)
                Call Actualizar_Boton()
            Case chkDup.Checked
                ' Only reads the key's saved settings into the preview and the shared fields, so a
                ' later click in the default branch applies them to another key unless a colour is
                ' selected.
                Call Leer_Boton()
            Case Else
                ' The change handler keeps intNegBla equal to this combo, so values other than 0
                ' and 1 leave the combo unchanged.
                Select Case intNegBla
                    Case 0
                        cmbNegBla.SelectedIndex = 0
                    Case 1
                        cmbNegBla.SelectedIndex = 1
                End Select
                Call Asignar_BotonPan()
                Call Actualizar_Boton()
        End Select

    End Sub
    Private Sub Actualizar_Boton()
        ' Values go through PreparaStr, so integers are written as quoted text and blanks as NULL;
        ' only an existing row for this tab and key is changed, and a missing row is not created.
        strDatos = "UPDATE PdvBas SET PdvBas_Txt = " & PreparaStr(strTxt) & _
                    ",PdvBas_Img = " & PreparaStr(strAdj) & _
                    ",PdvBas_ExhTxt = " & PreparaStr(intExhTxt) & _
                    ",PdvBas_Let = " & PreparaStr(intNegBla) & _
                    ",PdvBas_TamLet = " & PreparaStr(intTamLet) & _
                    ",PdvBas_NorNeg = " & PreparaStr(intNorNeg) & _
                    " WHERE PdvBas_Tab = " & PreparaStr(intTab) & _
                    " AND PdvBas_Btn = " & PreparaStr(intBtn)
        dapDatos.UpdateCommand = New System.Data.SqlClient.SqlCommand(strDatos, cnnBDPdv)
        Call Actualiza_datos()

    End Sub
    ''' <summary>
    ''' Errors are shown to the user; a failed write leaves the key changed on screen but not in
    ''' the database.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try

            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
        End Try
    End Sub
    Private Sub Leer_strColor()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Changing the selection raises cmbWebColor_SelectedIndexChanged, which recolours
                ' the preview and, outside the initial load, ticks chkTxt.
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                ' If the name did not end up selected, SelectedIndex is -1, indexing throws and
                ' strColor falls back to Nothing.
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))

            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Blank or whitespace input gives the literal NULL; other input has single quotes doubled and
    ''' is wrapped in quotes after trimming, so a'b becomes 'a''b'. Nothing makes Trim throw, which
    ''' also returns NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        Try

            If strValor.Trim = "" Then
                Return "NULL"
            Else
                strValor = Replace(strValor, "'", "''")
                Return "'" + strValor.Trim + "'"
            End If
        Catch ex As Exception
            Return "NULL"
        End Try
    End Function
    Private Sub btnImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImg.Click
        Call Asignar_Boton()
    End Sub
    Private Sub Asignar_Boton()
        ' strAdj is cleared first, so cancelling the dialog leaves it empty rather than holding
        ' the previous path.
        strAdj = ""
        ofd.InitialDirectory = strPathBtnBas
        ofd.Filter = "all files |*.*"
        If ofd.ShowDialog() = DialogResult.OK Then
            strAdj = ofd.FileName
            ' strAdjBtn records the last picked file alongside strAdj.
            strAdjBtn = strAdj
            Try
                btnImg.BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
                btnImg.BackgroundImage = Nothing
            End Try
            btnImg.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Key indexes are one more than the digit, so btn1 is 2; 00, Corregir, Enter and the point are
    ''' 11 to 14, matching intB4 and the default arrays.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        intBtn = 2
        Call Asignar_Pantalla3()
    End Sub
    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        intBtn = 3
        Call Asignar_Pantalla3()
    End Sub
    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        intBtn = 4
        Call Asignar_Pantalla3()
    End Sub
    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        intBtn = 5
        Call Asignar_Pantalla3()
    End Sub
    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        intBtn = 6
        Call Asignar_Pantalla3()
    End Sub
    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        intBtn = 7
        Call Asignar_Pantalla3()
    End Sub
    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        intBtn = 8
        Call Asignar_Pantalla3()
    End Sub
    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        intBtn = 9
        Call Asignar_Pantalla3()
    End Sub
    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        intBtn = 10
        Call Asignar_Pantalla3()
    End Sub
    ''' <summary>
    ''' btn0 takes index 1, the first slot of intB4.
    ''' </summary>
    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        intBtn = 1
        Call Asignar_Pantalla3()
    End Sub
    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn00.Click
        intBtn = 11
        Call Asignar_Pantalla3()
    End Sub
    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        intBtn = 13
        Call Asignar_Pantalla3()
    End Sub
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        intBtn = 12
        Call Asignar_Pantalla3()
    End Sub
    Private Sub btnPun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPun.Click
        intBtn = 14
        Call Asignar_Pantalla3()
    End Sub
    Private Sub cmbNegBla_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNegBla.SelectedIndexChanged
        ' Keeps intNegBla in step with every change to the combo, including those made from code
        ' during loading and copying.
        intNegBla = cmbNegBla.SelectedIndex
    End Sub
    Private Sub Combo_Colores()
        ' Fixes the preview button to 120 by 60 with a one-pixel border before the colour list is
        ' bound.
        btnImg.Size = New Size(120, 60)
        btnImg.Text = String.Empty
        btnImg.FlatStyle = FlatStyle.Standard
        btnImg.FlatAppearance.BorderSize = 1
        Call BindWebColors()
    End Sub
    Private Sub BindWebColors()
        ' Make the combo owner drawn.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        ' Add a little height to the combo items.
        cmbWebColor.ItemHeight = 20
        ' Get an array of web color names.
        Dim colorArray() As String = System.Enum.GetNames(GetType(System.Drawing.KnownColor))
        ' Add the web color names to the combo box.
        cmbWebColor.Items.AddRange(colorArray)
        ' Sort the web color items.
        cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        'La aplicacion continua incluso si pesentado y error algo
        ' al generar el ComboBox 
        If e.Index = -1 Then
            Exit Sub
        End If
        ' Get the color name.
        Dim brushToDraw As New SolidBrush(Color.FromName(cmbWebColor.Items(e.Index)))
        ' Draw the color rectangle.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        ' The fill sits one pixel inside the 30-pixel outline so the black border stays visible.
        e.Graphics.FillRectangle(brushToDraw, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        ' A new brush is made for each drawn item, so it is released here every time.
        brushToDraw.Dispose()
        ' Draw the color name.
        e.Graphics.DrawString(cmbWebColor.Items(e.Index), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        ' Draw the focus rectangle if the mouse hovers over an item.
        e.DrawFocusRectangle()
    End Sub
    Private Sub cmbWebColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWebColor.SelectedIndexChanged
        'Cambiar color del bot¢n segun la selecci¢n en cmbWebColor
        If (cmbWebColor.SelectedIndex <> -1) Then
            ' The background image is cleared so the chosen colour is visible on the preview.
            btnImg.BackgroundImage = Nothing
            btnImg.BackColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            ' Picking a colour turns the label on, since a plain colour key has no image to
            ' show its value. During the initial load the stored setting is kept.
            If intExhBot = 0 Then
                chkTxt.Checked = True
            End If
        End If
    End Sub
    Private Sub chkBtnOrig_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBtnOrig.CheckedChanged
        Dim i As Boolean = True
        Select Case i
            ' Unticking restores the editable state: the preview is cleared and the colour combo
            ' and both group boxes are re-enabled.
            Case chkBtnOrig.Checked = False
                Call Inicializar_Campos()
                cmbWebColor.Enabled = True
                GroupBox4.Enabled = True
                GroupBox5.Enabled = True
            Case chkBtnOrig.Checked = True
                Try
                    ' Clearing the colour selection makes Asignar_BotonPan skip the colour name,
                    ' so the default image set in Asignar_Pantalla3 is applied.
                    cmbWebColor.SelectedItem = Nothing
                Catch ex As Exception
                End Try
                Try
                    ' This path is only for the preview; Asignar_Pantalla3 replaces strAdj with
                    ' the key's own default image before applying it.
                    strAdj = strPathBtnBas & "\Gris10.png"
                Catch ex As Exception
                    strAdj = Nothing
                End Try
                Try
                    btnImg.BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception
                    btnImg.BackgroundImage = Nothing
                End Try

                chkTxt.Checked = False
                ' Colour, size and style controls are locked while default images are being
                ' restored.
                cmbWebColor.Enabled = False
                GroupBox4.Enabled = False
                GroupBox5.Enabled = False
        End Select

    End Sub
    Private Sub Inicializar_Campos()
        Try
            ' Clearing the selection raises the colour handler with index -1, which does nothing,
            ' so the preview is then reset explicitly.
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
