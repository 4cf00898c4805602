' Collects up to four short memo lines on a touch-screen form and hands them back through mMemo,
' with mintBtnRes as the accept flag. Input comes from on-screen letter and number buttons or from
' the physical keyboard. Every edit goes through the strTxt buffer of the active line, whose index
' intSel is shared by the key handlers, the on-screen keys and the Enter and line-select logic;
' the text box is rewritten from the buffer after each change. When custom buttons are enabled,
' styling rows read from vwBas are applied to the exit, accept, numeric and letter buttons, and
' colours are resolved by name through the owner-drawn cmbWebColor list. The field intI is both a
' loop counter and the row or button index these styling routines read, so their call order
' matters.
Imports System.Data.SqlClient

Public Class frmPos_AsignarMemo

    'Declara las conexiones
    Private cnnBDPdv As New SqlConnection
    Private cnnBDImp As New SqlConnection
    Private cnnBDCli As New SqlConnection
    Private cnnBDBas7 As New SqlConnection
    Private cnnBDBas As New SqlConnection

    'Declara los Objetos de Busque
    Private dapBas As New SqlDataAdapter
    Private dasBas As New DataSet
    Private darBas As SqlDataReader
    Private cmdBas As New SqlCommand
    Private strBas As String
    Private davBas As New DataView
    Private datBas As New DataTable

    ''' <summary>
    ''' The same set for the aTab 7 rows read by Leer_BtnBas7; davBas7 stays in use after the read,
    ''' both in Exhibir_OtrosBotones and in the Load step that styles the letter keys.
    ''' </summary>
    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable

    Private dapPdv As New SqlDataAdapter
    Private cmdPdv As New SqlCommand
    Private darPdv As SqlDataReader
    Private dasPdv As New DataSet
    Private strPdv As String

    Private dapCli As New SqlDataAdapter
    Private cmdCli As New SqlCommand
    Private darCli As SqlDataReader
    Private dasCli As New DataSet
    Private davCli As New DataView
    Private datCli As New DataTable
    Private strCli As String

    Private dapImp As New SqlDataAdapter
    Private cmdImp As New SqlCommand
    Private darImp As SqlDataReader
    Private dasImp As New DataSet
    Private davImp As New DataView
    Private datImp As New DataTable
    Private strImp As String

    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand
    Dim decCan As Decimal
    Dim decImp As Decimal
    ''' <summary>
    ''' intSel is the 1-based index of the memo line being edited, kept between 1 and 4, and it
    ''' picks both strTxt and txtTxt; index 0 of those arrays is never filled.
    ''' </summary>
    Dim intSel As Integer
    ''' <summary>
    ''' intI is shared: it is the loop counter in several routines, and also the row index read by
    ''' Asignar_Boton7 and the button index styled by Exhibe_BtnRep.
    ''' </summary>
    Dim intI As Integer
    Dim intBtnLet(28) As Button
    Dim intBtnNum(11) As Button
    Dim strCve As String
    Dim strNom As String
    Dim strDom As String
    Dim strCol As String
    Dim strCiu As String
    Dim strEdo As String
    Dim strCp As String
    Dim strTel As String
    Dim strCel As String
    Dim strEma As String
    ''' <summary>
    ''' strTxt holds the text of each memo line as built by keystrokes; the matching txtTxt box is
    ''' overwritten from it after every edit, so the buffer, not the box, is what gets edited.
    ''' </summary>
    Dim strTxt(4) As String
    Dim txtTxt(4) As TextBox
    Dim btnSel(4) As Button
    Dim strLin1 As String
    Dim strLin2 As String
    Dim strLin3 As String
    Dim strLin4 As String
    Dim strFechaG As String
    Dim strMsg As String
    ''' <summary>
    ''' strLetra carries the character of the pressed on-screen key into Asignar_Valor.
    ''' </summary>
    Dim strLetra As String
    Dim Bload As Boolean = True

    Dim bolExiste As Boolean
    Dim bolCamSeg As Boolean
    ''' <summary>
    ''' Snapshot of the four memos; Verificar_CambiosSeg and Asignar_VecSeg compare the boxes
    ''' against these values to detect and describe changes.
    ''' </summary>
    Dim strMemo1Seg As String
    Dim strMemo2Seg As String
    Dim strMemo3Seg As String
    Dim strMemo4Seg As String
    Dim datFec As Date
    ''' <summary>
    ''' Maximum memo length: on-screen keys stop adding characters at this length, and Proceso_Salir
    ''' cuts longer memos to it.
    ''' </summary>
    Dim intMaxCar As Integer = 24

    ''' <summary>
    ''' intB7 slots 1 and 2 are btnSalir and btnAutMem; slot 0 stays empty, so styling aimed at
    ''' index 0 throws and is swallowed by the surrounding Try blocks.
    ''' </summary>
    Dim intB7(2) As Button
    ''' <summary>
    ''' intB3 maps the aBtn numbers of the keypad styling rows to buttons: 1 is btn0, 2 to 10 are
    ''' btn1 to btn9, 12 is btnBack and 13 is btnEnter; 11 is left empty.
    ''' </summary>
    Dim intB3(13) As Button
    ''' <summary>
    ''' btn holds the 31 letter and symbol keys that Exhibe_BtnRep styles in one pass.
    ''' </summary>
    Dim btn(31) As Button
    ''' <summary>
    ''' Styling values of the current vwBas row, filled by Asignar_Boton7 or Exhibe_Teclado and read
    ''' by the Asignar_BotonPan routines and Exhibe_BtnRep; they persist between calls, so the
    ''' letter-key pass reuses whatever row was read last.
    ''' </summary>
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intLet As Integer
    Dim intSta As Integer
    Dim strTxt7 As String
    Dim strAdj As String
    Dim strImgX As String
    Dim strTxtT As String
    Dim strColor As System.Drawing.Color
    Dim intMaxRep As Integer = 31

    'Cargar
    Private Sub frmPos_AsignarMemo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The control arrays must be filled first, because Inicializar_Campos enables and focuses
        ' controls through txtTxt and btnSel.
        Cargar_Letras()
        Cargar_Numeros()
        Cargar_TextBox()
        Cargar_Botones()
        Inicializar_Campos()
        Bload = False
        ' Custom button styling runs only when character 61 of mVecPos is "1" and mExisteBotPer is
        ' set; otherwise the designer look is kept.
        If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer Then
            ' The colour list must be filled before any styling call, because Leer_Color resolves
            ' colour names by selecting them in cmbWebColor.
            Combo_Colores()
            Cargar_OtrosBotones()
            Exhibir_OtrosBotones()
            Cargar_teclado()
            Exhibe_Teclado()
            Cargar_Btn()
            ' Row 4 (the fifth row) of the aTab 7 view is read into the shared styling fields, and
            ' Asignar_Boton7 also reapplies it to intB7(intBtn), with intBtn left over from the
            ' last row of Exhibir_OtrosBotones; if the view has fewer rows, each field falls back
            ' to its default.
            intI = 4
            intSta = 1
            Asignar_Boton7()
            intSta = 0
            ' Each letter key then takes the colour, image, text colour and font of that same row;
            ' for example, aTamLet 4 with aNorNeg 1 gives every key a 10-point bold font.
            For intI = 1 To intMaxRep
                Exhibe_BtnRep()
            Next intI
        End If

        'Redmensionar solo si la resolucion de pantalla del usuario es diferente de 1024 X 768
        If mRes = 1 Then
            Dim claResize As New claseResizeForm
            claResize.ResizeForm(Me, mWidht, mHeight)
            'Centrar la pantalla
            Me.CenterToScreen()
        End If
        ' Focus lands on the first memo, which is the only box Inicializar_Campos leaves enabled.
        txtMem1.Focus()
    End Sub

    'Valida si presiono enter
    Private Sub txtCve_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Enter and the Down arrow both advance to the next box through Proceso_Clave.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then Proceso_Clave()
    End Sub

    'Valida si los caracteres son numericos
    Private Sub txtCve_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Return, Tab and Escape are swallowed here so they never reach the box; navigation is
        ' handled in KeyDown.
        If e.KeyChar = Chr(Keys.Return) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            ' Digits and control keys such as Backspace pass through; every other character is
            ' discarded.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then Else e.Handled = True
        End If
    End Sub

    'Valida si presiono enter
    Private Sub txtNom_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMem1.KeyPress
        ' Marking the key as handled stops the TextBox from editing itself. Instead, the buffer of
        ' the active line is edited and written back, which always puts new characters at the end,
        ' wherever the caret is. Because it edits strTxt(intSel), it relies on the focused box
        ' being the active one.
        e.Handled = True
        Select Case e.KeyChar
            Case Chr(Keys.Enter)
                Proceso_Enter()
            Case Chr(Keys.Back)
                ' A non-empty length converts to True, so Backspace on an empty line does nothing;
                ' otherwise "ABC" becomes "AB" and the caret moves to the end.
                If Len(strTxt(intSel)) Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
                End If
            Case Else
                ' Control characters other than Enter and Backspace are ignored. No length limit
                ' applies when typing on the keyboard; Proceso_Salir trims longer memos.
                If Char.IsControl(e.KeyChar) Then Exit Select
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
        End Select
    End Sub

    'Valida si presiono enter
    Private Sub txtDom_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMem2.KeyPress
        e.Handled = True
        Select Case e.KeyChar
            Case Chr(Keys.Enter)
                Proceso_Enter()
            Case Chr(Keys.Back)
                If Len(strTxt(intSel)) Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
                End If
            Case Else
                If Char.IsControl(e.KeyChar) Then Exit Select
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
        End Select
    End Sub

    'Valida si presiono enter
    Private Sub txtCol_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMem3.KeyPress
        e.Handled = True
        Select Case e.KeyChar
            Case Chr(Keys.Enter)
                Proceso_Enter()
            Case Chr(Keys.Back)
                If Len(strTxt(intSel)) Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
                End If
            Case Else
                If Char.IsControl(e.KeyChar) Then Exit Select
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
        End Select
    End Sub

    'Valida si presiono enter
    Private Sub txtCiu_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMem4.KeyPress
        e.Handled = True
        Select Case e.KeyChar
            Case Chr(Keys.Enter)
                Proceso_Enter()
            Case Chr(Keys.Back)
                If Len(strTxt(intSel)) Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
                End If
            Case Else
                If Char.IsControl(e.KeyChar) Then Exit Select
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
        End Select
    End Sub

    'Valida si presiono enter
    Private Sub txtCp_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
        Select Case e.KeyChar
            Case Chr(Keys.Enter)
                Proceso_Enter()
            Case Chr(Keys.Back)
                If Len(strTxt(intSel)) Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
                End If
            ' Unlike the four memo handlers, this Else branch also appends control characters to
            ' the buffer.
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
        End Select
    End Sub

    'Valida si presiono enter
    Private Sub txtEdo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
        Select Case e.KeyChar
            Case Chr(Keys.Enter)
                Proceso_Enter()
            Case Chr(Keys.Back)
                If Len(strTxt(intSel)) Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
                End If
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
        End Select
    End Sub

    'Valida si presiono enter
    Private Sub txtEma_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
        Select Case e.KeyChar
            Case Chr(Keys.Enter)
                Proceso_Enter()
            Case Chr(Keys.Back)
                If Len(strTxt(intSel)) Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
                End If
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
        End Select
    End Sub

    'Valida si presiono enter
    Private Sub txtTel_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
        Select Case e.KeyChar
            Case Chr(Keys.Enter)
                Proceso_Enter()
            Case Chr(Keys.Back)
                If Len(strTxt(intSel)) Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
                End If
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
        End Select
    End Sub

    'Valida si presiono enter
    Private Sub txtCel_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
        Select Case e.KeyChar
            Case Chr(Keys.Enter)
                Proceso_Enter()
            Case Chr(Keys.Back)
                If Len(strTxt(intSel)) Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
                End If
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
        End Select
    End Sub

    Private Sub txtLin1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
        Select Case e.KeyChar
            Case Chr(Keys.Enter)
                Proceso_Enter()
            Case Chr(Keys.Back)
                If Len(strTxt(intSel)) Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
                End If
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
        End Select
    End Sub

    'Valida si presiono enter
    Private Sub txtLin2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
        Select Case e.KeyChar
            Case Chr(Keys.Enter)
                Proceso_Enter()
            Case Chr(Keys.Back)
                If Len(strTxt(intSel)) Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
                End If
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
        End Select
    End Sub

    'Valida si presiono enter
    Private Sub txtLin3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
        Select Case e.KeyChar
            Case Chr(Keys.Enter)
                Proceso_Enter()
            Case Chr(Keys.Back)
                If Len(strTxt(intSel)) Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
                End If
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
        End Select
    End Sub

    'Valida si presiono enter
    Private Sub txtLin4_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
        Select Case e.KeyChar
            Case Chr(Keys.Enter)
                Proceso_Enter()
            Case Chr(Keys.Back)
                If Len(strTxt(intSel)) Then
                    strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
                    txtTxt(intSel).Text = strTxt(intSel)
                    txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
                End If
            Case Else
                strTxt(intSel) = strTxt(intSel) & e.KeyChar.ToString
                txtTxt(intSel).Text = strTxt(intSel)
                txtTxt(intSel).Select((txtTxt(intSel).Text.Length), 0)
        End Select
    End Sub

    ''' <summary>
    ''' Each letter key stores its character in strLetra and lets Asignar_Valor append it to the
    ''' active line, subject to the intMaxCar limit.
    ''' </summary>
    Private Sub btnQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQ.Click
        strLetra = "Q"
        Asignar_Valor()
    End Sub

    Private Sub btnW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnW.Click
        strLetra = "W"
        Asignar_Valor()
    End Sub

    Private Sub btnE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnE.Click
        strLetra = "E"
        Asignar_Valor()
    End Sub

    Private Sub btnR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR.Click
        strLetra = "R"
        Asignar_Valor()
    End Sub

    Private Sub btnT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnT.Click
        strLetra = "T"
        Asignar_Valor()
    End Sub

    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY.Click
        strLetra = "Y"
        Asignar_Valor()
    End Sub

    Private Sub btnU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnU.Click
        strLetra = "U"
        Asignar_Valor()
    End Sub

    Private Sub btnI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnI.Click
        strLetra = "I"
        Asignar_Valor()
    End Sub

    Private Sub btnO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnO.Click
        strLetra = "O"
        Asignar_Valor()
    End Sub

    Private Sub btnP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnP.Click
        strLetra = "P"
        Asignar_Valor()
    End Sub

    Private Sub btnA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnA.Click
        strLetra = "A"
        Asignar_Valor()
    End Sub

    Private Sub btnS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS.Click
        strLetra = "S"
        Asignar_Valor()
    End Sub

    Private Sub btnD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnD.Click
        strLetra = "D"
        Asignar_Valor()
    End Sub

    Private Sub btnF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF.Click
        strLetra = "F"
        Asignar_Valor()
    End Sub

    Private Sub btnG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG.Click
        strLetra = "G"
        Asignar_Valor()
    End Sub

    Private Sub btnH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnH.Click
        strLetra = "H"
        Asignar_Valor()
    End Sub

    Private Sub btnJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJ.Click
        strLetra = "J"
        Asignar_Valor()
    End Sub

    Private Sub btnK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnK.Click
        strLetra = "K"
        Asignar_Valor()
    End Sub

    Private Sub btnL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnL.Click
        strLetra = "L"
        Asignar_Valor()
    End Sub

    Private Sub btnZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZ.Click
        strLetra = "Z"
        Asignar_Valor()
    End Sub

    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        strLetra = "X"
        Asignar_Valor()
    End Sub

    Private Sub btnC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC.Click
        strLetra = "C"
        Asignar_Valor()
    End Sub

    Private Sub btnV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnV.Click
        strLetra = "V"
        Asignar_Valor()
    End Sub

    Private Sub btnB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnB.Click
        strLetra = "B"
        Asignar_Valor()
    End Sub

    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN.Click
        strLetra = "N"
        Asignar_Valor()
    End Sub

    Private Sub btnNN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNN.Click
        strLetra = "Ñ"
        Asignar_Valor()
    End Sub

    Private Sub btnM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnM.Click
        strLetra = "M"
        Asignar_Valor()
    End Sub

    Private Sub btnBarra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBarra.Click
        ' The space bar goes through the same path, so spaces count towards intMaxCar.
        strLetra = " "
        Asignar_Valor()
    End Sub

    Private Sub btnAro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAro.Click
        strLetra = "@"
        Asignar_Valor()
    End Sub

    ''' <summary>
    ''' Digit keys share the letter path; btnPunto below adds a period the same way.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        strLetra = "1"
        Asignar_Valor()
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        strLetra = "2"
        Asignar_Valor()
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        strLetra = "3"
        Asignar_Valor()
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        strLetra = "4"
        Asignar_Valor()
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        strLetra = "5"
        Asignar_Valor()
    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        strLetra = "6"
        Asignar_Valor()
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        strLetra = "7"
        Asignar_Valor()
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        strLetra = "8"
        Asignar_Valor()
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        strLetra = "9"
        Asignar_Valor()
    End Sub

    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        strLetra = "0"
        Asignar_Valor()
    End Sub

    Private Sub btnPunto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPunto.Click
        strLetra = "."
        Asignar_Valor()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Removes the last character only when the line has one, then redraws and refocuses the
        ' box through Asignar_txtCve.
        If Len(strTxt(intSel)) Then
            strTxt(intSel) = Mid(strTxt(intSel), 1, Len(strTxt(intSel)) - 1)
            Asignar_txtCve()
        End If
    End Sub

    Private Sub Asignar_Valor()
        Try
            ' The limit is an equality test: a 23-character line takes one more key to reach 24,
            ' after which further presses are ignored; any exception is swallowed, so a stray
            ' press never interrupts the form.
            If Len(strTxt(intSel)) <> intMaxCar Then strTxt(intSel) = strTxt(intSel) & strLetra
            Asignar_txtCve()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Asignar_txtCve()
        ' Focusing before moving the caret keeps this box as the target of later physical
        ' keystrokes.
        txtTxt(intSel).Text = strTxt(intSel)
        txtTxt(intSel).Focus()
        txtTxt(intSel).DeselectAll()
        ' After DeselectAll the selection length is 0, so the caret goes to the end of the text.
        txtTxt(intSel).SelectionStart = txtTxt(intSel).SelectionLength + txtTxt(intSel).Text.Length
    End Sub

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        ' The on-screen Enter behaves the same as pressing Enter in a memo box.
        Proceso_Enter()
    End Sub

    Private Sub Proceso_Clave()
        ' Disables the last box first, then moves to the next line with no upper clamp, so it
        ' relies on being called with intSel below 4.
        txtTxt(4).Enabled = False
        intSel = intSel + 1
        txtTxt(intSel).Enabled = True
        txtTxt(intSel).Focus()

        ' The line-select buttons are re-enabled on every advance.
        ActivarInactivar_Botones(True)

        ' Reloads the buffer from the box so that later keystrokes extend what is already shown.
        strTxt(intSel) = txtTxt(intSel).Text
        txtTxt(intSel).DeselectAll()
        txtTxt(intSel).SelectionStart = txtTxt(intSel).SelectionLength + txtTxt(intSel).Text.Length
    End Sub

    Private Sub Proceso_Enter()
        ' Boxes 1 and 4 are disabled up front, and the box being left is disabled after the move.
        txtTxt(1).Enabled = False
        txtTxt(4).Enabled = False
        ' Leaving the first line re-enables the line-select buttons.
        If intSel = 1 Then ActivarInactivar_Botones(True)
        intSel = intSel + 1
        If intSel > 4 Then intSel = 4
        txtTxt(intSel - 1).Enabled = False
        txtTxt(intSel).Enabled = True
        ' The buffer is reloaded from the box so that it matches what is shown, such as text left
        ' from an earlier visit to this line.
        strTxt(intSel) = txtTxt(intSel).Text
        txtTxt(intSel).DeselectAll()
        txtTxt(intSel).SelectionStart = txtTxt(intSel).SelectionLength + txtTxt(intSel).Text.Length
        txtTxt(intSel).Focus()
    End Sub

    ''' <summary>
    ''' Writes the four memos back for the caller. Each is trimmed, its first character is kept as
    ''' typed and the rest is lowercased; for example, "SIN CEBOLLA" becomes "Sin cebolla".
    ''' </summary>
    Private Sub Proceso_Salir()
        Try
            mMemo(1) = txtMem1.Text.Trim
            mMemo(1) = Mid(txtMem1.Text.Trim, 1, 1) & Mid(txtMem1.Text.Trim.ToLower, 2)
        Catch
            mMemo(1) = ""
        End Try

        Try
            mMemo(2) = txtMem2.Text.Trim
            mMemo(2) = Mid(txtMem2.Text.Trim, 1, 1) & Mid(txtMem2.Text.Trim.ToLower, 2)
        Catch
            mMemo(2) = ""
        End Try

        Try
            mMemo(3) = txtMem3.Text.Trim
            mMemo(3) = Mid(txtMem3.Text.Trim, 1, 1) & Mid(txtMem3.Text.Trim.ToLower, 2)
        Catch
            mMemo(3) = ""
        End Try

        Try
            mMemo(4) = txtMem4.Text.Trim
            mMemo(4) = Mid(txtMem4.Text.Trim, 1, 1) & Mid(txtMem4.Text.Trim.ToLower, 2)
        Catch
            mMemo(4) = ""
        End Try

        ' Keyboard input can exceed intMaxCar, so each memo is cut here: a 30-character memo keeps
        ' its first 24 characters.
        For intI = 1 To 4
            Try
                If Len(mMemo(intI)) > intMaxCar Then mMemo(intI) = Mid(mMemo(intI), 1, intMaxCar)
            Catch
            End Try
        Next intI
        ' 1 marks the memos as accepted before the form closes.
        mintBtnRes = 1
        Me.Close()
    End Sub

    Private Sub Exhibir_Mensaje()
        ' Shows frmPos_Mensaje modally with a wait cursor and disposes of it once it closes.
        Cursor.Current = Cursors.WaitCursor
        Dim Formulario As frmPos_Mensaje
        Formulario = New frmPos_Mensaje
        Formulario.ShowDialog()
        Formulario.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnMem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMem1.Click
        ' Disables the box being left before switching the active line.
        txtTxt(intSel).Enabled = False
        intSel = 1
        Asignar_Boton()
    End Sub

    Private Sub btnMem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMem2.Click
        txtTxt(intSel).Enabled = False
        intSel = 2
        Asignar_Boton()
    End Sub

    Private Sub btnMem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMem3.Click
        txtTxt(intSel).Enabled = False
        intSel = 3
        Asignar_Boton()
    End Sub

    Private Sub btnMem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMem4.Click
        txtTxt(intSel).Enabled = False
        intSel = 4
        Asignar_Boton()
    End Sub

    ''' <summary>
    ''' The accept button takes the same path as finishing the memos: copy, format, truncate and
    ''' close.
    ''' </summary>
    Private Sub btnAutMem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutMem.Click
        Proceso_Salir()
    End Sub

    Private Sub Asignar_Boton()
        txtTxt(4).Enabled = False
        If intSel <> 1 Then
            txtTxt(intSel - 1).Enabled = False
            strTxt(intSel) = txtTxt(intSel).Text
            txtTxt(intSel).Enabled = True
            Asignar_txtCve()
        Else
            txtTxt(1).Enabled = True
        End If
    End Sub

    Private Sub Inicializar_Campos()
        For intI = 1 To 4
            strTxt(intI) = ""
        Next intI
        txtMem1.Text = ""
        txtMem2.Text = ""
        txtMem3.Text = ""
        txtMem4.Text = ""


        strLin1 = ""
        strLin2 = ""
        strLin3 = ""
        strLin4 = ""

        ActivarInactivar_Campos(False)
        ActivarInactivar_Botones(True)

        intSel = 1
        txtTxt(intSel).Enabled = True
        btnSel(intSel).Enabled = True
        txtTxt(intSel).Focus()
        txtMem1.Focus()
    End Sub

    ''' <summary>
    ''' The loop bounds 1 to 4 match the filled slots of txtTxt and btnSel; slot 0 is Nothing.
    ''' </summary>
    Private Sub ActivarInactivar_Campos(ByVal bolValor As Boolean)
        For intI = 1 To 4
            txtTxt(intI).Enabled = bolValor
        Next intI
    End Sub

    Private Sub ActivarInactivar_Botones(ByVal bolValor As Boolean)
        For intI = 1 To 4
            btnSel(intI).Enabled = bolValor
        Next intI

    End Sub

    ''' <summary>
    ''' Index n of txtTxt corresponds to memo line n and to mMemo(n) in Proceso_Salir.
    ''' </summary>
    Private Sub Cargar_TextBox()
        txtTxt(1) = txtMem1
        txtTxt(2) = txtMem2
        txtTxt(3) = txtMem3
        txtTxt(4) = txtMem4

    End Sub

    Private Sub Cargar_Botones()
        btnSel(1) = btnMem1
        btnSel(2) = btnMem2
        btnSel(3) = btnMem3
        btnSel(4) = btnMem4

    End Sub

    ''' <summary>
    ''' Index 10 holds btn0 and index 11 holds btnPunto, so indexes 1 to 9 match the digits on the
    ''' button faces.
    ''' </summary>
    Private Sub Cargar_Numeros()
        intBtnNum(1) = btn1
        intBtnNum(2) = btn2
        intBtnNum(3) = btn3
        intBtnNum(4) = btn4
        intBtnNum(5) = btn5
        intBtnNum(6) = btn6
        intBtnNum(7) = btn7
        intBtnNum(8) = btn8
        intBtnNum(9) = btn9
        intBtnNum(10) = btn0
        intBtnNum(11) = btnPunto

    End Sub

    Private Sub Cargar_Letras()
        intBtnLet(1) = btnQ
        intBtnLet(2) = btnW
        intBtnLet(3) = btnE
        intBtnLet(4) = btnR
        intBtnLet(5) = btnT
        intBtnLet(6) = btnY
        intBtnLet(7) = btnU
        intBtnLet(8) = btnI
        intBtnLet(9) = btnO
        intBtnLet(10) = btnP
        intBtnLet(11) = btnA
        intBtnLet(12) = btnS
        intBtnLet(13) = btnD
        intBtnLet(14) = btnF
        intBtnLet(15) = btnG
        intBtnLet(16) = btnH
        intBtnLet(17) = btnJ
        intBtnLet(18) = btnK
        intBtnLet(19) = btnL
        intBtnLet(20) = btnZ
        intBtnLet(21) = btnX
        intBtnLet(22) = btnC
        intBtnLet(23) = btnV
        intBtnLet(24) = btnB
        intBtnLet(25) = btnN
        intBtnLet(26) = btnNN
        intBtnLet(27) = btnM
        intBtnLet(28) = btnBarra
    End Sub

    ''' <summary>
    ''' Closes while leaving mMemo as it was, and reports 0 through mintBtnRes.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mintBtnRes = 0
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Inicializar_Campos()
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal. A blank or whitespace value gives the unquoted word NULL;
    ''' anything else has its single quotes doubled, is trimmed and is wrapped in quotes, so O'Neil
    ''' becomes 'O''Neil'. Numbers passed in are converted to text first, so 7 becomes '7'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Clears the memo snapshots and fills mVecCli with 100 "0" characters.
    ''' </summary>
    Private Sub Inicializar_VariablesSeg()
        strMemo1Seg = ""
        strMemo2Seg = ""
        strMemo3Seg = ""
        strMemo4Seg = ""

        mVecCli = StrDup(100, "0")

        strMemo1Seg = ""
        strMemo2Seg = ""
        strMemo3Seg = ""
        strMemo4Seg = ""
    End Sub

    ''' <summary>
    ''' Sets bolCamSeg if any box differs from its snapshot; the comparison is exact, so changes in
    ''' case or spacing count.
    ''' </summary>
    Private Sub Verificar_CambiosSeg()
        bolCamSeg = False
        If strMemo1Seg <> txtMem1.Text Then bolCamSeg = True
        If strMemo2Seg <> txtMem2.Text Then bolCamSeg = True
        If strMemo3Seg <> txtMem3.Text Then bolCamSeg = True
        If strMemo4Seg <> txtMem4.Text Then bolCamSeg = True

    End Sub

    Private Sub Asignar_VecSeg()

        If bolCamSeg Then
            strMsg = ""
            If strMemo1Seg <> txtMem1.Text Then strMsg = strMsg & "  Memo1:" & txtMem1.Text
            If strMemo2Seg <> txtMem2.Text Then strMsg = strMsg & "  Memo2:" & txtMem2.Text
            If strMemo3Seg <> txtMem3.Text Then strMsg = strMsg & "  Memo3:" & txtMem3.Text
            If strMemo4Seg <> txtMem4.Text Then strMsg = strMsg & "  Memo4:" & txtMem4.Text

        End If
    End Sub

    ''' <summary>
    ''' Copies the signed-in user, strTipo and strActividad into claRegSeg, trimming the name and
    ''' activity, and then asks it to record the entry; the two strings must be set beforehand.
    ''' </summary>
    Public Sub Registra_seguridad()
        'Registrar seguridad
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    'Funciones Nuevas
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
        intB7(2) = btnAutMem
    End Sub

    Private Sub Exhibir_OtrosBotones()
        ' Only rows whose aBtn is 58 or 1 style a button here: 58 goes to slot 1 (btnSalir) and 1
        ' goes to slot 2 (btnAutMem); a missing or unreadable aBtn counts as 0 and is skipped.
        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58
                    intBtn = 1
                    ' Asignar_Boton7 reads the row at the current intI, so the loop variable must
                    ' not change between here and that read.
                    Asignar_Boton7()
                    Exit Select
                Case 1
                    intBtn = 2
                    Asignar_Boton7()
                    Exit Select
            End Select
        Next intI
    End Sub

    ''' <summary>
    ''' Loads the styling fields from row intI of davBas7. If a column read fails, for instance
    ''' through DBNull or a missing row, that field falls back to its default: no text, no image,
    ''' text shown, white letters, size 4 and bold.
    ''' </summary>
    Private Sub Asignar_Boton7()
        Try
            strTxt7 = davBas7(intI)("aTxt").Trim
        Catch ex As Exception
            strTxt7 = ""
        End Try
        Try
            strAdj = davBas7(intI)("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try

        Try
            intExhTxt = davBas7(intI)("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try

        Try
            intLet = davBas7(intI)("aLet")
        Catch ex As Exception
            intLet = 1
        End Try

        Try
            intTamLet = davBas7(intI)("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try

        Try
            intNorNeg = davBas7(intI)("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Asignar_BotonPan()
    End Sub

    ''' <summary>
    ''' Applies the shared styling fields to intB7(intBtn); each property is set inside its own Try,
    ''' so a bad image path, an unknown colour or an empty slot leaves that property unchanged and
    ''' styling carries on.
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
            ' aLet 0 gives black text and 1 gives white; any other value keeps the current colour.
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                    Exit Select
                Case 1
                    intB7(intBtn).ForeColor = Color.White
                    Exit Select
            End Select
        Catch ex As Exception
        End Try
        ' aImg holds either a file path or a colour name. Anything not starting with a drive
        ' letter and ":\" is looked up as a KnownColor name such as "Red"; otherwise it is loaded
        ' as an image file.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try

            ' Leer_Color reads strImgX and writes strColor, both of which are shared fields.
            strImgX = strAdj
            Leer_Color()

            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            Try
                ' Image.FromFile reads the file from disk; a missing or unreadable file raises an
                ' error, which is swallowed, and the button keeps no background image.
                intB7(intBtn).BackgroundImage = Drawing.Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        ' aExhTxt 0 shows the configured caption and 1 blanks it, so only the colour or image
        ' shows; other values keep the designer caption.
        Try
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt7
                    Exit Select
                Case 1
                    intB7(intBtn).Text = ""
                    Exit Select
            End Select
        Catch ex As Exception
        End Try
        ' The stored size is offset by 6 points, so aTamLet 4 gives a 10-point font in mFuente.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Exit Select
                Case 1
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                    Exit Select
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the styling rows with aTab '7' from vwBas, ordered by aBtn, into davBas7. Errors are
    ''' swallowed, so on failure davBas7 keeps its earlier view. The connection is closed and
    ''' disposed in every case.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)

            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")

            datBas7 = dasBas7.Tables("tabBas7")

            If dasBas7 IsNot Nothing Then
                davBas7 = New DataView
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

    Private Sub Combo_Colores()
        Me.BindWebColors()
    End Sub

    Private Sub BindWebColors()
        ' Owner drawing lets each entry show a colour swatch; the items are the names of every
        ' KnownColor, sorted alphabetically.
        Me.cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        Me.cmbWebColor.ItemHeight = 20
        Dim colors As String() = [Enum].GetNames(GetType(KnownColor))
        Me.cmbWebColor.Items.AddRange(colors)
        Me.cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' Index -1 is raised for an area with no item, so there is nothing to draw.
        If e.Index = -1 Then Return
        Dim brush As Brush = New SolidBrush(Color.FromName(DirectCast(Me.cmbWebColor.Items(e.Index), String)))
        ' Draws a 30-pixel outlined swatch at the left, fills it one pixel inside the outline, and
        ' draws the colour name starting at x 35.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        brush.Dispose()
        e.Graphics.DrawString(DirectCast(Me.cmbWebColor.Items(e.Index), String), Me.cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Resolves strImgX to a Color by selecting it in cmbWebColor. The list match is exact, so
    ''' "Red" gives Color.Red, while "red" or an unknown name leaves SelectedIndex at -1; the Items
    ''' lookup then throws and strColor becomes Nothing, which is Color.Empty.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                Me.cmbWebColor.SelectedIndex = -1
                Me.cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception

            End Try
            Try
                strColor = Drawing.Color.FromName(Me.cmbWebColor.Items(Me.cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Because slot 11 is empty, a keypad row with aBtn 11 finds no button, and its styling is
    ''' skipped by the Try blocks.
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
        intB3(13) = btnEnter
    End Sub

    Private Sub Exhibe_Teclado()
        ' Walks the aTab 3 rows in aBtn order and styles intB3(aBtn) from each row; here aLet is
        ' read into intNegBla rather than intLet, so the values used for the letter keys are not
        ' touched.
        Leer_BtnTeclado()
        For intI = 0 To davBas.Count - 1
            Try
                intBtn = davBas(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strTxtT = davBas(intI)("aTxt").Trim
            Catch ex As Exception
                strTxtT = ""
            End Try
            Try
                strAdj = davBas(intI)("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try

            Try
                intExhTxt = davBas(intI)("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try

            Try
                intNegBla = davBas(intI)("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try

            Try
                intTamLet = davBas(intI)("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try

            Try
                intNorNeg = davBas(intI)("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try
            Asignar_BotonPanTeclado()

        Next intI
    End Sub

    ''' <summary>
    ''' The same read as Leer_BtnBas7, but for aTab '3' into davBas, with the same error handling
    ''' and the same connection clean-up.
    ''' </summary>
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(3) & " ORDER BY aBtn"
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

    ''' <summary>
    ''' Keypad version of Asignar_BotonPan. An aBtn with no intB3 slot, such as 11 or 14, throws
    ''' inside the outer Try and skips colour, image and font, while the caption step below has its
    ''' own Try.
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
                    intB3(intBtn).BackgroundImage = Drawing.Image.FromFile(strAdj)
                Catch ex As Exception
                End Try
            End If
            Try
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                        Exit Select
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                        Exit Select
                End Select
            Catch ex As Exception
            End Try
            intTam = intTamLet + 6

            Try
                Select Case intNorNeg
                    Case 0
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                        Exit Select
                    Case 1
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                        Exit Select
                End Select
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        ' The caption is handled outside the outer Try, so a failure in colours or fonts does not
        ' stop it.
        Select Case intExhTxt
            Case 0
                Try
                    intB3(intBtn).Text = strTxtT
                Catch ex As Exception
                End Try
                Exit Select
            Case 1
                Try
                    intB3(intBtn).Text = ""
                Catch ex As Exception
                End Try
                Exit Select
        End Select
    End Sub

    ''' <summary>
    ''' Alphabetical order, followed by Ñ, @, the period, the cancel button and the space bar; the
    ''' Load loop styles slots 1 to intMaxRep (31).
    ''' </summary>
    Private Sub Cargar_Btn()
        btn(1) = btnA
        btn(2) = btnB
        btn(3) = btnC
        btn(4) = btnD
        btn(5) = btnE
        btn(6) = btnF
        btn(7) = btnG
        btn(8) = btnH
        btn(9) = btnI
        btn(10) = btnJ
        btn(11) = btnK
        btn(12) = btnL
        btn(13) = btnM
        btn(14) = btnN
        btn(15) = btnO
        btn(16) = btnP
        btn(17) = btnQ
        btn(18) = btnR
        btn(19) = btnS
        btn(20) = btnT
        btn(21) = btnU
        btn(22) = btnV
        btn(23) = btnW
        btn(24) = btnX
        btn(25) = btnY
        btn(26) = btnZ
        btn(27) = btnNN
        btn(28) = btnAro
        btn(29) = btnPunto
        btn(30) = btnCancelar
        btn(31) = btnBarra
    End Sub

    ''' <summary>
    ''' Styles btn(intI) with whatever styling fields were loaded last, which in Load are those of
    ''' davBas7 row 4; captions stay as designed, since intExhTxt is not applied here.
    ''' </summary>
    Private Sub Exhibe_BtnRep()
        'Primera Fila
        Try
            btn(intI).BackgroundImage = Nothing
        Catch ex As Exception
        End Try

        Try
            btn(intI).BackColor = Nothing
        Catch ex As Exception
        End Try

        Try
            Select Case intLet
                Case 0
                    btn(intI).ForeColor = Color.Black
                    Exit Select
                Case 1
                    btn(intI).ForeColor = Color.White
                    Exit Select
            End Select
        Catch ex As Exception
        End Try

        ' A drive-style path loads an image; anything else is resolved as a colour name through
        ' Leer_Color.
        If Mid(strAdj, 2, 2) <> ":\" Then
            strImgX = strAdj
            Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            Try
                btn(intI).BackgroundImage = Drawing.Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    btn(intI).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Exit Select
                Case 1
                    btn(intI).Font = New Font(mFuente, intTam, FontStyle.Bold)
                    Exit Select
            End Select
        Catch ex As Exception
        End Try
    End Sub

End Class
