Imports System.Data.SqlClient
Public Class frmPos_AsignarRepPlu
    Private cnnBDTip As New SqlConnection
    Private cnnBDBas7 As New SqlConnection
    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable
    Private dapTip As New SqlDataAdapter
    Private cmdTip As New SqlCommand
    Private darTip As SqlDataReader
    Private dasTip As New DataSet
    Private davTip As New DataView
    Private datTip As New DataTable
    Private strTip As String

    Dim intB7(31) As Button
    Dim btn(3) As Button
    Dim intI As Integer

  Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intLet As Integer
    Dim intSta As Integer
    Dim strTxt As String
    Dim strAdj As String
    Dim strImgX As String
    Dim strColor As Color
    Private Sub frmPos_AsignarRepPlu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The default is 0, so closing without picking a report hands back 0, the same as the exit
        ' button.
        mOpc = 0

        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer Then
                intSta = 0
                ' The hidden combo is the colour-name lookup for Leer_Color, so it must be filled
                ' before any button style is applied.
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()

                ' Row 64 of the config view holds the style shared by the three report buttons.
                ' intI is a class field that Asignar_Boton uses as the row index, so it must be
                ' set right before the call. intSta = 1 makes Asignar_Boton only read the fields,
                ' not apply them to a panel button.
                intI = 64
                intSta = 1
                Asignar_Boton()
                intSta = 0

                btn(1) = btnCtaAbi
                btn(2) = btnAudCtaAbi
                btn(3) = btnGpoPos

                ' intI is reused here as the btn() index (1 to 3), so the row-64 values must
                ' already be read. If the view has fewer than 65 rows, every field falls back to
                ' its default: white bold text at 4 + 6 = 10 pt, no image and no colour.
                For intI = 1 To 3
                    Exhibe_BtnRep()
                Next

            End If
        End If

        If mRes = 1 Then
            Dim oRes As New claseResizeForm
            oRes.ResizeForm(Me, mWidht, mHeight)
        End If

    End Sub

    Private Sub btnCtaAbi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCtaAbi.Click
        ' mOpc is the value the caller reads after the form closes: 1 by item, 2 by item group, 3
        ' by POS group.
        mOpc = 1
        Me.Close()
    End Sub

  Private Sub btnAudCtaAbi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAudCtaAbi.Click
    mOpc = 2
    Me.Close()
  End Sub

  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGpoPos.Click
    mOpc = 3
    Me.Close()
  End Sub

  Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mOpc = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' A blank or all-space value becomes the unquoted keyword NULL. Otherwise single quotes are
    ''' doubled and the value is trimmed and quoted, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If

    End Function

    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
    End Sub

    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        ' aBtn 58 is the only row applied; it maps to intB7(1), the exit button. A missing or
        ' non-numeric aBtn becomes 0 and matches nothing.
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
            End Select
        Next

    End Sub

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

        If intSta = 0 Then
            Asignar_BotonPan()
        End If

    End Sub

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
            ' Only 0 and 1 change the text colour; any other value keeps the current ForeColor.
            ' Captions are not touched here, so the report buttons keep their designer text.
            Select Case intLet
                Case 0
                    btn(intI).ForeColor = Color.Black
                Case 1
                    btn(intI).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try

        ' A value starting with a drive letter and ":\" is loaded as an image file. Anything
        ' else, including an empty value, is treated as a colour name.
        If Mid(strAdj, 2, 2) <> ":\" Then
            strImgX = strAdj
            Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
                btn(intI).BackColor = Nothing
            End Try
        Else
            Try
                btn(intI).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
                btn(intI).BackgroundImage = Nothing
            End Try
        End If

    ' The stored size is an offset from 6 pt. For example, aTamLet = 4 gives a 10 pt font. An
    ' intNorNeg other than 0 or 1 keeps the current font.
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
            ' 0 shows the configured caption and 1 blanks it; other values leave the text as it
            ' is.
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
            ' PreparaStr turns the integer 7 into the quoted literal '7'.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " + PreparaStr(7) + " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If dasBas7 Is Nothing Then
            Else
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

        'cargamos los colores en el combo
        BindWebColors()

    End Sub

    Private Sub BindWebColors()
        'load the known color names into the combo
        'instead of looping through the web color collection.

        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        'give a little more room for each item
        cmbWebColor.ItemHeight = 20

        'each combobox cell gets a little color box
        'and the color name next to it in the list
        Dim colors As String() = [Enum].GetNames(GetType(KnownColor))

        cmbWebColor.Items.AddRange(colors)
        'sort the colors in the items collection
        cmbWebColor.Sorted = True

    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        'this event handles filling in that combo box
        If e.Index = -1 Then
            Exit Sub
        End If
        'create a new solid brush by extracting the name
        'of the item we are currently processing. 
        'The e argument passed in has a Graphics object 
        'we can use that will help us draw into the combo box
        Dim br As New SolidBrush( _
            Color.FromName(cmbWebColor.Items(e.Index)))

        'always draw from left to right
        'these rectangles are always going to be the same:
        'the left 2 pixels of the combo cell and the top 2 pixels.
        'Also we will subtract 5 from the height
        'to accomodate 2 pixels for the bottom of the cell
        'and 2 for the top and one more out of intuition.
        e.Graphics.DrawRectangle(Pens.Black, _
        (e.Bounds.Left + 2), (e.Bounds.Top + 2), 30, _
                        (e.Bounds.Height - 5))

        'the fill starts one pixel inside the
        'rectangle drawn above.
        e.Graphics.FillRectangle(br, _
        (e.Bounds.Left + 3), (e.Bounds.Top + 3), 29, _
                        (e.Bounds.Height - 6))
        br.Dispose()

        'draw the color name right after the color box
        e.Graphics.DrawString(cmbWebColor.Items(e.Index), _
            cmbWebColor.Font, Brushes.Black, _
           35, e.Bounds.Top + 2)

        'If the ComboBox has the focus, draw the focus 
        'rectangle around the selected item.
        e.DrawFocusRectangle()
    End Sub
    Private Sub Leer_Color()

        If strImgX = Nothing Then
            strColor = Nothing
        Else
            ' If the name can't be resolved, strColor is left as Nothing, so the button gets no
            ' back colour.
            Try
                cmbWebColor.SelectedIndex = -1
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
