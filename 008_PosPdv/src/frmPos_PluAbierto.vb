' Runs a modal point-of-sale dialog where the operator enters a quantity, a description and a unit
' amount, by keyboard or on-screen buttons. intSel picks the active text box; key handlers append
' to or trim its buffer and write it back, and the TextChanged handlers copy typed text into the
' buffers. Proceso_Enter converts the boxes into shared module values and closes with mintBtnRes
' set to 1, or shows a message and returns to the missing field; Cancel closes with 0. On load it
' fills a grid from vwImp and, when settings allow, restyles buttons from vwBas rows.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class frmPos_PluAbierto
    'Variables de la carga del grid con las descripciones de los plus abiertos
    Private cnnBDPdv As New SqlClient.SqlConnection
    ''' <summary>
    ''' Opened and disposed inside Exhibe_grid; the grid keeps the filled table after the connection
    ''' closes.
    ''' </summary>
    Private cnnBDImp As New SqlClient.SqlConnection

    ''' <summary>
    ''' cnnBDBas7 serves Leer_BtnBas7 and cnnBDBas serves Leer_BtnTeclado; each is opened, used for
    ''' one Fill and disposed in that method's Finally.
    ''' </summary>
    Private cnnBDBas7 As New SqlClient.SqlConnection
    Private cnnBDBas As New SqlClient.SqlConnection


    'controles para leer la base de datos Bas
    Private dapBas As New SqlDataAdapter
    Private dasBas As New DataSet
    Private darBas As SqlDataReader
    Private cmdBas As New SqlCommand

    Private strBas As String

    ''' <summary>
    ''' Holds the default view of the table 3 rows after Leer_BtnTeclado returns; Exhibe_Teclado
    ''' walks it by index after the data set behind it has been disposed.
    ''' </summary>
    Private davBas As New DataView
    Private datBas As New DataTable

    'controles para leer la base de datos Bas
    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand

    Private strBas7 As String

    ''' <summary>
    ''' Table 7 rows ordered by aBtn; Exhibir_OtrosBotones walks it, and Asignar_Boton and
    ''' Asignar_Boton7 read the row at the shared index intI rather than receiving a row as a
    ''' parameter.
    ''' </summary>
    Private davBas7 As New DataView
    Private datBas7 As New DataTable

    Private dapPdv As New SqlClient.SqlDataAdapter
    Private cmdPdv As New SqlClient.SqlCommand
    Private darPdv As SqlClient.SqlDataReader
    Private dasPdv As New DataSet
    Private strPdv As String

    Private dapImp As New SqlClient.SqlDataAdapter
    Private cmdImp As New SqlClient.SqlCommand
    Private darImp As SqlClient.SqlDataReader
    Private dasImp As New DataSet
    Private davImp As New DataView
    Private datImp As New DataTable
    Private strImp As String            'NO LLEVA STATIC

    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand
    'Leer catart
    Private strCan As String
    Private strNom As String
    Private strUni As String

    Private strDes As String
    Private decCan As Decimal
    Private decImp As Decimal
    ''' <summary>
    ''' Besides 1 to 3, intSel is 0 until the first Sel_x call and 4 after Enter or Down in txtCan
    ''' or txtNom; with 0 or 4 the on-screen keys edit no buffer.
    ''' </summary>
    Private intSel As Integer 'Si vale 1 --> Cantidad, Si vale 2 --> Nombre, Si vale vale 3 --> Importe
    ''' <summary>
    ''' Shared loop index: Habilitar_Botones, Exhibir_OtrosBotones, Exhibe_Teclado and the Load loop
    ''' drive it, and Asignar_Boton, Asignar_Boton7 and Exhibe_BtnRep read it, so any callee that
    ''' looped on intI would move its caller's position.
    ''' </summary>
    Private intI As Integer
    'Variables para ver si se presiono un boton cuando no hay cliente
    Dim intNoEnr As Integer

    ''' <summary>
    ''' The button arrays are filled from index 1; slot 0 stays Nothing and the loops in
    ''' Habilitar_Botones start at 1.
    ''' </summary>
    Dim intBtnLet(28) As Button
    Dim intBtnNum(11) As Button
    ''' <summary>
    ''' Only slot 1 is filled, with btnCancelar, so a table 7 row must map to intBtn 1 to reach a
    ''' button.
    ''' </summary>
    Dim intB7(1) As Button
    ''' <summary>
    ''' Indexed directly by the aBtn value of table 3 rows; Cargar_teclado fills 1 to 10 and 12 to
    ''' 14, leaving 0 and 11 empty.
    ''' </summary>
    Dim intB3(14) As Button
    ''' <summary>
    ''' Cargar_Btn fills 1 to 28 with the letter keys and the space bar.
    ''' </summary>
    Dim btn(33) As Button

    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    ''' <summary>
    ''' Index into intB7 or intB3 for the row currently being applied.
    ''' </summary>
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intLet As Integer
    Dim intSta As Integer
    Dim strTxt As String
    ''' <summary>
    ''' Value of aImg for the current row, read as a file path when its second and third characters
    ''' are ":\" and as a colour name otherwise.
    ''' </summary>
    Dim strAdj As String
    Dim strImgX As String
    Dim strTxtT As String
    Dim strtxt7 As String
    Dim strColor As Color

    'Número máximo de botones que se incluyen en el repetido
    Dim intMaxRep As Integer = 33

    ''' <summary>
    ''' The arrays must be built before Sel_2, since Habilitar_Botones walks them; the grid is
    ''' loaded before its display parameters are set.
    ''' </summary>
    Private Sub frmPos_PluAbierto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cargar_Letras and Cargar_Numeros must run before Sel_2: Habilitar_Botones walks
        ' intBtnLet and intBtnNum, and an unfilled slot would raise a null reference there.
        Call Cargar_Letras()
        Call Cargar_Numeros()
        Call Exhibe_grid()
        ' These assignments fire the TextChanged handlers while intSel is still 0, so they only
        ' copy the text into the buffers; the explicit buffer assignments below set the same
        ' values.
        txtCan.Text = "1"
        txtNom.Text = ""
        txtUni.Text = ""
        ' Cleared so that, without a click on the grid, the selected grid value stays empty for
        ' this use of the dialog.
        mPluAbiImpCom = ""
        strCan = "1"
        strNom = ""
        strUni = ""
        intNoEnr = 0

        ' Description is the starting mode: letters and numbers enabled, only txtNom editable.
        Call Sel_2()
        Call Asignar_ParametrosDgv()

        'Llamar a combo de colores
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer Then
                Call Combo_Colores()
                Call Cargar_OtrosBotones()
                Call Exhibir_OtrosBotones()
                Call Cargar_teclado()
                Call Exhibe_Teclado()

                ' intI = 4 with intSta = 1 makes Asignar_Boton7 load the fifth table 7 row (the
                ' view is zero-based) into the shared style fields without applying it; if the
                ' view has fewer rows, each read falls back to its default. The loop then gives
                ' that single style to each letter key through Exhibe_BtnRep.
                Call Cargar_Btn()
                intI = 4
                intSta = 1
                Call Asignar_Boton7()
                intSta = 0
                For intI = 1 To intMaxRep
                    Call Exhibe_BtnRep()
                Next intI
            End If
        End If

        ' With mRes = 1 the form and grid are scaled to mWidht by mHeight; mGrdView must point at
        ' grdImp before ResizeGridView is called on it.
        If mRes = 1 Then
            Dim resize As New claseResizeForm
            resize.ResizeForm(Me, mWidht, mHeight)
            mGrdView = grdImp
            resize.ResizeGridView(mGrdView)
            Me.CenterToScreen()
        End If


        ' When the 46th character of mVecPlu is "1" the description is fixed to mNomPlu and the
        ' quantity to 1, both boxes disabled, and entry starts in amount mode; otherwise focus
        ' goes to the description button.
        If Mid(mVecPlu, 46, 1) = "1" Then
            'Deshabilitar 
            'Botones de teclado
            'Botones de cantidad y nombre
            txtCan.Text = "1"
            txtNom.Text = mNomPlu
            txtUni.Text = ""
            txtCan.Enabled = False
            txtNom.Enabled = False
            Sel_3()

            txtUni.Focus()
        Else
            btnNom.Focus()
        End If
    End Sub

