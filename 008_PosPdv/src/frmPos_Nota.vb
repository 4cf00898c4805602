' Lets the operator pick a note number from one to nine on a numeric pad. Each digit button
' appends its digit to strCve, copies the result into the shared mNota and mBolNotAsig values and
' closes the form at once, so a single press makes the choice. On load, intB is filled and buttons
' above the count in mNot are hidden; under one PLU code, buttons with no matching aNot row in
' modDataViewCdx are also disabled. When character 61 of mVecPos is "1" and mExisteBotPer is set,
' styling rows for tab 3 are read from vwBas and applied through intB3, with the hidden colour
' combo used to turn colour names into colours. Images loaded this way are disposed when the form
' closes.
Imports System.Data.SqlClient
Public Class frmPos_Nota
    Dim cnnBDCta As New SqlConnection
    Dim cnnBDSum As New SqlConnection
    Dim cnnBDBas As New SqlConnection
    Dim dapBas As New SqlDataAdapter, dasBas As New DataSet, darBas As SqlDataReader, cmdBas As New SqlCommand, strBas As String
    Dim davBas As New DataView, datBas As New DataTable
    Dim dapCta As New SqlDataAdapter, cmdCta As New SqlCommand, darCta As SqlDataReader, dasCta As New DataSet
    Dim davCta As New DataView, datCta As New DataTable, strCta As String, strDatos As String, cmdDatos As New SqlCommand
    Dim cmdSum As New SqlCommand, strSum As String, strCve As String, bolExisteCta As Boolean
    ''' <summary>
    ''' Each path takes the drive from the first two characters of the current directory, so
    ''' "C:\Pos" gives "C:", and then adds a fixed folder.
    ''' </summary>
    Dim strPathBtnCua As String = Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Cuadrados"
    Dim strPathBtnRed As String = Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Redondos"
    Dim strPathBtnPla As String = Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Planos"
    Dim strBoton As String, intCdx As Integer, intI As Integer, intJ As Integer, bolExiste As Boolean
    ''' <summary>
    ''' intB is indexed by digit from 1 to 9, and slot 0 stays empty.
    ''' </summary>
    Dim intB(9) As System.Windows.Forms.Button
    ''' <summary>
    ''' intB3 is indexed by the aBtn value from vwBas, and only slots 2 to 10 are filled, so aBtn 2
    ''' styles btn1 and aBtn 10 styles btn9.
    ''' </summary>
    Dim intB3(13) As System.Windows.Forms.Button, strTxt As String, strAdj As String, strImx As String, strImgX As String
    Dim strColor As System.Drawing.Color, intTamLet As Integer, intNorNeg As Integer, intTam As Integer, intNegBla As Integer
    Dim intPan As Integer, intBtn As Integer, intExhTxt As Integer, intTab As Integer
    Private Sub frmPos_Nota_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This must be set before the styling pass, because Leer_BtnTeclado uses it as the @aTab
        ' query parameter.
        intTab = 3 'Los botones de nota se localizan en el tab 3
        lblNotas.Text = mNot.ToString + "n"
        ' Cargar_Botones has to run first, because Habilitar_Botones indexes intB and needs its
        ' slots filled.
        Cargar_Botones()
        Habilitar_Botones() 'Desabilita los botones que no tienen articulos (no estan parametrizados)
        'Cargar botones
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer Then 'Si hay parametrizado un boton para salir (este boton tambien exhibe el logo)
                ' The order matters: the combo must hold the colour names before Leer_Color
                ' searches it, and intB3 must be filled before Asignar_BotonPanTeclado writes to
                ' its slots.
                Combo_Colores()
                Cargar_teclado()
                Exhibe_Teclado()
            End If
        End If
        'fin botones
        If mRes = 1 Then 'Resolucion del Monitor
            ' Only when mRes is 1 is the form scaled to mWidht by mHeight and then recentred.
            Dim cls As New claseResizeForm 'CLASE PARA QUE SE AJUSTE AL TAMAÑO DE LA PANTALLA
            cls.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen() 'CENTRAR FORMA EN LA PANTALLA
        End If
    End Sub
    Private Sub frmPos_Nota_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Image.FromFile keeps the file open until the image is disposed. BackgroundImage is
        ' cleared first so the button never paints a disposed image, and colour-only buttons have
        ' no image, so they are skipped.
        For intK As Integer = 0 To intB3.Length - 1
            If intB3(intK) IsNot Nothing AndAlso intB3(intK).BackgroundImage IsNot Nothing Then
                Dim imgBtn As System.Drawing.Image = intB3(intK).BackgroundImage
                intB3(intK).BackgroundImage = Nothing
                imgBtn.Dispose()
            End If
        Next
    End Sub

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        ' The form closes right after the digit is appended, so strCve holds just that digit, for
        ' example "1".
        strCve = strCve + "1" : Asignar_Nota()
    End Sub
    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        strCve = strCve + "2" : Asignar_Nota()
    End Sub
    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        strCve = strCve + "3" : Asignar_Nota()
    End Sub
    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        strCve = strCve + "4" : Asignar_Nota()
    End Sub
    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        strCve = strCve + "5" : Asignar_Nota()
    End Sub
    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        strCve = strCve + "6" : Asignar_Nota()
    End Sub
    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        strCve = strCve + "7" : Asignar_Nota()
    End Sub
    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        strCve = strCve + "8" : Asignar_Nota()
    End Sub
    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        strCve = strCve + "9" : Asignar_Nota()
    End Sub
    Private Sub Asignar_mNota()
        ' An empty or unset strCve falls back to note "1", and mBolNotAsig is set to True either
        ' way.
        mNota = strCve
        mBolNotAsig = True
        If strCve = "" Then
            mNota = "1"
        End If
    End Sub
    Private Sub Actualiza_datos()
        Try
            'DE ACTUALIZA LA TABLA DE DATOS QUE SE LLENA EL INICIO DE LA OPERAZIÓN
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace-only input becomes the unquoted word NULL; other input has its
        ' single quotes doubled, is trimmed and is wrapped in quotes, so " it's " becomes 'it''s'.
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
    Private Sub Asignar_Nota()
        Asignar_mNota()
        Me.Close()
    End Sub
    Private Sub Habilitar_Botones()
        ' All nine buttons are hidden first, then buttons 1 to Val(mNot) are shown, so "4" shows
        ' btn1 to btn4. Val of non-numeric text is 0, which leaves every button hidden.
        For intI = 1 To 9
            intB(intI).Visible = False
        Next
        For intI = 1 To Val(mNot)
            intB(intI).Visible = True
        Next
        'Desactivar Botones que no tienen numero de nota o que estan desparametrizados
        If mPluAp = "88994" Then ' 1-x = numeros 0-9, un plu especial
            ' Under this PLU code, a shown button stays enabled only if some row of modDataViewCdx
            ' has an aNot equal to its digit as text. With rows "1" and "3" and mNot "3", btn2 is
            ' disabled.
            For intI = 1 To Val(mNot)
                bolExiste = False
                For intJ = 0 To modDataViewCdx.Count - 1
                    If modDataViewCdx.Item(intJ)("aNot") = intI.ToString Then
                        bolExiste = True
                    End If
                Next
                If Not bolExiste Then
                    intB(intI).Enabled = False
                End If
            Next
        End If
    End Sub
    Private Sub Cargar_Botones()
        intB(1) = btn1
        intB(2) = btn2
        intB(3) = btn3
        intB(4) = btn4
        intB(5) = btn5
        intB(6) = btn6
        intB(7) = btn7
        intB(8) = btn8
        intB(9) = btn9
    End Sub
    Private Sub Cargar_teclado()
        intB3(2) = btn1
        intB3(3) = btn2
        intB3(4) = btn3
        intB3(5) = btn4
        intB3(6) = btn5
        intB3(7) = btn6
        intB3(8) = btn7
        intB3(9) = btn8
        intB3(10) = btn9

    End Sub
    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado() 'Leer botones del teclado
        ' Each column is read in its own Try, so a null or bad value falls back to a default: tab
        ' and button 0, blank text and image, text shown (0), white letters (1), size 4, bold (1).
        For intI = 0 To davBas.Count - 1
            Try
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
            ' A row whose aBtn is 0 or outside 2 to 10 reaches an empty or missing slot; every
            ' assignment there sits inside a Try that swallows the error, so the row changes
            ' nothing.
            Asignar_BotonPanTeclado()
        Next
    End Sub
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            ' Rows are filtered by the tab number and ordered by aBtn. If the query fails, davBas
            ' keeps its earlier view, which starts empty, so the styling loop does nothing.
            strBas = "SELECT * FROM vwBas WHERE aTab = @aTab ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dapBas.SelectCommand.Parameters.AddWithValue("@aTab", CStr(intTab))
            dasBas = New DataSet()
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If Not dasBas Is Nothing Then
                davBas = New DataView()
                davBas = dasBas.Tables("tabBas").DefaultView
            End If
        Catch ex As Exception
        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub
    Private Sub Asignar_BotonPanTeclado()
        Try
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            ' Only values starting with a drive letter and ":\" are loaded as image files. Anything
            ' else is taken as a colour name, for example "Red".
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB3(intBtn).BackgroundImage = Nothing 'No se ha seleccionado imagen (path para el boton)
                Catch ex As Exception
                End Try
                strImgX = strAdj
                Leer_Color() 'Asignar color
                Try
                    intB3(intBtn).BackColor = strColor
                Catch ex As Exception
                End Try
            Else
                Try
                    intB3(intBtn).BackgroundImage = Drawing.Image.FromFile(strAdj) 'Si es imagen
                Catch ex As Exception
                End Try
            End If
            Try
                ' aLet 0 gives black text and 1 gives white; any other value leaves the current
                ' colour.
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = System.Drawing.Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = System.Drawing.Color.White
                End Select
            Catch ex As Exception

            End Try
            ' The stored size is offset by 6 points, so the default of 4 gives 10-point text in
            ' the font mFuente.
            intTam = intTamLet + 6
            Try
                Select Case intNorNeg
                    Case 0
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Case 1
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                End Select

            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try
        ' aExhTxt 0 shows the stored caption and 1 blanks it, leaving only the image or colour;
        ' other values keep the existing text.
        Select Case intExhTxt
            Case 0
                Try
                    intB3(intBtn).Text = strTxt
                Catch ex As Exception
                End Try
            Case 1
                Try
                    intB3(intBtn).Text = ""
                Catch ex As Exception
                End Try
        End Select
    End Sub
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    Private Sub BindWebColors()
        ' Owner drawing lets each item draw its own colour swatch. Because Sorted is set after
        ' AddRange, the KnownColor names are sorted alphabetically, and SelectedIndex counts
        ' positions in that sorted order.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim all As [String]() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(all)
        cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' An index of -1 is passed when there is no item to draw, so nothing is painted.
        If e.Index = -1 Then
            Return
        End If

        ' A swatch 30 pixels wide is outlined and filled with the named colour, and the name is
        ' drawn from x 35. The brush is disposed for each item.
        Dim brushColor As Brush = New SolidBrush(Color.FromName(cmbWebColor.Items(e.Index).ToString()))
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(brushColor, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        brushColor.Dispose()
        e.Graphics.DrawString(cmbWebColor.Items(e.Index).ToString(), cmbWebColor.Font, Brushes.Black, 35.0F, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub
    Private Sub Leer_Color()
        ' A missing name gives the default Color value, which Asignar_BotonPanTeclado then assigns
        ' as BackColor.
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If
        Try
            ' The selection is reset first so an earlier match cannot survive. Matching a name
            ' uses exact string equality against the items, so "Red" matches but "red" does not;
            ' with no match, Items(-1) throws and the colour falls back to the default value.
            cmbWebColor.SelectedIndex = -1
            cmbWebColor.SelectedItem = strImgX
        Catch ex As Exception
        End Try
        Try
            strColor = System.Drawing.Color.FromName(CStr(cmbWebColor.Items(cmbWebColor.SelectedIndex)))
        Catch ex As Exception
            strColor = Nothing
        End Try
    End Sub
End Class
