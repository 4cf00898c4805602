' Collects an account key of up to six digits, typed on the keyboard or entered with the on-screen
' digit buttons, and hands it back in the shared mCta field when the form closes. Each key press
' appends to or trims the strCve buffer, which is then copied into txtCve. Enter reads txtCve,
' rejects more than six characters with a modal message, and otherwise left-pads the key to six
' digits and closes. On load the window is placed by scaling a position laid out for 1024x768.
' When an option flag is set, the keypad buttons take colours, images, fonts and captions from
' rows of the vwBas view, and the row values reach the button code through form-level fields.
Imports System.Data.SqlClient

Public Class frmPos_AsignarCta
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
    Dim strCve As String
    ''' <summary>
    ''' Window position laid out for a 1024x768 screen, rescaled once by Verificar_Posicion before
    ''' Load applies it.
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
    ''' Holds the keypad buttons at indexes 1 to 13, matching the aBtn numbers in vwBas. Index 0
    ''' stays Nothing.
    ''' </summary>
    Dim intB3(13) As Button
    Dim strTxt, strAdj, strImx, strImgX As String
    Dim strColor As System.Drawing.Color
    ''' <summary>
    ''' Exhibe_Teclado fills these from one vwBas row at a time, and Asignar_BotonPanTeclado reads
    ''' them, so the two must run in that order for each row.
    ''' </summary>
    Dim intI, intTamLet, intNorNeg, intTam, intNegBla, intPan, intBtn, intExhTxt, intTab As Integer
    Private Sub frmPos_AsignarCta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Verificar_Posicion()
        Me.Left = intL
        Me.Top = intT
        intTab = 3
        txtCve.Text = ""
        strCve = ""
        ' Closing the form any way other than Enter or Salir leaves this 0 for the caller.
        mCta = 0
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                ' The colour list must be filled before the keypad is styled, because Leer_Color
                ' looks colour names up in cmbWebColor.
                Call Combo_Colores()
                Call Cargar_teclado()
                Call Exhibe_Teclado()
            End If
        End If
        If mRes = 1 Then
            Dim clasResizeForm As New claseResizeForm
            clasResizeForm.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub

    Private Sub btn0_Click(sender As Object, e As EventArgs) Handles btn0.Click
        strCve = strCve & "0"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn1_Click(sender As Object, e As EventArgs) Handles btn1.Click
        strCve = strCve & "1"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn2_Click(sender As Object, e As EventArgs) Handles btn2.Click
        strCve = strCve & "2"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn3_Click(sender As Object, e As EventArgs) Handles btn3.Click
        strCve = strCve & "3"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn4_Click(sender As Object, e As EventArgs) Handles btn4.Click
        strCve = strCve & "4"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn5_Click(sender As Object, e As EventArgs) Handles btn5.Click
        strCve = strCve & "5"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn6_Click(sender As Object, e As EventArgs) Handles btn6.Click
        strCve = strCve & "6"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn7_Click(sender As Object, e As EventArgs) Handles btn7.Click
        strCve = strCve & "7"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn8_Click(sender As Object, e As EventArgs) Handles btn8.Click
        strCve = strCve & "8"
        Call Asignar_txtCve()
    End Sub

    Private Sub btn9_Click(sender As Object, e As EventArgs) Handles btn9.Click
        strCve = strCve & "9"
        Call Asignar_txtCve()
    End Sub

    Private Sub btnEnter_Click(sender As Object, e As EventArgs) Handles btnEnter.Click
        Proceso_Enter()
    End Sub

    Private Sub Proceso_Enter()
        ' Reads the text box rather than the buffer, so text put in txtCve by other means also
        ' counts.
        strCve = txtCve.Text
        ' The message fields are set before the modal message form opens. Focus then returns to
        ' the box so the key can be corrected.
        If Len(strCve) > 6 Then
            mMsg1 = "Excede máximo de 6 dígitos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
            txtCve.Focus()
        Else
            If strCve = "" Then
                mCta = ""
            Else
                Try
                    ' Pads with zeros on the left to six characters, e.g. "42" becomes "000042". A
                    ' six-digit key gets zero padding.
                    mCta = StrDup(6 - Len(strCve), "0") & strCve
                Catch ex As Exception
                    mCta = ""
                End Try
            End If
            Close()
        End If
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        If Len(strCve) <> 0 Then
            ' For a one-character buffer, Mid(s, 1, 0) returns "", which empties the box.
            strCve = Mid(strCve, 1, Len(strCve) - 1)
            txtCve.Text = strCve
            Call Cursor_AlFinal()
        End If
    End Sub

    Private Sub frmPos_AsignarCta_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter, Tab and Esc are swallowed, and so is any key that is neither a digit nor a
        ' control character. Only the keys that pass go on to the Select below.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
        If e.Handled = False Then
            e.Handled = True
            Select Case e.KeyChar
                Case vbCr
                    Call Proceso_Enter()
                Case vbBack
                    If Len(strCve) <> 0 Then
                        strCve = Mid(strCve, 1, Len(strCve) - 1)
                        Me.txtCve.Text = strCve
                        Me.txtCve.Select(txtCve.Text.Length, 0)
                    End If
                Case Else
                    strCve = strCve & e.KeyChar.ToString
                    Me.txtCve.Text = strCve
                    Me.txtCve.Select(txtCve.Text.Length, 0)
            End Select
        End If
    End Sub

    Private Sub txtCve_TextChanged(sender As Object, e As EventArgs) Handles txtCve.TextChanged
        Try
            ' After the fourth character the text box submits itself by sending an Enter
            ' keystroke, unless the text begins with ";" or "%".
            If txtCve.TextLength > 3 _
                And txtCve.Text.Substring(0, 1) <> ";" _
                And txtCve.Text.Substring(0, 1) <> "%" Then
                txtCve.Focus()
                SendKeys.Send("{ENTER}")
            End If
            Call Cursor_AlFinal()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Asignar_txtCve()
        ' Setting Text raises txtCve_TextChanged, so a button press can trigger the automatic
        ' Enter.
        txtCve.Text = strCve
        Call Cursor_AlFinal()
    End Sub

    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        ' DeselectAll makes SelectionLength 0, so the caret lands after the last character.
        txtCve.SelectionStart = (txtCve.SelectionLength + txtCve.Text.Length)
    End Sub

    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frmBus_Productos As New frmPos_Mensaje
        ' A form shown with ShowDialog is hidden rather than disposed when it closes, hence the
        ' explicit Dispose.
        frmBus_Productos.ShowDialog()
        frmBus_Productos.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Picks a fixed position for window widths of 1024 or 1366. Any other width leaves the
    ''' position unchanged.
    ''' </summary>
    Private Sub Verificar_Resolucion()
        Dim AnchoVentana As Integer = mAncho
        Select Case AnchoVentana
            Case 1024
                Me.Left = 564
                Me.Top = 123
            Case 1366
                Me.Left = 734
                Me.Top = 123
        End Select
    End Sub

    Private Sub Verificar_Posicion()
        ' At 1366x768 the width ratio is about 1.334 and the height ratio is 1, so Left becomes
        ' CInt(564 * 1.334) = 752 and Top stays 123.
        f_WidthRatio = i_PresentWidth / i_StandardWidth
        f_HeightRatio = i_PresentHeight / i_StandardHeight
        intL = CInt(intL * f_WidthRatio)
        intT = CInt(intT * f_HeightRatio)
    End Sub

    Private Sub btnSalir_Click(sender As Object, e As EventArgs) Handles btnSalir.Click
        mCta = ""
        Me.Close()
    End Sub


    ''' <summary>
    ''' Maps aBtn numbers to controls: 1 to 10 are digits 0 to 9, 11 is Salir, 12 is Back and 13 is
    ''' Enter.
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
        intB3(11) = btnSalir
        intB3(12) = btnBack
        intB3(13) = btnEnter
    End Sub

    Private Sub Exhibe_Teclado()
        Call Leer_BtnTeclado()
        ' A value missing from a row, or one that cannot be converted, falls back to a default.
        ' For example, the font size becomes 4 (drawn at 10), the text is white and bold, and the
        ' caption is shown.
        For intI = 0 To davBas.Count - 1
            Try
                intPan = davBas.Item(intI).Item("aTab")
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtn = davBas.Item(intI).Item("aBtn")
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
                intExhTxt = davBas.Item(intI).Item("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try
            Try
                intNegBla = davBas.Item(intI).Item("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try
            Try
                intTamLet = davBas.Item(intI).Item("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas.Item(intI).Item("aNorNeg")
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
            ' intTab is turned into a string, so the query compares aTab with the quoted literal
            ' '3', and the rows come back in button order.
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(intTab) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If dasBas IsNot Nothing Then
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
        Try
            ' An aBtn of 0 hits the empty slot and a value above 13 falls outside the array. Each
            ' Try swallows the resulting error, so such rows change nothing.
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            ' A value starting with a drive letter and ":\" is loaded as an image file. Anything
            ' else is taken as a colour name.
            If Mid$(strAdj, 2, 2) <> ":\" Then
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
                    intB3(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                Catch ex As Exception
                End Try
            End If
            ' Only aLet 0 (black) and 1 (white) change the text colour. Any other value leaves it
            ' as it was.
            Try
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try
            ' The stored size is an offset: aTamLet 4 gives a 10-point font in the shared mFuente
            ' family.
            intTam = intTamLet + 6
            Try
                Select Case intNorNeg
                    Case 0
                        intB3(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Regular)
                    Case 1
                        intB3(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Bold)
                End Select
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        ' aExhTxt 0 shows the caption from aTxt and 1 blanks it. Other values leave the caption
        ' alone.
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
    ''' Blank input becomes the unquoted word NULL. Otherwise single quotes are doubled and the
    ''' trimmed value is quoted, e.g. a'b becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    Private Sub Combo_Colores()
        Call BindWebColors()
    End Sub
    ''' <summary>
    ''' The combo serves as a lookup list of every KnownColor name, sorted, for Leer_Color to match
    ''' against.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        ' Get a list of ALL KnownColors
        Dim aryColorNames As String() = _
        [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(aryColorNames)
        cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
    End Sub
    Private Sub Leer_Color()
        ' An empty name yields an empty Color, which Asignar_BotonPanTeclado then assigns as the
        ' back colour.
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If
        Try
            cmbWebColor.SelectedIndex = -1
            ' If the name is not one of the list's items, nothing is selected and SelectedIndex
            ' stays -1.
            cmbWebColor.SelectedItem = strImgX
        Catch ex As Exception
        End Try
        Try
            ' With index -1 the Items lookup throws, and the Catch sets an empty Color.
            strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
        Catch ex As Exception
            strColor = Nothing
        End Try
    End Sub
End Class
