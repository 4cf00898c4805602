' Keeps a numeric entry that the user edits with an on-screen keypad or the keyboard, then saves
' it into the PdvCta row whose PdvCta_Con equals mPtr. On load the form is placed from a 1024x768
' layout scaled to the screen and the entry starts from mPer; the keypad and exit button can also
' be restyled from vwBas rows with aTab 3 and aTab 7. strCve holds the entry and every edit copies
' it into txtCve. Styling passes through shared fields: a reader fills a DataView, a loop copies
' each row's columns into fields, and an Asignar_ method applies them to a button. Colour names
' are looked up in cmbWebColor, which must be filled before styling.
Imports System.Data.SqlClient
Public Class frmPos_MasOpcPer
    Dim cnnBDCta As New SqlConnection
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
    ''' Left and top for a 1024x768 screen. Verificar_Posicion scales them once per form instance
    ''' before Load applies them.
    ''' </summary>
    Dim intL As Integer = 564
    Dim intT As Integer = 123
    Dim f_HeightRatio As Single = Nothing
    Dim f_WidthRatio As Single = Nothing
    Dim i_StandardWidth As Integer = 1024
    Dim i_StandardHeight As Integer = 768
    Dim i_PresentWidth As Integer = Screen.PrimaryScreen.Bounds.Width
    Dim i_PresentHeight As Integer = Screen.PrimaryScreen.Bounds.Height
    ''' <summary>
    ''' Slots 1 to 13 hold the keypad buttons filled by Cargar_teclado, indexed by a row's aBtn.
    ''' Slot 0 stays Nothing.
    ''' </summary>
    Dim intB3(13) As Button
    ''' <summary>
    ''' Only slot 1 is used; it holds btnSalir and receives the vwBas row whose aBtn is 58.
    ''' </summary>
    Dim intB7(1) As Button
    Dim strTxt As String
    Dim strAdj As String
    Dim strImx As String
    Dim strImgX As String
    Dim strColor As Color
    ''' <summary>
    ''' Loop index shared between Exhibir_OtrosBotones and Asignar_Boton, which reads the current
    ''' row through it.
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
    Dim intLet As Integer
    Private Sub frmPos_MasOpcPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run before Left and Top are set, because it rescales intL and intT.
        Verificar_Posicion()
        Me.Left = intL
        Me.Top = intT
        intTab = 3
        txtCve.Text = ""
        strCve = ""
        ' Starting from mPer lets the keypad append to the current value rather than replace it.
        txtCve.Text = mPer
        strCve = mPer
        ' Restyling happens only when the 61st character of mVecPos is "1" and mExisteBotPer is
        ' True. Otherwise the designer appearance stays.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                ' Must come first: Leer_Color resolves colour names by looking them up among the
                ' combo items added here.
                Combo_Colores()
                Cargar_teclado()
                Exhibe_Teclado()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
            End If
        End If
        ' When mRes is 1, the form and its controls are rescaled through claseResizeForm to mWidht
        ' by mHeight.
        If mRes = 1 Then
            Dim frm02 As New claseResizeForm
            frm02.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub


    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn00.Click
        strCve += "00"
        Asignar_txtCve()
    End Sub

    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        strCve += "0"
        Asignar_txtCve()
    End Sub

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        strCve += "1"
        Asignar_txtCve()
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        strCve += "2"
        Asignar_txtCve()
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        strCve += "3"
        Asignar_txtCve()
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        strCve += "4"
        Asignar_txtCve()
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        strCve += "5"
        Asignar_txtCve()
    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        strCve += "6"
        Asignar_txtCve()
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        strCve += "7"
        Asignar_txtCve()
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        strCve += "8"
        Asignar_txtCve()
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        strCve += "9"
        Asignar_txtCve()
    End Sub

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Proceso_Enter()
    End Sub
    ''' <summary>
    ''' Saves the entry and closes the form. Every exit path (Enter key, Down arrow, btnEnter,
    ''' btnSalir) passes through here.
    ''' </summary>
    Private Sub Proceso_Enter()
        ' Reads the text box rather than strCve, so whatever txtCve shows is what gets saved.
        strCve = txtCve.Text
        ' A blank entry is saved as "1".
        If strCve = "" Then
            strCve = "1"
        End If
        mPer = strCve
        mHom = mPer
        ' When the 14th character of mVecPos is "1", frmPos_AsignarSexo is shown modally, and the
        ' database update waits until it closes.
        If Mid(mVecPos, 14, 1) = "1" Then
            Cursor.Current = Cursors.WaitCursor
            Dim frmPos_AsignarSexo As New frmPos_AsignarSexo
            frmPos_AsignarSexo.ShowDialog()
            frmPos_AsignarSexo.Dispose()
            Cursor.Current = Cursors.Default
        End If
        Actualizar_Per()
        Me.Close()
    End Sub
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If Len(strCve) = 0 Then
            Exit Sub
        End If
        ' Drops the last character, for example "123" becomes "12". The empty check above keeps
        ' Mid from receiving a length of -1.
        strCve = Mid(strCve, 1, Len(strCve) - 1)
        txtCve.Text = strCve
        Cursor_AlFinal()
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape are consumed here and never change the text. Enter reaches
        ' Proceso_Enter through txtCve_KeyDown instead.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then

        Else
            e.Handled = True
        End If
        ' Only digits and control characters get this far. The box's own editing is cancelled and
        ' the text is rebuilt from strCve, so txtCve and strCve stay equal.
        If e.Handled = False Then
            e.Handled = True
            Select Case e.KeyChar
                Case Chr(13)
                    Proceso_Enter()

                Case Chr(8)
                    If Len(strCve) = 0 Then
                        Exit Sub
                    End If
                    strCve = Mid(strCve, 1, Len(strCve) - 1)
                    txtCve.Text = strCve
                    ' Puts the caret after the last character so the next key appends.
                    txtCve.Select(txtCve.Text.Length, 0)

                Case Else
                    strCve += e.KeyChar.ToString
                    txtCve.Text = strCve
                    txtCve.Select(txtCve.Text.Length, 0)
            End Select
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Key code 13 is Enter and 40 is the Down arrow in the Keys enumeration. Either one
        ' confirms the entry.
        If e.KeyCode = 13 Or e.KeyCode = 40 Then
            Proceso_Enter()
        End If
    End Sub
    Private Sub Actualizar_Per()
        ' The same mPer value is written to both PdvCta_Per and PdvCta_Hom, because Proceso_Enter
        ' copies it into mHom.
        strCta = "UPDATE PdvCta SET PdvCta_Per = @Per ,PdvCta_Hom = @Hom WHERE PdvCta_Con = @Con"
        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        ' The SQL text is passed through strDatos. Actualiza_datos builds and runs its own command
        ' from it.
        strDatos = strCta
        Actualiza_datos()
    End Sub
    Private Sub Actualiza_datos()

        ' Any failure to open or execute is shown in a message, and Proceso_Enter closes the
        ' form anyway.
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            ' Each value passes through ValorParametro, so a blank or whitespace-only value is
            ' stored as NULL rather than an empty string.
            cmdDatos.Parameters.AddWithValue("@Per", ValorParametro(mPer))
            cmdDatos.Parameters.AddWithValue("@Hom", ValorParametro(CStr(mHom)))
            cmdDatos.Parameters.AddWithValue("@Con", ValorParametro(CStr(mPtr)))
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Turns a string into a parameter value: Nothing or whitespace-only gives DBNull.Value,
    ''' anything else is trimmed, for example " 12 " becomes "12".
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            ValorParametro = DBNull.Value
        Else
            ValorParametro = strValor.Trim
        End If
    End Function
    ''' <summary>
    ''' Builds a SQL literal: blank gives the word NULL, otherwise quotes are doubled and the value
    ''' is wrapped. For example O'Neil becomes 'O''Neil', and the integer 3 becomes '3'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        Cursor_AlFinal()
    End Sub
    ''' <summary>
    ''' Gives the box focus and moves the caret to the end. After DeselectAll the selection length
    ''' is 0, so SelectionStart becomes the text length.
    ''' </summary>
    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub
    Private Sub Verificar_Resolucion()
        Dim intMedida As Integer
        intMedida = mAncho
        Select Case intMedida
            Case 1024
                Me.Left = 564
                Me.Top = 123
            Case 1366
                Me.Left = 734
                Me.Top = 123
        End Select
    End Sub
    ''' <summary>
    ''' Scales the 1024x768 position by the ratio of the screen size. On a 1366x768 screen the width
    ''' ratio is about 1.334, so intL becomes about 752, while intT stays 123 because the height
    ''' ratio is 1.
    ''' </summary>
    Private Sub Verificar_Posicion()
        f_WidthRatio = CSng(i_PresentWidth) / CSng(i_StandardWidth)
        f_HeightRatio = CSng(i_PresentHeight) / CSng(i_StandardHeight)
        intL *= f_WidthRatio
        intT *= f_HeightRatio
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' Restores the starting value before saving, so leaving through this button keeps mPer.
        ' The value is still written to the database, and the dialog may still appear.
        txtCve.Text = mPer
        Proceso_Enter()
    End Sub
