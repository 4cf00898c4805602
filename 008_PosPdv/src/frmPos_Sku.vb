' Collects a code typed on an on-screen keyboard or on the physical keyboard, and returns it in
' the global mSku when the form closes on accept or cancel. Every key appends to or trims the
' strNom buffer, which is then copied into txtSku with the caret moved to the end. On load, when
' character 61 of mVecPos is "1" and mExisteBotPer is set, button looks are read from the vwBas
' view. Tab 7 rows style btnSalir and btnCancelar, and the row at index 4 styles every letter key;
' tab 3 rows style the numeric pad. The styling methods pass values through shared fields (intI,
' intBtn, strAdj, intLet and others), so each reader must run just before its painter, and the
' colour combo must be filled before any colour name is resolved.
Imports System.Data
Imports System.Data.SqlClient
Public Class frmPos_Sku
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDImp As New SqlConnection
    Dim cnnBDBas7 As New SqlConnection
    Dim cnnBDBas As New SqlConnection

    Dim dapBas As New SqlDataAdapter
    Dim dasBas As New DataSet
    Dim darBas As SqlDataReader
    Dim cmdBas As New SqlCommand
    Dim strBas As String
    ''' <summary>
    ''' Default view of the tab 3 rows; Exhibe_Teclado walks it by position.
    ''' </summary>
    Dim davBas As New DataView
    Dim datBas As New DataTable

    Dim dapBas7 As New SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlDataReader
    Dim cmdBas7 As New SqlCommand
    Dim strBas7 As String
    ''' <summary>
    ''' Default view of the tab 7 rows, ordered by aBtn. Exhibir_OtrosBotones reads it row by row,
    ''' and Asignar_Boton7 reads it at the fixed index held in intI.
    ''' </summary>
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable

    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet
    Dim strPdv As String

    Dim dapImp As New SqlDataAdapter
    Dim cmdImp As New SqlCommand
    Dim darImp As SqlDataReader
    Dim dasImp As New DataSet
    Dim davImp As New DataView
    Dim datImp As New DataTable
    Dim strImp As String

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    ''' <summary>
    ''' Buffer holding the typed code. Every key handler edits this string and then rewrites txtSku
    ''' from it, so the text box shows exactly this value.
    ''' </summary>
    Dim strNom As String

    Dim decCan As Decimal

    Dim decImp As Decimal

    ''' <summary>
    ''' Input mode for the letter keys. Letters are appended only in mode 2, which Load sets; in
    ''' modes 1 and 3 letter clicks do nothing. Digit keys ignore this field.
    ''' </summary>
    Dim intSel As Integer

    ''' <summary>
    ''' Shared counter. It is the loop index over view rows in the styling readers, the row index
    ''' for Asignar_Boton7 and the index into btn for Exhibe_BtnRep. The styling methods read it
    ''' instead of taking a parameter, so callers must set it first.
    ''' </summary>
    Dim intI As Integer
    ''' <summary>
    ''' Letter keys in keyboard-row order, with Q at slot 1 and the space bar at 28. The digit array
    ''' below has 0 at slot 10 and the point at 11. Slot 0 of each is left empty.
    ''' </summary>
    Dim intBtnLet(28) As Button
    Dim intBtnNum(11) As Button
    ''' <summary>
    ''' Buttons styled from tab 7 rows: slot 1 is btnSalir and slot 2 is btnCancelar, filled by
    ''' Cargar_OtrosBotones.
    ''' </summary>
    Dim intB7(2) As Button
    ''' <summary>
    ''' Numeric pad buttons indexed by the aBtn value of tab 3 rows and filled by Cargar_teclado.
    ''' Slots 0 and 11 are left empty.
    ''' </summary>
    Dim intB3(14) As Button

    ''' <summary>
    ''' Letter keys in alphabetical order in slots 1 to 28. Slots 29 to 33 stay empty, although the
    ''' repeat loop runs to intMaxRep.
    ''' </summary>
    Dim btn(33) As Button
    ''' <summary>
    ''' Style values read from the current view row and used by the painters. The font size is
    ''' intTamLet plus 6; intNorNeg picks regular (0) or bold (1); intLet and intNegBla pick black
    ''' (0) or white (1) text; intExhTxt shows the caption (0) or hides it (1); intBtn is the target
    ''' slot.
    ''' </summary>
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intLet As Integer
    Dim intSta As Integer


    Dim strTxt As String
    ''' <summary>
    ''' Image path or colour name from column aImg, shared by all three painters.
    ''' </summary>
    Dim strAdj As String
    ''' <summary>
    ''' strImgX is the colour name handed to Leer_Color, and strColor is the colour it returns.
    ''' </summary>
    Dim strImgX As String
    Dim strColor As Color

    ''' <summary>
    ''' Captions read for the keypad (strTxtT) and by Asignar_Boton7 (strTxt7).
    ''' </summary>
    Dim strTxtT As String
    Dim strTxt7 As String
    ''' <summary>
    ''' Upper bound of the letter-key repeat loop in Load.
    ''' </summary>
    Dim intMaxRep As Integer = 33


    Private Sub frmPos_Sku_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cargar_Letras()
        Cargar_Numeros()
        ' Letter input starts in mode 2. strNom and mSku start empty, so closing without input
        ' returns an empty code.
        intSel = 2
        txtSku.Text = ""
        strNom = ""
        mSku = ""

        ' Custom styling runs only when character 61 of mVecPos is "1" and mExisteBotPer is set.
        ' Otherwise the buttons keep their designer look.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer Then
                ' Must come before any painter, because Leer_Color looks colour names up in this
                ' combo.
                Combo_Colores()
                'Asigna Imagen, Etiquetas, en los otros Botones
                Cargar_OtrosBotones()
                ' Loads davBas7, which the letter-key styling below also reads, so this call must
                ' precede Asignar_Boton7.
                Exhibir_OtrosBotones()
                'Asigna Imagen, Etiquetas, en los botones numericos
                Cargar_teclado()
                Exhibe_Teclado()
                ' Fills btn before the repeat loop indexes it.
                Cargar_Btn()
                'Sección Repetida
                intI = 4
                ' With intSta at 1, Asignar_Boton7 only reads row 4 (the fifth tab 7 row) into the
                ' shared style fields and paints nothing. If the view has fewer rows, every field
                ' takes its default: size 4, bold, white text.
                intSta = 1
                Asignar_Boton7()
                intSta = 0
                ' Each pass paints btn(intI) with the same row-4 style. Passes 29 to 33 find no
                ' button, so every guarded assignment is skipped.
                For intI = 1 To intMaxRep
                    Exhibe_BtnRep()
                Next

            End If
        End If

        ' With mRes at 1, claseResizeForm scales the form to mWidht by mHeight, and the form is
        ' then recentred.
        If mRes = 1 Then
            Dim objResizeForm As New claseResizeForm
            objResizeForm.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        ' Focus starts in the text box so the caret and physical keys begin there.
        txtSku.Focus()

    End Sub


    ''' <summary>
    ''' Every letter key follows this pattern: in mode 2 the upper-case letter is appended to
    ''' strNom, and the buffer is then mirrored into txtSku with the caret at the end.
    ''' </summary>
    Private Sub btnQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQ.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "Q"
                Asignar_txtCve()
            Case 3
        End Select

    End Sub

    Private Sub btnW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnW.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "W"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnE.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "E"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "R"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnT.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "T"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "Y"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnU.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "U"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnI.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "I"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnO.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "O"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnP.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "P"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnA.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "A"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "S"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnD.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "D"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "F"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "G"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnH.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "H"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJ.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "J"
                Asignar_txtCve()
            Case 3
        End Select

    End Sub

    Private Sub btnK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnK.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "K"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnL.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "L"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZ.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "Z"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "X"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub


    Private Sub btnC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "C"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnV.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "V"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnB.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "B"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "N"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnNN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNN.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "Ñ"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnM.Click
        Select Case intSel
            Case 1
            Case 2

                strNom = strNom & "M"
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    ''' <summary>
    ''' The space bar follows the letter-key rule, so spaces are typed only in mode 2. A trailing
    ''' space is later removed by the Trim in Proceso_Enter.
    ''' </summary>
    Private Sub btnBarra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBarra.Click
        Select Case intSel
            Case 1
            Case 2

                strNom = strNom & " "
                Asignar_txtCve()
            Case 3
        End Select
    End Sub

    ''' <summary>
    ''' Digit and point keys append whatever intSel is.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        strNom = strNom & "1"
        Asignar_txtCve()

    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        strNom = strNom & "2"
        Asignar_txtCve()

    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        strNom = strNom & "3"
        Asignar_txtCve()

    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        strNom = strNom & "4"
        Asignar_txtCve()

    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        strNom = strNom & "5"
        Asignar_txtCve()

    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        strNom = strNom & "6"
        Asignar_txtCve()

    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        strNom = strNom & "7"
        Asignar_txtCve()

    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        strNom = strNom & "8"
        Asignar_txtCve()

    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        strNom = strNom & "9"
        Asignar_txtCve()

    End Sub

    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        strNom = strNom & "0"
        Asignar_txtCve()

    End Sub

    Private Sub btnPunto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPunto.Click
        strNom = strNom & "."
        Asignar_txtCve()

    End Sub

    ''' <summary>
    ''' Removes the last character of the buffer; an empty buffer is left alone. Example: "AB1"
    ''' becomes "AB".
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If Len(strNom) = 0 Then Exit Sub
        strNom = Mid(strNom, 1, Len(strNom) - 1)
        txtSku.Text = strNom
        Cursor_AlFinal()

    End Sub

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Proceso_Enter()
    End Sub


    ''' <summary>
    ''' Accepts the entry: the trimmed text becomes mSku and the form closes. The Enter key, the
    ''' Down arrow, btnEnter and btnSalir all end here. An empty box therefore closes with an empty
    ''' mSku, the same result as Cancel.
    ''' </summary>
    Private Sub Proceso_Enter()
        Try
            mSku = txtSku.Text.Trim

        Catch ex As Exception
            ' Any failure reading the text leaves mSku empty rather than holding an older value.
            mSku = ""
        End Try
        Me.Close()

    End Sub

    ''' <summary>
    ''' Shows frmPos_Mensaje modally under the wait cursor and disposes it once it closes.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPos_Mensaje
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub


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


    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        'Cierra sin Avisar
        mSku = ""
        Me.Close()

    End Sub

    ''' <summary>
    ''' Mirrors the on-screen keys for the physical keyboard. Setting Handled stops the default
    ''' handling of the character, so the buffer stays the only source of the text.
    ''' </summary>
    Private Sub frmPos_Sku_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        e.Handled = True

        Select Case e.KeyChar
            ' Enter accepts the entry, as btnEnter does.
            Case Chr(Keys.Enter)
                Proceso_Enter()

            ' Backspace trims the buffer like btnBack; Select puts the caret after the last
            ' character.
            Case Chr(Keys.Back)
                If Len(strNom) = 0 Then Exit Sub
                strNom = Mid(strNom, 1, Len(strNom) - 1)
                txtSku.Text = strNom
                txtSku.Select(txtSku.Text.Length, 0)
            ' Any other character, lower case included, is appended as typed, whatever intSel is.
            Case Else
                strNom = strNom & e.KeyChar.ToString
                txtSku.Text = strNom
                txtSku.Select(txtSku.Text.Length, 0)
        End Select


    End Sub

    ''' <summary>
    ''' Shared tail of every append: copies the buffer into the box and moves the caret to the end.
    ''' </summary>
    Private Sub Asignar_txtCve()
        txtSku.Text = strNom
        Cursor_AlFinal()
    End Sub

    ''' <summary>
    ''' After DeselectAll the selection length is 0, so SelectionStart becomes the text length and
    ''' the caret sits after the last character. Example: for "AB1" it is 3.
    ''' </summary>
    Private Sub Cursor_AlFinal()
        txtSku.Focus()
        txtSku.DeselectAll()
        txtSku.SelectionStart = txtSku.SelectionLength + txtSku.Text.Length
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Proceso_Enter()
    End Sub

    ''' <summary>
    ''' Enter or the Down arrow in the box accepts the entry.
    ''' </summary>
    Private Sub txtSku_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSku.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Proceso_Enter()
        End If

    End Sub

