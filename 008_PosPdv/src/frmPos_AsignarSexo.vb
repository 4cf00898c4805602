''' <summary>
''' Collects a number typed on an on-screen digit pad or the keyboard and uses it to split mPer
''' between mHom and mMuj. The pressed button takes the typed value and the other field gets the
''' remainder, unless the value exceeds mPer, in which case a message dialog is shown and the form
''' stays open. Digits build up in strCve, which is copied into txtCve after every change. On load
''' the form is placed at a position scaled from a 1024x768 layout and, when enabled, each button's
''' colour, image, font and caption come from rows of vwBas. Those row values pass between the
''' reading and applying methods through shared form fields, including the loop counter intI.
''' </summary>
Public Class frmPos_AsignarSexo
    Private cnnBDBas As New SqlClient.SqlConnection
    Private cnnBDBas7 As New SqlClient.SqlConnection
    Private dapBas7 As New SqlClient.SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlClient.SqlDataReader
    Private cmdBas7 As New SqlClient.SqlCommand
    Dim strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable

    Private dapBas As New SqlClient.SqlDataAdapter
    Private dasBas As New DataSet
    Private darBas As SqlClient.SqlDataReader
    Private cmdBas As New SqlClient.SqlCommand
    Dim strBas As String
    Private davBas As New DataView
    Private datBas As New DataTable

    ''' <summary>
    ''' Buffer of the digits typed so far. Every input path edits this string first and then copies
    ''' it to txtCve, so the two stay equal.
    ''' </summary>
    Dim strCve As String
    ''' <summary>
    ''' Left and top position of the form on a 1024x768 screen; Verificar_Posicion rescales both
    ''' once per instance before Load applies them.
    ''' </summary>
    Dim intL As Integer = 564
    Dim intT As Integer = 123
    'Para las medidas
    Dim f_HeightRatio As Single = CSng(0)
    Dim f_WidthRatio As Single = CSng(0)
    Dim i_StandardWidth As Integer = 1024 '' form created with this resolution 
    Dim i_StandardHeight As Integer = 768   '' form created with this resolution 
    Dim i_PresentWidth As Integer = Screen.PrimaryScreen.Bounds.Width
    Dim i_PresentHeight As Integer = Screen.PrimaryScreen.Bounds.Height
    'Para el teclado
    Dim intB3(13) As Button
    Dim strTxt As String
    Dim strAdj As String
    Dim strImx As String
    Dim strImgX As String
    ''' <summary>
    ''' Holds the colour resolved by Leer_Color; Nothing gives Color.Empty.
    ''' </summary>
    Dim strColor As System.Drawing.Color
    ''' <summary>
    ''' Loop counter shared between Exhibir_OtrosBotones and Asignar_Boton, which uses it to read
    ''' the row currently being processed.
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
    'Para Otros Botones
    Dim intB7(2) As Button
    Dim intLet As Integer
    Dim strTxt7 As String


    Private Sub frmPos_AsignarSexo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run before Left and Top are set, because it rescales intL and intT.
        Verificar_Posicion()
        Me.Left = intL
        Me.Top = intT
        intTab = 3
        txtCve.Text = ""
        strCve = ""
        'Para el Nuevo Teclado
        If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer Then
            Combo_Colores()
            Cargar_teclado()
            Exhibe_Teclado()
            'Para Otros Botones
            Cargar_OtrosBotones()
            Exhibir_OtrosBotones()
        End If
        If mRes = 1 Then
            Dim oResized As New claseResizeForm
            oResized.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub

    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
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

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Proceso_Enter()
    End Sub

    Private Sub btnHom_Click(sender As System.Object, e As System.EventArgs) Handles btnHom.Click
        ' Val gives 0 for empty or non-numeric text. mHom keeps the rejected value until a later
        ' press. Example: with mPer 5 and input 3, mHom becomes 3 and mMuj becomes 2; with input
        ' 7, the message is shown and the form stays open.
        mHom = Val(txtCve.Text)
        If mHom > mPer Then
            mMsg1 = "No puede ser mayor que " & " " & mPer & " " & "personas"
            mMsg1Aut = "NO  " & "AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            txtCve.Focus()
        Else
            mMuj = mPer - mHom
            Proceso_Enter()
        End If
    End Sub

    Private Sub btnMuj_Click(sender As System.Object, e As System.EventArgs) Handles btnMuj.Click
        ' Mirror of btnHom_Click with the roles swapped: mMuj takes the typed value and mHom the
        ' remainder of mPer.
        mMuj = Val(txtCve.Text)
        If mMuj > mPer Then
            mMsg1 = "No puede ser mayor que " & " " & mPer & " " & "personas"
            mMsg1Aut = "NO  " & "AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            txtCve.Focus()
        Else
            mHom = mPer - mMuj
            Proceso_Enter()
        End If
    End Sub

    ''' <summary>
    ''' Closes the form after turning an empty entry into "0". It assigns neither mHom nor mMuj;
    ''' only the two split buttons set those before calling it.
    ''' </summary>
    Private Sub Proceso_Enter()
        strCve = txtCve.Text
        If strCve = "" Then
            strCve = "0"
            txtCve.Text = strCve
        End If
        Me.Close()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Does nothing on an empty buffer. Otherwise it drops the last character, e.g. "125"
        ' becomes "12".
        If Len(strCve) <> 0 Then
            strCve = Mid(strCve, 1, Len(strCve) - 1)
            txtCve.Text = strCve
            Cursor_AlFinal()
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Enter is acted on here rather than in KeyPress, which suppresses the Enter character.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Proceso_Enter()
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape are swallowed, digits and other control characters pass, and
        ' anything else is discarded.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
        ' Passed characters are still marked handled so the TextBox never inserts them itself.
        ' Instead each one is applied to strCve and copied into the box, with the caret placed at
        ' the end.
        If Not e.Handled Then
            e.Handled = True
            Select Case e.KeyChar
                Case Chr(13)
                    Proceso_Enter()
                ' Backspace trims strCve by one character, keeping the buffer and the box equal.
                Case Chr(8)
                    If Len(strCve) <> 0 Then
                        strCve = Mid(strCve, 1, Len(strCve) - 1)
                        txtCve.Text = strCve
                        txtCve.Select(txtCve.Text.Length, 0)
                    End If
                Case Else
                    strCve = strCve & e.KeyChar.ToString
                    txtCve.Text = strCve
                    txtCve.Select(txtCve.Text.Length, 0)
            End Select
        End If
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        Try
            'Para los botones con macro
            If txtCve.TextLength > 3 AndAlso Not txtCve.Text.Substring(0, 1) = ";" AndAlso Not txtCve.Text.Substring(0, 1) = "%" Then
                txtCve.Focus()
                Windows.Forms.SendKeys.Send("{ENTER}")
            End If
            Cursor_AlFinal()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        Cursor_AlFinal()
    End Sub

    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        ' After DeselectAll the selection length is 0, so this puts the caret after the last
        ' character.
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub

    Private Sub Exhibir_Mensaje()
        ' The dialog reads its text from the mMsg1, mMsg1Aut and mintMsgAut values set just before
        ' this call.
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPos_Mensaje
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Verificar_Resolucion()
        Dim intResolucion As Integer
        intResolucion = mAncho
        Select Case intResolucion
            Case 1024
                Me.Left = 564
                Me.Top = 123
            Case 1366
                Me.Left = 734
                Me.Top = 123
        End Select
    End Sub
    Private Sub Verificar_Posicion()
        ' Example: on a 1366x768 screen the width ratio is about 1.334, so intL goes from 564 to
        ' 752 and intT stays 123.
        f_WidthRatio = i_PresentWidth / i_StandardWidth
        f_HeightRatio = i_PresentHeight / i_StandardHeight
        intL = CSng(intL * f_WidthRatio)
        intT = CSng(intT * f_HeightRatio)
    End Sub
    ''' <summary>
    ''' Maps aBtn numbers from vwBas onto the keypad controls; Asignar_BotonPanTeclado uses intBtn
    ''' directly as the index into this array.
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
        intB3(12) = btnBack
    End Sub
    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()
        ' Each column is read separately with its own default, so a null or missing value affects
        ' only that setting. The defaults are white text (aLet 1), size 4 (aTamLet) and bold
        ' (aNorNeg 1).
        For intI = 0 To davBas.Count - 1
            Try
                intPan = davBas.Item(intI)!aTab
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtn = davBas.Item(intI)!aBtn
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strTxt = davBas.Item(intI)!aTxt.Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            Try
                strAdj = davBas.Item(intI)!aImg.Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = davBas.Item(intI)!aExhTxt
            Catch ex As Exception
                intExhTxt = 0
            End Try
            Try
                intNegBla = davBas.Item(intI)!aLet
            Catch ex As Exception
                intNegBla = 1
            End Try
            Try
                intTamLet = davBas.Item(intI)!aTamLet
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas.Item(intI)!aNorNeg
            Catch ex As Exception
                intNorNeg = 1
            End Try
            Asignar_BotonPanTeclado()
        Next
        ' The first two characters of the current directory give its drive, e.g. "C:", so these
        ' images are looked up on the same drive the program runs from. A missing file leaves the
        ' button unchanged.
        strAdj = Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Hombres2.png"
        Try
            intB3(11).BackgroundImage = Image.FromFile(strAdj)
        Catch ex As Exception

        End Try
        strAdj = Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\MujeresRosa.png"
        Try
            intB3(13).BackgroundImage = Image.FromFile(strAdj)
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            ' Fetches the rows for panel intTab (3 on load) ordered by button number. Any failure
            ' is swallowed, and the loop in Exhibe_Teclado then simply applies whatever rows
            ' davBas holds.
            strBas = "SELECT * " & _
                         "FROM vwBas " & _
                         "WHERE aTab = " & PreparaStr(intTab) & " " & _
                         "ORDER BY aBtn"
            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If Not dasBas Is Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If
        Catch exc As Exception
        Finally
            ' The adapter, dataset and connection are released here while davBas keeps the filled
            ' rows that Exhibe_Teclado goes on to read.
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub
    Private Sub Asignar_BotonPanTeclado()
        Try
            ' Clearing both image and colour first means a row only shows the look it specifies,
            ' not something left over from the designer.
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            ' aImg holds either a full path beginning with a drive letter and ":\" or a KnownColor
            ' name. An empty value counts as a colour name and resolves to Color.Empty, which lets
            ' the button take its parent's background.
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
                Catch ex As Exception ' En caso de que no encuentre la imagen
                End Try
            End If

            Try
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try
            ' Font size is the stored value plus 6, so the default aTamLet of 4 gives a 10-point
            ' font in mFuente.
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

        ' aExhTxt 0 shows the stored caption and 1 hides it, for image-only buttons. Other values
        ' leave the current text.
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
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnHom
        intB7(2) = btnMuj
    End Sub

    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        ' Only rows with aBtn 34 and 42 are used, applied to btnHom and btnMuj respectively. Every
        ' other row of panel 7 is ignored.
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7.Item(intI)!aBtn
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 34
                    intBtn = 1
                    Asignar_Boton()
                Case 42
                    intBtn = 2
                    Asignar_Boton()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Reads the row at the shared index intI, so it must only be called from inside the loop in
    ''' Exhibir_OtrosBotones.
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = davBas7.Item(intI)!aTxt.Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7.Item(intI)!aImg.Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7.Item(intI)!aExhTxt
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7.Item(intI)!aLet
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7.Item(intI)!aTamLet
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7.Item(intI)!aNorNeg
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Asignar_BotonPan()
    End Sub

    ''' <summary>
    ''' Same styling rules as the keypad version, except that a colour or image that cannot be
    ''' applied is reset to none. The font setting comes after the caption here.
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
        Select Case intLet
            Case 0
                intB7(intBtn).ForeColor = Color.Black
            Case 1
                intB7(intBtn).ForeColor = Color.White
        End Select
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
                intB7(intBtn).BackColor = Nothing
            End Try
        Else
            Try
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
                intB7(intBtn).BackgroundImage = Nothing
            End Try
        End If
        Select Case intExhTxt
            Case 0
                intB7(intBtn).Text = strTxt
            Case 1
                intB7(intBtn).Text = ""
        End Select

        intTam = intTamLet + 6
        Select Case intNorNeg
            Case 0
                intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
            Case 1
                intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
        End Select

    End Sub

    ''' <summary>
    ''' Same query as Leer_BtnTeclado but fixed to panel 7, with its own connection, adapter and
    ''' view so the keypad data in davBas is not replaced.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            strBas7 = "SELECT * " & _
                         "FROM vwBas " & _
                         "WHERE aTab = " & PreparaStr(7) & " " & _
                         "ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
        Catch exc As Exception
        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Returns NULL for blank input. Otherwise the value is quoted and single quotes are doubled,
    ''' e.g. 3 becomes '3' and O'B becomes 'O''B'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    Private Sub BindWebColors()
        ' Owner drawing lets cmbWebColor_DrawItem paint a colour swatch next to each name.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20

        ' Fills the combo with every KnownColor name. Leer_Color depends on this list to turn a
        ' stored name into a colour.
        Dim knowColorNames As String() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(knowColorNames)
        cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' DrawItem can be raised with index -1 (for example, when nothing is selected), and there
        ' is no item to draw then.
        If e.Index = -1 Then
            Exit Sub
        End If
        Dim brush As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))
        ' A black 30-pixel frame with a 29-pixel fill inside it forms the swatch. The name is
        ' drawn to its right at x 35.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        brush.Dispose()

        e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub
    Private Sub Leer_Color()
        ' An empty name gives Color.Empty straight away without touching the combo.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Resetting the selection first matters: an unknown name leaves SelectedIndex at
                ' -1, so the lookup below throws and the colour falls back to Nothing instead of
                ' reusing the previous match.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                strColor = Color.FromName(DirectCast(cmbWebColor.Items(cmbWebColor.SelectedIndex), String))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub
End Class
