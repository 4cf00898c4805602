''' <summary>
''' A numeric keypad dialog collects a seat number of at most two digits and stores it in the shared
''' mSilla before closing. On load it moves itself to a position scaled to the screen resolution.
''' When flag position 61 of mVecPos is "1" and mExisteBotPer is True, it restyles its keypad
''' buttons from rows of vwBas for keypad table 3. Digit buttons and typed digits build strCve,
''' which is mirrored into txtCve. Enter then takes the value back from txtCve and validates it. The
''' styling loop hands each row's values to Asignar_BotonPanTeclado through form fields, not
''' parameters.
''' </summary>
Public Class frmPos_AsignarSilla
    Dim cnnBDCta As New SqlClient.SqlConnection
    Dim cnnBDBas As New SqlClient.SqlConnection
    Dim dapBas As New SqlClient.SqlDataAdapter
    Dim dasBas As New DataSet
    Dim darBas As SqlClient.SqlDataReader
    Dim cmdBas As New SqlClient.SqlCommand
    Dim strBas As String
    Dim davBas As New DataView
    Dim datBas As New DataTable

    Dim dapCta As New SqlClient.SqlDataAdapter
    Dim cmdCta As New SqlClient.SqlCommand
    Dim darCta As SqlClient.SqlDataReader
    Dim dasCta As New DataSet
    Dim davCta As New DataView
    Dim datCta As New DataTable
    Dim strCta As String

    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand

    Dim strCve As String

    ''' <summary>
    ''' Base position for a 1024x768 screen. Verificar_Posicion scales it in place before Load
    ''' applies it.
    ''' </summary>
    Dim intL As Integer = 564
    Dim intT As Integer = 123

    Dim f_HeightRatio As Single = 0.0
    Dim f_WidthRatio As Single = 0.0
    Dim i_StandardWidth As Integer = 1024
    Dim i_StandardHeight As Integer = 768
    ''' <summary>
    ''' Read once when the form is built, so a later change of resolution does not move an already
    ''' created form.
    ''' </summary>
    Dim i_PresentWidth As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
    Dim i_PresentHeight As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

    ''' <summary>
    ''' Slots 1 to 13 hold the keypad buttons so that a row's aBtn value indexes its button
    ''' directly. Slot 0 stays Nothing, so a row whose aBtn is missing or 0 touches no button,
    ''' because every access in Asignar_BotonPanTeclado is wrapped in Try.
    ''' </summary>
    Dim intB3(13) As Button

    Dim strTxt As String
    Dim strAdj As String
    Dim strImx As String
    Dim strImgX As String
    Dim strColor As System.Drawing.Color

    Dim intI As Integer
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intPan As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intTab As Integer
    Private Sub frmPos_AsignarSilla_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run before Left and Top are set, because it rescales intL and intT.
        Call Verificar_Posicion()
        Me.Left = intL
        Me.Top = intT
        intTab = 3
        '-----------------------------------
        mSilla = 0
        txtCve.Text = ""
        strCve = ""
        '---------------------------------------
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                ' The colour list must be filled before the buttons are styled, because Leer_Color
                ' looks colour names up among the combo's items. Cargar_teclado must fill intB3
                ' before Exhibe_Teclado indexes it.
                Call Combo_Colores()
                Call Cargar_teclado()
                Call Exhibe_Teclado()
            End If
        End If
        '-----------------------------------------
        If mRes = 1 Then
            Dim objResizeF As New claseResizeForm
            objResizeF.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub
    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn00.Click
        strCve = strCve & "00"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        strCve = strCve & "0"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        strCve = strCve & "1"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        strCve = strCve & "2"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        strCve = strCve & "3"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        strCve = strCve & "4"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        strCve = strCve & "5"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        strCve = strCve & "6"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        strCve = strCve & "7"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        strCve = strCve & "8"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        strCve = strCve & "9"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Call Proceso_Enter()
    End Sub
    Private Sub Proceso_Enter()
        ' Reads the box rather than strCve, so the value shown on screen is what gets validated.
        strCve = txtCve.Text
        ' An empty entry means seat 1.
        If strCve = "" Then strCve = "1"
        ' A three-character entry such as "123" shows the rejection message and keeps the dialog
        ' open for correction.
        If Len(strCve) > 2 Then
            mMsg1 = "Excede máximo de 2 dígitos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
            txtCve.Focus()
            Exit Sub
        End If
        Try
            ' Val reads the leading digits, so "07" gives 7.
            mSilla = Val(strCve)
        Catch ex As Exception
            mSilla = 0
        End Try
        ' Closing is how the chosen seat is returned, since the value is already stored in mSilla.
        Close()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Backspace on an empty entry does nothing. Otherwise "12" becomes "1".
        If Len(strCve) <> 0 Then
            strCve = Mid(strCve, 1, Len(strCve) - 1)
            txtCve.Text = strCve
            Call Cursor_AlFinal()
        End If
    End Sub

    Private Sub frmPos_AsignarSilla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' Enter, Tab and Esc are swallowed here, as is any character that is neither a digit nor a
        ' control character. Only the remaining characters reach the Select below.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If

        If e.Handled = False Then
            ' Marking the key handled stops the text box from inserting it a second time, because
            ' the text is rebuilt from strCve.
            e.Handled = True
            Select Case e.KeyChar
                Case Chr(13)
                    Call Proceso_Enter()
                    Exit Select
                Case Chr(8)
                    If Len(strCve) <> 0 Then
                        strCve = Mid(strCve, 1, Len(strCve) - 1)
                        txtCve.Text = strCve
                        txtCve.Select(txtCve.Text.Length, 0)
                    End If
                    Exit Select
                Case Else
                    ' Any character that got through, a digit for instance, is appended, and the
                    ' caret moves to the end.
                    strCve = strCve & e.KeyChar.ToString
                    txtCve.Text = strCve
                    txtCve.Select(txtCve.Text.Length, 0)
                    Exit Select
            End Select
        End If
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        Try
            ' Once the text exceeds three characters and does not begin with ";" or "%", an Enter
            ' keystroke is queued to the focused box. For example "1234" triggers it but ";123"
            ' does not.
            If txtCve.TextLength > 3 AndAlso txtCve.Text.Substring(0, 1) <> ";" AndAlso txtCve.Text.Substring(0, 1) <> "%" Then
                txtCve.Focus()
                System.Windows.Forms.SendKeys.Send("{ENTER}")
            End If
            ' Errors here are swallowed so a text change can never raise out of the event.
            Call Cursor_AlFinal()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        Call Cursor_AlFinal()
    End Sub
    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        ' After DeselectAll the selection length is 0, so this puts the caret just after the last
        ' character.
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub
    Private Sub Exhibir_Mensaje()
        ' The message form is shown modally, then disposed at once, with a wait cursor around it.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmPos_Msg As New frmPos_Mensaje
        frmPos_Msg.ShowDialog()
        frmPos_Msg.Dispose()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub Verificar_Resolucion()
        ' Fixed positions exist only for widths 1024 and 1366 taken from mAncho. Any other width
        ' leaves the position unchanged.
        Dim intWidth As Integer = mAncho
        Select Case intWidth
            Case 1024
                Me.Left = 564
                Me.Top = 123
            Case 1366
                Me.Left = 734
                Me.Top = 123
        End Select
    End Sub
    '=============================================================================================
    '=============================================================================================
    Private Sub Verificar_Posicion()
        ' For a 1366x768 screen the width ratio is 1366/1024 = 1.334. intL then becomes 564 ×
        ' 1.334 = 752.4, stored as 752. The height ratio is 1, so intT stays 123.
        f_WidthRatio = i_PresentWidth / i_StandardWidth
        f_HeightRatio = i_PresentHeight / i_StandardHeight
        intL = intL * f_WidthRatio
        intT = intT * f_HeightRatio
    End Sub

    Private Sub Cargar_teclado()
        ' Slot numbers follow aBtn values: 1 to 10 are digits 0 to 9, 11 is "00", 12 is Back and
        ' 13 is Enter.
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


    Private Sub Exhibe_Teclado()
        Call Leer_BtnTeclado()
        ' Each column is read separately with its own fallback when it is missing, null or not
        ' convertible. aBtn falls back to 0, the texts to "", aExhTxt to 0, aLet to 1, aTamLet to
        ' 4 and aNorNeg to 1.
        For intI = 0 To davBas.Count - 1
            '====================Panel
            Try
                intPan = CInt(davBas.Item(intI)("aTab"))
            Catch ex As Exception
                intPan = 0
            End Try
            '====================Boton
            Try
                intBtn = CInt(davBas.Item(intI)("aBtn"))
            Catch ex As Exception
                intBtn = 0
            End Try
            '==================================Texto
            Try
                ' A null aTxt fails on Trim and becomes "".
                strTxt = CStr(davBas.Item(intI)("aTxt").Trim)
            Catch ex As Exception
                strTxt = ""
            End Try
            '=====================Ruta
            Try
                strAdj = CStr(davBas.Item(intI)("aImg").Trim)
            Catch ex As Exception
                strAdj = ""
            End Try
            '=========================================No se exhibe texto
            Try
                intExhTxt = CInt(davBas.Item(intI)("aExhTxt"))
            Catch ex As Exception
                intExhTxt = 0
            End Try
            '==================================================Negrita
            Try
                intNegBla = CInt(davBas.Item(intI)("aLet"))
            Catch ex As Exception
                intNegBla = 1
            End Try
            '=============================================Tamaño de la letra
            Try
                intTamLet = CInt(davBas.Item(intI)("aTamLet"))
            Catch ex As Exception
                intTamLet = 4
            End Try
            '=======================================================================Normal o negrita
            Try
                intNorNeg = CInt(davBas.Item(intI)("aNorNeg"))
            Catch ex As Exception
                intNorNeg = 1
            End Try
            ' The values are passed through the form fields set above.
            Call Asignar_BotonPanTeclado()
        Next
    End Sub
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            '========================================================Crear adaptador
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(intTab) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            '===================================================================
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            ' If the query fails, davBas is left as it was and the styling loop uses that instead.
            If Not dasBas Is Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If
        Catch ex As Exception

        Finally
            ' The connection is closed and released whether or not the fill succeeded. The rows
            ' stay reachable through davBas.
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub
    Private Sub Asignar_BotonPanTeclado()
        Try
            ' Clearing image and colour first stops a previous style from showing through. Setting
            ' BackColor to Nothing gives Color.Empty, so the default colour applies.
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception

        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception

        End Try
        Try
            ' Only a value starting with a drive letter and ":\" is loaded as an image file; any
            ' other value is taken as a colour name.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch ex As Exception

                End Try
                strImgX = strAdj
                Call Leer_Color()
                Try
                    intB3(intBtn).BackColor = strColor
                Catch ex As Exception

                End Try
            Else
                Try
                    ' An unreadable file leaves the button with no background image.
                    intB3(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                Catch ex As Exception

                End Try
            End If
            Try
                ' aLet 0 gives black text and 1 gives white. Any other value keeps the current
                ' colour.
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception

            End Try
            ' The stored size is offset by 6 points, so the fallback of 4 gives a 10-point font in
            ' mFuente.
            intTam = intTamLet + 6
            Try
                ' aNorNeg 0 is regular and 1 is bold. Other values keep the current font.
                Select Case intNorNeg
                    Case 0
                        intB3(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
                    Case 1
                        intB3(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
        ' aExhTxt 0 shows the row's text and 1 blanks it. Other values keep the designer text.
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
    Private Function PreparaStr(ByVal strValor As String) As String
        '-----------------------------------------------------------------------
        If strValor.Trim = "" Then Return "NULL"
        '-----------------------------------------------------------------------
        ' Reemplaza cualquier apóstrofe por doble apóstrofe
        strValor = Replace(strValor, "'", "''")
        '-----------------------------------------------------------------------
        Return "'" & strValor.Trim & "'"
        '-----------------------------------------------------------------------
    End Function
    Private Sub Combo_Colores()
        Call BindWebColors()
    End Sub

    Private Sub BindWebColors()
        Dim strWC As String()
        Me.cmbWebColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbWebColor.ItemHeight = 20
        ' Every KnownColor name goes in, sorted. These names are also the lookup table Leer_Color
        ' uses to turn aImg text into a colour.
        strWC = [Enum].GetNames(GetType(System.Drawing.KnownColor))
        Me.cmbWebColor.Items.AddRange(strWC)
        Me.cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' Index -1 is the empty edit area, which has no item to draw.
        If e.Index = -1 Then Exit Sub
        Dim b As System.Drawing.Brush
        b = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(CStr(cmbWebColor.Items(e.Index))))
        ' Draws a 30-pixel outlined swatch in the item's colour, then the colour name from x = 35.
        e.Graphics.DrawRectangle(System.Drawing.Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(b, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), cmbWebColor.Font, System.Drawing.Brushes.Black, 35, e.Bounds.Top + 2)
        b.Dispose()
        e.DrawFocusRectangle()
    End Sub
    Private Sub Leer_Color()
        '==========================================
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If
        '==========================================
        Try
            ' IndexOf matches the whole name with case, so "Red" is found but "red" returns -1 and
            ' clears the selection.
            cmbWebColor.SelectedIndex = cmbWebColor.Items.IndexOf(strImgX)
        Catch ex As Exception

        End Try
        Try
            ' With no selection, Items(-1) throws, and the colour falls back to Color.Empty.
            strColor = System.Drawing.Color.FromName(CStr(cmbWebColor.Items(cmbWebColor.SelectedIndex)))
        Catch ex As Exception
            strColor = Nothing
        End Try
    End Sub
End Class
