''' <summary>
''' A numeric entry dialog that collects digits from on-screen buttons or the keyboard and, on
''' confirmation, copies them into the shared mUpc value and closes. Every input path appends to or
''' trims strCve, which is then mirrored into txtCve with the caret kept at the end. At load, when
''' the 61st character of mVecPos is "1" and mExisteBotPer is set, button colours, images, fonts and
''' captions are read from vwBas: rows of panel 3 style the keypad through intB3, and rows of panel
''' 7 style the exit button through intB7. The reader loops fill shared fields for each row before
''' calling the assign methods, which read only those fields.
''' </summary>
Public Class frmPos_Upc
    ''' <summary>
    ''' Connection used by Leer_BtnTeclado for the keypad rows; cnnBDBas7 below serves the panel 7
    ''' rows separately.
    ''' </summary>
    Private cnnBDBas As New SqlClient.SqlConnection
    Private cnnBDBas7 As New SqlClient.SqlConnection
    Private dapBas7 As New SqlClient.SqlDataAdapter
    Private dasBas7 As New DataSet()
    Private darBas7 As SqlClient.SqlDataReader
    Private cmdBas7 As New SqlClient.SqlCommand
    Private strBas7 As String
    Private davBas7 As DataView = New DataView
    Private datBas7 As DataTable = New DataTable
    Private dapBas As New SqlClient.SqlDataAdapter
    Private dasBas As New DataSet()
    Private darBas As SqlClient.SqlDataReader
    Private cmdBas As New SqlClient.SqlCommand
    Private strBas As String
    Private davBas As DataView = New DataView
    Private datBas As DataTable = New DataTable
    ''' <summary>
    ''' Digits entered so far. This is the value committed to mUpc; txtCve only displays it and is
    ''' rewritten from it after every change.
    ''' </summary>
    Private strCve As String
    'Development resolution
    Dim intL As Integer = 564
    Dim intT As Integer = 123
    ''' <summary>
    ''' The ratios stay zero until Verificar_Posicion runs, and intL and intT above are scaled in
    ''' place by them.
    ''' </summary>
    Dim f_HeightRatio As Single = 0I
    Dim f_WidthRatio As Single = 0I
    Dim i_StandardWidth As Integer = 1024
    Dim i_StandardHeight As Integer = 768
    'Present resolution of the current screen
    Dim i_PresentWidth As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
    ''' <summary>
    ''' Read once when the form is constructed, from the primary screen only.
    ''' </summary>
    Dim i_PresentHeight As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

    ''' <summary>
    ''' Slots 1 to 13 are filled by Cargar_teclado, and each row's aBtn is used directly as the
    ''' index. A row whose aBtn is missing becomes 0, and an index outside 0 to 13 throws; in both
    ''' cases the assign method's Try blocks swallow the error.
    ''' </summary>
    Dim intB3(13) As Button
    ''' <summary>
    ''' Slot 1 holds btnSalir; Exhibir_OtrosBotones maps aBtn 58 onto that slot.
    ''' </summary>
    Dim intB7(1) As Button
    Dim strTxt As String
    Dim strAdj As String
    Dim strImx As String
    Dim strImgX As String
    Dim strColor As Color
    ''' <summary>
    ''' Shared row counter. Asignar_Boton reads davBas7(intI), so it relies on the loop in
    ''' Exhibir_OtrosBotones having set intI.
    ''' </summary>
    Dim intI As Integer
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intPan As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intTab As Integer
    Dim intLet As Integer

    Private Sub frmPos_Upc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Scaling must happen before Left and Top are assigned from intL and intT.
        Verificar_Posicion()
        Me.Left = intL
        Me.Top = intT
        ' Selects the vwBas panel whose rows style the keypad.
        intTab = 3
        txtCve.Text = ""
        strCve = ""
        mUpc = ""
        ' Combo_Colores must run before any styling, because Leer_Color resolves colour names by
        ' finding them among cmbWebColor's items. Likewise, each Cargar call must fill its button
        ' array before the matching Exhibe call indexes it.
        If Mid(mVecPos, 61, 1) = "1" And mExisteBotPer Then
            Combo_Colores()
            Cargar_teclado()
            Exhibe_Teclado()
            Cargar_OtrosBotones()
            Exhibir_OtrosBotones()
        End If
        ' When mRes is 1 the form is resized to mWidht by mHeight and then centred, replacing the
        ' scaled Left and Top set above.
        If mRes = 1 Then
            Dim clsResise As New claseResizeForm
            clsResise.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
    End Sub

    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn00.Click
        ' One press appends two zeros.
        strCve = strCve + "00"
        Asignar_txtCve()
    End Sub

    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        strCve = strCve + "0"
        Asignar_txtCve()
    End Sub
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        strCve = strCve + "1"
        Asignar_txtCve()
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        strCve = strCve + "2"
        Asignar_txtCve()
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        strCve = strCve + "3"
        Asignar_txtCve()
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        strCve = strCve + "4"
        Asignar_txtCve()
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        strCve = strCve + "5"
        Asignar_txtCve()
    End Sub
    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        strCve = strCve + "6"
        Asignar_txtCve()
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        strCve = strCve + "7"
        Asignar_txtCve()
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        strCve = strCve + "8"
        Asignar_txtCve()
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        strCve = strCve + "9"
        Asignar_txtCve()
    End Sub

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Proceso_Enter()
    End Sub
    ''' <summary>
    ''' Every confirm path ends here: the Enter button, the exit button, the Enter key and the Down
    ''' arrow in txtCve. Whatever strCve holds is committed, so an empty entry still closes the form
    ''' and leaves mUpc empty.
    ''' </summary>
    Private Sub Proceso_Enter()
        If strCve = "" Then
            strCve = ""
            txtCve.Text = strCve
        End If
        mUpc = strCve
        Close()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Backspace on an empty entry does nothing. Otherwise the last character is dropped, for
        ' example "123" becomes "12".
        If Len(strCve) <> 0 Then
            strCve = Mid(strCve, 1, Len(strCve) - 1)
            txtCve.Text = strCve
            Cursor_AlFinal()
        End If
    End Sub

    ''' <summary>
    ''' Form-level filter. Enter, Tab and Escape are marked handled first. Any other character that
    ''' is neither a digit nor a control character is rejected.
    ''' </summary>
    Private Sub frmPos_Upc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If (e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter)) Or _
          (e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab)) Or _
          (e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape)) Then

            e.Handled = True
        Else
            ' Char.IsNumber also accepts other Unicode numeric characters, not only 0 to 9.
            If (Char.IsNumber(e.KeyChar)) Or (Char.IsControl(e.KeyChar)) Then
            Else
                e.Handled = True
            End If
        End If

        ' Surviving keys are marked handled so the textbox never inserts them itself. strCve is
        ' edited here and then copied back to txtCve, so the two cannot drift apart.
        If e.Handled = False Then
            e.Handled = True
            Select Case e.KeyChar
                Case Chr(Keys.Enter)
                    Proceso_Enter()
                Case Chr(Keys.Back)
                    If Len(strCve) <> 0 Then
                        strCve = Mid(strCve, 1, Len(strCve) - 1)
                        txtCve.Text = strCve
                        ' Keeps the caret at the end after the text is replaced.
                        txtCve.Select(txtCve.Text.Length, 0) 'bloquea el inicio del cursor
                    End If
                Case Else
                    strCve = strCve + e.KeyChar.ToString
                    txtCve.Text = strCve
                    txtCve.Select(txtCve.Text.Length, 0) 'bloquea el inicio del cursor
            End Select
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Enter or Down arrow in the textbox commits the entry, just as the Enter button does.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Proceso_Enter()
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
    End Sub
    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged

    End Sub
    ''' <summary>
    ''' Shared by the digit buttons: it refreshes the display and returns focus to the textbox, so
    ''' typing can continue after a click.
    ''' </summary>
    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        Cursor_AlFinal()
    End Sub

    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        ' DeselectAll leaves SelectionLength at 0, so the caret lands at the text length. For
        ' "123" it lands at 3.
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub
    ''' <summary>
    ''' Uses fixed positions keyed on mAncho: 1024 gives 564, 123 and 1366 gives 734, 123. Any other
    ''' width leaves the position unchanged. The local intT and intL hide the fields of the same
    ''' name.
    ''' </summary>
    Private Sub Verificar_Resolucion()
        Dim intT As Integer
        Dim intL As Integer
        intT = mAncho
        Select Case intT
            Case Is = 1024
                Me.Left = 564
                Me.Top = 123
            Case Is = 1366
                Me.Left = 734
                Me.Top = 123
        End Select
    End Sub
    ''' <summary>
    ''' Scales the 1024 by 768 design position to the current screen. At 1366 by 768 the width ratio
    ''' is 1.333984375, so intL becomes CInt(752.37), which is 752, while intT stays 123. Each call
    ''' multiplies the fields again, so the method runs once per load.
    ''' </summary>
    Private Sub Verificar_Posicion()
        'Calculate the ratio of the screen resolution
        f_WidthRatio = CSng(i_PresentWidth) / i_StandardWidth
        f_HeightRatio = CSng(i_PresentHeight) / i_StandardHeight
        intL = CInt(intL * f_WidthRatio)
        intT = CInt(intT * f_HeightRatio)
    End Sub

    ''' <summary>
    ''' Exit does not discard the entry; it commits strCve exactly as Enter does.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Proceso_Enter()
    End Sub

    ''' <summary>
    ''' Slot numbers match the aBtn values of the panel 3 rows: aBtn 1 is btn0, 11 is btn00, 12 is
    ''' Backspace and 13 is Enter.
    ''' </summary>
    Private Sub Cargar_teclado()
        intB3(1) = btn0
        intB3(2) = btn1
        intB3(3) = btn2
        intB3(4) = btn3
        intB3(5) = btn4
        intB3(6) = btn5
        intB3(7) = btn6
        intB3(8) = btn7
        intB3(9) = btn8
        intB3(10) = btn9
        intB3(11) = btn00
        intB3(12) = btnBack
        intB3(13) = btnEnter
    End Sub

    ''' <summary>
    ''' For each row, every column is read separately, and a missing column or a null value falls
    ''' back to a default. The defaults are: empty text and image, aExhTxt 0 (show the caption),
    ''' aLet 1 (white), aTamLet 4 (10-point font) and aNorNeg 1 (bold). Asignar_BotonPanTeclado then
    ''' applies them.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()
        For intI = 0 To davBas.Count - 1
            Try
                intPan = davBas(intI).Item("aTab")
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtn = davBas(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                ' On a null value the late-bound Trim throws, so a null aTxt becomes "".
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

            Try
                intTamLet = davBas(intI).Item("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try

            Try
                intNorNeg = davBas(intI).Item("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try

            Asignar_BotonPanTeclado()
        Next
    End Sub

    ''' <summary>
    ''' Builds the query with the panel number quoted by PreparaStr. With intTab 3 this gives WHERE
    ''' aTab = '3', with rows ordered by aBtn. Any error is silently ignored and leaves davBas as it
    ''' was. The Finally block always closes the connection.
    ''' </summary>
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()

            'vwBas
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(CStr(intTab)) & " ORDER BY aBtn"
            'Set the SqlDataAdapter's Select Command
            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet()
            'Fill the DataSet with the rows from the DataAdapter
            dapBas.Fill(dasBas, "tabBas")
            'Declare a DataTable to contain the rows from the "tabBas" table of the DataSet
            datBas = dasBas.Tables("tabBas")
            If Not dasBas Is Nothing Then
                davBas = New DataView
                'DataView )es un objeto que representa una fuente de datos de datos y se comporta segun sus propiedades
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

    ''' <summary>
    ''' Clears the old image and colour, then applies either an image file or a named colour,
    ''' followed by the fore colour, the font and the caption. Each property set has its own Try, so
    ''' one failure does not stop the others.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()
        Try
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception

        End Try
        Try
            ' Nothing for a Color is Color.Empty, which puts the button back on its default back
            ' colour.
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception

        End Try
        Try
            ' Only a value starting with a drive letter and ":\" is loaded as an image file;
            ' anything else is looked up as a colour name. Image.FromFile keeps the file locked
            ' while the image is in use.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch ex As Exception

                End Try
                strImgX = strAdj
                Leer_Color()
                Try
                    intB3(intBtn).BackColor = strColor
                Catch ex As Exception

                End Try
            Else
                Try
                    intB3(intBtn).BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception

                End Try
            End If
            Try
                ' 0 gives black text and 1 gives white. Any other value leaves the fore colour
                ' unchanged.
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception

            End Try

            ' The stored size is offset by 6 points, so the default of 4 gives 10 points. aNorNeg
            ' 0 gives regular and 1 gives bold; any other value keeps the current font.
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

        ' 0 shows aTxt and 1 blanks the caption, which leaves only the image or colour. Any other
        ' value leaves the caption as it was.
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

    ''' <summary>
    ''' A blank value becomes the bare SQL NULL. Otherwise single quotes are doubled and the trimmed
    ''' value is quoted, so "3" gives '3' and O'K gives 'O''K'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function

    ''' <summary>
    ''' Fills cmbWebColor, which both shows colour samples and serves as the name lookup for
    ''' Leer_Color.
    ''' </summary>
    Private Sub Combo_Colores()
        ' Initialize.
        BindWebColors()
    End Sub

    ' Bind some web colors.
    Private Sub BindWebColors()
        ' Make the combobox owner drawn.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        ' Give the items a little extra height.
        cmbWebColor.ItemHeight = 20
        ' Get a list of the known colors.
        Dim colors() As String = System.Enum.GetNames(GetType(KnownColor))
        ' Add the items to the combobox's list.
        cmbWebColor.Items.AddRange(colors)
        ' Sort the list.
        cmbWebColor.Sorted = True
    End Sub

    ' Draw the color items. 
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' Index -1 comes with no item to draw, for example when the list is empty.
        If (e.Index = -1) Then Exit Sub
        ' Get a brush with the web color.
        Dim brush As Brush = New SolidBrush(Color.FromName(DirectCast(cmbWebColor.Items.Item(e.Index), String)))
        ' Draw a sample of the color.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        ' The fill is inset one pixel inside the black outline, so the border stays visible.
        e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        ' A new brush is created for each drawn item, so it is released here.
        brush.Dispose()
        ' Draw the color's name.
        e.Graphics.DrawString(DirectCast(cmbWebColor.Items.Item(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        ' Draw the focus rectangle if appropriate.
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Matching is by exact item text, so aImg must spell a KnownColor name as the enum does, such
    ''' as LightGray. The selection is cleared first, so a name not in the list leaves
    ''' SelectedIndex at -1 and Items(-1) throws, which gives Nothing.
    ''' </summary>
    Private Sub Leer_Color()
        ' In Visual Basic an empty string also equals Nothing, so an empty aImg gives Color.Empty
        ' and the button keeps its default colour.
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If
        Try
            cmbWebColor.SelectedIndex = -1
            cmbWebColor.SelectedItem = strImgX
        Catch ex As Exception

        End Try
        Try
            strColor = Color.FromName(cmbWebColor.Items.Item(cmbWebColor.SelectedIndex))
        Catch ex As Exception
            strColor = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Only the exit button is styled from panel 7.
    ''' </summary>
    Private Sub Cargar_OtrosBotones()
        intB7(1) = Me.btnSalir
    End Sub

    ''' <summary>
    ''' Reads the panel 7 rows but acts only on aBtn 58, which is remapped to slot 1 of intB7. Rows
    ''' with any other aBtn are ignored.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58 'Me.btnSalir
                    intBtn = 1
                    Asignar_Boton()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Reads the current row davBas7(intI) with the same defaults as the keypad. The text colour
    ''' goes into intLet rather than intNegBla.
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = davBas7(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Asignar_BotonPan()
    End Sub

    ''' <summary>
    ''' Follows the same rules as Asignar_BotonPanTeclado, except that the fore colour is set before
    ''' the background and the caption before the font. The image-or-colour branch has no outer Try
    ''' here, but Leer_Color and each property set catch their own errors.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception

        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception

        End Try
        Try
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception

        End Try
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception

            End Try
            strImgX = strAdj
            Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception

            End Try
        Else
            Try
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception

            End Try
        End If
        Try
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception

        End Try
        ' Same offset as the keypad: the stored size plus 6 points.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same reader as Leer_BtnTeclado, but with the panel fixed at 7 and its own connection,
    ''' adapter and view, so the keypad rows in davBas stay intact.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            'vwBas
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(CStr(7)) & " ORDER BY aBtn"
            'Set the SqlDataAdapter's Select Command
            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet()
            'Fill the DataSet with the rows from the DataAdapter
            dapBas7.Fill(dasBas7, "tabBas7")
            'Declare a DataTable to contain the rows from the "tabBas7" table of the DataSet
            datBas7 = dasBas7.Tables("tabBas7")
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
                'DataView )es un objeto que representa una fuente de datos de datos y se comporta segun sus propiedades
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
        Catch ex As Exception

        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub

End Class
