' Shows a small numeric keypad dialog that collects a digit string from on-screen buttons or the
' keyboard and, on Enter, stores it in the shared mEmp and closes. Every input path appends to
' strCve and mirrors it into txtCve, and a fourth character triggers an automatic Enter through
' TextChanged. When a position flag and mExisteBotPer allow, Load fills a known-colour list, maps
' the keypad buttons into intB3 and restyles them from vwBas rows whose aTab matches intTab. That
' order matters, because each row's aBtn indexes intB3 and colour names are resolved through the
' list's items.
Imports System.Data.SqlClient

Public Class frmPos_Usuario
    Dim cnnBDBas As New SqlConnection
    Dim dapBas As New SqlDataAdapter
    Dim dasBas As New DataSet
    Dim darBas As SqlDataReader
    Dim cmdBas As New SqlCommand
    Dim strBas As String
    Dim davBas As New DataView
    Dim datBas As New DataTable
    ''' <summary>
    ''' Digits typed so far; txtCve only mirrors it, so edits must go through this field.
    ''' </summary>
    Private strCve As String
    ''' <summary>
    ''' Dialog position in 1024x768 design pixels, scaled to the real screen once on Load.
    ''' </summary>
    Private intL As Integer = 564
    Private intT As Integer = 123
    Dim f_HeightRatio, f_WidthRatio As Single
    Dim i_StandardWidth As Integer = 1024
    Dim i_StandardHeight As Integer = 768
    Dim i_PresentWidth As Integer = Screen.PrimaryScreen.Bounds.Width
    Dim i_PresentHeight As Integer = Screen.PrimaryScreen.Bounds.Height
    ''' <summary>
    ''' Slot 0 is never filled; slots 1-13 match the aBtn numbers of the vwBas rows.
    ''' </summary>
    Dim intB3(13) As Button
    Dim strTxt, strAdj, strImx, strImgX As String
    Dim strColor As Color
    Dim intI, intTamLet, intNorNeg, intTam, intNegBla, intPan, intBtn, intExhTxt, intTab As Integer
    Private Sub frmPos_Usuario_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intTab = 3
        ' Must run before Left/Top are set, since it rescales intL and intT in place; calling it a
        ' second time would scale them again.
        Verificar_Posicion()
        Me.Left = intL
        Me.Top = intT
        txtCve.Text = ""
        strCve = ""
        ' Clearing mEmp means a dialog closed without Enter leaves the caller an empty value.
        mEmp = ""
        If Mid$(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                ' Order matters: Leer_Color reads cmbWebColor's items, and the row loop indexes
                ' intB3.
                Combo_Colores()
                Cargar_teclado()
                Exhibe_Teclado()
            End If
        End If
        If mRes = 1 Then
            Dim rf As New claseResizeForm
            rf.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub
    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn00.Click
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
    Private Sub Proceso_Enter()
        ' An empty entry is submitted as "0".
        If strCve = "" Then
            strCve = "0"
            txtCve.Text = strCve
        End If
        mEmp = strCve
        Me.Close()
    End Sub
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If Len(strCve) = 0 Then
        Else
            ' Drops the last character, e.g. "123" becomes "12"; nothing happens when empty.
            strCve = Mid(strCve, 1, Len(strCve) - 1)
            txtCve.Text = strCve
            Cursor_AlFinal()
        End If
    End Sub
    Private Sub frmPos_Usuario_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter, Tab and Esc are swallowed here, and any other non-digit, non-control key is
        ' rejected; only what remains reaches the Select below.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
        If Not e.Handled Then
            ' The key is always consumed and strCve is built by hand, so txtCve never edits
            ' itself.
            e.Handled = True
            Select Case e.KeyChar
                Case Chr(13)
                    Proceso_Enter()
                Case Chr(8)
                    If Len(strCve) = 0 Then
                    Else
                        strCve = Mid(strCve, 1, Len(strCve) - 1)
                        txtCve.Text = strCve
                        txtCve.Select(txtCve.Text.Length, 0)
                    End If
                Case Else
                    strCve = strCve + e.KeyChar.ToString()
                    txtCve.Text = strCve
                    txtCve.Select(txtCve.Text.Length, 0)
            End Select
        End If
    End Sub
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Down arrow submits just like Enter.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Proceso_Enter()
        End If
    End Sub
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress

    End Sub
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        Try
            ' After the fourth character, e.g. "1234", an Enter key is sent to txtCve, whose
            ' KeyDown calls Proceso_Enter and closes the form; text starting with ";" or "%" is
            ' not auto-submitted.
            If txtCve.TextLength > 3 AndAlso txtCve.Text.Substring(0, 1) <> ";" AndAlso txtCve.Text.Substring(0, 1) <> "%" Then
                txtCve.Focus()
                SendKeys.Send("{ENTER}")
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
        ' DeselectAll leaves SelectionLength at 0, so the caret lands after the last character.
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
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
        ' Example: on a 1366x768 screen the width ratio is 1366/1024 and intL becomes
        ' CInt(564*1366/1024) = 752, while intT stays 123.
        f_WidthRatio = CSng(i_PresentWidth) / CSng(i_StandardWidth)
        f_HeightRatio = CSng(i_PresentHeight) / CSng(i_StandardHeight)
        intL = CInt(intL * f_WidthRatio)
        intT = CInt(intT * f_HeightRatio)
    End Sub
    Private Sub Cargar_teclado()
        ' The row's aBtn value picks the button, e.g. aBtn 11 restyles btn00 and 13 restyles
        ' btnEnter.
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
        Leer_BtnTeclado()
        For intI = 0 To davBas.Count - 1
            Try
                ' Each column is read in its own Try, so a missing or unconvertible value falls
                ' back to a default: no text, no image, text shown, white, size 4, bold.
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
            Asignar_BotonPanTeclado()
        Next
    End Sub
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            ' intTab is turned into a string and quoted, so the filter becomes aTab = '3'; rows
            ' come back in aBtn order.
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(intTab) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet()
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If Not dasBas Is Nothing Then
                davBas = New DataView
                ' The view is what Exhibe_Teclado loops over; if anything fails above, davBas is
                ' left as it was.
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
            ' An aBtn outside 1-13, or a slot left empty, makes every access throw, and each Try
            ' simply skips that property.
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            ' A value not starting with a drive letter and ":\" is taken as a colour name, and
            ' anything else as an image file path.
            If Mid$(strAdj, 2, 2) <> ":\" Then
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
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try
            ' aTamLet is an offset on a 6-point base, so the default 4 gives a 10-point font in
            ' mFuente.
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
        ' aExhTxt 0 shows the row's text and 1 clears it; any other value leaves the caption
        ' unchanged.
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
        If strValor.Trim = "" Then
            ' Blank input returns a fixed unquoted literal built from character codes, not a
            ' quoted string.
            PreparaStr = Chr(78) + Chr(85) + Chr(76) + Chr(76)
        Else
            ' Single quotes are doubled before wrapping, e.g. O'B becomes 'O''B'.
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        ' Names come from the KnownColor enumeration; Sorted reorders them, so lookups go by name,
        ' not index.
        Dim Colores() As String = [Enum].GetNames(GetType(Drawing.KnownColor))
        cmbWebColor.Items.AddRange(Colores)
        cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then Exit Sub
        ' Each item's text is turned back into a colour by name for its swatch.
        Dim ObjBrush As Brush = New SolidBrush(Color.FromName(cmbWebColor.Items(e.Index)))
        ' A 30-pixel framed swatch is drawn at the left, with the name at x 35.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(ObjBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        ObjBrush.Dispose()
        e.Graphics.DrawString(cmbWebColor.Items(e.Index), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Resetting to -1 first means a name not in the list leaves no selection instead
                ' of keeping the last match.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                ' With no selection Items(-1) throws and the colour becomes Nothing, so unknown
                ' names give no back colour.
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub
End Class
