' Lets the operator pick the note number for an open account with a nine-digit keypad, plus an
' exit button that keeps the current value. On load, a 1024x768 position is scaled to the screen.
' The form then reads the highest note already used for the account and disables the lower digit
' buttons. When the configuration string enables it, the keypad and exit button are restyled from
' vwBas rows. A key press sets mNot, usually writes it to PdvCta, logs a change to PdvNot and
' closes the form. Many module-level fields carry values between methods in place of parameters,
' so the call order within Load and the styling loops matters.
Imports System.Data.SqlClient
Public Class frmPos_MasOpcNot

    '************************************************************************
    '*Nombre: frmPos_MasOpcNot.frm                                          *
    '*Descripción: Esta forma se utiliza para registrar el número de notas *
    '************************************************************************
    '*Fecha de Creación: 28/Enero/2007                                      *
    '*Fecha de Modificación:                                                *
    '************************************************************************
    Private cnnBDCta As New SqlConnection
    ''' <summary>
    ''' Each connection serves one method and is closed and disposed at its end: cnnBDSum in
    ''' Verifica_Notas, cnnBDBas in Leer_BtnTeclado, cnnBDBas7 in Leer_BtnBas7 and cnnBDCta in
    ''' Actualiza_datos.
    ''' </summary>
    Private cnnBDSum As New SqlConnection
    Private cnnBDBas As New SqlConnection
    Private cnnBDBas7 As New SqlConnection
    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable
    Private dapBas As New SqlDataAdapter
    Private dasBas As New DataSet
    Private darBas As SqlDataReader
    Private cmdBas As New SqlCommand
    Private strBas As String
    Private davBas As New DataView
    Private datBas As New DataTable
    Private dapCta As New SqlDataAdapter
    Private cmdCta As New SqlCommand
    Private darCta As SqlDataReader
    Private dasCta As New DataSet
    Private davCta As New DataView
    Private datCta As New DataTable
    Private strCta As String
    Private strSum As String
    Private cmdDatos As New SqlCommand
    Private strDatos As String
    Private cmdSum As New SqlCommand
    ''' <summary>
    ''' Digits typed so far. It starts as Nothing, so the first key press yields a one-character
    ''' string, and the form closes right after it.
    ''' </summary>
    Private strCve As String
    Private strNotas As String
    Private strHor As String
    ''' <summary>
    ''' Highest note number found for the account minus one; it decides how many digit buttons Load
    ''' disables.
    ''' </summary>
    Private intNotas As Integer
    ''' <summary>
    ''' Note number as it was when the form opened, compared with the new mNot to decide whether a
    ''' PdvNot change row is written.
    ''' </summary>
    Private intNotAnt As Integer
    ''' <summary>
    ''' Form position for a 1024x768 screen; Verificar_Posicion scales both values once at load
    ''' against the standard size below.
    ''' </summary>
    Private intL As Integer = 564
    Private intT As Integer = 123
    Dim f_HeightRatio, f_WidthRatio As Single
    Dim i_StandardWidth As Integer = 1024
    Dim i_StandardHeight As Integer = 768
    Dim i_PresentWidth As Integer = Screen.PrimaryScreen.Bounds.Width
    Dim i_PresentHeight As Integer = Screen.PrimaryScreen.Bounds.Height

    'definir botones del teclado pda
    Private intB3(13) As Button
    ''' <summary>
    ''' intB3 has 14 slots indexed by the aBtn value of keypad rows, with btn1 to btn9 in slots 2 to
    ''' 10; intB7 holds btnSalir in slot 1.
    ''' </summary>
    Private intB7(1) As Button
    ''' <summary>
    ''' These fields hold the current vwBas row's caption, image path or color name, and font
    ''' settings while one button is being styled, and are overwritten for each row.
    ''' </summary>
    Private strTxt As String
    Private strAdj As String
    Private strImx As String
    Private strImgX As String
    Private strColor As System.Drawing.Color
    ''' <summary>
    ''' Loop index shared by Exhibir_OtrosBotones and Asignar_Boton, which reads the current row
    ''' through it.
    ''' </summary>
    Private intI As Integer
    Private intTamLet As Integer
    Private intNorNeg As Integer
    Private intTam As Integer
    Private intNegBla As Integer
    Private intPan As Integer
    Private intBtn As Integer
    Private intExhTxt As Integer
    Private intTab As Integer
    Private intLet As Integer

    ''' <summary>
    ''' Order matters here: scaling must come before Left and Top are set, intTab must be 3 before
    ''' the keypad rows are read, and Combo_Colores must fill the color list before any button looks
    ''' up a color name.
    ''' </summary>
    Private Sub frmPos_MasOpcNot_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Verificar_Posicion()
        Me.Left = intL
        Me.Top = intT
        intTab = 3
        Verifica_Notas()
        ' Example: if the highest note in use is 3, intNotas becomes 2 and btn1 and btn2 are
        ' disabled; with no notes, MAX returns NULL, strNotas is 0, intNotas is -1 and no button
        ' is disabled.
        intNotas = Val(strNotas)
        intNotas = intNotas - 1
        ' The label shows the note already assigned; btnSalir resubmits this text, so leaving
        ' keeps the value.
        lblNotas.Text = mNot
        intNotAnt = mNot
        ActivarInactivar_Botones(False)
        ' Position 61 of the mVecPos configuration string switches on custom button styling, which
        ' also needs mExisteBotPer to be True.
        If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer = True Then
            Combo_Colores()
            Cargar_teclado()
            Exhibe_Teclado()
            Cargar_OtrosBotones()
            Exhibir_OtrosBotones()
        End If

        If mRes = 1 Then
            Dim ef As New claseResizeForm
            ef.ResizeForm(Me, mWidht, mHeight)
        End If

    End Sub

    ''' <summary>
    ''' Each digit button appends its digit to strCve and hands off to Asignar_Nota, which closes
    ''' the form, so a single key press decides the note.
    ''' </summary>
    Private Sub btn1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn1.Click
        strCve = strCve & "1"
        Asignar_Nota()
    End Sub

    Private Sub btn2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn2.Click
        strCve = strCve & "2"
        Asignar_Nota()
    End Sub

    Private Sub btn3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn3.Click
        strCve = strCve & "3"
        Asignar_Nota()
    End Sub

    Private Sub btn4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn4.Click
        strCve = strCve & "4"
        Asignar_Nota()
    End Sub
    Private Sub btn5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn5.Click
        strCve = strCve & "5"
        Asignar_Nota()
    End Sub

    Private Sub btn6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn6.Click
        strCve = strCve & "6"
        Asignar_Nota()
    End Sub

    Private Sub btn7_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn7.Click
        strCve = strCve & "7"
        Asignar_Nota()
    End Sub

    Private Sub btn8_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn8.Click
        strCve = strCve & "8"
        Asignar_Nota()
    End Sub

    Private Sub btn9_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn9.Click
        strCve = strCve & "9"
        Asignar_Nota()
    End Sub

    ''' <summary>
    ''' Turns strCve into mNot, defaulting an empty entry to 1. It persists the value unless
    ''' position 15 of mVecPos is on and the note is above 1; then nothing is written and
    ''' Asignar_Nota resets mNot.
    ''' </summary>
    Private Sub Asignar_mNot()
        mNot = strCve
        If strCve = "" Then
            mNot = "1"
        End If
        'Validar
        If Mid(mVecPos, 15, 1) = "1" And mNot > 1 Then
        Else
            Actualizar_Not()
            ' A PdvNot row is written only when the note differs from the one the form opened
            ' with; pressing btnSalir unchanged writes only the PdvCta update.
            If intNotAnt <> mNot Then
                Registrar_CambioNota()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends a PdvNot row holding the time as HH:mm, the module values mEmp, mPos, mPer, mCta and
    ''' mAbr, then the old and new note. No column list is given, so the values must follow the
    ''' table's column order.
    ''' </summary>
    Private Sub Registrar_CambioNota()
        strHor = Now().ToString("HH:mm")
        strCta = "INSERT INTO PdvNot VALUES (" & PreparaStr(strHor) & "," & PreparaStr(mEmp) & "," & PreparaStr(mPos) & "," & PreparaStr(mPer) & "," & PreparaStr(mCta) & "," & PreparaStr(mAbr) & "," & PreparaStr(intNotAnt) & "," & PreparaStr(mNot) & ")"
        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        ' Actualiza_datos runs whatever is in strDatos, so it must be set before the call.
        strDatos = strCta
        Actualiza_datos()
    End Sub

    ''' <summary>
    ''' PdvCta_Nota is set to '1' only when the note is 1, and to '0' for any other note; the row is
    ''' chosen by mPtr.
    ''' </summary>
    Private Sub Actualizar_Not()
        If mNot = "1" Then
            strCta = "UPDATE PdvCta SET PdvCta_Not = " & PreparaStr(mNot) & " ,PdvCta_Nota = " & PreparaStr("1") & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
        Else
            strCta = "UPDATE PdvCta SET PdvCta_Not = " & PreparaStr(mNot) & " ,PdvCta_Nota = " & PreparaStr("0") & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
        End If
        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos()
    End Sub

    ''' <summary>
    ''' Opens cnnBDCta with the module connection string, runs strDatos as a non-query, and closes
    ''' and disposes the connection whether or not it failed.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            ' Any database error is shown to the user before the form closes.
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MsgBox(exc.Message, MsgBoxStyle.Exclamation)
        Finally
            cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Example: with position 15 of mVecPos set and key 3 pressed, Asignar_mNot writes nothing, the
    ''' message is shown, and mNot ends as 1 before the form closes.
    ''' </summary>
    Private Sub Asignar_Nota()
        Asignar_mNot()
        'Sacar la diferencia entre impresión de notas
        If Mid(mVecPos, 15, 1) = "1" Then
            mImpCons = 1
        Else
            mImpCons = 0
        End If
        If mImpCons = 1 And mNot > 1 Then
            mMsg1 = "Opción  no  autorizada"
            mMsg1Aut = "Tiene activado imprimir nota consolidada  -  No permite notas separadas"
            mintMsgAut = 0
            Exhibir_Mensaje()
            mNot = 1
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds a SQL literal. Blank or whitespace-only input becomes the unquoted word NULL;
    ''' anything else has its apostrophes doubled, is trimmed and is wrapped in single quotes.
    ''' Example: " Bar's " becomes 'Bar''s'. Integer arguments such as intTab arrive converted to
    ''' String, so 3 becomes '3'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
        Return PreparaStr
    End Function

    ''' <summary>
    ''' Sets fixed positions for screen widths 1024 and 1366 taken from mAncho; any other width
    ''' leaves the position as it is.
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
    ''' Sets Enabled to bolValor on btn1 through the button numbered intNotas; an intNotas outside 1
    ''' to 9 matches no case and leaves every button unchanged.
    ''' </summary>
    Private Sub ActivarInactivar_Botones(ByVal bolValor As Boolean)
        Select Case intNotas
            Case 1
                btn1.Enabled = bolValor
            Case 2
                btn1.Enabled = bolValor
                btn2.Enabled = bolValor
            Case 3
                btn1.Enabled = bolValor
                btn2.Enabled = bolValor
                btn3.Enabled = bolValor
            Case 4
                btn1.Enabled = bolValor
                btn2.Enabled = bolValor
                btn3.Enabled = bolValor
                btn4.Enabled = bolValor
            Case 5
                btn1.Enabled = bolValor
                btn2.Enabled = bolValor
                btn3.Enabled = bolValor
                btn4.Enabled = bolValor
                btn5.Enabled = bolValor
            Case 6
                btn1.Enabled = bolValor
                btn2.Enabled = bolValor
                btn3.Enabled = bolValor
                btn4.Enabled = bolValor
                btn5.Enabled = bolValor
                btn6.Enabled = bolValor
            Case 7
                btn1.Enabled = bolValor
                btn2.Enabled = bolValor
                btn3.Enabled = bolValor
                btn4.Enabled = bolValor
                btn5.Enabled = bolValor
                btn6.Enabled = bolValor
                btn7.Enabled = bolValor
            Case 8
                btn1.Enabled = bolValor
                btn2.Enabled = bolValor
                btn3.Enabled = bolValor
                btn4.Enabled = bolValor
                btn5.Enabled = bolValor
                btn6.Enabled = bolValor
                btn7.Enabled = bolValor
                btn8.Enabled = bolValor
            Case 9
                btn1.Enabled = bolValor
                btn2.Enabled = bolValor
                btn3.Enabled = bolValor
                btn4.Enabled = bolValor
                btn5.Enabled = bolValor
                btn6.Enabled = bolValor
                btn7.Enabled = bolValor
                btn8.Enabled = bolValor
                btn9.Enabled = bolValor
        End Select

    End Sub

    ''' <summary>
    ''' Reads the highest PdvCdx_Not among the account's rows with PdvCdx_StaAbi '0' into strNotas;
    ''' a NULL result and a query error both give 0.
    ''' </summary>
    Private Sub Verifica_Notas()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        strSum = "SELECT MAX(PdvCdx_Not) FROM PdvCdx WHERE PdvCdx_Cta = " & PreparaStr(mCta) & " AND PdvCdx_StaAbi = " & PreparaStr("0")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim objSum As Object
            objSum = cmdSum.ExecuteScalar
            If IsDBNull(objSum) Then
                strNotas = 0
            Else
                strNotas = objSum
            End If
        Catch exc As Exception
            strNotas = 0
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub

    ''' <summary>
    ''' Example: on a 1920x1080 screen the ratios are 1.875 and 1.40625, so intL becomes 1058 (564 ×
    ''' 1.875 = 1057.5, rounded to even) and intT becomes 173. Calling this twice would scale the
    ''' values twice.
    ''' </summary>
    Private Sub Verificar_Posicion()
        f_WidthRatio = i_PresentWidth / i_StandardWidth
        f_HeightRatio = i_PresentHeight / i_StandardHeight
        intL = intL * f_WidthRatio
        intT = intT * f_HeightRatio
    End Sub


    ''' <summary>
    ''' Resubmits the note shown in lblNotas, so leaving keeps the current note but still passes
    ''' through Asignar_Nota's update and consolidated-printing check.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSalir.Click
        strCve = strCve & lblNotas.Text
        Asignar_Nota()
    End Sub

    ''' <summary>
    ''' Callers set mMsg1, mMsg1Aut and mintMsgAut before calling; the wait cursor covers creating
    ''' and showing the modal dialog.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim de As New frmPos_Mensaje
        de.ShowDialog()
        de.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Slots match the aBtn values of keypad rows: aBtn 2 styles btn1 and aBtn 10 styles btn9. Rows
    ''' with other aBtn values reach an empty slot, and the Try blocks in Asignar_BotonPanTeclado
    ''' skip them.
    ''' </summary>
    Private Sub Cargar_teclado()
        intB3(2) = btn1
        intB3(3) = btn2
        intB3(4) = btn3
        intB3(5) = btn4
        intB3(6) = btn5
        intB3(7) = btn6
        intB3(8) = btn7
        intB3(9) = btn8
        intB3(10) = btn9
    End Sub

    ''' <summary>
    ''' For each vwBas row of tab intTab, copies the columns into the shared style fields, then
    ''' styles the matching button. Missing or unconvertible columns get defaults: no text, no
    ''' image, caption shown, white letters, size 4, bold.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()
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
            Asignar_BotonPanTeclado()
        Next

    End Sub

    ''' <summary>
    ''' Loads vwBas rows for tab intTab, ordered by aBtn, into davBas. On any error the exception is
    ''' dropped and davBas keeps its earlier view, which Exhibe_Teclado then loops over.
    ''' </summary>
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(intTab) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            If dasBas IsNot Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If
        Catch exc As Exception
        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Styles intB3(intBtn) from the shared fields: it clears image and color, then applies either
    ''' a color or a picture, the fore color, an mFuente font of size aTamLet plus 6 and the
    ''' caption. A Nothing slot or a bad value makes the affected Try skip that step.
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
            ' An aImg value starting with a drive letter and ":\" is a picture file. Anything else
            ' is taken as a color name.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch ex As Exception
                End Try
                ' Example: 'Red' yields 'ed' at positions 2 and 3, so it is looked up as a color
                ' name; an empty aImg also lands here and gives no color.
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
        ' aExhTxt 0 shows the aTxt caption and 1 blanks it so only the image or color shows; other
        ' values leave the caption untouched.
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

    ''' <summary>
    ''' Fills cmbWebColor with every KnownColor name, sorted. The list is both an owner-drawn picker
    ''' and the table Leer_Color matches names against, so it must be filled before any button is
    ''' styled.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim colorNames As String() = [Enum].GetNames(GetType(System.Drawing.KnownColor))
        cmbWebColor.Items.AddRange(colorNames)
        cmbWebColor.Sorted = True
    End Sub

    ''' <summary>
    ''' Draws each entry as a 30-pixel swatch outlined in black, with its name beside it; index -1
    ''' means there is no item to draw.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then
        Else
            Dim b As Brush = New SolidBrush(System.Drawing.Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))
            e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
            e.Graphics.FillRectangle(b, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
            b.Dispose()
            e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
            e.DrawFocusRectangle()
        End If
    End Sub

    ''' <summary>
    ''' Turns the name in strImgX into strColor by selecting it in cmbWebColor and reading the
    ''' selected name back. Items.IndexOf needs an exact, case-sensitive KnownColor name: 'red'
    ''' finds nothing, SelectedIndex becomes -1, and Items(-1) throws, leaving strColor empty. An
    ''' empty string equals Nothing in Visual Basic comparison, so empty input exits early.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If
        Try
            cmbWebColor.SelectedIndex = cmbWebColor.Items.IndexOf(strImgX)
        Catch ex As Exception
        End Try
        Try
            strColor = System.Drawing.Color.FromName(CStr(cmbWebColor.Items(cmbWebColor.SelectedIndex)))
        Catch ex As Exception
            strColor = Nothing
        End Try
    End Sub

    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
    End Sub

    ''' <summary>
    ''' Only a tab 7 row with aBtn 58 is applied, redirected to slot 1 so that it styles btnSalir;
    ''' other rows are ignored.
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
                    ' Asignar_Boton reads row intI directly, so it depends on this loop's shared
                    ' index field rather than a parameter.
                    Asignar_Boton()
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Reads the same columns with the same defaults as Exhibe_Teclado, storing aLet in intLet,
    ''' then styles intB7(intBtn).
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
    ''' Applies the same styling as Asignar_BotonPanTeclado to intB7, except that the fore color is
    ''' set before the background.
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

        ' Same rule as the keypad: a drive letter and ":\" prefix means an image file, otherwise a
        ' color name.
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
        ' Example: aTamLet 8 gives a 14-point font; the default of 4 gives 10.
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
    ''' Same load as Leer_BtnTeclado, but always for tab 7, filling davBas7 for the exit button.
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
        Catch exc As Exception
        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub

End Class
