''' <summary>
''' Lets the user choose one of three options, or none, by storing 1, 2, 3 or 0 in the shared value
''' mOpc and closing the form. When character 61 of mVecPos is "1" and mExisteBotPer is True,
''' loading first fills the color combo and maps the four buttons into intB7. It then reads button
''' setting rows from the database and restyles each button that has a matching row. The form fields
''' intI, intBtn, strTxt, strAdj, strImgX and the integer settings carry one row's values from
''' Exhibir_OtrosBotones through Asignar_Boton and Asignar_BotonPan into Leer_Color, so these calls
''' handle one row at a time, in that order.
''' </summary>
Public Class frmPos_AsignarOpcion
    Dim cnnBDTip As New SqlClient.SqlConnection
    Dim cnnBDBas7 As New SqlClient.SqlConnection
    Dim dapBas7 As New SqlClient.SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlClient.SqlDataReader
    Dim cmdBas7 As New SqlClient.SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable

    Dim dapTip As New SqlClient.SqlDataAdapter
    Dim cmdTip As New SqlClient.SqlCommand
    Dim darTip As SqlClient.SqlDataReader
    Dim dasTip As New DataSet
    Dim davTip As New DataView
    Dim strTip As String
    Dim datTip As New DataTable

    ''' <summary>
    ''' Only indexes 1 to 4 are used; index 0 stays empty so the slot number chosen in
    ''' Exhibir_OtrosBotones can index the array directly.
    ''' </summary>
    Dim intB7(4) As Button, intI As Integer
    Dim intTamLet As Integer, intNorNeg As Integer, intTam As Integer
    Dim intNegBla As Integer, intBtn As Integer, intExhTxt As Integer
    Dim intLet As Integer, strTxt As String, strAdj As String
    Dim strImgX As String, strColor As Color

    Private Sub frmPos_AsignarOpcion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starting at 0 means that closing the form any way other than the three option buttons
        ' leaves no option chosen.
        mOpc = 0
        'Extrayendo informacion del string para acceder o no a algun boton.
        If Mid$(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                'Obtenemos el nombre del los otros botones de cada combo
                Combo_Colores()
                ' Both preparation steps must come before Exhibir_OtrosBotones: Asignar_BotonPan
                ' writes through intB7, and Leer_Color looks names up in cmbWebColor. Errors there
                ' are swallowed, so without them the buttons would silently keep their designer
                ' look.
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
            End If
        End If
        'Redimensionando formulario
        If mRes = 1 Then
            Dim myResizeForm As New claseResizeForm
            myResizeForm.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub

    Private Sub frmPos_AsignarOpcion_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        For intSlot As Integer = 1 To 4
            ' The background bitmaps are copies that Asignar_BotonPan creates, so they are
            ' released here; slots without an image are skipped.
            If Not intB7(intSlot) Is Nothing AndAlso Not intB7(intSlot).BackgroundImage Is Nothing Then
                intB7(intSlot).BackgroundImage.Dispose()
            End If
        Next
    End Sub

    Private Sub btnAbi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbi.Click
        ' btnSalir stores 0, the same result as closing the form without choosing.
        mOpc = 1
        Me.Close()
    End Sub

    Private Sub btnCob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCob.Click
        mOpc = 2
        Me.Close()
    End Sub

    Private Sub btnTod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTod.Click
        mOpc = 3
        Me.Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mOpc = 0
        Me.Close()
    End Sub

    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
        intB7(2) = btnAbi
        intB7(3) = btnCob
        intB7(4) = btnTod
    End Sub

    Private Sub Exhibir_OtrosBotones()
        Dim myEx As System.Exception

        Leer_BtnBas7()
        With Me
            ' The loop counter is the form field intI, reached through With Me, because
            ' Asignar_Boton reads the current row through that field instead of a parameter.
            For .intI = 0 To davBas7.Count - 1

                Try
                    intBtn = davBas7(intI).Item("aBtn")
                Catch myEx
                    ' A missing or null aBtn gives 0, which matches no case, so the row is
                    ' skipped.
                    intBtn = 0
                End Try

                ' Turns the stored aBtn code into an intB7 slot. For example, a row with aBtn 16
                ' becomes slot 3 and restyles btnCob. Any other code is ignored, and if two rows
                ' share a code, the later row wins.
                Select Case intBtn
                    Case 58
                        intBtn = 1
                        Asignar_Boton()
                    Case 11
                        intBtn = 2
                        Asignar_Boton()
                    Case 16
                        intBtn = 3
                        Asignar_Boton()
                    Case 60
                        intBtn = 4
                        Asignar_Boton()
                End Select

            Next
        End With

    End Sub

    Private Sub Asignar_Boton()
        Dim myEx As System.Exception

        ' Each column is read in its own Try, so a null or missing value falls back only to its
        ' own default: empty text, no image or color, text shown, white letters, size 4 and bold.
        Try
            strTxt = davBas7(intI).Item("aTxt").Trim
        Catch myEx
            strTxt = ""
        End Try

        Try
            strAdj = davBas7(intI).Item("aImg").Trim
        Catch myEx
            strAdj = ""
        End Try

        Try
            intExhTxt = davBas7(intI).Item("aExhTxt")
        Catch myEx
            intExhTxt = 0
        End Try

        Try
            intLet = davBas7(intI).Item("aLet")
        Catch myEx
            intLet = 1
        End Try

        Try
            intTamLet = davBas7(intI).Item("aTamLet")
        Catch myEx
            intTamLet = 4
        End Try

        Try
            intNorNeg = davBas7(intI).Item("aNorNeg")
        Catch myEx
            intNorNeg = 1
        End Try

        Asignar_BotonPan()

    End Sub

    Private Sub Asignar_BotonPan()
        Dim myEx As System.Exception, Color As System.Drawing.Color
        'cuando es la primeral vez se limpian
        Try
            ' Clearing the image, and then setting the uninitialized local Color (Color.Empty) as
            ' the back color, returns the button to its default look before this row is applied.
            intB7(intBtn).BackgroundImage = Nothing
        Catch myEx
        End Try
        Try
            intB7(intBtn).BackColor = Color
        Catch myEx
        End Try
        'Sin importar la seleccion prepara nuevamente el texto
        Try
            Select Case intLet
                Case 0
                    ' Values of intLet other than 0 and 1 keep the current text color.
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch myEx
        End Try
        'prepara el background si es que tiene
        If Mid$(strAdj, 2, 2) <> ":\" Then
            ' Only a value starting with a drive letter and ":\" is taken as an image file. Anything
            ' else, including an empty value, is read as a KnownColor name.
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch myEx
            End Try
            ' Leer_Color reads strImgX, so the value must be copied there before the call.
            strImgX = strAdj
            Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch myEx
            End Try
        Else
            Try
                ' The file is copied into a new Bitmap and the loaded original is disposed by
                ' Using, so the file is not held open. If loading fails, the button keeps the
                ' background cleared above.
                Using imgArc As Image = Bitmap.FromFile(strAdj)
                    intB7(intBtn).BackgroundImage = New Bitmap(imgArc)
                End Using
            Catch myEx
            End Try
        End If
        Try
            ' 0 shows the row's text and 1 blanks it; any other value keeps the existing text.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch myEx
        End Try
        ' aTamLet is an offset from 6 points; for example, the default 4 gives a 10-point font.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch myEx
        End Try

    End Sub

    Private Sub Leer_BtnBas7()

        Try
            '*Conectando a la base de datos
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            '*Leyendo tabla que da informacion de los botones
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " + PreparaStr(7) + _
            " ORDER BY aBtn"
            ' PreparaStr turns 7 into '7', so the query takes the rows with aTab = '7' in aBtn
            ' order, which is the order Exhibir_OtrosBotones walks.
            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")

            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
        Catch myEx As Exception
        Finally
            ' Any error is swallowed and leaves davBas7 unchanged. On success, the rows were
            ' already filled into the table behind davBas7 before these disposals.
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank input becomes the unquoted keyword NULL. Other input has each single quote doubled
        ' and is then wrapped in quotes, so "a'b" becomes 'a''b'.
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    Private Sub BindWebColors()
        '----- ADD SOME STYLE TO THE DROPDOWNLIST -----'
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        '----- FILL THE COMBOBOX WITH THE NAMES OF 'KNOWNCOLORS' -----'
        Dim colNames() As String = [Enum].GetNames(GetType(System.Drawing.KnownColor))
        ' These KnownColor names are the only values Leer_Color can turn into a color.
        cmbWebColor.Items.AddRange(colNames)
        '----- SORT THE ARRAY -----'
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        '----- E.INDEX = -1 WHEN COMBO IS EMPTY -----'
        If e.Index = -1 Then Exit Sub

        '----- REDRAW THE SWATCH DURING COMBOBOX SELECTION -----'
        Dim theBrush As New SolidBrush(Color.FromName(cmbWebColor.Items(e.Index)))
        ' With ItemHeight 20, the black frame is 30 by 15 pixels, and the 29 by 14 fill sits one
        ' pixel inside it; the name starts at x 35, just right of the swatch.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, _
        e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(theBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, _
        e.Bounds.Height - 6)
        theBrush.Dispose()
        'REDRAW THE COLORNAME DURING COMBOBOX SELECTION
        e.Graphics.DrawString(cmbWebColor.Items(e.Index), cmbWebColor.Font, _
        Brushes.Black, 35, e.Bounds.Top + 2)

        '----- SHOW FOCUS FOR BORDER -----'
        e.DrawFocusRectangle()
    End Sub

    Private Sub Leer_Color()
        If strImgX = vbNullString Then
            strColor = Nothing
        Else
            Try
                ' Resetting first matters because setting SelectedItem to a name that is not in
                ' the list leaves the previous selection in place, which would give the color of
                ' an earlier button.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch myEx As Exception
            End Try
            Try
                ' When nothing matched, SelectedIndex is -1, the indexer throws, and the color
                ' falls back to Nothing (Color.Empty), which restores the default back color.
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch myEx As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

End Class
