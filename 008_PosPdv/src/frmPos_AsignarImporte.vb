' Shows a numeric keypad dialog that collects an amount or a weight, checks it, and leaves the
' value in the shared mdecImp before it closes. On load it moves to a screen position scaled from
' a 1024x768 layout and sets the prompt according to mTit. It can also restyle the keypad buttons
' from vwBas rows. Keypad buttons and typed keys both build the entry in strCve, which is copied
' into txtCve after every change so the two stay equal. Enter, the Down arrow or the Enter button
' run Proceso_Enter, which either shows a message through frmPos_Mensaje and keeps the dialog
' open, or closes it.
Imports System.Data.SqlClient

Public Class frmPos_AsignarImporte

    ''' <summary>
    ''' ADO.NET objects used only by Leer_BtnTeclado; davBas keeps the rows it reads so that
    ''' Exhibe_Teclado can walk them.
    ''' </summary>
    Private cnnBDBas As New SqlConnection
    Private dapBas As New SqlDataAdapter
    Private dasBas As New DataSet
    Private darBas As SqlDataReader
    Private cmdBas As New SqlCommand
    Private strBas As String
    Private davBas As New DataView
    Private datBas As New DataTable

    ''' <summary>
    ''' Entry being built by buttons and keys; every change is copied into txtCve so that
    ''' Proceso_Enter, which reads txtCve.Text, sees the same value.
    ''' </summary>
    Dim strCve As String
    ''' <summary>
    ''' Position for a 1024x768 screen; Verificar_Posicion overwrites intL and intT with their
    ''' scaled values.
    ''' </summary>
    Dim intL As Integer = 564
    Dim intT As Integer = 123
    Private f_HeightRatio As Single = CSng(0)
    Private f_WidthRatio As Single = CSng(0)
    Private i_StandardWidth As Integer = 1024
    Private i_StandardHeight As Integer = 768
    Private i_PresentWidth As Integer = Screen.PrimaryScreen.Bounds.Width
    Private i_PresentHeight As Integer = Screen.PrimaryScreen.Bounds.Height

    ''' <summary>
    ''' Button slots indexed by the aBtn value of a vwBas row; Cargar_teclado fills them.
    ''' </summary>
    Private intB3(14) As Button
    ''' <summary>
    ''' These fields hold the settings of the current vwBas row while Exhibe_Teclado hands them to
    ''' Asignar_BotonPanTeclado.
    ''' </summary>
    Dim strTxt As String
    Dim strAdj As String
    Dim strImx As String
    Dim strImgX As String
    Dim strColor As Color
    Dim intI As Integer
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intPan As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intTab As Integer

    Private Sub frmPos_AsignarImporte_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The scaled position must be computed before Left and Top are assigned from intL and
        ' intT.
        Verificar_Posicion()
        Me.Left = intL
        Me.Top = intT
        ' Keypad rows for this dialog are the vwBas rows whose aTab is 3.
        intTab = 3

        txtCve.Text = ""
        strCve = ""
        ' Modes 0 and 3 clear mdecImp and ask for an amount; mode 1 keeps the incoming mdecImp as
        ' a possible preset weight; any other mTit leaves both the label and mdecImp unchanged.
        Select Case mTit
            Case 0
                mdecImp = 0
                Select Case mintCerPag
                    Case 1
                        Label1.Text = "Ingresar  IMPORTE     -     Total DEBE: " & Format(mdecTotDeb, "#,##0.00").ToString
                    Case Else
                        Label1.Text = "Ingresar  IMPORTE"
                End Select
            Case 1
                Label1.Text = "Ingresar  " & "PESO"
                ' A preset weight is written with three decimals (2.5 becomes "2.500") and
                ' submitted at once, so if it passes the checks the dialog closes without user
                ' input.
                If mBasMan = 0 Then
                    If mdecImp > 0 Then
                        strCve = Format(mdecImp, "#0.000").ToString
                        txtCve.Text = strCve
                        Proceso_Enter()
                    End If
                End If

            Case 3
                mdecImp = 0
                Label1.Text = "Ingresar  IMPORTE" & "       Certificado " & mNumCert
        End Select
        ' Styling runs only when the 61st character of mVecPos is "1". The colour list must be
        ' filled before any button is styled, and Cargar_teclado must map the slots before
        ' Exhibe_Teclado indexes them.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer Then
                Combo_Colores()
                Cargar_teclado()
                Exhibe_Teclado()
            End If
        End If
        If mRes = 1 Then
            Dim _FormResizer As New claseResizeForm()
            _FormResizer.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub

    ''' <summary>
    ''' Points are appended without checking for an earlier one; text that CDec cannot read, such as
    ''' "1.2.3", reaches Proceso_Enter and becomes 0.
    ''' </summary>
    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPunto.Click
        strCve = strCve & "."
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

    ''' <summary>
    ''' Empty input is taken as 0 and accepted, so the dialog closes with mdecImp = 0.
    ''' </summary>
    Private Sub Proceso_Enter()
        strCve = txtCve.Text
        If strCve = "" Then
            strCve = "0"
            txtCve.Text = strCve
        End If
        ' The length counts every character, including the point: "1234.5678" (9) passes, while
        ' "12345.6789" (10) is rejected and the form stays open.
        If Len(strCve) > 9 Then
            mMsg1 = "Excede máximo de 9 dígitos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            txtCve.Focus()
            GoTo salirEnter
        End If
        Try
            mdecImp = CDec(txtCve.Text)
        Catch ex As Exception
            mdecImp = 0
        End Try
        ' Example: "1000000" passes the length check with 7 characters, but 1,000,000 exceeds
        ' 999,999.99, so a message appears and the form stays open.
        If CDbl(mdecImp) > 999999.99 Then
            mMsg1 = "Importe mayor a  999,999.99"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            txtCve.Focus()
            GoTo salirEnter
        End If
        ' After Close, mdecImp holds the accepted value for the caller.
        Beep()
        Me.Close()

