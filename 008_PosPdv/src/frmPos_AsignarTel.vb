' Collects a 10-digit telephone number from an on-screen keypad or the keyboard and hands it to
' the rest of the program through the shared mTelTieAir variable. Every digit source appends to
' strCve and mirrors it into txtCve, and the Enter path validates the length before closing. On
' load, when the mVecPos flag and mExisteBotPer allow it, the keypad buttons are restyled from
' vwBas rows for layout 3. Those rows pass through shared fields (intBtn, strAdj, intTamLet and
' others) that Exhibe_Teclado fills before each call to Asignar_BotonPanTeclado. Colour names are
' resolved through the cmbWebColor list, so Combo_Colores must run before any styling.
Imports System.Data.SqlClient

Public Class frmPos_AsignarTel

    Dim cnnBDCta, cnnBDBas As New SqlConnection
    Dim dapBas As New SqlDataAdapter, dasBas As New DataSet, darBas As SqlDataReader, cmdBas As New SqlCommand, strBas As String
    Dim davBas As New DataView, datBas As New DataTable
    Dim dapCta As New SqlDataAdapter, cmdCta As New SqlCommand, darCta As SqlDataReader
    Dim dasCta As New DataSet
    Dim davCta As New DataView, datCta As New DataTable
    Dim strCta, strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim strCve As String
    ''' <summary>
    ''' Form position designed for a 1024x768 screen; Verificar_Posicion rescales it to the current
    ''' screen before Load applies it.
    ''' </summary>
    Dim intL As Integer = 564, intT As Integer = 123
    Dim f_HeightRatio As Single = 0
    Dim f_WidthRatio As Single = 0
    Dim i_StandardWidth As Integer = 1024
    Dim i_StandardHeight As Integer = 768
    Dim i_PresentWidth As Integer = Screen.PrimaryScreen.Bounds.Width
    Dim i_PresentHeight As Integer = Screen.PrimaryScreen.Bounds.Height
    ''' <summary>
    ''' Keypad buttons by slot 1 to 13, filled by Cargar_teclado; slot 0 stays Nothing, so a row
    ''' with aBtn 0 or above 13 throws inside the styling Try blocks and changes no button.
    ''' </summary>
    Dim intB3(13) As Button
    Dim strTxt, strAdj, strImx, strImgX As String
    Dim strColor As Color
    Dim intI, intTamLet, intNorNeg, intTam, intNegBla, intPan, intBtn, intExhTxt, intTab As Integer

    Private Sub frmPos_AsignarTel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Si la resolución es 1024 x 768, se debe cambiar la posición de los formularios.
        Verificar_Posicion()
        Me.Left = intL
        Me.Top = intT
        intTab = 3
        txtCve.Text = ""
        strCve = ""
        ' Character 61 of mVecPos must be "1" and mExisteBotPer set; otherwise the keypad keeps
        ' its designer look. The order matters: colours are listed, then the button slots are
        ' mapped, then the database layout is applied.
        If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer = True Then
            Combo_Colores()
            Cargar_teclado()
            Exhibe_Teclado()
        End If
        'Si la resolución NO es 1024 x 768, se debe abrir con la proporción.
        If mRes = 1 Then
            Dim NewForm As New claseResizeForm
            NewForm.ResizeForm(Me, mWidht, mHeight)
        End If
        ' mKont picks the prompt: 0 asks for the number, 1 asks to confirm it in red; any other
        ' value leaves the designer label text.
        Select Case mKont
            Case 0
                Me.Label1.ForeColor = Color.Black
                Me.Label1.Text = "Ingresar  teléfono"
            Case 1
                Me.Label1.ForeColor = Color.Red
                Me.Label1.Text = "Confirmar  teléfono"
        End Select
    End Sub

    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn00.Click
        ' The double-zero key appends two characters in one press.
        strCve = strCve & "00"
        Asignar_txtCve()
    End Sub

    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        strCve = strCve & "0"
        Asignar_txtCve()
    End Sub

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        strCve = strCve & "1"
        Asignar_txtCve()
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        strCve = strCve & "2"
        Asignar_txtCve()
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        strCve = strCve & "3"
        Asignar_txtCve()
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        strCve = strCve & "4"
        Asignar_txtCve()
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        strCve = strCve & "5"
        Asignar_txtCve()
    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        strCve = strCve & "6"
        Asignar_txtCve()
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        strCve = strCve & "7"
        Asignar_txtCve()
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        strCve = strCve & "8"
        Asignar_txtCve()
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        strCve = strCve & "9"
        Asignar_txtCve()
    End Sub

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Proceso_Enter()
    End Sub

    Private Sub Proceso_Enter()
        strCve = txtCve.Text
        ' A blank entry becomes "1", which then fails the length check below and shows the
        ' 10-digit message instead of closing.
        If strCve = "" Then strCve = "1"
        If Len(strCve) <> 10 Then
            mMsg1 = "Debe ser de 10 dígitos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            txtCve.Focus()
        Else
            Try
                ' With exactly 10 characters the padding count is 10 - 10 = 0, so mTelTieAir
                ' receives the entry unchanged, for example "5512345678".
                mTelTieAir = StrDup(10 - Len(strCve), "0") & strCve
            Catch Ex As Exception
                mTelTieAir = ""
            End Try
            Me.Close()
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If Len(strCve) <> 0 Then
            ' Drops the last character, for example "5512" becomes "551"; an empty entry is left
            ' alone.
            strCve = Mid(strCve, 1, Len(strCve) - 1)
            txtCve.Text = strCve
            Cursor_AlFinal()
        End If
    End Sub

    Private Sub frmPos_AsignarTel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter, Tab and Escape are marked handled here, as are non-digit, non-control characters,
        ' so only digits and other control characters reach the Select below.
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then e.Handled = True
        End If
        If Not e.Handled Then
            ' Every accepted key is handled manually so the typed text always comes from strCve
            ' and never from the TextBox's own editing.
            e.Handled = True
            Select Case e.KeyChar
                Case Chr(Keys.Enter)
                    Proceso_Enter()
                Case Chr(Keys.Back)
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

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        Try
            ' Once the text is longer than 5 characters and does not start with ";" or "%", every
            ' further change sends an ENTER keystroke to txtCve. This also fires for keypad
            ' presses, because they set txtCve.Text too.
            If txtCve.TextLength > 5 And txtCve.Text.Substring(0, 1) <> ";" And txtCve.Text.Substring(0, 1) <> "%" Then
                txtCve.Focus()
                SendKeys.Send("{ENTER}")
            End If
            Cursor_AlFinal()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs whatever statement is in strDatos as a non-query on its own connection; errors are
    ''' swallowed, and the connection is closed and disposed either way.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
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

    ''' <summary>
    ''' Turns a value into a SQL literal: blank becomes NULL, otherwise single quotes are doubled
    ''' and the trimmed text is quoted, e.g. " O'Neil " gives 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim() & "'"
        End If
    End Function

    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        Cursor_AlFinal()
    End Sub

    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        ' After DeselectAll, SelectionLength is 0, so this puts the caret after the last
        ' character.
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub

    ''' <summary>
    ''' Shows the message form modally; callers set mMsg1, mMsg1Aut and mintMsgAut first so the form
    ''' has text to show.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frmMsj As New frmPos_Mensaje
        frmMsj.ShowDialog()
        frmMsj.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Verificar_Resolucion()
        Select Case mAncho
            Case 1024 : Me.Left = 564 : Me.Top = 123
            Case 1366 : Me.Left = 734 : Me.Top = 123
        End Select
    End Sub

    Private Sub Verificar_Posicion()
        ' Ratios of the current screen to 1024x768; e.g. on 1366x768 the width ratio is about
        ' 1.334, so intL 564 becomes 752 and intT stays 123.
        f_WidthRatio = CSng(i_PresentWidth) / CSng(i_StandardWidth)
        f_HeightRatio = CSng(i_PresentHeight) / CSng(i_StandardHeight)
        intL = CSng(intL * f_WidthRatio)
        intT = CSng(intT * f_HeightRatio)
    End Sub

    Private Sub Cargar_teclado()
        intB3(1) = btn0 : intB3(2) = btn1 : intB3(3) = btn2
        intB3(4) = btn3 : intB3(5) = btn4 : intB3(6) = btn5
        intB3(7) = btn6 : intB3(8) = btn7 : intB3(9) = btn8
        intB3(10) = btn9 : intB3(11) = btn00 : intB3(12) = btnBack
        intB3(13) = btnEnter
    End Sub

    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()
        For Me.intI = 0 To davBas.Count - 1
            ' Each column is read separately with a fallback, so a missing or null column only
            ' resets that one setting: text colour defaults to white (1), size step to 4, weight
            ' to bold (1).
            Try : intPan = davBas.Item(intI).Item("aTab") : Catch Ex As Exception : intPan = 0 : End Try
            Try : intBtn = davBas.Item(intI).Item("aBtn") : Catch Ex As Exception : intBtn = 0 : End Try
            Try : strTxt = davBas.Item(intI).Item("aTxt").Trim : Catch Ex As Exception : strTxt = "" : End Try
            Try : strAdj = davBas.Item(intI).Item("aImg").Trim : Catch Ex As Exception : strAdj = "" : End Try
            Try : intExhTxt = CInt(davBas.Item(intI).Item("aExhTxt")) : Catch Ex As Exception : intExhTxt = 0 : End Try
            Try : intNegBla = davBas.Item(intI).Item("aLet") : Catch Ex As Exception : intNegBla = 1 : End Try
            Try : intTamLet = davBas.Item(intI).Item("aTamLet") : Catch Ex As Exception : intTamLet = 4 : End Try
            Try : intNorNeg = davBas.Item(intI).Item("aNorNeg") : Catch Ex As Exception : intNorNeg = 1 : End Try
            Asignar_BotonPanTeclado()
        Next
    End Sub

    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE aTab = @aTab ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            ' The layout number is passed as text; if the query fails, the error is swallowed and
            ' davBas keeps its previous view.
            dapBas.SelectCommand.Parameters.AddWithValue("@aTab", CStr(intTab))
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If Not dasBas Is Nothing Then
                davBas = New DataView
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
        ' Image and colour are cleared first so a button never keeps an earlier look when the new
        ' source fails to load.
        Try : intB3(intBtn).BackgroundImage = Nothing : Catch ex As Exception : End Try
        Try : intB3(intBtn).BackColor = Nothing : Catch ex As Exception : End Try
        Try
            ' An aImg starting with a drive letter and ":\" is loaded as an image file. Any other
            ' value is taken as a colour name.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try : intB3(intBtn).BackgroundImage = Nothing : Catch ex As Exception : End Try
                strImgX = strAdj
                Leer_Color()
                Try : intB3(intBtn).BackColor = strColor : Catch ex As Exception : End Try
            Else
                Try : intB3(intBtn).BackgroundImage = Image.FromFile(strAdj) : Catch ex As Exception : End Try
            End If
            Try
                Select Case intNegBla
                    Case 0 : intB3(intBtn).ForeColor = Color.Black
                    Case 1 : intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception : End Try
            ' The stored size is a step above 6 points, e.g. aTamLet 4 gives a 10-point font in
            ' the shared mFuente face.
            intTam = intTamLet + 6
            Try
                Select Case intNorNeg
                    Case 0 : intB3(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
                    Case 1 : intB3(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception : End Try
        Catch ex As Exception
        End Try
        ' 0 shows the stored caption and 1 blanks it for image-only buttons; any other value
        ' leaves the current text.
        Select Case intExhTxt
            Case 0 : Try : intB3(intBtn).Text = strTxt : Catch ex As Exception : End Try
            Case 1 : Try : intB3(intBtn).Text = "" : Catch ex As Exception : End Try
        End Select
    End Sub

    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    Private Sub BindWebColors()
        ' Owner drawing is switched on so cmbWebColor_DrawItem can paint a swatch beside each
        ' KnownColor name; the sorted list is also the lookup table used by Leer_Color.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim colors As String() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(colors)
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' Index -1 arrives when there is no item to paint, such as the empty edit area.
        If e.Index = -1 Then Return

        Dim rectEdge As Brush = New SolidBrush(Color.FromName(CStr(cmbWebColor.Items(e.Index))))
        ' Outlines a 30-pixel swatch and fills it one pixel inside; the name is drawn at x 35 to
        ' clear the swatch.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(rectEdge, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        rectEdge.Dispose()
        e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), cmbWebColor.Font, Brushes.Black, 35.0!, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    Private Sub Leer_Color()
        ' When no name is given, the colour is Nothing (Color.Empty).
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            ' The match is exact and case-sensitive; an unknown name gives index -1, so the Items
            ' lookup below throws and the colour falls back to Nothing.
            Try : cmbWebColor.SelectedIndex = cmbWebColor.Items.IndexOf(strImgX) : Catch ex As Exception : End Try
            Try
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        ' Closing here leaves mTelTieAir untouched and raises mbolCerTieAir, which lets the caller
        ' tell a cancel from an accepted number.
        mbolCerTieAir = True
        Me.Close()
    End Sub

End Class
