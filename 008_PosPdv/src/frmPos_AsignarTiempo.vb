''' <summary>
''' Shows a small touch window of nine buttons that lets the user pick a value from 1 to 9: each
''' button stores its number in the shared mTiempo and closes the form, and mTiempo stays 0 if the
''' form is closed any other way. On load the window is placed by scaling a position designed for
''' 1024x768 to the primary screen. When flag 61 of mVecPos is "1" and mExisteBotPer is True, it
''' reads the rows of vwBas for tab 3 and restyles each button from them. Colour names in those rows
''' are resolved through the KnownColor list loaded into cmbWebColor, so that list must be filled
''' before the buttons are styled. Finally the form is resized when mRes is 1.
''' </summary>
Public Class frmPos_AsignarTiempo
    '*** DatBas ***
    Dim cnnBDCta As New SqlClient.SqlConnection
    Dim cnnBDBas As New SqlClient.SqlConnection
    Dim dapBas As New SqlClient.SqlDataAdapter
    Dim dasBas As New DataSet
    Dim darBas As SqlClient.SqlDataReader
    Dim cmdBas As New SqlClient.SqlCommand
    Dim strBas As String
    Dim davBas As New DataView
    Dim datBas As New DataTable
    '*** Consulta - cCta ***
    Dim dapCta As New SqlClient.SqlDataAdapter
    Dim cmdCta As New SqlClient.SqlCommand
    Dim darCta As SqlClient.SqlDataReader
    Dim dasCta As New DataSet
    Dim davCta As New DataView
    Dim datCta As New DataTable
    Dim strCta As String
    '*** Datos ***
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim strCve As String

    ''' <summary>
    ''' Left/Top of the window at 1024x768; Verificar_Posicion scales both in place, so it must run
    ''' only once per instance.
    ''' </summary>
    Dim intL As Integer = 564
    Dim intT As Integer = 123

    Dim f_HeightRatio As Single = 0  'form maximized height compared to standard (1024 x 768)
    Dim f_WidthRatio As Single = 0   'form maximized width compared to standard (1024 x 768)
    Dim i_StandardWidth As Integer = 1024
    Dim i_StandardHeight As Integer = 768
    Dim i_PresentWidth As Integer = Screen.PrimaryScreen.Bounds.Width
    Dim i_PresentHeight As Integer = Screen.PrimaryScreen.Bounds.Height

    '*** Declara Botones ***
    Dim intB3(13) As Button
    Dim strTxt As String
    Dim strAdj As String
    Dim strImx As String
    Dim strImgX As String
    Dim strColor As System.Drawing.Color

    Dim intI As Integer
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer

    '*** Dim COMPONENTS TOUCH ***
    Dim intPan As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intTab As Integer
    '___________________________________________________________________
    Private Sub frmPos_AsignarTiempo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Must run before Left/Top are set, since it turns intL/intT into screen-scaled values.
        Verificar_Posicion()

        Me.Left = intL
        Me.Top = intT
        ' Selects which vwBas rows Leer_BtnTeclado reads; it has to be set before Exhibe_Teclado
        ' runs.
        intTab = 3

        ' Cleared on every load so that a caller reading mTiempo after the form closes sees 0
        ' unless a button was pressed.
        mTiempo = 0
        strCve = ""

        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then

                '*** Colores ***
                Combo_Colores()

                '*** Teclado ***
                Cargar_teclado()
                ' Runs after Combo_Colores and Cargar_teclado because colour lookup searches
                ' cmbWebColor's items and styling writes through the intB3 slots.
                Exhibe_Teclado()

            End If
        End If

        ' ***** TAMAÑO DE LA VENTANA DE ACUERDO A SU RESOLUCION ******
        If mRes = 1 Then
            ' Done last, so it works on the already-placed and styled form.
            Dim cls As New claseResizeForm
            cls.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub
    ''' <summary>
    ''' The nine handlers differ only in the number stored: btnN stores N, then closes.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        mTiempo = 1
        Me.Close()
    End Sub
    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        mTiempo = 2
        Me.Close()
    End Sub
    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        mTiempo = 3
        Me.Close()
    End Sub
    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        mTiempo = 4
        Me.Close()
    End Sub
    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        mTiempo = 5
        Me.Close()
    End Sub
    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        mTiempo = 6
        Me.Close()
    End Sub
    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        mTiempo = 7
        Me.Close()
    End Sub
    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        mTiempo = 8
        Me.Close()
    End Sub
    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        mTiempo = 9
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows frmPos_Mensaje modally with a wait cursor and disposes it once it returns.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frmMsg As New frmPos_Mensaje
        frmMsg.ShowDialog()
        frmMsg.Dispose()
        Cursor.Current = Cursors.Default
    End Sub


#Region "ITEM POSICION"

    ''' <summary>
    ''' Sets fixed positions only for widths 1024 and 1366; any other mAncho leaves the window where
    ''' it is.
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
    ''' Example: on a 1366x768 screen the ratios are about 1.334 and 1, so intL becomes 752 (564 *
    ''' 1.334, rounded on assignment) and intT stays 123.
    ''' </summary>
    Private Sub Verificar_Posicion()
        f_WidthRatio = i_PresentWidth / i_StandardWidth
        f_HeightRatio = i_PresentHeight / i_StandardHeight
        intL = intL * f_WidthRatio
        intT = intT * f_HeightRatio
    End Sub
#End Region

#Region "TECLADO"

    ''' <summary>
    ''' btnN goes into slot N+1, so a row with aBtn = 2 styles btn1 and aBtn = 10 styles btn9.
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
    ''' Each column is read separately with its own fallback, so a missing column or a null value
    ''' only resets that one setting: slot 0, empty text and image, text shown, white letters, size
    ''' 4 and bold.
    ''' </summary>
    Private Sub Exhibe_Teclado()

        Leer_BtnTeclado()

        '*** Exhibir 3 Botones ***
        For intI = 0 To davBas.Count - 1

            Try
                intPan = davBas(intI)("aTab")
            Catch ex As Exception
                intPan = 0
            End Try
            Try
                intBtn = davBas(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                ' A null aTxt makes the Trim call fail, which lands in the fallback.
                strTxt = davBas(intI)("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            Try
                strAdj = davBas(intI)("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = davBas(intI)("aExhTxt") 'Exhibir Texto
            Catch ex As Exception
                intExhTxt = 0
            End Try
            Try
                intNegBla = davBas(intI)("aLet") 'Exhibir Letra Blanca
            Catch ex As Exception
                intNegBla = 1
            End Try
            Try
                intTamLet = davBas(intI)("aTamLet") 'tamano letra
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas(intI)("aNorNeg") 'negritas
            Catch ex As Exception
                intNorNeg = 1
            End Try

            ' Passes this row's settings through the shared fields just filled, so those must all
            ' be assigned first.
            Asignar_BotonPanTeclado()

        Next

    End Sub

    ''' <summary>
    ''' Loads the vwBas rows for intTab into davBas in aBtn order; on any error nothing is reported
    ''' and davBas keeps its previous view.
    ''' </summary>
    Private Sub Leer_BtnTeclado()

        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()

            'Buscar Pantalla
            strBas = "SELECT * FROM vwBas WHERE aTab = @aTab ORDER BY aBtn"

            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDBas)
            ' The tab number is sent as its text form, for example "3".
            dapBas.SelectCommand.Parameters.AddWithValue("@aTab", CStr(intTab).Trim)
            dasBas = New DataSet
            dapBas.Fill(dasBas, _
                        "tabBas")

            datBas = dasBas.Tables("tabBas")
            If Not dasBas Is Nothing Then

                davBas = New DataView()
                ' The view keeps a reference to the filled table, so its rows stay readable after
                ' the Finally block disposes the adapter and dataset.
                davBas = dasBas.Tables("tabBas").DefaultView
            End If

        Catch ex As Exception

        Finally
            'Liberar Recursos 
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try


    End Sub
    ''' <summary>
    ''' Clears the button's image and colour first, so a row always replaces the previous look
    ''' instead of layering on it.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()

        '*** Quitar Imagen Original ***
        Try
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        '*** Quitar Color Original ***
        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        '*** Exhibir Botones ***
        Try
            ' An aImg value starting with a drive letter and ":\" is loaded as an image file. Any
            ' other value is treated as a colour name.
            If Mid(strAdj, 2, 2) <> ":\" Then
                '*** Limpiar Imagen ***
                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch ex As Exception
                End Try
                ' An empty aImg gets here too; Leer_Color then yields an empty colour, which
                ' returns the button to its default back colour.
                strImgX = strAdj
                Leer_Color()
                '*** Asignar Color ***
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
            '*** Letra Blanca o negra ***
            Try
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try


            ' aTamLet is an offset from 6 points, so the default of 4 gives a 10-point font.
            intTam = intTamLet + 6

            Try
                ' Values other than 0 and 1 leave the font unchanged, and the same holds for
                ' intNegBla and ForeColor above.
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

        ' 0 shows the row's text, 1 blanks it, and any other value keeps the designer text.
        Select Case intExhTxt
            Case 0
                '*** Exhibir Texto Boton ***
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

    ''' <summary>
    ''' Turns a value into an SQL literal: blank or whitespace gives NULL, and "it's" gives 'it''s'
    ''' with quotes doubled and ends trimmed.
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

#Region "COLORES"

    Private Sub Combo_Colores()

        BindWebColors()

    End Sub
    ''' <summary>
    ''' The combo lists every KnownColor name in sorted order and serves as the lookup table for
    ''' Leer_Color.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20

        Dim WebColors As [String]() = [Enum].GetNames(GetType(KnownColor))

        cmbWebColor.Items.AddRange(WebColors)

        cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' Index -1 means there is no item to draw.
        If e.Index = -1 Then
            Return
        End If

        ' Draws a 30-pixel swatch of the named colour with the name beside it.
        Using b As New SolidBrush(System.Drawing.Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))
            e.Graphics.DrawRectangle(System.Drawing.Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
            e.Graphics.FillRectangle(b, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
            e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, System.Drawing.Brushes.Black, 35, e.Bounds.Top + 2)
        End Using
        e.DrawFocusRectangle()

    End Sub

    Private Sub Leer_Color()

        If strImgX = Nothing Then
            strColor = Nothing
        Else

            Try
                ' IndexOf matches exactly and case-sensitively, so "red" is not found; the index
                ' is then -1 and the selection is cleared.
                cmbWebColor.SelectedIndex = cmbWebColor.Items.IndexOf(strImgX)
            Catch ex As Exception
            End Try

            Try
                ' With no selection, Items(-1) throws and the colour falls back to Nothing, so an
                ' unknown name leaves the button at its default colour.
                strColor = System.Drawing.Color.FromName(CStr(cmbWebColor.Items(cmbWebColor.SelectedIndex)))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If

    End Sub

#End Region

End Class