#Region "tecla"
    ''' <summary>
    ''' Maps aBtn values 1 to 13 to keypad buttons: 1 is btn0 and 10 is btn9, then 11 is btn00, 12
    ''' is btnBack and 13 is btnEnter.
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
        intB3(11) = btn00
        intB3(12) = btnBack
        intB3(13) = btnEnter
    End Sub
    ''' <summary>
    ''' For each tab 3 row, every column is read in its own Try. A missing or unconvertible value
    ''' falls back to a default: 0 for the numbers, empty text and image, white letters, size 4 and
    ''' bold.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()
        For intI = 0 To davBas.Count - 1
            Try
                intPan = davBas(intI).Item("aTab")
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtn = davBas(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strTxt = davBas(intI).Item("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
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
            ' Applies the values just read to intB3(intBtn). A row whose aBtn is 0 or above 13 has
            ' no button there, so every assignment throws and is ignored.
            Asignar_BotonPanTeclado()
        Next
    End Sub
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            ' With intTab at 3, PreparaStr yields '3', so the filter is aTab = '3'. Rows come in
            ' aBtn order.
            strBas = "SELECT * FROM " _
                   & "vwBas " _
                   & "WHERE aTab = " & PreparaStr(intTab) _
                   & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            ' If the fill fails, the error is ignored and davBas keeps the view it already had.
            If Not (dasBas Is Nothing) Then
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
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            ' A value not starting with a drive letter and ":\" is read as a colour name, such as
            ' "Red". Otherwise it is loaded as an image file.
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
                ' aLet picks the letter colour: 0 is black and 1 is white. Any other value leaves
                ' ForeColor unchanged.
                Select Case intNegBla
                    Case 0

                        intB3(intBtn).ForeColor = Color.Black
                    Case 1

                        intB3(intBtn).ForeColor = Color.White

                End Select
            Catch ex As Exception

            End Try
            ' The stored size is an offset: the default 4 gives a 10-point font in mFuente.
            ' aNorNeg 0 is regular and 1 is bold.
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
        ' aExhTxt 0 shows aTxt and 1 shows no text. Other values leave the button's text as it
        ' was.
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
#End Region
#Region "Colores"


    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    ''' <summary>
    ''' Items are the KnownColor names stored as strings, so each item can be turned back into a
    ''' colour with Color.FromName.
    ''' </summary>
    Private Sub BindWebColors()
        Dim strColor() As String
        'set the draw mode to owner draw which allows to 
        'draw each item in the combo box
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed

        'set the combobox item height
        cmbWebColor.ItemHeight = 20

        'return an array of colors names
        strColor = [Enum].GetNames(GetType(System.Drawing.KnownColor))

        'add the elements of the array in combo box
        cmbWebColor.Items.AddRange(strColor)

        'sort the color
        cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem

        'check there is an item to draw
        If e.Index = -1 Then Exit Sub

        ' Draws a 30-pixel swatch with a black border, filled with the item's colour, then the
        ' name starting at x 35.
        Dim objBrush As Brush = New SolidBrush(Color.FromName(cmbWebColor.Items(e.Index)))
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(objBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        objBrush.Dispose()
        e.Graphics.DrawString(cmbWebColor.Items(e.Index), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub
    ''' <summary>
    ''' Resolves strImgX to a colour by selecting it in cmbWebColor. The match is exact, so "Red"
    ''' works but "red" does not. An unknown name gives index -1, Items(-1) then throws, and
    ''' strColor becomes Nothing.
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
            strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
        Catch ex As Exception
            strColor = Nothing
        End Try
    End Sub
#End Region
#Region "Otros botones"
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
    End Sub
    ''' <summary>
    ''' Of the tab 7 rows, only the one with aBtn 58 is used. It is remapped to slot 1, which is
    ''' btnSalir.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58
                    intBtn = 1
                    Asignar_Boton()
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Reads the row at intI, which still holds the loop position from Exhibir_OtrosBotones.
    ''' Defaults match the keypad ones, with aLet going into intLet.
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = davBas7(intI).Item("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7(intI).Item("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7(intI).Item("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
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
    ''' Works like Asignar_BotonPanTeclado for intB7, except that the letter colour and text are
    ''' applied before the background font step.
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
        ' A value like C:\img\salir.png is loaded as an image. Anything else, for example Blue, is
        ' looked up as a colour name.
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
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            ' PreparaStr(7) gives '7', so only rows with aTab = '7' are read, in aBtn order.
            strBas7 = "SELECT * FROM " _
                   & "vwBas " _
                   & "WHERE aTab = " & PreparaStr(7) _
                   & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If Not (dasBas7 Is Nothing) Then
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
#End Region

End Class
