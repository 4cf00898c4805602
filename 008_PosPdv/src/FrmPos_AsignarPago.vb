' This form takes a cash payment amount, shows the change due against mdecTotCta, and closes only
' when the amount covers that total. Digits from the on-screen keypad or the keyboard build up in
' strCve, which is copied into txtCve, and Calcular_cambio refreshes lblCam after each change. On
' Enter, Proceso_Enter checks length and range, leaves mdecImp, mdecImpPag and mdecImpCam for
' whoever opened the form, and shows frmPos_Mensaje when it rejects the amount. When the keypad
' option is on, Load reads button looks from vwBas (aTab 3 for the keypad, 7 for the dollar
' button) and applies them through the intB3 and intB7 arrays.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data

Public Class FrmPos_AsignarPago

    ''' <summary>
    ''' Connection for the keypad read in Leer_BtnTeclado; it is closed and disposed in that
    ''' method's Finally block.
    ''' </summary>
    Private cnnBDBas As New SqlClient.SqlConnection
    ''' <summary>
    ''' The fields ending in 7 do the same job as the ones below, but for the aTab 7 read in
    ''' Leer_BtnBas7.
    ''' </summary>
    Dim cnnBDBas7 As New SqlClient.SqlConnection
    Private dapBas7 As New SqlClient.SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlClient.SqlDataReader
    Private cmdBas7 As New SqlClient.SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable

    Private dapBas As New SqlClient.SqlDataAdapter
    Private dasBas As New DataSet
    Private darBas As SqlClient.SqlDataReader
    Private cmdBas As New SqlClient.SqlCommand
    Private strBas As String
    Private davBas As New DataView
    Private datBas As New DataTable

    ''' <summary>
    ''' strCve is the amount being typed. strAdj holds the aImg value of the row being applied.
    ''' </summary>
    Dim strCve, strAdj As String
    ''' <summary>
    ''' Scratch values for Calcular_cambio and btnPagDls.
    ''' </summary>
    Dim decPag, decCam As Decimal
    Dim bolPagDls As Boolean     'Pago en dollares
    ''' <summary>
    ''' Left and top for a 1024x768 screen. Verificar_Posicion scales them before Load uses them.
    ''' </summary>
    Dim intL As Integer = 564
    Dim intT As Integer = 123
    Dim f_HeightRatio, f_WidthRatio As Single
    Dim i_StandardWidth As Integer = 1024
    Dim i_StandardHeight As Integer = 768
    ''' <summary>
    ''' The screen size is read when the form is constructed, so Verificar_Posicion sees the size at
    ''' that moment.
    ''' </summary>
    Dim i_PresentWidth As Integer = Screen.PrimaryScreen.Bounds.Width
    Dim i_PresentHeight As Integer = Screen.PrimaryScreen.Bounds.Height

    ''' <summary>
    ''' Indexed by the aBtn value of a vwBas row. Slot 0 is never set and slot 11 is Nothing, so
    ''' rows with those numbers hit the empty Catch blocks in Asignar_BotonPanTeclado.
    ''' </summary>
    Dim intB3(14) As Button

    Private strTxt As String
    Private strImx As String
    Private strImgX As String
    Private strColor As Color
    ''' <summary>
    ''' These fields carry one database row at a time from the reading loops to the Asignar_
    ''' methods, so they are only valid inside the current loop pass.
    ''' </summary>
    Private intI, intTamLet, intNorNeg As Integer
    Private intTam, intNegBla, intPan, intBtn, intExhTxt, intTab As Integer
    ''' <summary>
    ''' Only slot 1 is filled. Exhibir_OtrosBotones maps aBtn 47 to it.
    ''' </summary>
    Private intB7(1) As Button
    Private intLet As Integer

    ''' <summary>
    ''' Verificar_Posicion must run before Left and Top are set, because it scales intL and intT.
    ''' intTab must be 3 before Exhibe_Teclado, since Leer_BtnTeclado filters on it. mdecImp starts
    ''' at 0, so closing the form without a valid Enter leaves it at 0.
    ''' </summary>
    Private Sub FrmPos_AsignarPago_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Verificar_Posicion()
        Me.Left = intL
        Me.Top = intT
        intTab = 3
        txtCve.Text = ""
        strCve = ""
        mdecImp = 0
        Label1.Text = "Ingresar  PAGO"
        lblCta.Text = ""
        lblCam.Text = ""
        lblCta.Text = Format(mdecTotCta, "#,##0.00").ToString
        'Verificar si está instalado el teclado
        If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer = True Then
            ' Combo_Colores must run before any button is styled, because Leer_Color finds color
            ' names among cmbWebColor's items.
            Call Combo_Colores()
            Call Cargar_teclado()
            Call Exhibe_Teclado()
            Call Cargar_OtrosBotones()
            Call Exhibir_OtrosBotones()
        End If
        ' When mRes is 1, the form and the mWidht and mHeight values are passed to
        ' claseResizeForm.ResizeForm after the buttons are styled.
        If mRes = 1 Then
            Dim oResizeForm As New claseResizeForm
            oResizeForm.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub

    ''' <summary>
    ''' Nothing stops a second point here. Text such as "1.2." then fails CDec, and both
    ''' Calcular_cambio and Proceso_Enter treat it as 0.
    ''' </summary>
    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPunto.Click
        strCve &= "."
        Call Asignar_txtCve()
    End Sub
    ''' <summary>
    ''' Each digit button appends its digit to strCve and then runs Asignar_txtCve. That updates the
    ''' text, the change label and the caret.
    ''' </summary>
    Private Sub btn0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn0.Click
        strCve &= "0"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        strCve &= "1"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        strCve &= "2"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        strCve &= "3"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        strCve &= "4"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        strCve &= "5"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        strCve &= "6"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        strCve &= "7"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        strCve &= "8"
        Call Asignar_txtCve()
    End Sub
    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        strCve &= "9"
        Call Asignar_txtCve()
    End Sub
    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Call Proceso_Enter()
    End Sub

    ''' <summary>
    ''' Reads txtCve.Text, which the input handlers keep equal to strCve. Empty input is shown and
    ''' treated as "0".
    ''' </summary>
    Private Sub Proceso_Enter()
        strCve = txtCve.Text
        If strCve = "" Then
            strCve = "0"
            txtCve.Text = strCve
        End If
        'Verificar máximo 9 dígitos
        If Len(strCve) > 9 Then
            mMsg1 = "Excede máximo de 9 dígitos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
            txtCve.Focus()
        Else
            Try
                mdecImp = CDec(txtCve.Text)
            Catch ex As Exception
                mdecImp = CDec(0)
            End Try
            ' "1000000" has only 7 characters, so it passes the length check but is stopped here.
            If mdecImp > 999999.99 Then
                mMsg1 = "Importe mayor a  999,999.99"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
                txtCve.Focus()
            Else
                Try
                    mdecImpPag = CDec(txtCve.Text)
                Catch ex As Exception
                    mdecImpPag = CDec(0)
                End Try
                ' lblCam is recalculated and then read back. When no change is due, the label is
                ' empty, CDec fails and mdecImpCam becomes 0. Example: total 85.50, paid 100 gives
                ' lblCam "14.50" and mdecImpCam 14.5.
                Call Calcular_cambio()
                Try
                    mdecImpCam = CDec(lblCam.Text)
                Catch ex As Exception
                    mdecImpCam = CDec(0)
                End Try
                ' A payment exactly equal to the total is accepted, with mdecImpCam 0.
                If mdecImpPag < mdecTotCta Then
                    mMsg1 = "Pago menor que la cuenta"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Call Exhibir_Mensaje()
                    txtCve.Focus()
                Else
                    Beep()
                    ' The form closes only on this path, so the caller can take mdecImpPag and
                    ' mdecImpCam as checked values.
                    Me.Close()
                End If
            End If
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Under Option Strict Off a non-zero length counts as True, so an empty strCve does
        ' nothing.
        If Len(strCve) Then
            strCve = Mid(strCve, 1, Len(strCve) - 1)
            txtCve.Text = strCve
            Call Cursor_AlFinal()
            ' Recalculates so lblCam follows the shorter amount.
            Call Calcular_cambio()
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Esc are swallowed here, so the Cr case below is never reached from this
        ' handler. Keyboard Enter is handled in txtCve_KeyDown instead.
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            ' Any other character that is not a digit, control character or point is dropped.
            If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "."c Then
                e.Handled = True
            End If
        End If
        If e.Handled = False Then
            ' Allowed keys are marked handled too, so the TextBox never inserts them itself.
            ' strCve stays the only source and is written back whole.
            e.Handled = True
            Select Case e.KeyChar
                Case ControlChars.Cr       '     Enter
                    Call Proceso_Enter()
                ' Unlike btnBack and the keypad buttons, neither this branch nor Case Else calls
                ' Calcular_cambio. Typed keys refresh lblCam only when Proceso_Enter runs.
                Case ControlChars.Back     '     Backspace
                    If Len(strCve) Then
                        strCve = Mid(strCve, 1, Len(strCve) - 1)
                        txtCve.Text = strCve
                        txtCve.Select((txtCve.Text.Length), 0)
                    End If
                Case Else
                    strCve &= e.KeyChar.ToString
                    txtCve.Text = strCve
                    txtCve.Select((txtCve.Text.Length), 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Enter or the Down arrow submits the amount.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Call Proceso_Enter()
        End If
    End Sub

    ''' <summary>
    ''' Shared last step for the keypad buttons after strCve has changed.
    ''' </summary>
    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        Call Calcular_cambio()
        Call Cursor_AlFinal()
    End Sub

    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        ' After DeselectAll the selection length is 0, so this puts the caret right after the last
        ' character.
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub

    ''' <summary>
    ''' Shows the message held in mMsg1, mMsg1Aut and mintMsgAut, which the caller sets first. A
    ''' form shown with ShowDialog is not disposed on close, so it is disposed here.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim oFrm As New frmPos_Mensaje
        oFrm.ShowDialog()
        oFrm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fixed positions for widths of 1024 and 1366. Any other mAncho leaves the position unchanged.
    ''' </summary>
    Private Sub Verificar_Resolucion()
        Dim Resol As Integer = mAncho
        Select Case Resol
            Case 1024
                Me.Left = 564
                Me.Top = 123
            Case 1366
                Me.Left = 734
                Me.Top = 123
        End Select
    End Sub

    Private Sub Verificar_Posicion()
        ' Example: a 1366x768 screen gives a width ratio of 1.334 and a height ratio of 1, so intL
        ' becomes 752 and intT stays 123.
        f_WidthRatio = CSng(i_PresentWidth) / CSng(i_StandardWidth)
        f_HeightRatio = CSng(i_PresentHeight) / CSng(i_StandardHeight)
        intL = intL * f_WidthRatio
        intT = intT * f_HeightRatio
    End Sub

    ''' <summary>
    ''' Change is only shown when it is positive. With a total of 85.50, text "100" shows "14.50",
    ''' while "80" or "85.50" leaves lblCam empty.
    ''' </summary>
    Private Sub Calcular_cambio()
        Try
            decPag = CDec(txtCve.Text)
        Catch ex As Exception
            decPag = CDec(0)
        End Try
        lblCam.Text = ""
        If decPag > 0 Then
            Try
                ' The Try covers a decimal overflow in the subtraction and gives 0 in that case.
                decCam = decPag - mdecTotCta
            Catch ex As Exception
                decCam = CDec(0)
            End Try
            If decCam > 0 Then
                lblCam.Text = Format(decCam, "#,##0.00").ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Treats the typed amount as dollars and replaces it with the amount converted at mdecTc.
    ''' Example: 20 at a rate of 17.25 becomes "345.00". Pressing it again multiplies the converted
    ''' value once more.
    ''' </summary>
    Private Sub btnPagDls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPagDls.Click
        Beep()
        Try
            decPag = CDec(txtCve.Text)
        Catch ex As Exception
            decPag = CDec(0)
        End Try
        decPag = decPag * mdecTc
        strCve = ""
        ' The format has no thousands separator, so the text stays within what CDec and the
        ' 9-character check read back.
        strCve = Format(decPag, "##0.00").ToString
        txtCve.Text = strCve
        Call Calcular_cambio()
        Call Cursor_AlFinal()
    End Sub

    ''' <summary>
    ''' Maps aBtn numbers to buttons: 1 to 10 are digits 0 to 9, 12 is Backspace, 13 is Enter and 14
    ''' is the point.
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
    ''' Copies each row's fields into the shared fields, using a default whenever a value cannot be
    ''' cast (for example a DBNull). It then applies them. The defaults are white bold lettering of
    ''' size 4, which becomes 10 points, with the text shown.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Call Leer_BtnTeclado()
        For intI = 0 To davBas.Count - 1
            Try
                intPan = CType(davBas(intI)("aTab"), Integer)
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtn = CType(davBas(intI)("aBtn"), Integer)
            Catch ex As Exception
                ' With aBtn missing, intBtn is 0, and intB3(0) is never set, so the row changes no
                ' button.
                intBtn = 0
            End Try
            Try
                strTxt = CType(davBas(intI)("aTxt").Trim, String)
            Catch ex As Exception
                strTxt = ""
            End Try
            Try
                strAdj = CType(davBas(intI)("aImg").Trim, String)
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = CType(davBas(intI)("aExhTxt"), Integer)
            Catch ex As Exception
                intExhTxt = 0
            End Try
            Try
                intNegBla = CType(davBas(intI)("aLet"), Integer)
            Catch ex As Exception
                intNegBla = 1
            End Try
            Try
                intTamLet = CType(davBas(intI)("aTamLet"), Integer)
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = CType(davBas(intI)("aNorNeg"), Integer)
            Catch ex As Exception
                intNorNeg = 1
            End Try
            Call Asignar_BotonPanTeclado()
        Next
    End Sub

    ''' <summary>
    ''' Fills davBas with vwBas rows for intTab, ordered by aBtn. Any exception is swallowed and
    ''' leaves davBas as it was.
    ''' </summary>
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE aTab = @aTab" & _
            " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            ' The tab number is sent as its string form, "3" for the keypad.
            dapBas.SelectCommand.Parameters.AddWithValue("@aTab", CStr(intTab))
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If Not dasBas Is Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If
        Catch excepcion As Exception
        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The old image and color are cleared first, so a row whose image or color cannot be applied
    ''' leaves the button with its default look. Each step has its own Try, so a missing button
    ''' makes each step fail quietly.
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
            ' An aImg value starting with a drive letter and ":\" is loaded as an image file. Any
            ' other value is taken as a color name.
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
                    intB3(intBtn).BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception
                End Try
            End If
            Try
                ' A value other than 0 or 1 leaves the lettering color unchanged.
                Select Case intNegBla
                    Case 0 'Letra: Negro
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1 'Letra: Blanco
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try
            ' aTamLet is an offset from 6 points. The default of 4 gives 10 points.
            intTam = intTamLet + 6
            Try
                Select Case intNorNeg
                    Case 0 'Normal
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Case 1 'Negrita
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        ' Values other than 0 and 1 keep the button's designed text.
        Select Case intExhTxt
            Case 0 'Muestra texto
                Try
                    intB3(intBtn).Text = strTxt
                Catch ex As Exception
                End Try
            Case 1 'No exhibe texto
                Try
                    intB3(intBtn).Text = ""
                Catch ex As Exception
                End Try
        End Select
    End Sub

    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnPagDls
    End Sub

    ''' <summary>
    ''' Only rows with aBtn 47 are applied. They are mapped to slot 1 of intB7 before Asignar_Boton
    ''' runs.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()
        Call Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = CType(davBas7(intI)("aBtn"), Integer)
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 47 'D L L S
                    intBtn = 1
                    ' Asignar_Boton reads davBas7(intI), so intI must still be the index of this
                    ' loop pass.
                    Call Asignar_Boton()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Uses the same field defaults as Exhibe_Teclado, but the lettering color goes into intLet.
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = CType(davBas7(intI)("aTxt").Trim, String)
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = CType(davBas7(intI)("aImg").Trim, String)
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = CType(davBas7(intI)("aExhTxt"), Integer)
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = CType(davBas7(intI)("aLet"), Integer)
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = CType(davBas7(intI)("aTamLet"), Integer)
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = CType(davBas7(intI)("aNorNeg"), Integer)
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Call Asignar_BotonPan()
    End Sub

    ''' <summary>
    ''' Unlike the keypad version, ForeColor, Text and Font are set without Try blocks. intBtn is
    ''' always 1 here, the one filled slot. A color or image that fails falls back to Nothing.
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
            Case 0  'Negro
                intB7(intBtn).ForeColor = Color.Black
            Case 1  'Blanco
                intB7(intBtn).ForeColor = Color.White
        End Select
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            strImgX = strAdj
            Call Leer_Color()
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
            Case 0  'Muestra texto
                intB7(intBtn).Text = strTxt
            Case 1  'No muestra texto
                intB7(intBtn).Text = ""
        End Select
        intTam = intTamLet + 6
        Select Case intNorNeg
            Case 0 'Normal
                intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
            Case 1 'Negrita
                intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
        End Select
    End Sub

    ''' <summary>
    ''' Same read as Leer_BtnTeclado, but the tab is fixed at 7 and the result goes into the fields
    ''' ending in 7.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            strBas7 = "SELECT * FROM vwBas WHERE aTab = @aTab" & _
            " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dapBas7.SelectCommand.Parameters.AddWithValue("@aTab", CStr(7))
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
        Catch excepcion As Exception
        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a quoted SQL text value. Blank or whitespace-only input gives NULL. Otherwise single
    ''' quotes are doubled and the value is trimmed and quoted, so "ab'c " becomes "'ab''c'".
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
        BindWebColors()
    End Sub

    ''' <summary>
    ''' Fills the combo with every KnownColor name, sorted and owner-drawn. Leer_Color uses it as
    ''' its name list.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim objColors As String() = [Enum].GetNames(GetType(System.Drawing.KnownColor))
        cmbWebColor.Items.AddRange(objColors)
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' An index of -1 comes with an empty combo, and there is nothing to draw.
        If e.Index = -1 Then
            Exit Sub
        Else
            ' Draws a 29-pixel swatch filled by Color.FromName, followed by the item's name.
            Dim objBrush As System.Drawing.Brush = New SolidBrush(Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))
            e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
            e.Graphics.FillRectangle(objBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
            objBrush.Dispose()
            e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
            e.DrawFocusRectangle()
        End If
    End Sub

    ''' <summary>
    ''' Turns a name into a Color by selecting it in cmbWebColor. In VB an empty string equals
    ''' Nothing, so an empty aImg gives Color Nothing.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                cmbWebColor.SelectedIndex = -1
                ' A name that is not one of the items leaves SelectedIndex at -1. Items(-1) then
                ' throws, and the Catch below sets strColor to Nothing.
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