#Region "B7"
    ''' <summary>
    ''' Must run before Exhibir_OtrosBotones, which paints through these two slots.
    ''' </summary>
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
        intB7(2) = btnCancelar
    End Sub


    ''' <summary>
    ''' Walks the tab 7 rows and paints only two kinds: aBtn 58 goes to slot 1 (btnSalir) and aBtn
    ''' 15 to slot 2 (btnCancelar). A missing or unreadable aBtn becomes 0, and that row is skipped
    ''' like any other value. intI must stay the row index while Asignar_Boton runs.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7.Item(intI).Item("aBtn")

            Catch ex As Exception
                intBtn = 0

            End Try
            Select Case intBtn
                Case 58
                    intBtn = 1
                    Asignar_Boton()
                Case 15
                    intBtn = 2
                    Asignar_Boton()

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Reads the style of row intI into the shared fields. Each missing or unreadable column gets a
    ''' default: empty caption and aImg, caption shown, white text, size 4, bold. It then paints
    ''' slot intBtn.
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
            intExhTxt = davBas7.Item(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7.Item(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7.Item(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7.Item(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Asignar_BotonPan()
    End Sub

    ''' <summary>
    ''' Clears the button's image and colour, then sets text colour, background, caption and font
    ''' from the shared fields. A value other than 0 or 1 in intLet, intExhTxt or intNorNeg leaves
    ''' that property as it was.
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
                    intB7(intBtn).ForeColor = System.Drawing.Color.Black

                Case 1
                    intB7(intBtn).ForeColor = System.Drawing.Color.White

            End Select
        Catch ex As Exception
        End Try


        ' A value starting with a drive letter and ":\" is loaded as an image file. Anything else
        ' is taken as a colour name. Example: "Red" paints the button Color.Red.
        If Mid(strAdj, 2, 2) <> ":\" Then
            ' A colour name replaces any image.
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception

            End Try

            ' Leer_Color turns the name into strColor; a name not in the combo gives an empty
            ' colour.
            strImgX = strAdj
            Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            Try
                ' If the file cannot be loaded, the error is swallowed and the button keeps the
                ' cleared image.
                intB7(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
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

        ' The font size is the stored size plus 6 points, so the default of 4 gives 10.
        intTam = intTamLet + 6

        Try
            Select Case intNorNeg
                Case 0
                    ' mFuente supplies the font family for both styles.
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads the tab 7 rows of vwBas, ordered by aBtn, and exposes them through davBas7. Errors are
    ''' swallowed, leaving davBas7 as it was. The adapter, dataset and connection are released in
    ''' Finally whether or not the read worked.
    ''' </summary>
    Private Sub Leer_BtnBas7()

        Try

            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            ' PreparaStr(7) yields '7', so the filter compares aTab with the text 7.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet()
            dapBas7.Fill(dasBas7, "tabBas7")

            datBas7 = dasBas7.Tables("tabBas7")

            If Not dasBas7 Is Nothing Then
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

    ''' <summary>
    ''' Builds a SQL literal. Blank input gives NULL; otherwise quotes are doubled and the trimmed
    ''' value is wrapped in single quotes. Example: "a'b " becomes 'a''b'.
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
    ''' Fills cmbWebColor with every KnownColor name in sorted order and switches it to owner
    ''' drawing with 20-pixel rows, so cmbWebColor_DrawItem paints each entry. Leer_Color later uses
    ''' this list as its lookup table.
    ''' </summary>
    Private Sub BindWebColors()

        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim colorNames() As String = System.Enum.GetNames(GetType(KnownColor))

        cmbWebColor.Items.AddRange(colorNames)
        cmbWebColor.Sorted = True
    End Sub

    ''' <summary>
    ''' Draws a colour swatch and the colour name for each entry. An index of -1 means there is no
    ''' item to draw.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then Exit Sub

        Dim myBrush As Brush = New SolidBrush(System.Drawing.Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))
        ' The black frame is 30 pixels wide and the fill sits one pixel inside it, 29 wide. The
        ' name is drawn from x 35, to the right of the swatch.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(myBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        myBrush.Dispose()
        e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub
    ''' <summary>
    ''' Resolves strImgX to strColor by selecting the name in cmbWebColor and reading back the
    ''' selected entry. A Nothing name gives an empty colour at once.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If

        Try
            ' The match is case-sensitive against the KnownColor names. The selection is cleared
            ' first, so for a name not in the list SelectedIndex is -1, the lookup below throws,
            ' and the colour is empty.
            cmbWebColor.SelectedIndex = -1
            cmbWebColor.SelectedItem = strImgX
        Catch ex As Exception

        End Try

        Try
            strColor = System.Drawing.Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
        Catch ex As Exception
            strColor = Nothing
        End Try

    End Sub

#End Region

#Region "Teclado"


    ''' <summary>
    ''' The index equals the aBtn value of the keypad rows: 1 is btn0, 2 to 10 are btn1 to btn9, 12
    ''' is Back, 13 is Enter and 14 is the point. Example: a row with aBtn 5 styles btn4.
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
        intB3(14) = btnPunto

    End Sub


    ''' <summary>
    ''' Loads the tab 3 rows, then for each one reads the target slot and style with the same
    ''' defaults as the tab 7 readers and paints intB3(intBtn). Unlike Exhibir_OtrosBotones, it
    ''' paints every row; an aBtn with no button in intB3 fails inside the painter's guards and
    ''' changes nothing.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()
        For intI = 0 To davBas.Count - 1
            Try
                intBtn = davBas.Item(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strTxtT = davBas.Item(intI).Item("aTxt").Trim
            Catch ex As Exception
                strTxtT = ""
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
                ' Here aLet is stored in intNegBla, the field the keypad painter reads.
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
    ''' <summary>
    ''' Same read as Leer_BtnBas7, for tab 3, feeding davBas and swallowing errors in the same way.
    ''' </summary>
    Private Sub Leer_BtnTeclado()

        Try

            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(3) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet()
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

    ''' <summary>
    ''' Keypad painter. It follows the steps of Asignar_BotonPan in a different order, taking the
    ''' caption from strTxtT and the text colour from intNegBla. The caption step sits outside the
    ''' outer guard, so it runs even if the styling block fails.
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
                    intB3(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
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

            ' Same size rule as the other painters: stored size plus 6 points.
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

        ' A value of 0 shows the caption and 1 blanks it; any other value leaves the designer
        ' text.
        Select Case intExhTxt
            Case 0
                Try
                    intB3(intBtn).Text = strTxtT

                Catch ex As Exception
                End Try
            Case 1
                Try
                    intB3(intBtn).Text = ""

                Catch ex As Exception
                End Try


        End Select


    End Sub

#End Region

#Region "Botones Repetidos"

    ''' <summary>
    ''' Reads row intI of davBas7 into the shared style fields, with the caption going to strTxt7.
    ''' It paints through Asignar_BotonPan only when intSta is 0. Load calls it with intSta at 1 to
    ''' prepare the letter-key style without touching intB7.
    ''' </summary>
    Private Sub Asignar_Boton7()
        Try
            strTxt7 = davBas7.Item(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt7 = ""
        End Try
        Try
            strAdj = davBas7.Item(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7.Item(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7.Item(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7.Item(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7.Item(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try

        If intSta = 0 Then
            Asignar_BotonPan()
        End If
    End Sub


    ''' <summary>
    ''' Must run before the repeat loop in Load, which indexes btn by intI.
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
        btn(28) = btnBarra

    End Sub

    ''' <summary>
    ''' Paints btn(intI) from the shared fields left by Asignar_Boton7: text colour, then a colour
    ''' or image background, then the font. Captions are not changed, so letter keys keep their
    ''' designer text.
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


        Try
            Select Case intLet
                Case 0
                    btn(intI).ForeColor = System.Drawing.Color.Black
                Case 1
                    btn(intI).ForeColor = System.Drawing.Color.White
            End Select
        Catch ex As Exception
        End Try

        ' Unlike the other painters, this one clears the image only at the top and not again in
        ' the colour branch.
        If Mid(strAdj, 2, 2) <> ":\" Then
            strImgX = strAdj
            Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            Try
                btn(intI).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            Catch ex As Exception
            End Try

        End If
        intTam = intTamLet + 6

        Try
            Select Case intNorNeg
                Case 0
                    btn(intI).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    btn(intI).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try


    End Sub

#End Region

End Class
