' A numeric password dialog: on-screen buttons or the keyboard append characters to strCve, which
' is echoed into txtCve, and Enter copies the entry into the shared mPswIng and closes the form.
' On load the form is placed at a position scaled from a 1024x768 layout. When character 61 of
' mVecPos is "1" and mExisteBotPer is set, the keypad is restyled from vwBas rows for aTab 3. For
' that, Combo_Colores must fill cmbWebColor before Leer_Color looks names up in it, and
' Cargar_teclado must fill intB3 before Exhibe_Teclado indexes it. Background images loaded for
' the buttons are disposed when the form closes.
Imports System.Data.SqlClient

Public Class frmPos_Password
    Dim cnnBDBas As New SqlConnection
    Dim dapBas As New SqlDataAdapter
    Dim dasBas As New DataSet
    Dim darBas As SqlDataReader
    Dim cmdBas As New SqlCommand
    Dim strBas As String
    Dim davBas As New DataView
    Dim datBas As New DataTable
    Dim strCve As String
    ''' <summary>
    ''' Base position for a 1024x768 screen, rescaled by Verificar_Posicion on load; e.g. at
    ''' 1366x768 the left becomes 564*1366/1024 = 752.4, stored as 752, and the top stays 123.
    ''' </summary>
    Dim intL As Integer = 564
    Dim intT As Integer = 123
    Dim f_HeightRatio As Single = 0
    Dim f_WidthRatio As Single = 0
    Dim i_StandardWidth As Integer = 1024
    Dim i_StandardHeight As Integer = 768
    Dim i_PresentWidth As Integer = Screen.PrimaryScreen.Bounds.Width
    Dim i_PresentHeight As Integer = Screen.PrimaryScreen.Bounds.Height

    ''' <summary>
    ''' Slots 1 to 13 hold the keypad buttons, addressed by the aBtn value of each vwBas row; slot 0
    ''' stays Nothing, so a row with aBtn 0 raises errors that the Try blocks in
    ''' Asignar_BotonPanTeclado swallow.
    ''' </summary>
    Dim intB3(13) As Button
    Dim strTxt, strAdj, strImx, strImgX As String
    Dim strColor As Color
    Dim intI, intTamLet, intNorNeg, intTam, intNegBla, intPan, intBtn, intExhTxt, intTab As Integer

    Private Sub frmPos_Password_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Verificar_Posicion()
        Me.Left = intL
        Me.Top = intT
        ' Selects which vwBas rows Leer_BtnTeclado reads for this keypad.
        intTab = 3
        txtCve.Text = ""
        strCve = ""
        ' Cleared so that closing the form without Enter leaves mPswIng empty.
        mPswIng = ""
        If Mid(mVecPos, 61, 1) = "1" Then ''Activa Teclado
            If mExisteBotPer Then ''Si  existe el arreglo de botones
                Combo_Colores()
                Cargar_teclado()
                Exhibe_Teclado()
            End If
        End If
        If mRes = 1 Then
            Dim ObjAjuste As New claseResizeForm
            ObjAjuste.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub
    Private Sub btn00_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn00.Click
        ' Appends two zeros in one press.
        strCve = strCve & "00"
        Asignar_txtCve()
    End Sub
    Private Sub btn0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn0.Click
        strCve = strCve & "0"
        Asignar_txtCve()
    End Sub
    Private Sub btn1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn1.Click
        strCve = strCve & "1"
        Asignar_txtCve()
    End Sub
    Private Sub btn2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn2.Click
        strCve = strCve & "2"
        Asignar_txtCve()
    End Sub
    Private Sub btn3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn3.Click
        strCve = strCve & "3"
        Asignar_txtCve()
    End Sub
    Private Sub btn4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn4.Click
        strCve = strCve & "4"
        Asignar_txtCve()
    End Sub
    Private Sub btn5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn5.Click
        strCve = strCve & "5"
        Asignar_txtCve()
    End Sub
    Private Sub btn6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn6.Click
        strCve = strCve & "6"
        Asignar_txtCve()
    End Sub
    Private Sub btn7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn7.Click
        strCve = strCve & "7"
        Asignar_txtCve()
    End Sub
    Private Sub btn8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn8.Click
        strCve = strCve & "8"
        Asignar_txtCve()
    End Sub
    Private Sub btn9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn9.Click
        strCve = strCve & "9"
        Asignar_txtCve()
    End Sub
    Private Sub btnEnter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Proceso_Enter()

    End Sub
    Private Sub Proceso_Enter()
        ' An empty entry is submitted as "0", so after Enter mPswIng is never empty.
        If strCve = "" Then
            strCve = "0"
            txtCve.Text = strCve
        End If
        mPswIng = strCve
        Me.Close()

    End Sub
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Without this guard Mid would get a length of -1 and throw on an empty entry.
        If Len(strCve) = 0 Then Exit Sub
        strCve = Mid(strCve, 1, (Len(strCve) - 1))
        txtCve.Text = strCve
        Cursor_AlFinal()
    End Sub
    Private Sub frmPos_Password_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Only Enter and Backspace are special; any other character, letters included, is
        ' appended, so the keyboard is not limited to digits the way the buttons are.
        Select Case e.KeyChar
            Case Chr(13)
                e.Handled = True
                Proceso_Enter()
            Case Chr(8)
                e.Handled = True
                If Len(strCve) = 0 Then Exit Sub
                strCve = Mid(strCve, 1, (Len(strCve) - 1))
                txtCve.Text = strCve
                txtCve.Select(txtCve.Text.Length, 0)
            Case Else
                e.Handled = True
                strCve = strCve & e.KeyChar.ToString
                txtCve.Text = strCve
                txtCve.Select(txtCve.Text.Length, 0)
        End Select

    End Sub
    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        Cursor_AlFinal()
    End Sub
    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        ' After DeselectAll the selection length is 0, so this puts the caret just after the last
        ' character.
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub
    ''' <summary>
    ''' Fixed positions for 1024 and 1366 pixel widths; any other width leaves the form where it is.
    ''' </summary>
    Private Sub Verificar_Resolucion()
        Dim intAnc As Integer = mAncho ''Verifica resolucion de pantalla
        Select Case intAnc
            Case 1024
                Me.Left = 564
                Me.Top = 123
            Case 1366
                Me.Left = 734
                Me.Top = 123
        End Select
    End Sub
    Private Sub Verificar_Posicion()
        f_WidthRatio = Convert.ToSingle(i_PresentWidth) / Convert.ToSingle(i_StandardWidth)
        f_HeightRatio = Convert.ToSingle(i_PresentHeight) / Convert.ToSingle(i_StandardHeight)
        ' The product is a Single and is narrowed to Integer by assignment, which rounds rather
        ' than truncates.
        intL = Convert.ToSingle(intL * f_WidthRatio)
        intT = Convert.ToSingle(intT * f_HeightRatio)
    End Sub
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
    Private Sub Exhibe_Teclado() ''
        Leer_BtnTeclado()
        ' A column that is missing, null or not numeric falls back to a default: white text, size
        ' 4 (10 pt), bold, caption shown, and no image or colour.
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
    Private Sub Leer_BtnTeclado()
        Try
            'Crear la Conexión
            cnnBDBas.ConnectionString = (modstrcnnBDPdv)
            cnnBDBas.Open()

            'Crear el Command para la Base de Datos
            strBas = "SELECT * FROM vwBas WHERE aTab = @aTab ORDER BY aBtn"

            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            ' intTab is passed as a string parameter rather than concatenated into the SQL.
            dapBas.SelectCommand.Parameters.AddWithValue("@aTab", CStr(intTab))

            'Limpiar el dataset
            dasBas = New DataSet

            'Llenar los dataset
            dapBas.Fill(dasBas, "tabBas")

            datBas = dasBas.Tables("tabBas")

            'Para convertir el table en un DataView, necesitamos un DataView del DataSet
            If dasBas IsNot Nothing Then
                'Asignar al DataView a los datos del Table
                davBas = New DataView

                'Tenga en cuenta que usted también se puede convertir el DataTable a un arreglo
                davBas = dasBas.Tables("tabBas").DefaultView
            End If
            ' Any failure is swallowed and davBas keeps whatever view it held before; Finally
            ' still closes and disposes the connection.
            Exit Sub
        Catch ex As Exception

        Finally
            dapBas.Dispose()
            dasBas.Dispose()

            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try
    End Sub
    Private Sub Asignar_BotonPanTeclado() ''
        Try
            ' Clearing image and colour first ensures styling from an earlier row for the same
            ' aBtn does not carry over.
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            ' A value starting with a drive letter and ":\" is loaded as an image file. Any other
            ' value is taken as a colour name.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch ex As Exception
                End Try
                ' For example, "C:\img\k.png" gives ":\" and is loaded as a file, while "Red"
                ' gives "ed" and goes to Leer_Color by name.
                strImgX = strAdj
                Leer_Color()  ''El color 
                Try
                    intB3(intBtn).BackColor = strColor
                Catch ex As Exception
                End Try
            Else
                Try
                    intB3(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                Catch ex As Exception
                    'Ignorar error 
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

            ' aTamLet is an offset from 6 points, so the default of 4 gives a 10 point font.
            intTam = intTamLet + 6
            Try
                Select Case intNorNeg

                    Case 0
                        ' mFuente supplies the family name for both styles; any other aNorNeg
                        ' value leaves the font unchanged.
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Case 1
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        ' 0 shows aTxt, 1 blanks the caption so only the image or colour is shown, and any other
        ' value leaves the current caption.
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
    Private Function PreparaStr(ByVal strValor As String) As String  ' permite que en las consultas se respresente el valor nulo
        ' Whitespace-only input also becomes the unquoted literal NULL; otherwise quotes are
        ' doubled and the trimmed value wrapped, e.g. "O'Neil" gives "'O''Neil'".
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    Private Sub frmPos_Password_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The keypad images loaded by Asignar_BotonPanTeclado are released here, so their files are
        ' not kept locked after the form closes.
        For intK As Integer = 0 To intB3.Length - 1
            If intB3(intK) IsNot Nothing AndAlso intB3(intK).BackgroundImage IsNot Nothing Then
                Dim imgBtn As System.Drawing.Image = intB3(intK).BackgroundImage
                ' The button is detached from the image before Dispose so it never paints a
                ' disposed image.
                intB3(intK).BackgroundImage = Nothing
                imgBtn.Dispose()
            End If
        Next
    End Sub
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    Private Sub BindWebColors()
        ' Owner drawing lets cmbWebColor_DrawItem paint a swatch beside each KnownColor name.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim colors As String() = [Enum].GetNames(GetType(KnownColor))
        Me.cmbWebColor.Items.AddRange(CType(colors, Object()))
        cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' Index is -1 when there is no item to draw.
        If e.Index = -1 Then Return
        Dim myBrush As Brush = New SolidBrush(Color.FromName(CStr(Me.cmbWebColor.Items(e.Index))))
        ' A 30 pixel swatch with a black frame at the left, then the name drawn from x = 35.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(myBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        myBrush.Dispose()
        e.Graphics.DrawString(CStr(Me.cmbWebColor.Items(e.Index)), Me.cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub
    Private Sub Leer_Color()
        ' For a String, an empty value also equals Nothing, so an empty aImg yields Color.Empty
        ' and the button falls back to its default background.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Resetting first means a name that is not in the list leaves SelectedIndex at -1;
                ' the lookup below then throws and strColor becomes Color.Empty, so the name must
                ' match a KnownColor entry exactly, such as "Red".
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                strColor = System.Drawing.Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub
End Class
