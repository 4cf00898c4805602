' Lets the operator type a name on an on-screen keyboard (letters, Ñ, digits, space, backspace) or
' on the physical keyboard. Enter then either saves the name as the account name in PdvCta or
' hands it back as a description, depending on the global mAsiNomDes. Each key press appends to
' strCve, and Asignar_txtCve copies it into txtCve. Enter truncates the text to intMaxCar and
' routes it. On load, when the 61st character of mVecPos is "1" and mExisteBotPer is set, vwBas
' rows restyle the buttons: tab 7 rows style Cancel and, through row 4, every letter key, and tab
' 3 rows style the numeric pad. Styling passes values through shared fields, so each reader must
' run right before its painter, and the color list must be filled before any color lookup.
Imports System.Data.SqlClient
Public Class frmPos_AsignarNombre
    ''' <summary>
    ''' cnnBDPdv is opened only by Actualiza_datos, with modstrcnnBDPdv as its connection string,
    ''' and is closed and disposed in that method's Finally.
    ''' </summary>
    Private cnnBDPdv As New System.Data.SqlClient.SqlConnection
    Private cnnBDCta As New System.Data.SqlClient.SqlConnection
    Private cnnBDBas7 As New System.Data.SqlClient.SqlConnection
    Private cnnBDBas As New System.Data.SqlClient.SqlConnection

    Private dapBas As New System.Data.SqlClient.SqlDataAdapter
    Private dasBas As New System.Data.DataSet
    Private darBas As System.Data.SqlClient.SqlDataReader
    Private cmdBas As New System.Data.SqlClient.SqlCommand
    Private strBas As String
    ''' <summary>
    ''' Holds the tab 3 rows after Leer_BtnTeclado; Exhibe_Teclado walks it row by row.
    ''' </summary>
    Private davBas As New System.Data.DataView
    Private datBas As New System.Data.DataTable

    Private dapBas7 As New System.Data.SqlClient.SqlDataAdapter
    Private dasBas7 As New System.Data.DataSet
    Private darBas7 As System.Data.SqlClient.SqlDataReader
    Private cmdBas7 As New System.Data.SqlClient.SqlCommand
    Private strBas7 As String
    ''' <summary>
    ''' Holds the tab 7 rows after Leer_BtnBas7. Exhibir_OtrosBotones walks it, and Asignar_Boton7
    ''' reads its row 4 again later in Load.
    ''' </summary>
    Private davBas7 As New System.Data.DataView
    Private datBas7 As New System.Data.DataTable

    Private dapPdv As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPdv As New System.Data.SqlClient.SqlCommand
    Private darPdv As System.Data.SqlClient.SqlDataReader
    Private dasPdv As New System.Data.DataSet
    Private strPdv As String

    Private dapCta As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCta As New System.Data.SqlClient.SqlCommand
    Private darCta As SqlDataReader
    Private dasCta As New System.Data.DataSet
    Private davCta As New System.Data.DataView
    Private datCta As New System.Data.DataTable
    Private strCta As String

    ''' <summary>
    ''' SQL text handed from Actualizar_NomCta to Actualiza_datos.
    ''' </summary>
    Private strDatos As String
    Private cmdDatos As New System.Data.SqlClient.SqlCommand

    ''' <summary>
    ''' Typing buffer: each key appends here and the text box is then overwritten from it.
    ''' txtCve_TextChanged copies edits made directly in the box back into it, so both stay equal.
    ''' </summary>
    Private strCve As String

    ''' <summary>
    ''' strNomCtaAnt is the name put back into mNomCta after a description entry (mAsiNomDes = 1).
    ''' strNomCtaIni is mNomCta at load, restored when the database update fails.
    ''' </summary>
    Private strNomCtaAnt As String
    Private strNomCtaIni As String
    ''' <summary>
    ''' Set by Actualiza_datos when the update throws; both Enter paths read it to decide whether to
    ''' close the form.
    ''' </summary>
    Private blnErrDatos As Boolean

    ''' <summary>
    ''' Maximum name length kept on Enter: a 45-character entry keeps only its first 40 characters.
    ''' </summary>
    Private intMaxCar As Integer = 40
    ''' <summary>
    ''' Slot 1 holds btnCancelar. A tab 7 row with aBtn 15 is mapped to index 1 to style it.
    ''' </summary>
    Private intB7(1) As Button
    ''' <summary>
    ''' Indexed directly by the aBtn value of tab 3 rows: 1 to 10 are the digit keys 0 to 9, 12 is
    ''' Back and 13 is Enter; 0 and 11 stay empty.
    ''' </summary>
    Private intB3(13) As Button

    ''' <summary>
    ''' Letter keys and space fill slots 1 to 28 (Ñ at 27, space at 28); slots 0 and 29 to 33 are
    ''' never filled.
    ''' </summary>
    Private btn(33) As Button

    ''' <summary>
    ''' Shared row and button index. The loops in Exhibir_OtrosBotones, Exhibe_Teclado and Load set
    ''' it, and Asignar_Boton, Asignar_Boton7 and Exhibe_BtnRep read it instead of taking a
    ''' parameter.
    ''' </summary>
    Private intI As Integer '==> Contador de Indice

    Private intTamLet As Integer '==> Tamaño de letra
    Private intNorNeg As Integer '==> Normal o Negrita
    Private intTam As Integer    '==> Tamaño del Botón
    Private intNegBla As Integer '==> Negro o Blanco
    Private intBtn As Integer    '==> Asignar Botón PanelTeclado
    Private intExhTxt As Integer '==> Exhibir Texto
    Private intLet As Integer '==> Letra Negro/Blanco
    Private intSta As Integer '==> 1=Renombrar Tipo de Pago
    Private strTxt As String
    Private strAdj As String
    Private strImgX As String
    Private strtxtT As String
    Private strtxt7 As String
    ''' <summary>
    ''' Result of Leer_Color; Nothing gives the Color structure's empty value.
    ''' </summary>
    Private strColor As Color
    ''' <summary>
    ''' Upper bound of the Load loop that styles btn(1) to btn(33).
    ''' </summary>
    Private intMaxRep As Integer = 33 '==> 33 Cantidad de Botones Repetidos

    ''' <summary>
    ''' Prepares the form for one of two modes chosen by mAsiNomDes. In mode 0 the account name is
    ''' edited, prefilled from mNomCta; in mode 1 the box starts empty and collects a description.
    ''' The method also restyles keys when enabled, resizes when mRes is 1, and keeps mNomCta for
    ''' later restores.
    ''' </summary>
    Private Sub frmPos_AsignarNombre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtCve.Text = ""
        If mAsiNomDes = 0 Then
            txtCve.Text = mNomCta
        End If
        ' Cleared so that closing with Cancel leaves no description behind.
        mDesPlu = ""
        ' Starts the buffer from whatever the box holds, so the first key press appends to the
        ' prefilled name.
        strCve = txtCve.Text
        '--
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer Then
                ' The color list is filled first because every later Leer_Color call looks names
                ' up through cmbWebColor's items. Each Cargar_ step must also come before its
                ' matching display step, since the display steps index the arrays those steps
                ' fill.
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
                Cargar_teclado()
                Exhibe_Teclado()
                Cargar_Btn()

                ' Row index 4 of the tab 7 rows, the fifth row in aBtn order, supplies the look
                ' for all letter keys. With intSta at 1, Asignar_Boton7 only loads its fields and
                ' does not paint intB7; intSta then returns to 0.
                intI = 4
                intSta = 1 '==> 1=Renombrar Tipo de Pago
                Asignar_Boton7()
                intSta = 0

                ' Applies the fields just loaded to btn(1) to btn(33). For the slots Cargar_Btn
                ' left empty, each styling step throws inside its Try and is skipped.
                For intI = 1 To intMaxRep
                    Exhibe_BtnRep()
                Next

            End If
        End If
        '--

        If mRes = 1 Then
            ' Scales the form to mWidht by mHeight through claseResizeForm, then recenters it
            ' because its size changed.
            Dim res As New claseResizeForm
            res.ResizeForm(Me, mWidht, mHeight)
            CenterToScreen()
        End If

        '============ Instrucciones NUEVAS PARA DESVINCULAR DESCRIPCION AL MOSTRADOR ============
        Select Case mAsiNomDes
            ' Mode 0 shows PictureBox1 and mode 1 shows PictureBox2; any other value leaves both
            ' as designed.
            Case 0
                PictureBox1.Visible = True
                PictureBox2.Visible = False
            Case 1
                PictureBox1.Visible = False
                PictureBox2.Visible = True
        End Select

        ' In mode 0 strNomCtaAnt stays empty and the Enter paths never read it. In mode 1 it keeps
        ' the name that Enter puts back into mNomCta.
        strNomCtaAnt = ""
        strNomCtaIni = mNomCta
        If mAsiNomDes = 1 Then
            strNomCtaAnt = mNomCta
        End If
       
    End Sub

    '-------------------------------------------
    '==> DEFINE RENGLON 9 DE LISTA "Q A Z"
    Private Sub btnQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQ.Click
        ' Each letter, digit and space button appends its character to strCve, then refreshes the
        ' box and caret through Asignar_txtCve.
        strCve = strCve & "Q"
        Asignar_txtCve()
    End Sub
    Private Sub btnW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnW.Click
        strCve = strCve & "W"
        Asignar_txtCve()
    End Sub
    Private Sub btnE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnE.Click
        strCve = strCve & "E"
        Asignar_txtCve()
    End Sub
    Private Sub btnR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR.Click
        strCve = strCve & "R"
        Asignar_txtCve()
    End Sub
    Private Sub btnT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnT.Click
        strCve = strCve & "T"
        Asignar_txtCve()
    End Sub
    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY.Click
        strCve = strCve & "Y"
        Asignar_txtCve()
    End Sub
    Private Sub btnU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnU.Click
        strCve = strCve & "U"
        Asignar_txtCve()
    End Sub
    Private Sub btnI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnI.Click
        strCve = strCve & "I"
        Asignar_txtCve()
    End Sub
    Private Sub btnO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnO.Click
        strCve = strCve & "O"
        Asignar_txtCve()
    End Sub
    Private Sub btnP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnP.Click
        strCve = strCve & "P"
        Asignar_txtCve()
    End Sub

    '==> DEFINE RENGLON 8 DE LISTA "Q A Z"
    Private Sub btnA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnA.Click
        strCve = strCve & "A"
        Asignar_txtCve()
    End Sub
    Private Sub btnS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS.Click
        strCve = strCve & "S"
        Asignar_txtCve()
    End Sub
    Private Sub btnD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnD.Click
        strCve = strCve & "D"
        Asignar_txtCve()
    End Sub
    Private Sub btnF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF.Click
        strCve = strCve & "F"
        Asignar_txtCve()
    End Sub
    Private Sub btnG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG.Click
        strCve = strCve & "G"
        Asignar_txtCve()
    End Sub
    Private Sub btnH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnH.Click
        strCve = strCve & "H"
        Asignar_txtCve()
    End Sub
    Private Sub btnJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJ.Click
        strCve = strCve & "J"
        Asignar_txtCve()
    End Sub
    Private Sub btnK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnK.Click
        strCve = strCve & "K"
        Asignar_txtCve()
    End Sub
    Private Sub btnL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnL.Click
        strCve = strCve & "L"
        Asignar_txtCve()
    End Sub

    '==> DEFINE RENGLON 7 DE LISTA "Q A Z"
    Private Sub btnZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZ.Click
        strCve = strCve & "Z"
        Asignar_txtCve()
    End Sub
    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        strCve = strCve & "X"
        Asignar_txtCve()
    End Sub
    ''' <summary>
    ''' Named bn_Click but wired to btnC through its Handles clause.
    ''' </summary>
    Private Sub bn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC.Click
        strCve = strCve & "C"
        Asignar_txtCve()
    End Sub
    Private Sub btnV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnV.Click
        strCve = strCve & "V"
        Asignar_txtCve()
    End Sub

    Private Sub btnB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnB.Click
        strCve = strCve & "B"
        Asignar_txtCve()
    End Sub
    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN.Click
        strCve = strCve & "N"
        Asignar_txtCve()
    End Sub
    Private Sub btnNN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNN.Click
        strCve = strCve & "Ñ"
        Asignar_txtCve()
    End Sub
    Private Sub btnM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnM.Click
        strCve = strCve & "M"
        Asignar_txtCve()
    End Sub

    '==> DEFINE RENGLON 1 DE LISTA "Q A Z"
    Private Sub btnBarra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBarra.Click
        strCve = strCve & " "
        Asignar_txtCve()
    End Sub
    ''' <summary>
    ''' Takes the text box content, not strCve, as the name; txtCve_TextChanged normally keeps the
    ''' two equal.
    ''' </summary>
    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        mNomCta = txtCve.Text
        Try
            ' With intMaxCar at 40, a 52-character name becomes its first 40 characters; shorter
            ' names pass unchanged.
            If Len(mNomCta) > intMaxCar Then
                mNomCta = Mid(mNomCta, 1, intMaxCar)
            End If
        Catch ex As Exception
        End Try

        ' Description mode: the typed text goes to mDesPlu and mNomCta is set back to the name
        ' kept at load, so the account name is not changed and nothing is written.
        If mAsiNomDes = 1 Then
            mDesPlu = mNomCta
            mNomCta = strNomCtaAnt
        Else
            ' Account mode writes the name to the database. On failure mNomCta returns to its
            ' value at load and the form stays open, so the user can retry or cancel.
            Actualizar_NomCta()
            If blnErrDatos Then
                mNomCta = strNomCtaIni
                Exit Sub
            End If
        End If

        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs when Enter comes from the physical keyboard. Like btnEnter_Click, it cuts the name to
    ''' intMaxCar.
    ''' </summary>
    Private Sub Proceso_Enter()
        mNomCta = txtCve.Text
        If Len(mNomCta) > intMaxCar Then
            mNomCta = Mid(mNomCta, 1, intMaxCar)
        End If
        ' Same routing as btnEnter_Click, but without the Try around the truncation.
        If mAsiNomDes = 1 Then
            mDesPlu = mNomCta
            mNomCta = strNomCtaAnt
        Else
            Actualizar_NomCta()
            If blnErrDatos Then
                mNomCta = strNomCtaIni
                Exit Sub
            End If
        End If
        Me.Close()
    End Sub
    Private Sub Actualizar_NomCta()
        '==> Graba Nombre de la Cuenta
        strCta = "UPDATE PdvCta SET " & _
                  "PdvCta_NomCta = @NomCta" & _
                  " WHERE PdvCta_Con = @Con"
        dapCta.UpdateCommand = New System.Data.SqlClient.SqlCommand(strCta, cnnBDCta)
        '-------------------------------------
        strDatos = strCta
        Actualiza_datos()
    End Sub
    ''' <summary>
    ''' Runs strDatos on a fresh open of cnnBDPdv with the two parameters. blnErrDatos is reset
    ''' first so an earlier failure does not carry over, and any exception sets it and shows its
    ''' message. The command and connection are released in Finally whether or not the update
    ''' succeeded.
    ''' </summary>
    Private Sub Actualiza_datos()
        blnErrDatos = False
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            ' A new command is created on each call, so parameters from an earlier attempt are not
            ' carried over.
            cmdDatos = New System.Data.SqlClient.SqlCommand(strDatos, cnnBDPdv)
            ' A blank or all-space name is stored as NULL; otherwise the name is trimmed, so "
            ' MESA 5 " is saved as "MESA 5".
            cmdDatos.Parameters.AddWithValue("@NomCta", ValorParam(mNomCta))
            ' mPtr identifies the row to update; it is turned into text and goes through the same
            ' trimming as the name.
            cmdDatos.Parameters.AddWithValue("@Con", ValorParam(CStr(mPtr)))
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            blnErrDatos = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Converts a string to a parameter value: the trimmed text, or DBNull.Value when nothing but
    ''' spaces remains.
    ''' </summary>
    Private Function ValorParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            ValorParam = DBNull.Value
        Else
            ValorParam = strValor.Trim
        End If
    End Function
    ''' <summary>
    ''' Formats a value as a SQL literal for the concatenated vwBas queries. A blank value becomes
    ''' the bare word NULL; anything else is quoted, so 7 becomes '7'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            '==> Reemplaza el (') por doble (') para poder capturar registros que contengan Apostrofes (Ej. " TELEFONO D'Leon "
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function


    ''' <summary>
    ''' Drops the last character of the buffer, so "MESA" becomes "MES"; an empty buffer is left as
    ''' it is.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If Len(strCve) <> 0 Then
            strCve = Mid(strCve, 1, Len(strCve) - 1)
            txtCve.Text = strCve
            Cursor_AlFinal()
        End If
    End Sub
    ''' <summary>
    ''' Handles characters that reach the form itself. Every key is marked handled to stop default
    ''' processing. Return finishes the entry, Backspace trims the buffer, and any other character,
    ''' control characters included, is appended.
    ''' </summary>
    Private Sub frmPos_AsignarNombre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        e.Handled = True
        Select Case e.KeyChar
            Case ChrW(Keys.Return)
                Proceso_Enter()
            Case ChrW(Keys.Back)
                If Len(strCve) <> 0 Then
                    strCve = Mid(strCve, 1, Len(strCve) - 1)
                    txtCve.Text = strCve
                    ' Moves the caret to the end without giving the box focus, unlike
                    ' Cursor_AlFinal.
                    txtCve.Select(txtCve.Text.Length, 0)
                End If
            Case Else
                strCve = strCve & e.KeyChar.ToString
                txtCve.Text = strCve
                txtCve.Select(txtCve.Text.Length, 0)
        End Select
    End Sub
    ''' <summary>
    ''' Enter or the Down arrow inside the text box finishes the entry the same way as the Enter
    ''' button.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Proceso_Enter()
        End If
    End Sub
    ''' <summary>
    ''' Every on-screen key ends here: the box mirrors the buffer and the caret goes to its end, so
    ''' further typing appends.
    ''' </summary>
    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        Cursor_AlFinal()
    End Sub
    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        ' DeselectAll leaves SelectionLength at 0, so the caret lands at Text.Length, after the
        ' last character.
        txtCve.SelectionStart = (txtCve.SelectionLength + txtCve.Text.Length)
    End Sub

    '-------------------------------------------
    '==> DEFINE TECLADO LADO IZQUIERDO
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
    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        strCve = strCve & "0"
        Asignar_txtCve()
    End Sub
    ''' <summary>
    ''' Closes without touching mNomCta; mDesPlu stays empty from Load.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub


    Private Sub Cargar_OtrosBotones()
        ' Only the Cancel button is mapped for tab 7 styling.
        intB7(1) = btnCancelar
    End Sub

    ''' <summary>
    ''' Loads the tab 7 rows and maps each row's aBtn to a button. Only aBtn 15 is used, and it
    ''' becomes intB7(1); other values are skipped. intI is the row index that Asignar_Boton reads.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                ' A null or non-numeric aBtn falls back to 0, which no Case matches.
                intBtn = davBas7(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 15 '==> BTN
                    intBtn = 1
                    Asignar_Boton()
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Reads the display settings of row intI into shared fields, with a fallback when a column is
    ''' null or unreadable. The fallbacks are empty text and aImg, caption shown (0), white letters
    ''' (1), size 4 and bold (1). It then paints intB7(intBtn).
    ''' </summary>
    Private Sub Asignar_Boton()
        '==> Txt
        Try
            strTxt = davBas7(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        '==> Adj
        Try
            strAdj = davBas7(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        '==> ExhTxt
        Try
            intExhTxt = davBas7(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        '==> Let - Letras
        Try
            intLet = davBas7(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Asignar_BotonPan()
    End Sub
    ''' <summary>
    ''' Paints intB7(intBtn) from the shared fields. Each step sits in its own Try, so a missing
    ''' button or a bad value skips only that step.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        '=============================================
        '=============================================
        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            '==> intLet - Letras
            Select Case intLet
                Case 0 ' Negro
                    intB7(intBtn).ForeColor = Color.Black
                Case 1 ' Blanco
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        '==> Color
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
            Catch ex As Exception
            End Try
        End If
        Try
            ' intExhTxt 0 shows the stored text; 1 leaves the button without a caption.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try
        '======================================
        '==> Tipo de Letra
        intTam = intTamLet + 6 '==> 7=MIN - 25=MAX
        ' The stored size is offset by 6: the default 4 gives a 10-point font, and the noted range
        ' 7 to 25 corresponds to stored values 1 to 19.
        Try
            Select Case intNorNeg
                Case 0 '==> Normal
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
                Case 1 '==> Negrita
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Reads every vwBas row whose aTab is 7, ordered by aBtn, into davBas7; the query becomes ...
    ''' WHERE aTab = '7' ORDER BY aBtn. Errors are swallowed, and davBas7 is then not reassigned.
    ''' The adapter, data set and connection are disposed in Finally.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"

            dapBas7.SelectCommand = New System.Data.SqlClient.SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New System.Data.DataSet()
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            '-----------
            If dasBas7 IsNot Nothing Then
                davBas7 = New System.Data.DataView()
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
        BindWebColors()
    End Sub
    ''' <summary>
    ''' Fills cmbWebColor with every KnownColor name, sorted, and switches it to owner draw at 20
    ''' pixels per item so cmbWebColor_DrawItem paints a swatch beside each name.
    ''' </summary>
    Private Sub BindWebColors()
        ' Dessing Mode
        cmbWebColor.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
        ' Item Height
        cmbWebColor.ItemHeight = 20
        Dim strColorNames() As String = System.Enum.GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(strColorNames)
        ' Sort
        cmbWebColor.Sorted = True
    End Sub
    ''' <summary>
    ''' Paints one list item: a black-outlined 30-pixel square filled with the named color, inset by
    ''' one pixel, and the name at x 35. Index -1 means there is no item to paint.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then Exit Sub
        Dim colorBrush As Brush = New SolidBrush(Drawing.Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))
        ' Draw Square - Decoration.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(colorBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        colorBrush.Dispose()
        ' Draw Text
        e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Turns strImgX, a color name, into strColor. It selects the matching item in cmbWebColor and
    ''' reads the selected item back through Color.FromName. If no item is selected afterwards,
    ''' SelectedIndex is -1, the Items lookup throws and strColor becomes the empty color.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            '==> Selecciona Color según el Nombre 
            Try
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                strColor = Drawing.Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Styles btn(intI) with the look Asignar_Boton7 loaded from tab 7 row 4. It uses the same
    ''' color or image, letter color and font rules as Asignar_BotonPan, but leaves the key's
    ''' caption alone.
    ''' </summary>
    Private Sub Exhibe_BtnRep()
        '==================================
        Try
            btn(intI).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            btn(intI).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            '==> intLet - Letras
            Select Case intLet
                Case 0 ' Negro
                    btn(intI).ForeColor = Color.Black
                Case 1 ' Blanco
                    btn(intI).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        '==> Color
        If Mid(strAdj, 2, 2) <> ":\" Then
            strImgX = strAdj
            Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            Try
                btn(intI).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        '======================================
        '==> Tipo de Letra
        intTam = intTamLet + 6 '==> 7=MIN - 25=MAX
        Try
            Select Case intNorNeg
                Case 0 '==> Normal
                    btn(intI).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
                Case 1 '==> Negrita
                    btn(intI).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Maps each letter key and the space bar to a slot of btn, so Load's loop can reach them by
    ''' index.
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
    ''' Maps the numeric pad so that a tab 3 row's aBtn picks its button directly. An aBtn with no
    ''' button (0, 11 or above 13) makes each access in Asignar_BotonPanTeclado throw and be
    ''' skipped.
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
    ''' <summary>
    ''' Loads the tab 3 rows and, for each one, reads its settings into the shared fields with the
    ''' same fallbacks as Asignar_Boton, then paints intB3(aBtn). Here the letter color goes to
    ''' intNegBla.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()
        For intI = 0 To davBas.Count - 1
            Try
                intBtn = davBas(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strtxtT = davBas(intI).Item("aTxt").Trim
            Catch ex As Exception
                strtxtT = ""
            End Try
            Try
                strAdj = davBas(intI).Item("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = davBas(intI).Item("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try
            Try
                intNegBla = davBas(intI).Item("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try
            Try
                intTamLet = davBas(intI).Item("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas(intI).Item("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try
            Asignar_BotonPanTeclado()
        Next
    End Sub

    ''' <summary>
    ''' Same read as Leer_BtnBas7, but for aTab '3', filling davBas.
    ''' </summary>
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()

            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(3) & " ORDER BY aBtn"

            dapBas.SelectCommand = New System.Data.SqlClient.SqlCommand(strBas, cnnBDBas)
            dasBas = New System.Data.DataSet()
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            '-----------
            If dasBas IsNot Nothing Then
                davBas = New System.Data.DataView()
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
    ''' Paints one numeric-pad key. The order differs from Asignar_BotonPan: background first, then
    ''' letter color, then font, with the caption set last, outside the outer Try.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()
        '=============================================
        '=============================================
        Try
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            '==> Color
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
                '==> intNegBla - Letras
                Select Case intNegBla
                    Case 0
                        '==> Negro
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        '==> Blanco
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try

            '======================================
            '==> Tipo de Letra
            intTam = intTamLet + 6 '==> 7=MIN - 25=MAX
            Try
                Select Case intNorNeg
                    Case 0 '==> Normal
                        intB3(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
                    Case 1 '==> Negrita
                        intB3(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try

        ' Caption rule as in Asignar_BotonPan: 0 shows aTxt and 1 clears it.
        Select Case intExhTxt
            Case 0
                Try
                    intB3(intBtn).Text = strtxtT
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
    ''' Loads row intI of the tab 7 rows into the shared styling fields, keeping the text in
    ''' strtxt7. It paints intB7 only when intSta is 0; Load calls it with intSta at 1 to feed
    ''' Exhibe_BtnRep instead. If the row does not exist, every read falls back to its default:
    ''' white bold letters at size 4, which is 10 points.
    ''' </summary>
    Private Sub Asignar_Boton7()
        '==> Txt
        Try
            strtxt7 = davBas7(intI).Item("aTxt").Trim
        Catch ex As Exception
            strtxt7 = ""
        End Try
        '==> Adj
        Try
            strAdj = davBas7(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        '==> ExhTxt
        Try
            intExhTxt = davBas7(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        '==> Let - Letras
        Try
            intLet = davBas7(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try

        If intSta = 0 Then
            Asignar_BotonPan()
        End If

    End Sub

    ''' <summary>
    ''' Keeps strCve equal to the box when its text changes by other means, such as typing or
    ''' pasting into it, so the next on-screen key appends to what is shown. It also moves the caret
    ''' to the end.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        Try
            strCve = txtCve.Text
            Asignar_txtCve()
        Catch ex As Exception
        End Try
    End Sub


End Class
