' Collects a tip amount from an on-screen keypad or the keyboard and returns it through shared
' module variables: the accepted amount in mdecPro, the cash-tip flag in mPropEfe, and mSalir to
' tell whether the user left with the exit button. Digits build the buffer strCve, which is
' mirrored into txtCve; Proceso_Enter validates it, converts a quantity to money when mBolDlls is
' set, asks for confirmation and closes the form. When the permission flag and mExisteBotPer allow
' it, Load styles the keypad, the exit button and the percent button from rows of vwBas. That
' styling needs the color combo filled first, because color names are resolved through it. Each
' image loaded for a button is kept in lstImg and disposed when the form closes.
Imports System.Data
Imports System.Data.SqlClient

Public Class frmPos_AsignarPropina
    'Establecer conexión a la Base de Datos
    Dim cnnBDBas As New SqlConnection
    Dim cnnBDBas7 As New SqlConnection

    Dim dapBas7 As New SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlDataReader
    Dim cmdBas7 As New SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable

    Dim dapBas As New SqlDataAdapter
    Dim dasBas As New DataSet
    Dim darBas As SqlDataReader
    Dim cmdBas As New SqlCommand
    Dim strBas As String
    Dim davBas As New DataView
    Dim datBas As New DataTable

    ''' <summary>
    ''' Entry buffer that every keypad and key handler appends to before copying it into txtCve;
    ''' Proceso_Enter and btnPorc set it back from txtCve.Text.
    ''' </summary>
    Dim strCve As String
    Dim decProp As Decimal

    ''' <summary>
    ''' Form position designed for a 1024x768 screen; Verificar_Posicion rescales both values in
    ''' place before Load applies them.
    ''' </summary>
    Dim intL As Integer = 564
    Dim intT As Integer = 123

    Private f_HeightRatio As Single = 0
    Private f_WidthRatio As Single = 0

    Private i_StandardWidth As Integer = 1024
    Private i_StandardHeight As Integer = 768

    Private i_PresentWidth As Integer = Screen.PrimaryScreen.Bounds.Width
    Private i_PresentHeight As Integer = Screen.PrimaryScreen.Bounds.Height

    ''' <summary>
    ''' Indexed by the aBtn value of tab-3 rows, so slots 0 and 11 hold Nothing and a row pointing
    ''' there changes no button.
    ''' </summary>
    Dim intB3(14) As Button
    Private lstImg As New List(Of Image)

    ''' <summary>
    ''' Style fields shared between the row readers (Exhibe_Teclado, Asignar_Boton) and the appliers
    ''' (Asignar_BotonPanTeclado, Asignar_BotonPan, Exhibe_BtnRep), so the order of calls decides
    ''' which row's style a button receives.
    ''' </summary>
    Dim strTxt As String
    Dim strAdj As String
    Dim strImx As String
    Dim strImgX As String
    Dim strColor As Color
    ''' <summary>
    ''' Shared loop index: Asignar_Boton uses it as the row number of davBas7 and Exhibe_BtnRep as
    ''' the index into btn.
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
    Dim intSta As Integer

    ''' <summary>
    ''' Only index 1 of each array is used: intB7(1) is the exit button and btn(1) the percent
    ''' button.
    ''' </summary>
    Dim intB7(1) As Button
    Dim btn(1) As Button
    Dim intLet As Integer
    ''' <summary>
    ''' Upper bound of the loop in Load that styles btn entries, so only btn(1) is styled.
    ''' </summary>
    Dim intMaxRep As Integer = 1

    Private Sub frmPos_AsignarPropina_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Obtener la resolución de la pantalla y corregir posicion
        Verificar_Posicion()

        ' Verificar_Posicion has already scaled these, e.g. on a 1366-pixel-wide screen 564
        ' becomes 752 (564 × 1366 / 1024 ≈ 752.4), and 123 stays 123 at a height of 768.
        Me.Left = intL
        Me.Top = intT

        'Asignar el tab
        intTab = 3

        ' 0 means the form was not left through btnSalir, which is the only place that sets 1.
        mSalir = 0

        txtCve.Text = ""
        strCve = ""

        ' In unit mode the label names the item from mNomPlu, because the entry is a quantity of
        ' that item rather than money.
        If mBolDlls Then
            Label1.Text = "Ingresar  PROPINA" & "   en   " & mNomPlu
        End If
        ' btn(1) must be bound before Exhibe_BtnRep styles it below.
        Cargar_Btn()

        ' Character 61 of mVecPos turns on database button styling; without it every button keeps
        ' its designer look.
        If (Mid(mVecPos, 61, 1)) = "1" Then  'Existe Botón de Permiso
            If mExisteBotPer Then
                ' Fills the color combo first, because Leer_Color resolves each color name by
                ' selecting it in this combo.
                Combo_Colores()
                Cargar_teclado()
                Exhibe_Teclado()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()

                'Asignar Botones de Repartidores'
                intI = 64
                intSta = 1
                ' Reads row 64 of the tab-7 view into the shared style fields, taking the defaults
                ' for any field it cannot read, and applies them to intB7(intBtn); the loop below
                ' reuses the same fields for the percent button.
                Asignar_Boton()
                intSta = 0

                For intI = 1 To intMaxRep
                    Exhibe_BtnRep()
                Next
            End If
        End If

        'Redimensionar Pantalla
        If mRes = 1 Then
            ' When mRes is 1, the controls are rescaled to mWidht by mHeight after styling is
            ' done.
            Dim ff As claseResizeForm = New claseResizeForm
            ff.ResizeForm(Me, mWidht, mHeight)
        End If

        ' Character 153 of mVecPos decides whether the cash-tip toggle is offered at all.
        If Mid(mVecPos, 153, 1) = "1" Then
            btnPropEfe.Visible = True
        Else
            btnPropEfe.Visible = False
        End If

        ' Each opening starts with the tip not marked as cash, and the button colors are reset to
        ' match, since Proceso_Enter reads the state back from BackColor.
        mPropEfe = False

        btnPropEfe.BackColor = Color.White
        btnPropEfe.ForeColor = Color.Black

    End Sub

    ''' <summary>
    ''' Appends the point without checking for an earlier one; a text such as "1.2.3" then fails
    ''' CDec in Proceso_Enter and counts as 0.
    ''' </summary>
    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPunto.Click
        'Agregar un punto decimal a la cve y desplegar en textBox
        strCve = strCve & "."
        Asignar_txtCve()

    End Sub

    ''' <summary>
    ''' Each digit handler from 0 to 9 appends one character, then Asignar_txtCve shows the buffer
    ''' and returns focus with the caret at the end.
    ''' </summary>
    Private Sub btn0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn0.Click
        'Agregar un cero a la cve y desplegar en textBox
        strCve = strCve & "0"
        Asignar_txtCve()

    End Sub

    Private Sub btn1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn1.Click
        'Agregar uno a la cve y desplegar en textBox
        strCve = strCve & "1"
        Asignar_txtCve()

    End Sub

    Private Sub btn2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn2.Click
        'Agregar dos a la cve y desplegar en textBox
        strCve = strCve & "2"
        Asignar_txtCve()

    End Sub

    Private Sub btn3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn3.Click
        'Agregar tres a la cve y desplegar en textBox
        strCve = strCve & "3"
        Asignar_txtCve()

    End Sub

    Private Sub btn4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn4.Click
        'Agregar cuatro a la cve y desplegar en textBox
        strCve = strCve & "4"
        Asignar_txtCve()

    End Sub

    Private Sub btn5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn5.Click
        'Agregar cinco a la cve y desplegar en textBox
        strCve = strCve & "5"
        Asignar_txtCve()

    End Sub

    Private Sub btn6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn6.Click
        'Agregar seis a la cve y desplegar en textBox
        strCve = strCve & "6"
        Asignar_txtCve()

    End Sub

    Private Sub btn7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn7.Click
        'Agregar siete a la cve y desplegar en textBox
        strCve = strCve & "7"
        Asignar_txtCve()

    End Sub

    Private Sub btn8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn8.Click
        'Agregar ocho a la cve y desplegar en textBox
        strCve = strCve & "8"
        Asignar_txtCve()

    End Sub

    Private Sub btn9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn9.Click
        'Agregar nueve a la cve y desplegar en textBox
        strCve = strCve & "9"
        Asignar_txtCve()

    End Sub

    Private Sub btnEnter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEnter.Click
        'Capturar el mdecPro y regresar al menu principal
        Proceso_Enter()

    End Sub

    ''' <summary>
    ''' Reads txtCve.Text rather than the buffer and stores it back in strCve, so the amount charged
    ''' is the one on screen.
    ''' </summary>
    Private Sub Proceso_Enter()
        strCve = txtCve.Text
        'VALIDAR QUE NO SEA CLAVE VACIA
        If strCve = "" Then
            ' An empty entry becomes "0", so confirming with nothing typed records a zero tip.
            strCve = "0"
            txtCve.Text = strCve
        End If

        Try
            ' Any text CDec rejects is taken as 0 instead of raising an error.
            mdecPro = CDec(txtCve.Text)
        Catch ex As Exception
            mdecPro = 0
        End Try

        ' In unit mode the entry is a quantity: mdecProX keeps it and mdecPro becomes money, e.g.
        ' 2 units at a mdecPre1 of 15.50 gives 31.00.
        If mBolDlls Then
            'Dividir el total del platillo en proceso entre precio del platillo
            mdecProX = mdecPro
            mdecPro = mdecPro * mdecPre1
        End If

        ' Amounts over 999,999.99 show a message and leave the form open for a new entry.
        If CDbl(mdecPro) > 999999.99 Then
            mMsg1 = "Importe mayor a  999,999.99"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()

            txtCve.Focus()
            txtCve.Focus()
            Exit Sub
        End If

        ' The amount is shown with separators, e.g. 1234.5 appears as "1,234.50".
        mMsg1 = "Confirmar propina de  " & Format(mdecPro, "#,##0.00")
        mMsg1Aut = "CONFIRMAR  PROPINA"
        Exhibir_Confirmacion()
        ' A value of 1 in mintBtnRes after the dialog counts as acceptance; any other value
        ' returns to entry while mdecPro keeps the value just computed.
        If mintBtnRes = 1 Then
            If btnPropEfe.BackColor = Color.White Then
                mPropEfe = False
            Else
                mPropEfe = True
            End If
            Me.Close()
            Exit Sub
        Else
            txtCve.Focus()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Shows frmPos_Mensaje modally with the message globals set just before the call, and disposes
    ''' it after it closes.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPos_Mensaje
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same pattern as Exhibir_Mensaje, for frmPos_Confirmar; the caller reads mintBtnRes
    ''' afterwards.
    ''' </summary>
    Private Sub Exhibir_Confirmacion()
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPos_Confirmar
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Does nothing on an empty buffer; otherwise drops the last character, e.g. "12.5" becomes
    ''' "12.".
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        'Eliminar el último caracter de la cve y desplegar en textBox
        If Len(strCve) = 0 Then Exit Sub
        strCve = Mid(strCve, 1, Len(strCve) - 1)
        txtCve.Text = strCve
        Cursor_AlFinal()

    End Sub

    ''' <summary>
    ''' The first block swallows CR, Tab and Esc and lets through only digits, the point and other
    ''' control keys.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        'Admite punto decimal
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True  'CR-Tab-Escape
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "." Then
            Else
                e.Handled = True   'Ignora caracteres no válidos.
            End If
        End If

        ' Each key that got through is also marked handled, so the TextBox never edits itself; the
        ' text is rebuilt from strCve and the caret moved to the end.
        If e.Handled = False Then
            e.Handled = True
            Select Case e.KeyChar
                Case Chr(13) 'ENTER
                    Proceso_Enter()
                    Exit Sub
                ' Backspace trims the buffer the same way as btnBack.
                Case Chr(8) 'BACKSPACE
                    If Len(strCve) = 0 Then Exit Sub
                    strCve = Mid(strCve, 1, Len(strCve) - 1)
                    txtCve.Text = strCve
                    txtCve.Select(txtCve.Text.Length, 0)
                    Exit Sub
            End Select

            ' Remaining control keys, such as Ctrl combinations, change nothing.
            If Char.IsControl(e.KeyChar) Then Exit Sub
            strCve = strCve & e.KeyChar.ToString
            txtCve.Text = strCve
            txtCve.Select(txtCve.Text.Length, 0)

        End If

    End Sub

    ''' <summary>
    ''' Enter and the Down arrow both submit from here, since KeyPress swallows the carriage return.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            Proceso_Enter()

        End If

    End Sub

    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        Cursor_AlFinal()

    End Sub

    ''' <summary>
    ''' After DeselectAll the selection length is 0, so SelectionStart lands at the end of the text;
    ''' focus returns so typing continues after a touch button.
    ''' </summary>
    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length

    End Sub

    ''' <summary>
    ''' Sets fixed coordinates for mAncho widths of 1024 and 1366; any other width leaves the
    ''' position unchanged.
    ''' </summary>
    Private Sub Verificar_Resolucion()
        'Obtener la resolución de la pantalla y ubica su página de origen
        Select Case mAncho
            Case 1024
                Me.Left = 564
                Me.Top = 123
                Exit Sub
            Case 1366
                Me.Left = 734
                Me.Top = 123
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' Treats the entry as a percentage of mdecTotCta, e.g. 10 on a bill of 250 gives 25.00; text
    ''' that CDec rejects gives 0.
    ''' </summary>
    Private Sub btnPorc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPorc.Click
        'Calcular porcentaje
        Try

            decProp = (CDec(txtCve.Text) / 100) * mdecTotCta
        Catch ex As Exception
            decProp = 0
        End Try
        'Proceso Importe
        If mBolDlls Then
            'Asigna Cantidad en Unidad de Venta
            Try
                decProp = decProp / mdecPre1
                decProp = Math.Round(decProp, 4)
            Catch ex As Exception

            End Try
        End If
        ' The result replaces both the box and the buffer; the user still confirms it with Enter.
        txtCve.Text = Format(decProp, "##0.00").ToString
        strCve = txtCve.Text

    End Sub

    ''' <summary>
    ''' Multiplies intL and intT in place by the ratio of the real screen to 1024x768, so it must
    ''' run only once for each opening of the form.
    ''' </summary>
    Private Sub Verificar_Posicion()
        Me.f_WidthRatio = CSng(Me.i_PresentWidth) / CSng(Me.i_StandardWidth)
        Me.f_HeightRatio = CSng(Me.i_PresentHeight) / CSng(Me.i_StandardHeight)
        intL = CInt(intL * Me.f_WidthRatio)
        intT = CInt(intT * Me.f_HeightRatio)

    End Sub

    ''' <summary>
    ''' Cancels: sets mSalir to 1 and clears the cash flag, but leaves mdecPro as it was.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click
        'Regresar al menu principal
        mPropEfe = False
        mSalir = 1
        Me.Close()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Array slot equals the aBtn value of tab-3 rows: slots 1–10 hold digits 0–9, 12 Back, 13
    ''' Enter and 14 the point, with 11 left empty.
    ''' </summary>
    Private Sub Cargar_teclado()
        'Asignar memoria a los botones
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
    ''' For each tab-3 row, reads the style fields with defaults (white text, size 4, bold, text
    ''' shown) and applies them to the button named by aBtn.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        'Leer Tabla de la Base de Datos
        Leer_BtnTeclado()
        'Desplegar la información de la Tabla
        For intI = 0 To davBas.Count - 1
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

            Asignar_BotonPanTeclado()

        Next intI

    End Sub

    ''' <summary>
    ''' PreparaStr turns intTab 3 into '3', so the query selects the keypad rows ordered by aBtn;
    ''' any failure is swallowed, and davBas keeps its previous view.
    ''' </summary>
    Private Sub Leer_BtnTeclado()
        Try
            'Conectarse a la base de datos
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()

            'Mandar llamar el SP que requiere el DataAdapter
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(CStr(intTab)) & " " & "ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)

            'Llenar el DataSet1 utilizando la sentencia sql  Fill() 
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")

            datBas = dasBas.Tables("tabBas")

            If Not dasBas Is Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView

                Exit Sub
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
    ''' Clears the image and color first, so a row with no usable style leaves the button at its
    ''' default; a slot that is Nothing or an index outside 0–14 only raises errors that the Try
    ''' blocks catch.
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
            ' A value starting with a drive letter and ":\" is taken as an image file path, and
            ' anything else as a KnownColor name.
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
                    ' Each loaded image is also added to lstImg so FormClosed can dispose it.
                    intB3(intBtn).BackgroundImage = Image.FromFile(strAdj)
                    lstImg.Add(intB3(intBtn).BackgroundImage)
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

            ' aTamLet is an offset: the default 4 gives a 10-point font in mFuente.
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

        ' aExhTxt 0 shows aTxt, and 1 blanks the text so only the color or image shows; any other
        ' value keeps the current text.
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

        intB7(1) = btnSalir

    End Sub

    ''' <summary>
    ''' Of the tab-7 rows only aBtn 58 is applied, to the exit button; intI stays on that row, so
    ''' Asignar_Boton reads the same row.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()

        Leer_BtnBas7()

        'Desplegar la información de la Tabla
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = CInt(davBas7.Item(intI).Item("aBtn"))
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58
                    intBtn = 1
                    Asignar_Boton()

            End Select

        Next intI

    End Sub

    ''' <summary>
    ''' Reads row intI of davBas7 into the shared style fields, with the same defaults as the
    ''' keypad, and then Asignar_BotonPan applies them to intB7(intBtn).
    ''' </summary>
    Private Sub Asignar_Boton()

        Try
            strTxt = davBas7.Item(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try

        Try
            strAdj = davBas7.Item(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try

        Try
            intExhTxt = CInt(davBas7.Item(intI).Item("aExhTxt"))
        Catch ex As Exception
            intExhTxt = 0
        End Try

        Try
            intLet = CInt(davBas7.Item(intI).Item("aLet"))
        Catch ex As Exception
            intLet = 1
        End Try

        Try
            intTamLet = CInt(davBas7.Item(intI).Item("aTamLet"))
        Catch ex As Exception
            intTamLet = 4
        End Try

        Try
            intNorNeg = CInt(davBas7.Item(intI).Item("aNorNeg"))
        Catch ex As Exception
            intNorNeg = 1
        End Try

        Asignar_BotonPan()

    End Sub

    ''' <summary>
    ''' Applies the same rules as Asignar_BotonPanTeclado, except that the text is set before the
    ''' font.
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
                lstImg.Add(intB7(intBtn).BackgroundImage)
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
    ''' Same query pattern as Leer_BtnTeclado, fixed to tab 7, filling davBas7.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            'Conectarse a la base de datos
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            'Mandar llamar el SP que requiere el DataAdapter
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(CStr(7)) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)

            'Llenar el DataSet1 utilizando la sentencia sql  Fill() 
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")

            datBas7 = dasBas7.Tables("tabBas7")

            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView

                Exit Sub
            End If

        Catch ex As Exception
        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' A blank value gives unquoted NULL; otherwise single quotes are doubled and the value
    ''' wrapped, e.g. 3 gives '3' and a'b gives 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Verifica si en la cadena de caracteres hay una comilla sencilla, para poder guardarla
        'o editarla en la Base de Datos.
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            'Duplica las comillas sencillas
            strValor = Replace(strValor, "'", "''")
            'Agregar las comillas sencillas al último y al primer caracter
            PreparaStr = "'" & strValor.Trim & "'"
        End If

    End Function

    Private Sub Combo_Colores()
        BindWebColors()

    End Sub

    ''' <summary>
    ''' Loads every KnownColor name, sorted, into the combo and switches it to owner drawing, so
    ''' each entry is painted with a swatch; Load calls it once per opening.
    ''' </summary>
    Private Sub BindWebColors()
        'Inherits my combobox with string objects and its default color
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        'get known color names with Reflection
        Dim knownColors As [String]() = [Enum].GetNames(GetType(KnownColor))

        cmbWebColor.Items.AddRange(knownColors)
        cmbWebColor.Sorted = True

    End Sub

    ''' <summary>
    ''' Index -1 comes when there is no item to paint, so nothing is drawn.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cmbWebColor.DrawItem
        'Draw Rectangle with background and default color
        If e.Index = -1 Then

            Exit Sub

        End If

        Dim WebColorBrush As Brush = New SolidBrush(Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))

        ' Draws a 30-pixel black frame, fills it one pixel inside with the named color, then
        ' writes the name at x = 35.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(WebColorBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        WebColorBrush.Dispose()
        e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)

        e.DrawFocusRectangle()

    End Sub

    ''' <summary>
    ''' Resolves strImgX to a Color through the combo: an empty name equals Nothing in VB and gives
    ''' Color.Empty, and a name not in the list leaves SelectedIndex at -1, so reading Items(-1)
    ''' fails and also gives Color.Empty.
    ''' </summary>
    Private Sub Leer_Color()
        'Obtener el color que está en el Combo
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        Else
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
        End If

    End Sub

    ''' <summary>
    ''' Styles btn(intI) from whatever the style fields last held, which in Load are the values read
    ''' by Asignar_Boton.
    ''' </summary>
    Private Sub Exhibe_BtnRep()

        Try
            btn(intI).BackgroundImage = Nothing
        Catch ex As Exception
        End Try

        Try
            btn(intI).BackColor = Nothing
        Catch ex As Exception
        End Try


        Select Case intLet
            Case 0
                btn(intI).ForeColor = Color.Black
            Case 1
                btn(intI).ForeColor = Color.White
        End Select

        ' Unlike the other appliers, a failed color or image load here explicitly sets the
        ' property back to empty.
        If Mid(strAdj, 2, 2) <> ":\" Then
            strImgX = strAdj
            Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
                btn(intI).BackColor = Nothing
            End Try

        Else
            Try
                btn(intI).BackgroundImage = Image.FromFile(strAdj)
                lstImg.Add(btn(intI).BackgroundImage)
            Catch ex As Exception
                btn(intI).BackgroundImage = Nothing
            End Try
        End If

        intTam = intTamLet + 6

        Select Case intNorNeg
            Case 0
                btn(intI).Font = New Font(mFuente, intTam, FontStyle.Regular)
            Case 1
                btn(intI).Font = New Font(mFuente, intTam, FontStyle.Bold)
        End Select

    End Sub

    ''' <summary>
    ''' Binds the percent button as the only entry styled by Exhibe_BtnRep.
    ''' </summary>
    Private Sub Cargar_Btn()
        btn(1) = btnPorc

    End Sub

    ''' <summary>
    ''' Toggles between white (not cash) and green (cash); Proceso_Enter reads this color back as
    ''' the state.
    ''' </summary>
    Private Sub btnPropEfe_Click(sender As Object, e As EventArgs) Handles btnPropEfe.Click
        If btnPropEfe.BackColor = Color.White Then
            btnPropEfe.BackColor = Color.Green
            btnPropEfe.ForeColor = Color.White
            mPropEfe = True
        Else
            btnPropEfe.BackColor = Color.White
            btnPropEfe.ForeColor = Color.Black
            mPropEfe = False
        End If

    End Sub

    Private Sub frmPos_AsignarPropina_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Images taken from lstImg are detached from their buttons before disposal, so no button
        ' is left holding a disposed image; the Nothing check covers the empty array slots.
        For Each b As Button In intB3.Concat(intB7).Concat(btn)
            If b IsNot Nothing AndAlso b.BackgroundImage IsNot Nothing AndAlso lstImg.Contains(b.BackgroundImage) Then b.BackgroundImage = Nothing
        Next
        For Each img As Image In lstImg
            img.Dispose()
        Next
        lstImg.Clear()

    End Sub

End Class