#Region "Teclado"
    ''' <summary>
    ''' Each letter key acts only in description mode (intSel 2): it appends its character to strNom
    ''' and Asignar_txtCve shows the buffer; in every other mode the click is ignored.
    ''' </summary>
    Private Sub btnQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQ.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "Q"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnW.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "W"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnE.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "E"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "R"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnT.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "T"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "Y"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnU.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "U"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnI.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "I"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnO.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "O"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnP.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "P"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnA.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "A"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "S"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnD.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "D"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "F"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "G"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnH.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "H"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJ.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "J"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnK.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "K"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnL.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "L"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZ.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "Z"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "X"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "C"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnV.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "V"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnB.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "B"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "N"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnNN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNN.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "Ñ"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    Private Sub btnM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnM.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & "M"
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    ''' <summary>
    ''' The space bar follows the same rule as the letters; Sel_1 and Sel_3 also disable it
    ''' explicitly.
    ''' </summary>
    Private Sub btnBarra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBarra.Click
        Select Case intSel
            Case 1
            Case 2
                strNom = strNom & " "
                Call Asignar_txtCve()
            Case 3
        End Select
    End Sub

    ''' <summary>
    ''' Digit keys append to whichever buffer intSel selects, so the same key feeds quantity,
    ''' description or amount; with intSel 0 or 4 nothing changes.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        Select Case intSel
            Case 1
                strCan = strCan & "1"
                Call Asignar_txtCve()
            Case 2
                strNom = strNom & "1"
                Call Asignar_txtCve()

            Case 3
                strUni = strUni & "1"
                Call Asignar_txtCve()
        End Select
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        Select Case intSel
            Case 1
                strCan = strCan & "2"
                Call Asignar_txtCve()
            Case 2
                strNom = strNom & "2"
                Call Asignar_txtCve()
            Case 3
                strUni = strUni & "2"
                Call Asignar_txtCve()
        End Select
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        Select Case intSel
            Case 1
                strCan = strCan & "3"
                Call Asignar_txtCve()
            Case 2
                strNom = strNom & "3"
                Call Asignar_txtCve()
            Case 3
                strUni = strUni & "3"
                Call Asignar_txtCve()
        End Select
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        Select Case intSel
            Case 1
                strCan = strCan & "4"
                Call Asignar_txtCve()
            Case 2
                strNom = strNom & "4"
                Call Asignar_txtCve()
            Case 3
                strUni = strUni & "4"
                Call Asignar_txtCve()
        End Select
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        Select Case intSel
            Case 1
                strCan = strCan & "5"
                Call Asignar_txtCve()
            Case 2
                strNom = strNom & "5"
                Call Asignar_txtCve()
            Case 3
                strUni = strUni & "5"
                Call Asignar_txtCve()
        End Select
    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        Select Case intSel
            Case 1
                strCan = strCan & "6"
                Call Asignar_txtCve()
            Case 2
                strNom = strNom & "6"
                Call Asignar_txtCve()
            Case 3
                strUni = strUni & "6"
                Call Asignar_txtCve()
        End Select
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        Select Case intSel
            Case 1
                strCan = strCan & "7"
                Call Asignar_txtCve()
            Case 2
                strNom = strNom & "7"
                Call Asignar_txtCve()
            Case 3
                strUni = strUni & "7"
                Call Asignar_txtCve()
        End Select
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        Select Case intSel
            Case 1
                strCan = strCan & "8"
                Call Asignar_txtCve()
            Case 2
                strNom = strNom & "8"
                Call Asignar_txtCve()
            Case 3
                strUni = strUni & "8"
                Call Asignar_txtCve()
        End Select
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        Select Case intSel
            Case 1
                strCan = strCan & "9"
                Call Asignar_txtCve()
            Case 2
                strNom = strNom & "9"
                Call Asignar_txtCve()
            Case 3
                strUni = strUni & "9"
                Call Asignar_txtCve()
        End Select
    End Sub

    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        Select Case intSel
            Case 1
                strCan = strCan & "0"
                Call Asignar_txtCve()
            Case 2
                strNom = strNom & "0"
                Call Asignar_txtCve()
            Case 3
                strUni = strUni & "0"
                Call Asignar_txtCve()
        End Select
    End Sub

    ''' <summary>
    ''' The point is appended in every mode, including quantity, although the typed-key filters for
    ''' quantity accept only digits; CDec in Proceso_Enter later decides whether the text converts.
    ''' </summary>
    Private Sub btnPunto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPunto.Click
        Select Case intSel
            Case 1
                strCan = strCan & "."
                Call Asignar_txtCve()
            Case 2
                strNom = strNom & "."
                Call Asignar_txtCve()
            Case 3
                strUni = strUni & "."
                Call Asignar_txtCve()
        End Select
    End Sub

    ''' <summary>
    ''' Removes the last character of the active buffer; Len used as a condition is true for any
    ''' non-zero length, so an empty buffer is left alone. Example: "12.5" becomes "12.".
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Select Case intSel
            Case 1
                If Len(strCan) Then
                    strCan = Mid(strCan, 1, Len(strCan) - 1)
                    txtCan.Text = strCan
                    Cursor_AlFinal()
                End If
            Case 2
                If Len(strNom) Then
                    strNom = Mid(strNom, 1, Len(strNom) - 1)
                    txtNom.Text = strNom
                    Cursor_AlFinal()
                End If
            Case 3
                If Len(strUni) Then
                    strUni = Mid(strUni, 1, Len(strUni) - 1)
                    txtUni.Text = strUni
                    Cursor_AlFinal()
                End If
        End Select

    End Sub

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Call Proceso_Enter()
    End Sub

    ''' <summary>
    ''' Reads the three boxes, not the buffers, converting each with a fallback, then validates in a
    ''' fixed order: description first, then amount; only when both pass does it set mintBtnRes to 1
    ''' and close.
    ''' </summary>
    Private Sub Proceso_Enter()

        'Cantidad
        Try
            ' CDec follows the current culture; text that does not convert, such as an empty box,
            ' gives quantity 1. A typed 0 converts and is passed on as 0, since quantity is not
            ' checked below.
            mdecPluAbiCan = CDec(txtCan.Text)
        Catch ex As Exception
            mdecPluAbiCan = 1
        End Try
        'Nombre
        Try
            mPluAbiNom = txtNom.Text.Trim
        Catch ex As Exception
            mPluAbiNom = ""
        End Try
        'Importe
        Try
            ' An amount that does not convert becomes 0, which the check below rejects the same
            ' way as a typed 0.
            mdecPluAbiUni = CDec(txtUni.Text)
        Catch ex As Exception
            mdecPluAbiUni = 0
        End Try
        ' mMsg1, mMsg1Aut and mintMsgAut are set before Exhibir_Mensaje shows the message form;
        ' afterwards the mode and focus move to the field that failed.
        If mPluAbiNom = "" Then
            mMsg1 = "Debe ingresar una descripción"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
            Call Sel_2()
            txtNom.Focus()
        Else
            If mdecPluAbiUni = 0 Then
                mMsg1 = "Debe ingresar un importe"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Call Exhibir_Mensaje()
                Call Sel_3()
                txtUni.Focus()
            Else
                ' Example, with a point as decimal separator: quantity "2", description " Bread "
                ' and amount "15.50" leave 2, "Bread" and 15.50 in the shared values, and the
                ' caller sees mintBtnRes = 1.
                mintBtnRes = 1
                Me.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same conversions as Proceso_Enter without validation or closing; the form's KeyPress calls
    ''' it for each key while intSel is 0 or 4, so the shared values follow the boxes.
    ''' </summary>
    Private Sub Proceso_Enter2()

        'Cantidad
        Try
            mdecPluAbiCan = CDec(txtCan.Text)
        Catch ex As Exception
            mdecPluAbiCan = 1
        End Try
        'Nombre
        Try
            mPluAbiNom = txtNom.Text.Trim
        Catch ex As Exception
            mPluAbiNom = ""
        End Try
        'Importe
        Try
            mdecPluAbiUni = CDec(txtUni.Text)
        Catch ex As Exception
            mdecPluAbiUni = 0
        End Try

    End Sub

    ''' <summary>
    ''' Wait cursor around creating the message form; ShowDialog blocks until it closes, then the
    ''' form is disposed and the cursor reset.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor 'Al cursor se le asigna la forma de reloj de arena
        Dim frm As New frmPos_Mensaje
        frm.ShowDialog()
        frm.Dispose()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "Procesos de Botones de Impresoras para el uso de Plus Abiertos"
    ''' <summary>
    ''' Loads every row of vwImp into a data set and binds the grid to its default view. Any error
    ''' is swallowed and leaves the grid unbound; the Finally closes and disposes the connection and
    ''' adapter in either case, while the bound view keeps the data already filled.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()

            strImp = "SELECT * FROM vwImp "
            '27 Junio 2009
            dapImp.SelectCommand = New SqlClient.SqlCommand(strImp, cnnBDImp)
            dasImp = New DataSet
            dapImp.Fill(dasImp, "tabImp")
            datImp = dasImp.Tables("tabImp")

            If IsNothing(dasImp) = False Then
                davImp = New DataView
                davImp = dasImp.Tables("tabImp").DefaultView
                grdImp.DataSource = davImp
            End If
        Catch ex As Exception
        Finally
            dapImp.Dispose()
            dasImp.Dispose()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The three mode buttons switch the active field; Sel_1 also clears the quantity, while Sel_2
    ''' and Sel_3 keep the existing text.
    ''' </summary>
    Private Sub btnCan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCan.Click
        Call Sel_1()
    End Sub

    Private Sub btnNom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNom.Click
        Call Sel_2()
    End Sub

    Private Sub btnImp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImp.Click
        Call Sel_3()
    End Sub

    ''' <summary>
    ''' Quantity mode: digits and point enabled, letters and space disabled, only txtCan editable;
    ''' the box and strCan start empty, so keying replaces the old quantity rather than appending to
    ''' it.
    ''' </summary>
    Private Sub Sel_1()
        intSel = 1
        Call Habilitar_Botones()
        btnBarra.Enabled = False

        ' Image paths use the drive of the current directory (Mid(CurDir, 1, 2), e.g. "D:") plus a
        ' fixed folder; 40.bmp goes with the active mode button and white text, 59.bmp with the
        ' others and black text.
        Call Asignar_ImagenSel(btnCan, Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Cuadrados\40.bmp")
        btnCan.ForeColor = Color.White

        Call Asignar_ImagenSel(btnNom, Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Cuadrados\59.bmp")
        btnNom.ForeColor = Color.Black

        Call Asignar_ImagenSel(btnImp, Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Cuadrados\59.bmp")
        btnImp.ForeColor = Color.Black

        txtCan.Enabled = True
        txtNom.Enabled = False
        txtUni.Enabled = False
        txtCan.Text = ""
        strCan = ""
        txtCan.Focus()
    End Sub

    ''' <summary>
    ''' Description mode: letters, digits and the space enabled, only txtNom editable; the existing
    ''' description is kept so keys append to it.
    ''' </summary>
    Private Sub Sel_2()
        intSel = 2
        Call Habilitar_Botones()
        btnBarra.Enabled = True

        Call Asignar_ImagenSel(btnCan, Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Cuadrados\59.bmp")
        btnCan.ForeColor = Color.Black

        Call Asignar_ImagenSel(btnNom, Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Cuadrados\40.bmp")
        btnNom.ForeColor = Color.White

        Call Asignar_ImagenSel(btnImp, Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Cuadrados\59.bmp")
        btnImp.ForeColor = Color.Black

        txtCan.Enabled = False
        txtNom.Enabled = True
        txtUni.Enabled = False
        txtNom.Focus()
    End Sub

    ''' <summary>
    ''' Amount mode: digits and point only, txtUni editable; the current amount is kept so keys
    ''' append to it.
    ''' </summary>
    Private Sub Sel_3()
        intSel = 3
        Call Habilitar_Botones()
        btnBarra.Enabled = False

        Call Asignar_ImagenSel(btnCan, Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Cuadrados\59.bmp")
        btnCan.ForeColor = Color.Black

        Call Asignar_ImagenSel(btnNom, Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Cuadrados\59.bmp")
        btnNom.ForeColor = Color.Black

        Call Asignar_ImagenSel(btnImp, Mid(CurDir, 1, 2) & "\SierraDocs\Pdv\Botones\Cuadrados\40.bmp")
        btnImp.ForeColor = Color.White

        txtCan.Enabled = False
        txtNom.Enabled = False
        txtUni.Enabled = True
        txtUni.Focus()
    End Sub

    ''' <summary>
    ''' The old image is captured, replaced and only then disposed, so the button never holds a
    ''' disposed image and the previous file-backed bitmap is released; an exception from
    ''' Image.FromFile, such as for a missing file, propagates out of Sel_1, Sel_2 or Sel_3.
    ''' </summary>
    Private Sub Asignar_ImagenSel(ByVal btnX As Button, ByVal strArc As String)
        Dim imgAnt As Image = btnX.BackgroundImage
        btnX.BackgroundImage = Image.FromFile(strArc)
        If imgAnt IsNot Nothing Then imgAnt.Dispose()
    End Sub

    ''' <summary>
    ''' intBtnNum holds the eleven keys that Habilitar_Botones enables in modes 1 to 3: digits 1 to
    ''' 9, 0 at slot 10 and the point at 11.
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

    ''' <summary>
    ''' intBtnLet holds the 28 keys disabled outside description mode, in keyboard row order, with
    ''' the space bar last at 28.
    ''' </summary>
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
    ''' Digits stay enabled in all three modes; only the letters change, enabled in mode 2 and
    ''' disabled in 1 and 3. Any other intSel leaves every key as it was.
    ''' </summary>
    Private Sub Habilitar_Botones()
        Select Case intSel
            Case 1
                'Números
                For intI = 1 To 11
                    intBtnNum(intI).Enabled = True
                Next
                'Letras
                For intI = 1 To 28
                    intBtnLet(intI).Enabled = False
                Next
            Case 2
                'Números
                For intI = 1 To 11
                    intBtnNum(intI).Enabled = True
                Next
                'Letras
                For intI = 1 To 28
                    intBtnLet(intI).Enabled = True
                Next
            Case 3
                'Números
                For intI = 1 To 11
                    intBtnNum(intI).Enabled = True
                Next
                'Letras
                For intI = 1 To 28
                    intBtnLet(intI).Enabled = False
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Closes with mintBtnRes = 0; this handler does not touch the shared quantity, description or
    ''' amount values.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        mintBtnRes = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Takes the first cell of the current row as mPluAbiImpCom; the late-bound Trim fails on a
    ''' missing row or a DBNull cell, which leaves the value empty. Focus returns to the amount box
    ''' without changing intSel.
    ''' </summary>
    Private Sub grdImp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdImp.Click
        'Cuando se selecciona el  importe,  mueve el cursor al grid
        Try
            mPluAbiImpCom = Me.grdImp.CurrentRow.Cells(0).Value.Trim
        Catch ex As Exception
            mPluAbiImpCom = ""
        End Try

        txtUni.Focus()
    End Sub

    ''' <summary>
    ''' Handles keys per mode: the character is marked handled and the handler edits the buffer and
    ''' writes it to the box itself, which the TextChanged handlers then copy back. Modes 1 and 3
    ''' filter first; mode 2 takes any character.
    ''' </summary>
    Private Sub frmPos_PluAbierto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case intSel
            Case 1
                ' In quantity mode Enter, Tab and Escape are swallowed, and only digits and
                ' control characters such as Backspace reach the buffer edit below.
                If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
                    e.Handled = True
                Else
                    If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                    Else
                        e.Handled = True
                    End If
                End If
                If e.Handled = False Then
                    e.Handled = True
                    Select Case e.KeyChar
                        Case ChrW(Keys.Enter)
                            Call Proceso_Enter()
                        Case ChrW(Keys.Back)
                            If Len(strCan) Then
                                strCan = Mid(strCan, 1, Len(strCan) - 1)
                                txtCan.Text = strCan
                                txtCan.Select(txtCan.Text.Length, 0)
                            End If
                        Case Else
                            strCan = strCan & e.KeyChar.ToString
                            txtCan.Text = strCan
                            txtCan.Select(txtCan.Text.Length, 0)
                    End Select
                End If

            ' Description mode accepts every character: Enter submits, Backspace trims, and
            ' anything else is appended.
            Case 2
                e.Handled = True
                Select Case e.KeyChar
                    Case ChrW(Keys.Enter)
                        Call Proceso_Enter()
                    Case ChrW(Keys.Back)
                        If Len(strNom) Then
                            strNom = Mid(strNom, 1, Len(strNom) - 1)
                            txtNom.Text = strNom
                            txtNom.Select(txtNom.Text.Length, 0)
                        End If
                    Case Else
                        strNom = strNom & e.KeyChar.ToString
                        txtNom.Text = strNom
                        txtNom.Select(txtNom.Text.Length, 0)
                End Select

            ' Amount mode allows digits, control characters and the point; Enter, Tab and Escape
            ' are swallowed as in quantity mode.
            Case 3
                If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
                    e.Handled = True
                Else
                    If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = ".") Then
                    Else
                        e.Handled = True
                    End If
                End If
                If e.Handled = False Then
                    e.Handled = True
                    Select Case e.KeyChar
                        Case ChrW(Keys.Enter)
                            Call Proceso_Enter()
                        Case ChrW(Keys.Back)
                            If Len(strUni) Then
                                strUni = Mid(strUni, 1, Len(strUni) - 1)
                                txtUni.Text = strUni
                                txtUni.Select(txtUni.Text.Length, 0)
                            End If
                        Case Else
                            strUni = strUni & e.KeyChar.ToString
                            txtUni.Text = strUni
                            txtUni.Select(txtUni.Text.Length, 0)
                    End Select
                End If
            ' With intSel 0 or 4 the key is left to the focused box, and the shared values are
            ' refreshed from the three boxes.
            Case Else
                Call Proceso_Enter2()
        End Select

    End Sub

    ''' <summary>
    ''' Pushes the active buffer into its box and puts the caret at the end. Writing the box raises
    ''' TextChanged, whose handler reads the text back and calls this again; the second write sets
    ''' an equal string, which raises no further TextChanged, so the round trip stops there.
    ''' </summary>
    Private Sub Asignar_txtCve()
        Select Case intSel
            Case 1
                txtCan.Text = strCan
                Call Cursor_AlFinal()
            Case 2
                txtNom.Text = strNom
                Call Cursor_AlFinal()
            Case 3
                txtUni.Text = strUni
                Call Cursor_AlFinal()
        End Select
        Call Cursor_AlFinal()
    End Sub

    ''' <summary>
    ''' Focuses the active box and moves the caret to the end: after DeselectAll the selection
    ''' length is 0, so for "125" SelectionStart becomes 0 + 3 = 3.
    ''' </summary>
    Private Sub Cursor_AlFinal()
        Select Case intSel
            Case 1
                txtCan.Focus()
                txtCan.DeselectAll()
                txtCan.SelectionStart = txtCan.SelectionLength + txtCan.Text.Length
            Case 2
                txtNom.Focus()
                txtNom.DeselectAll()
                txtNom.SelectionStart = txtNom.SelectionLength + txtNom.Text.Length
            Case 3
                txtUni.Focus()
                txtUni.DeselectAll()
                txtUni.SelectionStart = txtUni.SelectionLength + txtUni.Text.Length
        End Select
    End Sub

    ''' <summary>
    ''' Alternating WhiteSmoke rows, whole-row selection so a click marks the row grdImp_Click
    ''' reads, no row headers, and no resizing or adding of rows.
    ''' </summary>
    Private Sub Asignar_ParametrosDgv()
        Dim dgvStyle1 As New DataGridViewCellStyle
        dgvStyle1.BackColor = Color.WhiteSmoke
        grdImp.AlternatingRowsDefaultCellStyle = dgvStyle1

        grdImp.SelectionMode = DataGridViewSelectionMode.FullRowSelect 'Seleccionar todo el rengon
        grdImp.RowHeadersVisible = False
        grdImp.ColumnHeadersVisible = True
        grdImp.BorderStyle = BorderStyle.Fixed3D
        grdImp.AllowUserToResizeColumns = False
        grdImp.AllowUserToResizeRows = False
        grdImp.AllowUserToAddRows = False

    End Sub

    ''' <summary>
    ''' Sets intNoEnr and runs the same validation and close as Enter.
    ''' </summary>
    Private Sub btnNoEnr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoEnr.Click
        'Llamando al procedimiento que termina la venta
        intNoEnr = 1
        Call Proceso_Enter()
    End Sub

    ''' <summary>
    ''' Enter or Down in the quantity box: a value Val reads as 0 (empty, "0", or text starting with
    ''' a letter) becomes 1, then the form moves to the description.
    ''' </summary>
    Private Sub txtCan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Val(txtCan.Text) = 0 Then
                txtCan.Text = "1"
                strCan = "1"
            End If
            Call Sel_2()
            strNom = txtNom.Text

            ' intSel is set to 4 after Sel_2 so txtNom stays enabled but the on-screen keys stop
            ' editing strNom and the form's KeyPress leaves keys to the box; strNom is synced
            ' first for when a mode button is used again.
            intSel = 4
            txtNom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Lets only digits and control characters reach txtCan; Enter, Tab and Escape are swallowed so
    ''' they add nothing to the text.
    ''' </summary>
    Private Sub txtCan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCan.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down in the description moves to amount mode the same way: Sel_3, then intSel 4 so
    ''' typed keys go straight into txtUni, with strUni synced from the box.
    ''' </summary>
    Private Sub txtNom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNom.KeyDown
        'Recuperando la descripción

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Call Sel_3()
            intSel = 4

            strUni = txtUni.Text
            txtUni.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Enter or Down in the amount box submits through Proceso_Enter, with its validation.
    ''' </summary>
    Private Sub txtUni_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUni.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Call Proceso_Enter()
        End If
    End Sub

    ''' <summary>
    ''' Same filter as txtCan_KeyPress with the point added.
    ''' </summary>
    Private Sub txtUni_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUni.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

#End Region

#Region "Otros botones - tabla 7"
    ''' <summary>
    ''' Only btnCancelar can be styled from table 7.
    ''' </summary>
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnCancelar
    End Sub

    ''' <summary>
    ''' Walks table 7 rows in aBtn order; a row whose aBtn is 15 is mapped to slot 1 of intB7 and
    ''' applied. A missing or non-numeric aBtn becomes 0, and every value other than 15 is skipped.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()
        Call Leer_BtnBas7()                                                         '03 julio 2008
        For intI = 0 To Me.davBas7.Count - 1
            Try
                intBtn = davBas7(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 15
                    intBtn = 1
                    Call Asignar_Boton()
            End Select
        Next intI
    End Sub

    ''' <summary>
    ''' Reads the style fields of the table 7 row at intI into the shared fields, with defaults for
    ''' missing or null values (empty text, text shown, white letters, size 4, bold), then applies
    ''' them to intB7(intBtn).
    ''' </summary>
    Private Sub Asignar_Boton()
        '  Leyendo el texto del botón
        Try
            strTxt = davBas7(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        '  Recuperando la imagen del botón
        Try
            strAdj = davBas7(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        '  Recuperando si exhibe el botón
        Try
            intExhTxt = davBas7(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        'Recuperando si se exhibe la letra negrita o blanca
        Try
            intLet = davBas7(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        'Recuperando el tamaño de la letra           
        Try
            intTamLet = davBas7(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        'Recuperando si se exhibe la letra bold
        Try
            intNorNeg = davBas7(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        ' Asigna valores a los botones de conformidad
        Call Asignar_BotonPan()
    End Sub

    ''' <summary>
    ''' aImg holds either a file path, recognised only by a leading drive letter and ":\", or a
    ''' colour name. Anything else is looked up as a colour. An empty value
    ''' gives Color.Empty, which returns the button to its default background.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        ' Image and back colour are cleared first so a previous style cannot show through; the
        ' ForeColor stays unchanged when aLet is neither 0 nor 1.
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

        ' Example: "C:\img\k.bmp" has ":\" as characters 2 and 3 and loads as an image; "Red"
        ' gives "ed" and is treated as a colour name.
        If Mid(strAdj, 2, 2) <> ":\" Then

            '  Carga bmp
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            'Proceso de color
            strImgX = strAdj
            Call Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try

        Else
            '  Carga bmp
            Try
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        ' aExhTxt 0 shows the row text, 1 blanks the caption, and other values keep the current
        ' caption.
        Try
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try
        ' Font size is aTamLet plus 6 points, so the default 4 gives 10; mFuente names the family
        ' and aNorNeg 0 or 1 picks regular or bold, any other value keeping the current font.
        intTam = intTamLet + 6

        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the table 7 rows of vwBas into davBas7; on any error the error is swallowed and the
    ''' view keeps its previous content.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            ' PreparaStr(7) turns the integer into a quoted literal, giving "... WHERE aTab = '7'
            ' ORDER BY aBtn".
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            '27 Junio 2009
            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")

            If IsNothing(dasBas7) = False Then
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
    ''' Builds a SQL literal: blank or whitespace-only input gives NULL, otherwise apostrophes are
    ''' doubled and the trimmed value quoted, so it's becomes 'it''s'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

#End Region

#Region "Proceso de Botones de Teclado"
    ''' <summary>
    ''' Must run before any colour lookup, because Leer_Color can only match names already in
    ''' cmbWebColor.
    ''' </summary>
    Private Sub Combo_Colores()
        BindWebColors()

    End Sub

    ''' <summary>
    ''' Fills the combo with every KnownColor enum name, sorted, drawn by the form at 20 pixels per
    ''' item.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim strArray() As String
        strArray = [Enum].GetNames(GetType(System.Drawing.KnownColor))
        cmbWebColor.Items.AddRange(strArray)
        cmbWebColor.Sorted = True
    End Sub

    ''' <summary>
    ''' Paints each item as a colour swatch from Color.FromName of the item text, framed in black,
    ''' followed by the name at x = 35; index -1 means there is no item to draw.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then Exit Sub
        Dim b As Brush = New SolidBrush(Color.FromName(CType(Me.cmbWebColor.Items.Item(e.Index), String)))
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(b, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        b.Dispose()
        e.Graphics.DrawString(CType(Me.cmbWebColor.Items.Item(e.Index), String), Me.cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Resolves strImgX to a colour through the combo: an empty value gives Nothing; otherwise the
    ''' name must equal an item string, and a non-match leaves SelectedIndex at -1, so the item
    ''' lookup throws and strColor becomes Nothing.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing

        Else
            Try
                ' Resetting to -1 first keeps a name that fails to match from inheriting the
                ' previous row's selection.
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
    ''' Maps table 3 aBtn values to keypad buttons: 1 is 0, 2 to 10 are 1 to 9, then 12 Back, 13
    ''' Enter and 14 the point; 11 has no button.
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
    ''' Applies each table 3 row to intB3(aBtn), reading every field with the same defaults as the
    ''' table 7 path, except that the letter colour goes into intNegBla.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Call Leer_BtnTeclado()                                          '20 junio 2008
        For intI = 0 To Me.davBas.Count - 1
            'Recuperando el número del botón
            Try
                intBtn = davBas(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            'Recuperando el texto del botón
            Try
                strTxtT = davBas(intI).Item("aTxt").Trim
            Catch ex As Exception
                strTxtT = ""
            End Try
            'Recuperando la imagen del botón
            Try
                strAdj = davBas(intI).Item("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            'Recuperando si se exhibe el texto
            Try
                intExhTxt = davBas(intI).Item("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try
            'Recuperando si se exhibe la letra negrita o blanca
            Try
                intNegBla = davBas(intI).Item("aLet")
            Catch ex As Exception
                intNegBla = 1
            End Try
            'Recuperando el tamaño de la letra           
            Try
                intTamLet = davBas(intI).Item("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try
            'Recuperando si se exhibe la letra bold
            Try
                intNorNeg = davBas(intI).Item("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try
            Call Asignar_BotonPanTeclado()
        Next intI

    End Sub

    ''' <summary>
    ''' Same loader as Leer_BtnBas7 with aTab '3', filling davBas.
    ''' </summary>
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()

            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(3) & " ORDER BY aBtn"
            '27 Junio 2009
            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")

            If IsNothing(dasBas) = False Then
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
    ''' Same styling as Asignar_BotonPan for keypad keys; an aBtn with no button in intB3 (0, 11 or
    ''' out of range) fails inside the Try blocks and leaves the keys untouched.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()
        'Procesar botón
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
                '  Carga bmp
                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch ex As Exception
                End Try
                'Proceso de color
                strImgX = strAdj
                Call Leer_Color()
                Try
                    intB3(intBtn).BackColor = strColor
                Catch ex As Exception
                End Try

            Else
                '  Carga bmp
                Try
                    intB3(intBtn).BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception
                End Try
            End If
            'Aqui va el color de letra negro o blanco
            Try
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try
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
        ' The caption is set last and in its own Try blocks, so it is applied even if a styling
        ' step above failed.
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

    ''' <summary>
    ''' Reads the table 7 row at intI like Asignar_Boton but keeps the caption in strtxt7; with
    ''' intSta = 1, as in Load, it only fills the shared style fields for Exhibe_BtnRep and styles
    ''' no button.
    ''' </summary>
    Private Sub Asignar_Boton7()
        '  Leyendo el texto del botón
        Try
            strtxt7 = davBas7(intI).Item("aTxt").Trim
        Catch ex As Exception
            strtxt7 = ""
        End Try
        '  Recuperando la imagen del botón
        Try
            strAdj = davBas7(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        '  Recuperando si exhibe el botón
        Try
            intExhTxt = davBas7(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        'Recuperando si se exhibe la letra negrita o blanca
        Try
            intLet = davBas7(intI).Item("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        'Recuperando el tamaño de la letra           
        Try
            intTamLet = davBas7(intI).Item("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        'Recuperando si se exhibe la letra bold
        Try
            intNorNeg = davBas7(intI).Item("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        If intSta = 0 Then
            ' Asigna valores a los botones de conformidad
            Call Asignar_BotonPan()
        End If
    End Sub
#End Region

#Region "Proceso Botones Repetido"
    ''' <summary>
    ''' Letter keys in alphabetical order, then Ñ and the space bar, for the shared restyling loop
    ''' in Load.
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
    ''' Styles btn(intI) from whatever row Asignar_Boton7 last read: colour or image, letter colour
    ''' and font, but never the caption, so each key keeps its own letter.
    ''' </summary>
    Private Sub Exhibe_BtnRep()
        'Procesar botón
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
                Case 1
                    btn(intI).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try
        If Mid(strAdj, 2, 2) <> ":\" Then
            'Asigna Color
            strImgX = strAdj
            Call Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
            End Try
        Else
            '  Carga bmp
            Try
                btn(intI).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
            End Try
        End If
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    btn(intI).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    btn(intI).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Copies typed or assigned text into strCan so the on-screen keys continue from what the box
    ''' shows; the exchange with Asignar_txtCve ends once both hold the same string.
    ''' </summary>
    Private Sub txtCan_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCan.TextChanged
        Try
            strCan = txtCan.Text
            Call Asignar_txtCve()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same sync for the description; this is also how mNomPlu, set in Load, reaches strNom.
    ''' </summary>
    Private Sub txtNom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNom.TextChanged
        Try
            strNom = txtNom.Text
            Call Asignar_txtCve()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same sync for the amount, so Backspace on the keypad trims what the box actually shows.
    ''' </summary>
    Private Sub txtUni_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUni.TextChanged
        Try
            strUni = txtUni.Text
            Call Asignar_txtCve()
        Catch ex As Exception
        End Try
    End Sub
End Class
