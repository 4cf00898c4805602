' Shows a small choice form with btnExi, btnExiTod and btnSalir, and restyles them from button
' settings stored in the database before the user picks. On load, when the flags allow, it fills a
' colour combo with the known colour names and reads the tab 7 rows of vwBas. It styles btnSalir
' from the row whose aBtn is 58 and gives btnExi and btnExiTod the style of row position 64. The
' styling routines share state through form fields: intI selects the row or button, and
' Asignar_Boton loads text, image or colour, letter colour, size and weight for Asignar_BotonPan
' and Exhibe_BtnRep to apply. Each button closes the form and leaves its choice in mOpc as 0, 1 or
' 2.
Imports System.Data.SqlClient

Public Class frmPos_AsignarRepAud

    Dim cnnBDTip As New SqlClient.SqlConnection

    'Database Bas7
    Dim cnnBDBas7 As New SqlClient.SqlConnection
    Dim dapBas7 As New SqlClient.SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlClient.SqlDataReader
    Dim cmdBas7 As New SqlClient.SqlCommand
    Dim strBas7 As String
    ''' <summary>
    ''' View over the tab 7 rows; every Asignar_Boton read goes through it by position intI, so
    ''' Leer_BtnBas7 must fill it before any styling call.
    ''' </summary>
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable

    'Database Tipo
    Dim dapTip As New SqlClient.SqlDataAdapter
    Dim cmdTip As New SqlClient.SqlCommand
    Dim darTip As SqlClient.SqlDataReader
    Dim dasTip As New DataSet
    Dim davTip As New DataView
    Dim datTip As New DataTable
    Dim strTip As String
    ''' <summary>
    ''' Buttons styled by Asignar_BotonPan, indexed by intBtn; only slot 1 (btnSalir) is filled
    ''' here.
    ''' </summary>
    Dim intB7(6) As Button
    ''' <summary>
    ''' Buttons styled by Exhibe_BtnRep, indexed by intI; slots 1 and 2 hold btnExi and btnExiTod,
    ''' and slot 0 stays empty.
    ''' </summary>
    Dim btn(2) As Button

    ''' <summary>
    ''' Shared index: a row position in davBas7 for Asignar_Boton and a slot in btn for
    ''' Exhibe_BtnRep, so it is set before each of those calls.
    ''' </summary>
    Dim intI As Integer
    Dim intTamLet, intNorNeg, intTam, intNegBla, intBtn As Integer
    Dim intExhTxt, intLet, intSta As Integer
    Dim strTxt, strAdj, strImgX As String
    Dim strColor As System.Drawing.Color

    ''********************************************************************************
    Private Sub frmPos_AsignarTipo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles MyBase.Load
        'Pantalla para reportes
        mOpc = 0
        ' Restyling happens only when the 61st character of mVecPos is "1" and mExisteBotPer is
        ' True; otherwise the buttons keep their designer look.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                ' intSta 0 lets Asignar_Boton apply each row it reads to intB7 straight away.
                intSta = 0
                Call Combo_Colores()
                Call Cargar_OtrosBotones()
                Call Exhibir_OtrosBotones()
                ' Row position 64 of the view, which is ordered by aBtn, supplies the style of the
                ' two choice buttons. With fewer rows every read in Asignar_Boton fails and its
                ' defaults apply: white, bold, 10 point text with no image or colour.
                intI = 64
                ' With intSta 1 the row is only read into the style fields, so the loop below can
                ' apply the same values to both buttons.
                intSta = 1 'Exhibe boton de reportes
                Call Asignar_Boton()
                intSta = 0
                btn(1) = btnExi
                btn(2) = btnExiTod
                For intI = 1 To 2
                    Call Exhibe_BtnRep()
                Next
            End If
        End If

        ' Resizes the form to mWidht by mHeight through claseResizeForm when mRes is 1.
        If mRes = 1 Then
            Dim ry As New claseResizeForm
            ry.ResizeForm(Me, mWidht, mHeight)
        End If
    End Sub

    Private Sub btnExi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExi.Click
        'Reporte de tickets
        mOpc = 1
        ' mOpc keeps the value 1 once the form has closed, which is how this choice is passed out.
        Me.Close()
    End Sub
    Private Sub btnExiTod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExiTod.Click
        'Reporte de tickets
        mOpc = 2
        ' Leaves mOpc at 2 as the second choice.
        Me.Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' Exit puts mOpc back to 0, the value Load starts with, so closing this way means no
        ' choice.
        mOpc = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns a value into an SQL literal: blank or whitespace-only input gives NULL; otherwise
    ''' single quotes are doubled, the text is trimmed and wrapped in quotes, so " it's " becomes
    ''' 'it''s'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    ''********************************************************************************    
    ''********************************************************************************

    Private Sub Exhibir_Mensaje()
        ' Shows frmPos_Mensaje modally under a wait cursor, then disposes it and restores the
        ' default cursor after it closes.
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPos_Mensaje()
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''********************************************************************************************
    ''********************************************************************************************
    Private Sub Cargar_OtrosBotones()
        'Asigna botones de salir de la pantalla menor
        intB7(1) = btnSalir
    End Sub
    Private Sub Exhibir_OtrosBotones()
        Call Leer_BtnBas7()
        ' Walks every tab 7 row; intI doubles as the row position that Asignar_Boton reads.
        For intI = 0 To davBas7.Count - 1
            Try
                ' A null or missing aBtn counts as 0 and matches no case.
                intBtn = davBas7.Item(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                ' The row with aBtn 58 styles slot 1 of intB7, which holds btnSalir.
                Case 58
                    intBtn = 1
                    Call Asignar_Boton()
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Reads row intI of davBas7 into the shared style fields. Each field has its own default when
    ''' the row or column is missing or the value can't be converted: no text, no image or colour,
    ''' text shown, white letters, size 4 and bold. It applies them to intB7 only when intSta is 0.
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = davBas7.Item(intI)("aTxt").Trim
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7.Item(intI)("aImg").Trim
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7.Item(intI)("aExhTxt")
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7.Item(intI)("aLet")
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7.Item(intI)("aTamLet")
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7.Item(intI)("aNorNeg")
        Catch ex As Exception
            intNorNeg = 1
        End Try
        If intSta = 0 Then
            Call Asignar_BotonPan()
        End If
    End Sub

    ''' <summary>
    ''' Applies the style fields to btn(intI) as Asignar_BotonPan does, but leaves the caption alone
    ''' because intExhTxt isn't used here.
    ''' </summary>
    Private Sub Exhibe_BtnRep()
        ''Exhibe botones de reportes
        Try
            ' Clears any earlier image and colour so only the new setting shows.
            btn(intI).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            btn(intI).BackColor = Nothing
        Catch ex As Exception
        End Try

        ' intLet 0 gives black text and 1 white; any other value leaves ForeColor as it is.
        Select Case intLet
            Case 0 'Negras
                btn(intI).ForeColor = Color.Black
            Case 1 'Blancas
                btn(intI).ForeColor = Color.White
        End Select

        ''**************************//
        If Mid(strAdj, 2, 2) <> ":\" Then
            ' A value not starting with a drive letter and ":\" is taken as a colour name. An empty
            ' one gives Color.Empty, which resets BackColor to its default.
            strImgX = strAdj
            ' Leer_Color turns strImgX into strColor by looking the name up in cmbWebColor.
            Call Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch ex As Exception
                btn(intI).BackColor = Nothing
            End Try
        Else
            Try
                ' A missing or unreadable file leaves the button without an image.
                btn(intI).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            Catch ex As Exception
                btn(intI).BackgroundImage = Nothing
            End Try
        End If

        ' Point size is the stored size plus 6, so the default 4 gives 10 points.
        intTam = intTamLet + 6
        ' 0 gives regular and 1 bold text in mFuente; other values keep the current font.
        Select Case intNorNeg
            Case 0
                btn(intI).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
            Case 1
                btn(intI).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
        End Select


    End Sub
    ''' <summary>
    ''' Applies the style fields to intB7(intBtn); intBtn must point at a filled slot, since the
    ''' unguarded property sets below fail on an empty one.
    ''' </summary>
    Private Sub Asignar_BotonPan()

        'Exhibir boton de la pantalla de pagos
        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try

        Select Case intLet
            Case 0 'Negras
                intB7(intBtn).ForeColor = Color.Black
            Case 1 'Blancas
                intB7(intBtn).ForeColor = Color.White
        End Select

        ''**************************//
        If Mid(strAdj, 2, 2) <> ":\" Then
            ' Same test as in Exhibe_BtnRep: "C:\img\x.png" has ":\" at characters 2 and 3 and
            ' loads as an image, while "Red" gives "ed" and is read as a colour name.
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            strImgX = strAdj
            Call Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
                intB7(intBtn).BackColor = Nothing
            End Try
        Else
            Try
                intB7(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            Catch ex As Exception
                intB7(intBtn).BackgroundImage = Nothing
            End Try
        End If

        ' intExhTxt 0 shows the stored text and 1 leaves an image-only button; other values keep
        ' the current caption.
        Select Case intExhTxt
            Case 0
                intB7(intBtn).Text = strTxt
            Case 1
                intB7(intBtn).Text = ""
        End Select

        intTam = intTamLet + 6
        Select Case intNorNeg
            Case 0
                intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Regular)
            Case 1
                intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, FontStyle.Bold)
        End Select

    End Sub

    ''********************************************************************************************
    ''********************************************************************************************

    Private Sub Leer_BtnBas7()
        ' Any failure to connect or query is swallowed and leaves davBas7 unchanged, so the later
        ' loops see whatever rows it already had.
        Try
            'Abre la base
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            ' PreparaStr(7) gets the number as text, so the filter reads aTab = '7'; ordering by
            ' aBtn fixes the row positions used during Load.
            strBas7 = "SELECT * FROM vwBas " _
                & "WHERE aTab = " & PreparaStr(7) _
                & " ORDER BY aBtn"

            dapBas7.SelectCommand = New System.Data.SqlClient.SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet()
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView()
                ' The styling calls read rows through this view after Finally has released the
                ' adapter, dataset and connection.
                davBas7 = dasBas7.Tables("tabBas7").DefaultView()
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
        Call BindWebColors()
    End Sub
    Private Sub BindWebColors()

        'Combo de colores
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        ' Owner drawing at 20 pixels per item lets cmbWebColor_DrawItem paint a colour swatch
        ' beside each name.
        cmbWebColor.ItemHeight = 20
        ' Every KnownColor name is added, system colours included, and the list is sorted;
        ' Leer_Color finds names by their exact text.
        Dim values As String() = System.Enum.GetNames(GetType(System.Drawing.KnownColor))
        cmbWebColor.Items.AddRange(values)
        cmbWebColor.Sorted = True

    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        Dim b As Brush

        ' Index -1 comes when there is no item to draw.
        If e.Index = -1 Then
            Return
        End If

        ' Create a new Brush based on the Name property of the colored item.
        ' The Name property for a System.Drawing.Color instance returns the
        ' color name.

        b = New SolidBrush(Color.FromName(CStr(cmbWebColor.Items.Item(e.Index))))

        ' Draw the rectangle (a colored rectangle) for the item.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)


        ' Fill the rectangle.
        e.Graphics.FillRectangle(b, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        ' A new brush is made for each item, so it is disposed once the swatch is filled.
        b.Dispose()

        ' Draw the string for the item.
        e.Graphics.DrawString(CStr(cmbWebColor.Items.Item(e.Index)), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)

        ' Check if item has focus (whether the user is selecting the item).
        e.DrawFocusRectangle()

    End Sub

    Private Sub Leer_Color()
        ' In VB an empty string equals Nothing, so a blank strAdj also gives Color.Empty.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' IndexOf needs the exact, case-sensitive name; an unknown name gives -1, which
                ' clears the selection instead of failing.
                cmbWebColor.SelectedIndex = cmbWebColor.Items.IndexOf(strImgX)
            Catch ex As Exception
            End Try
            Try
                ' Reads the name back from the selected item, so "Red" gives Color.Red; with no
                ' selection Items(-1) throws and the colour becomes Color.Empty.
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub


End Class
