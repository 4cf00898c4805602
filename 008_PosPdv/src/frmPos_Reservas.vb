' Lists reservations from the vwRsv view in grdRsv, either only those whose aFev equals today's
' date or all of them, and copies the clicked row's fields into the detail text boxes. Load fills
' the grid and applies its styling. When a position flag and mExisteBotPer allow, Load also
' restyles the four buttons from vwBas rows with aTab 7, using cmbWebColor to resolve colour
' names. The click handlers read davRsv by the grid's current row index, so the grid must stay
' bound straight to that view. btnTodas switches the date filter and refills the grid, and
' btnRsvMes opens another form only when a flag in mVecEmp allows it.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Public Class frmPos_Reservas
    Private cnnBDRsv As New System.Data.SqlClient.SqlConnection
    Private cnnBDBas7 As New System.Data.SqlClient.SqlConnection
    Private dapBas7 As New System.Data.SqlClient.SqlDataAdapter
    Private dasBas7 As New System.Data.DataSet
    Private darBas7 As System.Data.SqlClient.SqlDataReader
    Private cmdBas7 As New System.Data.SqlClient.SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable
    Private dapRsv As New System.Data.SqlClient.SqlDataAdapter
    Private dasRsv As New System.Data.DataSet
    Private cmdRsv As New System.Data.SqlClient.SqlCommand
    Private strRsv As String
    Private davRsv As New DataView
    Private datRsv As New DataTable
    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand
    Private strFiltro As String
    Private strFilNombre As String
    Private strFilCmb As String
    Private strSta As String
    Private strVecPlu As String
    Private strFilInv As String
    Private strCta As String
    Private strHor As String
    Private strMin As String
    Private strStaAbi As String
    Private strCveZon As String
    Private strZonCve As String
    Private strZonDes As String
    Private strUso As String
    Private bLoad As Boolean = True
    Private bolExisteCta As Boolean
    Private bolTod As Boolean
    Private intI As Integer
    Private intInv As Integer
    Private intCRI As Integer
    Private intJ As Integer
    Private intUso As Integer
    Private strCve As String
    Private strFechag As String
    Private strPf As String
    ''' <summary>
    ''' Only slots 1 to 4 are filled, by Cargar_OtrosBotones, and Asignar_BotonPan addresses them
    ''' through intBtn.
    ''' </summary>
    Private intB7(4) As System.Windows.Forms.Button
    Private intTamLet As Integer
    Private intNorNeg As Integer
    Private intTam As Integer
    Private intNegBla As Integer
    Private intBtn As Integer
    Private intExhTxt As Integer
    Private intLet As Integer
    Private strTxt As String
    Private strAdj As String
    Private strImgX As String
    Private strColor As System.Drawing.Color

    Private Sub frmPos_Reservas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On a 64-bit process architecture the 32-bit Program Files folder is taken instead of the
        ' native one.
        strPf = Environment.GetEnvironmentVariable("processor_architecture")
        If strPf = "AMD64" Then
            strPf = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPf = Environment.GetEnvironmentVariable("programfiles")
        End If
        bLoad = False
        intCRI = 0
        bolTod = False
        Call Inicializar_Campos()
        Exhibe_Grid()
        bLoad = False
        Call Tool_tips()
        strCve = ""
        Call Asignar_PrmGrdCdx()
        ' Mid is 1-based, so this tests the 61st character of mVecPos. Button restyling needs both
        ' that flag and mExisteBotPer, and it must come after Combo_Colores because colour names
        ' are resolved against cmbWebColor's items.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer Then
                Call Combo_Colores()
                Call Cargar_OtrosBotones()
                Call Exhibir_OtrosBotones()
            End If
        End If
        ' When mRes is 1 the form and the grid are rescaled to mWidht by mHeight and the form is
        ' then centred.
        If mRes = 1 Then
            Dim res As New claseResizeForm
            res.ResizeForm(Me, mWidht, mHeight)
            mGrdView = grdRsv
            res.ResizeGridView(mGrdView)
            Me.CenterToScreen()
        End If
    End Sub
    Private Sub grdRsv_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRsv.CellClick
        If grdRsv.CurrentRow Is Nothing OrElse grdRsv.CurrentRow.Index = -1 Then
        Else
            ' The grid row index can be used on davRsv because the grid is bound directly to that
            ' view, so sorting by a column header reorders both alike.
            strCve = davRsv.Item(grdRsv.CurrentRow.Index).Item("aCon").ToString.Trim
        End If
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdRsv, "Click en columna para ordenar")
    End Sub
    Private Sub Exhibe_Grid()
        Const conDatos As Boolean = True
        Try
            cnnBDRsv.ConnectionString = modstrcnnBDPdv
            cnnBDRsv.Open()
            ' Today's date is formatted as eight digits (year, month, day) and quoted by
            ' PreparaStr, so aFev is compared with a string literal.
            strFechag = Format(Now(), "yyyyMMdd").ToString
            Select Case bolTod
                Case False
                    strRsv = "SELECT * FROM vwRsv WHERE aFev = " & PreparaStr(strFechag) & " ORDER BY aHor"
                Case conDatos
                    strRsv = "SELECT * FROM vwRsv  ORDER BY aFev, aHor"
            End Select
            ' A fresh DataSet is built on every refresh, so the previous table is replaced rather
            ' than appended to.
            dapRsv.SelectCommand = New SqlCommand(strRsv, cnnBDRsv)
            dasRsv = New DataSet
            dapRsv.Fill(dasRsv, "grdRsv")
            datRsv = dasRsv.Tables("grdRsv")
            If (Not dasRsv Is Nothing) Then
                davRsv = New DataView
                davRsv = dasRsv.Tables("grdRsv").DefaultView
                grdRsv.DataSource = davRsv
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter, dataset and connection are released whether or not the query succeeded,
            ' and the grid keeps showing the table through davRsv.
            dapRsv.Dispose()
            dasRsv.Dispose()
            cnnBDRsv.Close()
            cnnBDRsv.Dispose()
        End Try
        ' If the query failed, davRsv is still the previous view, so the count and the Si/No pass
        ' below work on the old rows.
        lblReg.Text = davRsv.Count.ToString
        ' Rewrites aSta in the bound view from "1" (or an already rewritten "Si") to "Si" and
        ' anything else to "No". From here on the grid and the detail box show this text, not the
        ' stored code.
        For intI = 0 To davRsv.Count - 1
            If davRsv.Item(intI).Item("aSta") = "1" OrElse davRsv.Item(intI).Item("aSta") = "Si" Then
                davRsv.Item(intI).Item("aSta") = "Si"
            Else
                davRsv.Item(intI).Item("aSta") = "No"
            End If
        Next
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Turning off AllowUserToAddRows keeps the grid's row count equal to davRsv.Count, which the
    ''' loops over grid rows by view index depend on.
    ''' </summary>
    Private Sub Asignar_PrmGrdCdx()
        Dim colCodBarraGrd As New DataGridViewCellStyle
        colCodBarraGrd.BackColor = Color.WhiteSmoke
        grdRsv.AlternatingRowsDefaultCellStyle = colCodBarraGrd
        grdRsv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdRsv.RowHeadersVisible = False
        grdRsv.ColumnHeadersVisible = True
        grdRsv.BorderStyle = BorderStyle.Fixed3D
        grdRsv.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdRsv.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdRsv.AllowUserToResizeColumns = False
        grdRsv.AllowUserToResizeRows = False
        grdRsv.AllowUserToAddRows = False
    End Sub
    ''' <summary>
    ''' Callers set mMsg1, mMsg1Aut and mintMsgAut first. The wait cursor stays on until the modal
    ''' dialog closes and is disposed.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim frmM As New frmPos_Mensaje
        frmM.ShowDialog()
        frmM.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This loop reaches grid rows through the view's count, which holds only while the grid has no
    ''' new-row placeholder.
    ''' </summary>
    Private Sub Eliminar_Seleccion()
        For intI = 0 To davRsv.Count - 1 Step 1
            grdRsv.Rows(intI).Selected = False
        Next
    End Sub

    ''' <summary>
    ''' Clears all twelve detail boxes. It runs before each fill, and from btnBor and btnTodas, so
    ''' no stale values from an earlier row remain.
    ''' </summary>
    Private Sub Inicializar_Campos()
        txtCve.Text = ""
        TxtFec.Text = ""
        txtFev.Text = ""
        txtSta.Text = ""
        txtHor.Text = ""
        txtPer.Text = ""
        txtImp.Text = ""
        txtAnt.Text = ""
        txtNom.Text = ""
        txtTel.Text = ""
        txtRef.Text = ""
        txtDes.Text = ""
    End Sub

    ''' <summary>
    ''' CellContentClick fires only when the cell's text is clicked. A failing conversion, such as a
    ''' null date or amount, stops the filling and leaves the remaining boxes empty.
    ''' </summary>
    Private Sub grdRsv_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRsv.CellContentClick
        If grdRsv.CurrentRow Is Nothing OrElse grdRsv.CurrentRow.Index = -1 Then
        Else
            Try
                Inicializar_Campos()
                txtCve.Text = davRsv.Item(grdRsv.CurrentRow.Index).Item("aCon").ToString.Trim
                ' ToShortDateString follows the current culture, so the shown date format depends
                ' on the machine's regional settings.
                TxtFec.Text = CDate(davRsv.Item(grdRsv.CurrentRow.Index).Item("aFec")).ToShortDateString
                txtFev.Text = CDate(davRsv.Item(grdRsv.CurrentRow.Index).Item("aFev")).ToShortDateString
                txtSta.Text = davRsv.Item(grdRsv.CurrentRow.Index).Item("aSta").ToString.Trim
                txtHor.Text = davRsv.Item(grdRsv.CurrentRow.Index).Item("aHor").ToString.Trim
                txtPer.Text = davRsv.Item(grdRsv.CurrentRow.Index).Item("aPer").ToString.Trim
                ' Amounts show two decimals with group separators, for example 1234.5 becomes
                ' 1,234.50 under a culture that uses a comma for grouping.
                txtImp.Text = Format(CDec(davRsv.Item(grdRsv.CurrentRow.Index).Item("aImp")), "#,##0.00").ToString
                txtAnt.Text = Format(CDec(davRsv.Item(grdRsv.CurrentRow.Index).Item("aAnt")), "#,##0.00").ToString
                txtNom.Text = davRsv.Item(grdRsv.CurrentRow.Index).Item("aNom").ToString.Trim
                txtTel.Text = davRsv.Item(grdRsv.CurrentRow.Index).Item("aTel").ToString.Trim
                txtRef.Text = davRsv.Item(grdRsv.CurrentRow.Index).Item("aRef").ToString.Trim
                txtDes.Text = davRsv.Item(grdRsv.CurrentRow.Index).Item("aDes").ToString.Trim
            Catch exc As Exception
            End Try
            ' Focus moves to btnSalir after every fill attempt, including one that stopped on a
            ' failed conversion.
            btnSalir.Focus()
        End If
    End Sub

    Private Sub btnBor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBor.Click
        Inicializar_Campos()
    End Sub

    Private Sub btnRsvMes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRsvMes.Click
        ' The 128th character of mVecEmp must be "1". Otherwise the user hears a beep and gets the
        ' not-authorised message dialog.
        If Mid(mVecEmp, 128, 1) = "1" Then
            Cursor.Current = Cursors.WaitCursor
            Dim frmRsv As New frmPos_Reservaciones()
            frmRsv.ShowDialog()
            frmRsv.Dispose()
            Cursor.Current = Cursors.Default
        Else
            Beep()
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO  -  LLAME AL GERENTE"
            mintMsgAut = 0
            Call Exhibir_Mensaje()
        End If
    End Sub

    Private Sub btnTodas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTodas.Click
        Const conDatos As Boolean = True
        ' The button text names the mode the next click will switch to. After switching to all
        ' reservations it reads "Hoy", and after switching back to today it reads "Todas".
        Select Case bolTod
            Case False
                btnTodas.Text = "Hoy"
                bolTod = True
            Case conDatos
                btnTodas.Text = "Todas"
                bolTod = False
        End Select
        Inicializar_Campos()
        Exhibe_Grid()
    End Sub
    Private Sub Cargar_OtrosBotones()
        ' Fixes which slot each button occupies, and Exhibir_OtrosBotones maps aBtn codes onto
        ' these slots.
        intB7(1) = btnSalir
        intB7(2) = btnRsvMes
        intB7(3) = btnBor
        intB7(4) = btnTodas
    End Sub
    Private Sub Exhibir_OtrosBotones()
        Call Leer_BtnBas7()
        ' Each vwBas row whose aBtn is 58, 50, 13 or 60 restyles the button in slot 1, 2, 3 or 4.
        ' Other codes, and a missing or non-numeric aBtn (which becomes 0), are skipped. If two
        ' rows share a code, the later row's style wins.
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7(intI).Item("aBtn")
            Catch exc As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58
                    intBtn = 1
                    Call Asignar_Boton()
                Case 50
                    intBtn = 2
                    Call Asignar_Boton()
                Case 13
                    intBtn = 3
                    Call Asignar_Boton()
                Case 60
                    intBtn = 4
                    Call Asignar_Boton()
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Reads the row at the shared field intI, so it only works when called from the loop that sets
    ''' intI and intBtn. A field that cannot be read falls back to a default: empty text and image,
    ''' text shown, white letters, size 4 and bold.
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = davBas7(intI).Item("aTxt").Trim
        Catch exc As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7(intI).Item("aImg").Trim
        Catch exc As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = davBas7(intI).Item("aExhTxt")
        Catch exc As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = davBas7(intI).Item("aLet")
        Catch exc As Exception
            intLet = 1
        End Try
        Try
            intTamLet = davBas7(intI).Item("aTamLet")
        Catch exc As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = davBas7(intI).Item("aNorNeg")
        Catch exc As Exception
            intNorNeg = 1
        End Try
        Call Asignar_BotonPan()
    End Sub
    Private Sub Asignar_BotonPan()
        Try
            ' Image and back colour are cleared first, so nothing from an earlier style remains
            ' when the new one fails to load.
            intB7(intBtn).BackgroundImage = Nothing
        Catch exc As Exception
        End Try
        Try
            intB7(intBtn).BackColor = Nothing
        Catch exc As Exception
        End Try
        Try
            ' aLet 0 gives black letters and 1 gives white. Any other value leaves the current
            ' fore colour.
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch exc As Exception
        End Try
        ' An aImg value not starting with a drive letter and ":\" is taken as a colour name and
        ' looked up in cmbWebColor. Otherwise it is loaded as an image file, and a failed load
        ' leaves the button with no image.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch exc As Exception
            End Try
            strImgX = strAdj
            Call Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch exc As Exception
            End Try
        Else
            Try
                intB7(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
            Catch exc As Exception
            End Try
        End If
        Try
            ' aExhTxt 0 shows the configured text and 1 blanks it, leaving only the image or
            ' colour. Other values keep the designer text.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch exc As Exception
        End Try
        ' The stored size is offset by six points, so the default aTamLet of 4 gives a 10-point
        ' mFuente font.
        intTam = intTamLet + 6
        Try
            ' aNorNeg 0 gives a regular font and 1 a bold one. Other values leave the font
            ' unchanged.
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New System.Drawing.Font(mFuente, intTam, System.Drawing.FontStyle.Bold)
            End Select
        Catch exc As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads the button-style rows into davBas7, ordered by aBtn. Any failure is silently ignored.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            ' The integer 7 is converted to the string "7", so the filter becomes aTab = '7'.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If (Not dasBas7 Is Nothing) Then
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
    ''' <summary>
    ''' A blank or all-space value becomes the SQL word NULL. Otherwise each apostrophe is doubled,
    ''' the value is trimmed and then wrapped in quotes, so " it's " becomes 'it''s'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''") 'Reemplazo 1 apostrofe por 2 apóstrofes, para que el string se pueda almacenar
            PreparaStr = ("'" & strValor.Trim() & "'")
        End If
    End Function
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    Private Sub BindWebColors()
        ' Set cmbWebColor's properties
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        ' A fixed owner-draw height of 20 gives cmbWebColor_DrawItem room for a colour swatch
        ' beside each name.
        cmbWebColor.ItemHeight = 20
        ' Get the list of known color with ToArray and add them to the cmbWebColor.
        Dim webColors() As String = [Enum].GetNames(GetType(KnownColor))
        ' Every KnownColor enum name is added, and these names are what Leer_Color matches aImg
        ' text against.
        cmbWebColor.Items.AddRange(webColors)
        ' Sort the items.
        cmbWebColor.Sorted = True
    End Sub
    ''' <summary>
    ''' Draws a 30-pixel bordered swatch filled with the item's colour, with the name at x 35.
    ''' Color.FromName resolves the name because the items are KnownColor names.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' If the index is the invalid index -1, return immediately.
        If e.Index = -1 Then Exit Sub
        ' Create a brush filled with the color that this item represents.
        Dim brush As System.Drawing.Brush = New SolidBrush(Color.FromName(CStr(cmbWebColor.Items(e.Index))))
        ' Draw a rectangle for each item in the cmbWebColor with a small margin for the border.
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        ' The fill is inset one pixel inside the border rectangle so the black outline stays
        ' visible.
        e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        brush.Dispose()
        ' Draw the text.
        e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        ' Call this method to draw the focus rectangle.
        e.DrawFocusRectangle()
    End Sub
    ''' <summary>
    ''' Resolves strImgX to a colour only if it exactly matches an item in cmbWebColor. Otherwise
    ''' strColor becomes the default empty Color.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' SelectedIndex is reset first, so a name that is not in the list leaves the index
                ' at -1 instead of at the previous match.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch exc As Exception
            End Try
            Try
                ' With no match, Items(-1) throws, and the catch sets the empty colour. This also
                ' covers the case where the combo was never filled.
                strColor = System.Drawing.Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch exc As Exception
                strColor = Nothing
            End Try
        End If
    End Sub
End Class
