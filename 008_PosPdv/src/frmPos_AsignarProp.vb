' A small choice form offering two options and an exit. It reports the choice through the shared
' mOpc value (1, 2 or 0) and then closes. When position 61 of mVecPos is "1" and mExisteBotPer is
' set, it reads button layout rows for table 7 from vwBas. It styles the exit button from the row
' whose aBtn is 58, and both option buttons from the row at view position 64. Asignar_Boton loads
' one row's caption, image path or color name, letter color, size and weight into shared fields,
' and Asignar_BotonPan or Exhibe_BtnRep then applies them to a button. Bitmaps loaded from files
' are tracked in lstImg and disposed when the form closes.
Imports System.Data.SqlClient
Imports System.Math
Imports System.DateTime
Imports System.Data.OleDb
Imports System.Drawing.Printing

Public Class frmPos_AsignarProp
    Dim cnnBDBas7 As New SqlConnection
    Dim dapBas7 As New SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlDataReader
    Dim cmdBas7 As New SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable
    ''' <summary>
    ''' Indexed by intBtn; only slot 1 (btnSalir) is filled, so a row is applied only after its aBtn
    ''' has been mapped to 1.
    ''' </summary>
    Dim intB7(3) As Button
    Dim btn(2) As Button
    ''' <summary>
    ''' Shared index: it is the loop counter and also the row and button index read by Asignar_Boton
    ''' and Exhibe_BtnRep, so it must be set before either runs.
    ''' </summary>
    Dim intI As Integer
    ''' <summary>
    ''' intSta tells Asignar_Boton whether to apply the loaded values to intB7 at once (0) or only
    ''' keep them in these fields (1).
    ''' </summary>
    Dim intTamLet, intNorNeg, intTam, intNegBla, intBtn, intExhTxt, intLet, intSta As Integer
    Dim strTxt, strAdj As String
    Dim strImgX As String
    Dim strColor As Color
    Dim lstImg As New List(Of Image)

    Private Sub frmPos_AsignarProp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The default result is 0, the same as the exit button, so closing the form any other way
        ' reports no choice.
        mOpc = 0
        If Mid$(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer = True Then
            intSta = 0
            Combo_Colores()
            Cargar_OtrosBotones()
            Exhibir_OtrosBotones()

            ' Row 64 of the view, counted from 0 in aBtn order, is loaded but not applied. If the
            ' view has fewer rows, every lookup fails and the defaults are used: white bold
            ' letters at size 10.
            intI = 64
            intSta = 1
            Asignar_Boton()
            intSta = 0

            ' Exhibe_BtnRep styles both option buttons from the values just loaded but never sets
            ' their text.
            btn(1) = btn9
            btn(2) = btnRet
            For intI = 1 To 2
                Exhibe_BtnRep()
            Next
        End If

        ' Runs after styling, so these captions replace any text; other mTip values keep the
        ' designer text.
        Select Case mTip
            Case 0
                btn9.Text = "19  Propinas"
                btnRet.Text = "19  Retenciones"
            Case 1
                btn9.Text = "16  Cortesías y Descuentos"
                btnRet.Text = "16  Descuentos por Plu"
        End Select

        If mRes = 1 Then
            Dim s As New claseResizeForm
            s.ResizeForm(Me, mWidht, mHeight)
        End If

    End Sub

    Private Sub frmPos_AsignarProp_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Images are detached before disposal so no button paints a disposed bitmap; only images
        ' this form loaded are touched.
        For Each b As Button In New Button() {btn9, btnRet, btnSalir}
            If b IsNot Nothing AndAlso b.BackgroundImage IsNot Nothing AndAlso lstImg.Contains(b.BackgroundImage) Then
                b.BackgroundImage = Nothing
            End If
        Next
        For Each img As Image In lstImg
            img.Dispose()
        Next
        lstImg.Clear()
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        mOpc = 1
        Me.Close()
    End Sub

    Private Sub btnRet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRet.Click
        mOpc = 2
        Me.Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        mOpc = 0
        Me.Close()
    End Sub

    Private Sub Cargar_OtrosBotones()

        intB7(1) = btnSalir
    End Sub

    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        ' A row whose aBtn is missing or not numeric becomes 0 and is skipped. Every row with aBtn
        ' 58 is applied in turn, so the last one read wins.
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7(intI)("aBtn")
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
    ''' Each column is read in its own Try, so one missing or null column falls back to its default
    ''' without affecting the others.
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = davBas7(intI)("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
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
            Select Case intLet
                Case 0
                    btn(intI).ForeColor = Color.Black
                Case 1
                    btn(intI).ForeColor = Color.White

            End Select
        Catch ex As Exception

        End Try

        ' aImg holds either a file path starting with a drive letter and ":\" or a KnownColor
        ' name. An empty or unresolved name gives Color.Empty, which restores the default
        ' background.
        If Mid$(strAdj, 2, 2) <> ":\" Then
            strImgX = strAdj
            Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
                btn(intI).BackColor = Nothing
            End Try

        Else
            Try
                ' A file that cannot be loaded leaves the button with no image and is not added to
                ' lstImg.
                btn(intI).BackgroundImage = System.Drawing.Bitmap.FromFile(strAdj)
                lstImg.Add(btn(intI).BackgroundImage)
            Catch ex As Exception
                btn(intI).BackgroundImage = Nothing
            End Try
        End If

        ' Letter size is stored as an offset: aTamLet 4 gives a 10-point font. intNorNeg 0 is
        ' regular and 1 is bold; any other value keeps the current font.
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

        ' Same path-or-color test as Exhibe_BtnRep, but if the color cannot be set here, the
        ' background cleared above stays as it is.
        If Mid$(strAdj, 2, 2) <> ":\" Then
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
                intB7(intBtn).BackgroundImage = System.Drawing.Bitmap.FromFile(strAdj)
                lstImg.Add(intB7(intBtn).BackgroundImage)
            Catch ex As Exception

            End Try
        End If

        Try
            ' aExhTxt 0 shows the row's caption and 1 blanks it; any other value keeps the current
            ' text.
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
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            ' PreparaStr turns 7 into text, so the filter becomes the quoted literal '7'.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            ' The view is still used after the Finally block disposes the adapter and dataset. If
            ' the query throws, davBas7 keeps whatever it held before.
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If
        Catch as1 As Exception

        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a SQL literal. Whitespace-only input gives NULL; otherwise the trimmed value is
    ''' quoted with apostrophes doubled, so a'b becomes 'a''b'.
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
    ''' The combo holds every KnownColor name in sorted order and doubles as the lookup table
    ''' Leer_Color uses to turn a stored name into a Color.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20

        Dim KnownColorNames() As String = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(KnownColorNames)
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then Exit Sub

        ' With the 20-pixel item height, the swatch outline is 30 by 15, its fill is 29 by 14, and
        ' the name is drawn from x 35.
        Dim b As Brush = New SolidBrush(Color.FromName(cmbWebColor.Items(e.Index)))
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(b, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        b.Dispose()
        e.Graphics.DrawString(cmbWebColor.Items(e.Index), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Resolves strImgX by selecting it in the combo. A name that is not listed leaves
    ''' SelectedIndex at -1, the Items lookup then throws, and strColor falls back to Color.Empty.
    ''' </summary>
    Private Sub Leer_Color()

        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If
        Try
            ' The selection is cleared first so a previous match cannot survive a name that does
            ' not match.
            cmbWebColor.SelectedIndex = -1
            cmbWebColor.SelectedItem = strImgX
        Catch as1 As Exception
        End Try
        Try
            strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
        Catch as1 As Exception
            strColor = Nothing
        End Try

    End Sub


End Class
