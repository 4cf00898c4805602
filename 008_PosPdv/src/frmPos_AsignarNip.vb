' Collects a numeric code of up to four digits from an on-screen keypad or the keyboard, left-pads
' it with zeros into the global mNip and closes. On load the form is placed at a position scaled
' from a 1024x768 layout to the current screen. When the settings flags allow it, the keypad
' buttons are restyled from database rows of vwBas. The database read fills a DataView that
' Exhibe_Teclado walks row by row, copying each row into shared fields that
' Asignar_BotonPanTeclado then applies to the button chosen by aBtn. Colour names from those rows
' are matched against the KnownColor names loaded into cmbWebColor, so the combo must be filled
' before any button is styled.
Imports System.Data.SqlClient

Public Class frmPos_AsignarNip

    Private cnnBDCta As New SqlConnection
    Private cnnBDBas As New SqlConnection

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
    Private strDatos As String
    Private cmdDatos As New SqlCommand

    Private strCve As String
    ''' <summary>
    ''' Base left and top at a 1024x768 screen; Verificar_Posicion rescales them once before Load
    ''' applies them.
    ''' </summary>
    Private intL As Integer = 564
    Private intT As Integer = 123

    Private f_HeightRatio As Single = 0
    Private f_WidthRatio As Single = 0
    'Estandar Width y Height
    Private i_StandardWidth As Integer = 1024
    Private i_StandardHeight As Integer = 768
    'Resolucion actual
    Private i_PresentWidth As Integer = Screen.PrimaryScreen.Bounds.Width
    Private i_PresentHeight As Integer = Screen.PrimaryScreen.Bounds.Height

    ''' <summary>
    ''' Slot 0 is never filled; slots 1 to 13 match the aBtn numbers read from the database.
    ''' </summary>
    Private intB3(13) As Button

    Private strTxt, strAdj, strImx, strImgX As String
    Private strColor As Color
    ''' <summary>
    ''' These fields carry one database row's values from Exhibe_Teclado to Asignar_BotonPanTeclado,
    ''' so they must be set before each call.
    ''' </summary>
    Private intI, intTamLet, intNorNeg, intTam, intNegBla, intPan, intBtn, intExhTxt, intTab As Integer

    Private Sub frmPos_AsignarNip_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run before Left and Top are assigned, otherwise the unscaled 1024x768 position is
        ' used.
        Verificar_Posicion()
        Me.Left = intL
        Me.Top = intT

        ' Selects which vwBas rows (aTab) style this keypad.
        intTab = 3

        txtCve.Text = ""
        strCve = ""

        If Mid(mVecPos, 61, 1) = "1" Then ' Botón del NIP
            If mExisteBotPer = True Then
                ' The colour combo is filled first because Leer_Color resolves button colours by
                ' selecting names in it.
                Combo_Colores()
                Cargar_teclado()
                Exhibe_Teclado()
            End If
        End If
        ' When mRes is 1, the form and its controls are resized to mWidht by mHeight after the
        ' keypad is styled.
        If mRes = 1 Then
            Dim objResizeForm As New claseResizeForm
            objResizeForm.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub

    Private Sub btn00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn00.Click
        strCve = strCve & "00"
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

    Private Sub Proceso_Enter()
        ' The text box, not strCve, is the value submitted.
        strCve = txtCve.Text
        ' An empty entry is submitted as "1", which becomes "0001".
        If strCve = "" Then
            strCve = "1"
        End If

        ' Five or more digits show a refusal message and keep the form open for correction.
        If Len(strCve) > 4 Then
            mMsg1 = "Excede máximo de 4 dígitos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            txtCve.Focus()
        Else
            Try
                ' Left-pads to four digits, e.g. "42" gives StrDup(2, "0") & "42" = "0042"; a
                ' four-digit entry gets no padding.
                mNip = StrDup(4 - Len(strCve), "0") & strCve
            Catch ex As Exception
                mNip = ""
            End Try
            Me.Close()
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If Len(strCve) = 0 Then
            Exit Sub
        End If
        ' Drops the last character, e.g. "123" becomes "12"; the empty case was handled above so
        ' Len - 1 is never negative.
        strCve = Mid(strCve, 1, Len(strCve) - 1)
        txtCve.Text = strCve
        Cursor_AlFinal()
    End Sub

    Private Sub frmPos_AsignarNip_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'Verificación que solo se reciben números del teclado numérico 'True = No se aceptan.
        If e.KeyChar = Chr(Keys.Return) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then e.Handled = True
        If Char.IsNumber(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then e.Handled = True
        If e.Handled = False Then
            ' Everything still unhandled is marked handled so the text box never inserts it
            ' itself; the text is rebuilt from strCve instead.
            e.Handled = True
            Select Case e.KeyChar
                Case Chr(Keys.Enter)
                    Proceso_Enter()
                Case Chr(Keys.Back)
                    If Len(strCve) = 0 Then
                        Exit Sub
                    End If
                    strCve = Mid(strCve, 1, Len(strCve) - 1)
                    txtCve.Text = strCve
                    ' Puts the caret after the last character so further input appends.
                    txtCve.Select(txtCve.Text.Length, 0)
                Case Else
                    strCve = strCve & e.KeyChar.ToString()
                    txtCve.Text = strCve
                    txtCve.Select(txtCve.Text.Length, 0)
            End Select
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Both Enter and the Down arrow submit the entry.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Proceso_Enter()
            Exit Sub
        End If
    End Sub

    Private Sub Actualiza_datos()
        Try
            ' Runs the SQL already stored in strDatos against the modstrcnnBDPdv database; any
            ' error is discarded and the connection is always closed.
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace input becomes the unquoted literal NULL; otherwise single quotes are
        ' doubled and the trimmed value is quoted, e.g. O'Neil becomes 'O''Neil'.
        If strValor.Trim() = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim() & "'"
        End If
    End Function

    Private Sub Asignar_txtCve()
        ' Masks the entry so typed digits appear as asterisks.
        txtCve.PasswordChar = "*"
        txtCve.Text = strCve
        Cursor_AlFinal()
    End Sub

    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        ' After DeselectAll the selection length is 0, so this sets the caret to the end of the
        ' text.
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub

    Private Sub Exhibir_Mensaje()
        ' The message form is modal; it shows whatever mMsg1, mMsg1Aut and mintMsgAut were set to
        ' before the call.
        Cursor.Current = Cursors.WaitCursor

        Dim frmPos_Mensaje1 As New frmPos_Mensaje()
        frmPos_Mensaje1.ShowDialog()
        frmPos_Mensaje1.Dispose()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Verificar_Resolucion() 'Ok
        ' Fixed positions for 1024- and 1366-wide screens; any other mAncho leaves the position
        ' unchanged.
        Select Case mAncho
            Case 1024
                Me.Left = 564
                Me.Top = 123
            Case 1366
                Me.Left = 734
                Me.Top = 123
        End Select
    End Sub

    Private Sub Verificar_Posicion() 'Ok
        ' E.g. on a 1366x768 screen the width ratio is about 1.334, so intL 564 becomes 752 and
        ' intT stays 123.
        f_WidthRatio = CSng(i_PresentWidth / i_StandardWidth)
        f_HeightRatio = CSng(i_PresentHeight / i_StandardHeight)
        intL = CInt(intL * f_WidthRatio)
        intT = CInt(intT * f_HeightRatio)
    End Sub

    Private Sub Cargar_teclado()
        ' Maps each aBtn number to a button: 1 to 10 are digits 0 to 9, 11 is 00, 12 is back and
        ' 13 is enter.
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

    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()
        ' Each row is read field by field; a missing or unconvertible value falls back to the
        ' default in its Catch block.
        For intI = 0 To davBas.Count - 1
            Try
                intPan = davBas.Item(intI)!aTab
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtn = davBas.Item(intI)!aBtn
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strTxt = davBas.Item(intI)!aTxt.Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            Try
                strAdj = davBas.Item(intI)!aImg.Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = davBas.Item(intI)!aExhTxt
            Catch ex As Exception
                intExhTxt = 0
            End Try
            Try
                intNegBla = davBas.Item(intI)!aLet
            Catch ex As Exception
                ' Defaults when the row lacks a value: white text, size 4 (a 10-point font) and
                ' bold.
                intNegBla = 1
            End Try
            Try
                intTamLet = davBas.Item(intI)!aTamLet
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas.Item(intI)!aNorNeg
            Catch ex As Exception
                intNorNeg = 1
            End Try
            Asignar_BotonPanTeclado()
        Next intI
    End Sub

    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            ' intTab 3 reaches the query through PreparaStr as the quoted literal '3'; rows come
            ' back ordered by aBtn.
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(intTab) & " ORDER BY aBtn"
            dapBas.SelectCommand() = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
            ' Rows are read through the table's DefaultView, which Exhibe_Teclado iterates.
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

    Private Sub Asignar_BotonPanTeclado()
        Try
            ' Background image and colour are cleared before restyling, so nothing from a previous
            ' style remains; a button number with no slot, such as 0, fails here and in each later
            ' step.
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            ' A value starting with a drive letter and ":\" is loaded as an image file; anything
            ' else is treated as a colour name.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch ex As Exception
                End Try
                ' Leer_Color reads its input from strImgX and returns its result in strColor.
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
                ' aLet 0 gives black text and 1 white; other values leave the current colour.
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try
            ' aTamLet is offset by 6 points, e.g. 4 gives a 10-point font in mFuente.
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
        ' aExhTxt 0 shows the row's caption and 1 blanks it, e.g. for a button drawn only by its
        ' image.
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

    Private Sub BindWebColors()
        ' Owner drawing lets each entry show a swatch of its colour beside the name.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        ' Every KnownColor name is added, then the list is sorted alphabetically.
        Dim oDatos As String() = System.Enum.GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(oDatos)
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' An index of -1 means there is no item to draw.
        If e.Index = -1 Then Exit Sub
        Dim brush As New SolidBrush(System.Drawing.Color.FromName(cmbWebColor.Items(e.Index)))

        ' Draws a 30-pixel framed swatch at the left and the name from x = 35.
        e.Graphics.DrawRectangle(Pens.Black, (e.Bounds.Left + 2), (e.Bounds.Top + 2), 30, (e.Bounds.Height - 5))
        e.Graphics.FillRectangle(brush, (e.Bounds.Left + 3), (e.Bounds.Top + 3), 29, (e.Bounds.Height - 6))
        brush.Dispose()
        e.Graphics.DrawString(cmbWebColor.Items(e.Index), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    Private Sub Leer_Color()
        ' A missing name gives Nothing, which for the Color structure is Color.Empty.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Clearing first means an unknown name leaves SelectedIndex at -1 instead of
                ' keeping the previous match.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                ' With no match, Items(-1) throws and the colour falls back to Color.Empty.
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

End Class