salirEnter:
        Exit Sub

    End Sub

    ''' <summary>
    ''' Removes the last character; nothing happens when the entry is empty.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If Len(strCve) <> 0 Then
            strCve = Mid(strCve, 1, Len(strCve) - 1)
            txtCve.Text = strCve
            Cursor_AlFinal()
        End If
    End Sub

    ''' <summary>
    ''' The first block swallows Enter, Tab and Esc and rejects anything that is not a digit,
    ''' control character or point, so Enter is acted on in txtCve_KeyDown. Accepted keys are marked
    ''' handled as well, and the text is rebuilt from strCve, so the box can never differ from
    ''' strCve; the caret is then put at the end.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "."c Then
            Else
                e.Handled = True
            End If
        End If
        If e.Handled = False Then
            e.Handled = True
            Select Case e.KeyChar
                Case ControlChars.Cr
                    Proceso_Enter()
                Case ControlChars.Back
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

    ''' <summary>
    ''' Both Enter and the Down arrow submit the entry.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Proceso_Enter()
        End If
    End Sub

    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        Cursor_AlFinal()
    End Sub

    ''' <summary>
    ''' DeselectAll makes SelectionLength 0, so SelectionStart becomes the text length and the caret
    ''' sits after the last character.
    ''' </summary>
    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub

    ''' <summary>
    ''' Callers set mMsg1, mMsg1Aut and mintMsgAut before calling. The dialog is modal, so
    ''' Proceso_Enter continues only after it closes, and a new instance is created and disposed
    ''' each time.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim _Form As New frmPos_Mensaje
        _Form.ShowDialog()
        _Form.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Picks fixed positions for an mAncho of 1024 or 1366; any other width keeps the current
    ''' position.
    ''' </summary>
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

    ''' <summary>
    ''' Example: on a 1366x768 screen the width ratio is 1.333984, so intL becomes CInt(564 ×
    ''' 1.333984) = 752 and intT stays 123. The values are scaled in place, so the method must run
    ''' only once per load.
    ''' </summary>
    Private Sub Verificar_Posicion()
        f_WidthRatio = CSng(i_PresentWidth) / CSng(i_StandardWidth)
        f_HeightRatio = CSng(i_PresentHeight) / CSng(i_StandardHeight)
        intL = CInt(intL * f_WidthRatio)
        intT = CInt(intT * f_HeightRatio)
    End Sub

    ''' <summary>
    ''' Slots 1 to 10 hold digits 0 to 9, 12 Back, 13 Enter and 14 the point. Slots 0 and 11 hold no
    ''' button, so rows with those aBtn values, or values above 14, raise exceptions that
    ''' Asignar_BotonPanTeclado swallows, and nothing changes.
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
        intB3(11) = Nothing
        intB3(12) = btnBack
        intB3(13) = btnEnter
        intB3(14) = btnPunto
    End Sub

    ''' <summary>
    ''' Each column is read separately, and a missing or unreadable value gets its own default; with
    ''' every default, the text is white, bold and 10-point.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()
        For intI = 0 To davBas.Count - 1
            Try
                intPan = davBas.Item(intI)("aTab")
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtn = davBas.Item(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strTxt = davBas.Item(intI)("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            Try
                strAdj = davBas.Item(intI)("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = davBas.Item(intI)("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try
            Try
                intNegBla = davBas.Item(intI)("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try
            Try
                intTamLet = davBas.Item(intI)("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas.Item(intI)("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try
            Asignar_BotonPanTeclado()
        Next
    End Sub

    ''' <summary>
    ''' On any failure the method returns without replacing davBas. The Finally block closes and
    ''' disposes the connection whether or not the query worked.
    ''' </summary>
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()

            ' intTab 3 gives "aTab = '3'"; ordering by aBtn styles the buttons in slot order.
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(intTab) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")

            If Not dasBas Is Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If
        Catch ex As Exception
            Exit Sub
        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The image and colour are cleared first so no earlier styling remains, and each assignment
    ''' has its own Try so one bad value does not stop the rest.
    ''' </summary>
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
            ' Only a value starting with a drive letter and ":\" is loaded as an image file.
            ' Anything else is taken as a colour name.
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
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = System.Drawing.Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = System.Drawing.Color.White
                End Select
            Catch ex As Exception
            End Try
            ' Example: the default aTamLet of 4 gives a 10-point mFuente font; aNorNeg 0 means
            ' regular, 1 bold, and any other value keeps the current font.
            intTam = intTamLet + 6
            Try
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
        ' aExhTxt 0 shows the row's text, 1 leaves the button blank for image-only use, and other
        ' values keep the current caption.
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
    ''' Blank input becomes an unquoted NULL; otherwise single quotes are doubled and the trimmed
    ''' value is quoted, so "3" becomes "'3'".
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    ''' <summary>
    ''' Fills the list with every KnownColor name; Leer_Color matches colour names against this
    ''' list.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim webColors As String() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(webColors)
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
    End Sub

    ''' <summary>
    ''' The name is matched through the combo box, which selects an item only on an exact string
    ''' match: "Red" is found, but "red" leaves SelectedIndex at -1. Items(-1) then throws, so
    ''' strColor becomes Nothing (Color.Empty), and the button falls back to its inherited
    ''' background.
    ''' </summary>
    Private Sub Leer_Color()

        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

End Class
