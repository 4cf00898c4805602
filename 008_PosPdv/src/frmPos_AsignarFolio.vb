' A keypad dialog that collects a folio number, left-pads it with zeros to six digits and hands it
' back through the shared mstrFolio before closing. Digits come from on-screen buttons or the
' keyboard: both append to the strCve buffer and copy it into txtCve, and Proceso_Enter reads
' txtCve back as the final value. On load the form is placed by scaling a 1024x768 design position
' to the current screen. When the settings flags allow, each keypad button is restyled from vwBas
' rows for tab 3. That styling looks colors up in cmbWebColor, so Combo_Colores must fill it
' before Exhibe_Teclado runs.
Imports System.Data.SqlClient
Public Class frmPos_AsignarFolio
    Dim cnnBDCta As New SqlConnection
    Dim cnnBDBas As New SqlConnection

    Dim dapBas As New SqlDataAdapter
    Dim dasBas As New DataSet
    Dim darBas As SqlDataReader
    Dim cmdBas As New SqlCommand
    Dim strBas As String
    Dim davBas As New DataView
    Dim datBas As New DataTable

    Dim dapCta As New SqlDataAdapter
    Dim cmdCta As New SqlCommand
    Dim darCta As SqlDataReader
    Dim dasCta As New DataSet
    Dim davCta As New DataView
    Dim datCta As New DataTable
    Dim strCta As String

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand


    ''' <summary>
    ''' Digits typed so far. Button clicks and key presses append here first, then copy the whole
    ''' buffer into txtCve.
    ''' </summary>
    Dim strCve As String
    ''' <summary>
    ''' Form position designed for a 1024x768 screen. Verificar_Posicion rescales both values once,
    ''' on load.
    ''' </summary>
    Dim intL As Integer = 564
    Dim intT As Integer = 123

    Dim f_HeightRatio As Single = 0
    Dim f_WidthRatio As Single = 0
    Dim i_StandardWidth As Integer = 1024
    Dim i_StandardHeight As Integer = 768
    Dim i_PresentWidth As Integer = Screen.PrimaryScreen.Bounds.Width
    Dim i_PresentHeight As Integer = Screen.PrimaryScreen.Bounds.Height
    ''' <summary>
    ''' Keypad slots 1 to 13, matching the aBtn numbers in vwBas. Slot 0 is never filled.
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
    Private Sub frmPos_AsignarFolio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Scaling must happen before Left and Top are set. On a 1366x768 screen, 564 * (1366/1024)
        ' ≈ 752.4 becomes 752, while Top stays 123 because the height ratio is 1.
        Verificar_Posicion()
        Me.Left = intL
        Me.Top = intT

        intTab = 3
        txtCve.Text = ""
        strCve = ""
        ' Buttons are restyled only when character 61 of mVecPos is "1" and mExisteBotPer is set.
        ' Otherwise the designer's look is kept.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                Combo_Colores()
                Cargar_teclado()
                Exhibe_Teclado()
            End If
        End If

        If mRes = 1 Then
            Dim s As New claseResizeForm
            s.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub
    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn00.Click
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
        ' The text box, not the buffer, is the source of the final value. An empty entry becomes
        ' folio "1".
        strCve = txtCve.Text
        If strCve = "" Then
            strCve = "1"
        End If
        If Len(strCve) > 6 Then
            mMsg1 = "Excede máximo de 6 dígitos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
            txtCve.Focus()
        Else
            Try
                ' Pads to six characters: "42" gives "000042", and a full six-digit entry gets
                ' StrDup(0) and stays unchanged. Any failure leaves mstrFolio empty.
                mstrFolio = StrDup(6 - Len(strCve), "0") + strCve
            Catch ex As Exception
                mstrFolio = ""
            End Try
            ' The form closes whether or not padding succeeded, so callers read mstrFolio after it
            ' closes.
            Me.Close()
        End If
    End Sub
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If Not Len(strCve) = 0 Then
            strCve = Mid(strCve, 1, Len(strCve) - 1)
            txtCve.Text = strCve
            Call Cursor_AlFinal()
        End If
    End Sub

    Private Sub frmPos_AsignarFolio_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter, Tab, Escape and every key that is neither a numeric character nor Backspace are
        ' swallowed here. Only digits and Backspace reach the Select below.
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or e.KeyChar = ControlChars.Back Then
            Else
                e.Handled = True
            End If
        End If

        ' The key is marked handled before it is applied, so it reaches the text only through
        ' strCve, which keeps the buffer and txtCve in step.
        If Not e.Handled Then
            e.Handled = True
            Select Case e.KeyChar
                Case ControlChars.Cr
                    Proceso_Enter()
                Case ControlChars.Back
                    If Not Len(strCve) = 0 Then
                        strCve = Mid(strCve, 1, Len(strCve) - 1)
                        txtCve.Text = strCve
                        Me.txtCve.Select(Me.txtCve.Text.Length, 0)
                    End If
                Case Else

                    ' Char.IsNumber also accepts non-ASCII numeric characters, and those are
                    ' appended as they are.
                    strCve = strCve + e.KeyChar.ToString
                    txtCve.Text = strCve
                    Me.txtCve.Select(txtCve.Text.Length, 0)
            End Select
        End If
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        Try

            ' Six or more characters not starting with ";" or "%" trigger an Enter keystroke on
            ' txtCve. And evaluates both sides, so Substring also runs on empty text; the
            ' resulting exception is absorbed, which skips the caret move.
            If txtCve.TextLength > 5 And Not txtCve.Text.Substring(0, 1) = ";" And Not txtCve.Text.Substring(0, 1) = "%" Then
                txtCve.Focus()
                SendKeys.Send("{ENTER}")
            End If
            Call Cursor_AlFinal()
        Catch ex As Exception

        End Try

    End Sub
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
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        Call Cursor_AlFinal()
    End Sub
    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        ' DeselectAll makes SelectionLength 0, so the caret lands just after the last character.
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub
    ''' <summary>
    ''' Shows frmPos_Mensaje modally with a wait cursor. The caller sets mMsg1, mMsg1Aut and
    ''' mintMsgAut first.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim f As New frmPos_Mensaje
        f.ShowDialog()
        f.Dispose()
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub Verificar_Resolucion()
        Select Case mAncho
            Case 1024
                Me.Left = 564
                Me.Top = 123
            Case 1366
                Me.Left = 734
                Me.Top = 123
        End Select
    End Sub
    Private Sub Verificar_Posicion()
        ' Ratios of the current screen to the 1024x768 design. The Integer fields round the scaled
        ' Single result.
        f_WidthRatio = i_PresentWidth / i_StandardWidth
        f_HeightRatio = i_PresentHeight / i_StandardHeight
        intL = intL * f_WidthRatio
        intT = intT * f_HeightRatio
    End Sub
    Private Sub Cargar_teclado()

        ' Slot numbers are what vwBas stores in aBtn: 1 to 10 are digits 0 to 9, then 11 is 00, 12
        ' is Backspace and 13 is Enter.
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
        ' One row per button of tab intTab, ordered by aBtn. Each column is read in its own Try,
        ' so a null or bad value falls back to its default without losing the rest of the row.
        For intI = 0 To davBas.Count - 1 Step 1
            Try
                intPan = CInt(davBas.Item(intI).Item("aTab"))
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtn = CInt(davBas.Item(intI).Item("aBtn"))
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strTxt = davBas.Item(intI).Item("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            Try
                strAdj = davBas.Item(intI).Item("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try

            Try
                intExhTxt = CInt(davBas.Item(intI).Item("aExhTxt"))
            Catch ex As Exception
                intExhTxt = 0
            End Try
            ' The defaults give white, 10-point bold text shown on the button when aLet, aTamLet
            ' and aNorNeg cannot be read.
            Try
                intNegBla = CInt(davBas.Item(intI).Item("aLet"))
            Catch ex As Exception
                intNegBla = 1
            End Try
            Try
                intTamLet = CInt(davBas.Item(intI).Item("aTamLet"))
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = CInt(davBas.Item(intI).Item("aNorNeg"))
            Catch ex As Exception
                intNorNeg = 1
            End Try

            Call Asignar_BotonPanTeclado()
        Next

    End Sub
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            ' The tab number is passed as a parameter, as a string such as "3".
            strBas = "SELECT * FROM vwBas WHERE aTab = @aTab ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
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
            ' The adapter, DataSet and connection are released here after Fill. davBas already
            ' holds the view taken from the filled table. If the query fails, davBas keeps
            ' whatever view it had before.
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub
    Private Sub Asignar_BotonPanTeclado()

        Try
            ' Image and color are cleared first so that a previous style never carries over. An
            ' aBtn of 0 or above 13 has no button, so each of these Try blocks absorbs the
            ' failure.
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception

        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            ' An aImg beginning with a drive letter and ":\" is loaded as an image file. Anything
            ' else, including empty, is taken as a KnownColor name.
            If Not Mid(strAdj, 2, 2) = ":\" Then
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
                    intB3(intBtn).BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception
                End Try

            End If
            ' aLet 0 gives black text and 1 gives white. Any other value leaves the current color.
            Try
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try
            ' aTamLet is an offset from 6 points, so the default 4 gives a 10-point font in the
            ' mFuente family.
            intTam = intTamLet + 6

            Try
                Select Case intNorNeg
                    Case 0
                        intB3(intBtn).Font = New Drawing.Font(mFuente, intTam, FontStyle.Regular)
                    Case 1
                        intB3(intBtn).Font = New Drawing.Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception
            End Try

        Catch ex As Exception

        End Try
        ' aExhTxt 0 shows the aTxt caption and 1 blanks it, for example for image-only buttons.
        ' Other values leave the text as it is.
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
        ' Owner drawing lets each entry show a color swatch, painted by cmbWebColor_DrawItem.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20

        Dim en As String() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(en)
        ' Sorting reorders the KnownColor names alphabetically, so an item's index does not match
        ' the enum value. Leer_Color therefore looks colors up by name.
        cmbWebColor.Sorted = True

    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' Index -1 is drawn when there is no item to paint, such as an empty selection area.
        If e.Index = -1 Then Exit Sub
        Dim solidBrush As Brush = New SolidBrush(Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))
        ' A 30-pixel outlined box with a swatch filled one pixel inside it, then the color name to
        ' its right.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(solidBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        solidBrush.Dispose()
        e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub
    Private Sub Leer_Color()
        ' Comparing with Nothing is also true for an empty string, so a blank aImg yields
        ' Color.Empty and the button keeps its default background.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' FindStringExact ignores case, so "red" selects "Red". An unknown name returns
                ' -1, which clears the selection.
                cmbWebColor.SelectedIndex = cmbWebColor.FindStringExact(strImgX)
            Catch ex As Exception
            End Try
            Try
                ' With no selection, Items(-1) throws and the color falls back to Nothing.
                strColor = Color.FromName(CStr(cmbWebColor.Items(cmbWebColor.SelectedIndex)))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub
End Class
