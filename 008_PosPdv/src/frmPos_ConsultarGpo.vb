' Lists groups from one of three tables, lets the user narrow them by description and, once a pick
' is confirmed, puts the chosen key and description in the shared mGpo and mNomGpo, with mSalir
' set to 0. Load calls Exhibe_grid to fill the view davPlu, closes at once with a message when it
' is empty, then styles the grid and may restyle the exit button from rows of vwBas. Typing in
' txtNombre sets a RowFilter on davPlu, and a cell click opens a confirmation dialog whose answer
' in mintBtnRes decides whether the form closes. Button styling hands its state through fields
' such as intI, intBtn, strAdj and strImgX, so Leer_BtnBas7, Asignar_Boton, Asignar_BotonPan and
' Leer_Color must run in that order.
Imports System.Data.SqlClient
Public Class frmPos_ConsultarGpo

    Private cnnBDPlu As New SqlConnection
    Dim cnnBDBas7 As New SqlConnection
    Dim dapBas7 As New SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlDataReader
    Dim cmdBas7 As New SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable
    Dim dapPlu As New SqlDataAdapter
    Dim dasPlu As New DataSet
    Dim cmdPlu As New SqlCommand
    Dim strPlu As String
    Dim davPlu As New DataView
    Dim datPlu As New DataTable

    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilCmb As String
    Dim strImg As String
    ''' <summary>
    ''' While True, TextChanged does nothing; Load sets it False as its first step.
    ''' </summary>
    Dim bLoad As Boolean = True

    ''' <summary>
    ''' Buttons that can be restyled, indexed by intBtn; only index 1 is ever filled, with btnSalir,
    ''' and index 0 stays Nothing.
    ''' </summary>
    Dim intB7(1) As Button
    Dim intI As Integer
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intLet As Integer
    Dim strTxt As String
    Dim strAdj As String
    Dim strImgX As String
    Dim strColor As Color


    Private Sub frmPos_ConsultarGpo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        bLoad = False
        ' mSalir starts at 1 so every way of closing other than a confirmed pick reports that no
        ' group was chosen.
        mSalir = 1
        ' Mid takes the first two characters of the current directory, the drive, so "D:\Pos"
        ' gives "D:\SybeDex\Pdv\Botones\Base\BaseSistema\Salir.png". A missing file leaves the
        ' button without an image.
        strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\Salir.png"
        Try
            btnSalir.BackgroundImage = Image.FromFile(strImg)
        Catch ex As Exception
            btnSalir.BackgroundImage = Nothing
        End Try

        Exhibe_grid()

        ' With no rows the user sees a message and the form closes; Exit Sub keeps the rest of
        ' Load from running on the closing form.
        If davPlu.Count = 0 Then
            mMsg1 = "No hay grupos..."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Me.Close()
            Exit Sub
        End If

        bLoad = False
        Tool_tips()
        txtNombre.Text = ""
        Asignar_PrmGrdCdx()
        ' The 61st character of mVecPos must be "1" and mExisteBotPer set; Combo_Colores has to
        ' run first because Leer_Color looks colour names up in cmbWebColor.
        If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer Then
            Combo_Colores()
            Cargar_OtrosBotones()
            Exhibir_OtrosBotones()
        End If
        If mRes = 1 Then
            Dim obj As New claseResizeForm
            obj.ResizeForm(Me, mWidht, mHeight)
            mGrdView = grdPlu
            obj.ResizeGridView(mGrdView)
            Me.CenterToScreen()
        End If
        ' mSta = 10 overrides whichever picture box Exhibe_grid chose.
        If mSta = 10 Then
            PictureBox1.Visible = False
            PictureBox4.Visible = True
        End If
        txtNombre.Focus()

    End Sub

    Private Sub grdPlu_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPlu.CellClick
        ' RowIndex -1 is the header row, so a header click only sorts and never selects.
        If e.RowIndex = -1 OrElse grdPlu.CurrentCell.RowIndex = -1 Then Exit Sub

        ' The grid is bound to davPlu, so the grid row index is also the row's position in the
        ' filtered and sorted view.
        mGpo = davPlu(grdPlu.CurrentRow.Index)("aCve").ToString.Trim
        mNomGpo = davPlu(grdPlu.CurrentRow.Index)("aDes").ToString.Trim

        mMsg1 = mGpo & "   " & mNomGpo
        mMsg1Aut = " SELECCIONAR  GRUPO"
        Cursor.Current = Cursors.WaitCursor
        Dim obj As New frmPos_Confirmar : obj.ShowDialog() : obj.Dispose() : obj = Nothing
        Cursor.Current = Cursors.Default

        ' Any other answer keeps the form open with mSalir still 1, though mGpo and mNomGpo
        ' already hold the clicked row.
        If mintBtnRes = 1 Then
            mSalir = 0
            Me.Close()
        End If

    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdPlu, "Doble click en registro para insertar" & vbCr & "Click en columna para ordenar")
    End Sub

    Private Sub Exhibe_grid()

        ' mTip = 1 reads PdvGpo through modstrcnnBDPdv; any other value reads the operations
        ' database through modstrcnnBDOpe.
        Select Case mTip
            Case 1
                Try
                    cnnBDPlu.ConnectionString = modstrcnnBDPdv
                    cnnBDPlu.Open()
                    ' Each query aliases its columns to aCve and aDes, so the filter and the click
                    ' handler work whatever table is used.
                    strPlu = "SELECT PdvGpo_Cve AS aCve, " + _
                             "PdvGpo_Des AS aDes " + _
                             "FROM   PdvGpo"

                    PictureBox4.Visible = False
                    PictureBox1.Visible = True

                    dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
                    dasPlu = New DataSet()
                    dapPlu.Fill(dasPlu, "tabPlu")
                    datPlu = dasPlu.Tables("tabPlu")
                    If Not dasPlu Is Nothing Then
                        davPlu = New DataView
                        davPlu = dasPlu.Tables("tabPlu").DefaultView
                        grdPlu.DataSource = davPlu
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                Finally
                    dapPlu.Dispose()
                    dasPlu.Dispose()
                    cnnBDPlu.Close()
                    cnnBDPlu.Dispose()
                End Try
            Case Else
                Try
                    cnnBDPlu.ConnectionString = modstrcnnBDOpe
                    cnnBDPlu.Open()

                    ' The 73rd character of mVecPos picks the table: "0" reads OpeSel, "1" reads
                    ' OpeGpo; any other character leaves strPlu unset, Fill throws, the message
                    ' box shows the error and the empty view makes Load close the form.
                    Select Case Mid(mVecPos, 73, 1)
                        Case "0"
                            strPlu = "SELECT OpeSel_Clave AS aCve, " + _
                                            "OpeSel_Desc AS aDes " + _
                                            "FROM   OpeSel"
                            PictureBox4.Visible = False
                            PictureBox1.Visible = True
                        Case "1"
                            strPlu = "SELECT OpeGpo_Clave AS aCve, " + _
                                            "OpeGpo_Desc AS aDes " + _
                                            "FROM   OpeGpo"

                            PictureBox4.Visible = True
                            PictureBox1.Visible = False
                    End Select

                    dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
                    dasPlu = New DataSet()
                    dapPlu.Fill(dasPlu, "tabPlu")
                    datPlu = dasPlu.Tables("tabPlu")
                    If Not dasPlu Is Nothing Then
                        davPlu = New DataView
                        davPlu = dasPlu.Tables("tabPlu").DefaultView
                        grdPlu.DataSource = davPlu
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                Finally
                    ' The Finally block disposes the adapter and dataset and closes the
                    ' connection, while the grid keeps working from the view built above.
                    dapPlu.Dispose()
                    dasPlu.Dispose()
                    cnnBDPlu.Close()
                    cnnBDPlu.Dispose()
                End Try
        End Select
        ' Shows the total row count, since no filter has been set yet.
        lblReg.Text = davPlu.Count.ToString

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad Then Exit Sub
        Procesa_grid()

    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        ' Rebinds the grid to the same view after its RowFilter changes.
        grdPlu.DataSource = davPlu
    End Sub

    Private Sub Ejecuta_Proceso()
        ' Strips "[", "%" and "*" from the typed text and appends "*" for a prefix match; "A[1%"
        ' gives "(aDes LIKE 'A1*')", and "O'B" gives "(aDes LIKE 'O''B*')".
        strFilNombre = "(aDes LIKE " + PreparaStr(txtNombre.Text.Replace("[", "").Replace("%", "").Replace("*", "") + "*") + ")"
        strFiltro = ""

        ' Empty text leaves the filter empty, so every row shows again.
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        davPlu.RowFilter = strFiltro

    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' Leaving by this button clears the shared group values and reports no choice.
        mGpo = ""
        mNomGpo = ""
        mSalir = 1
        Me.Close()
    End Sub

    Private Sub Asignar_PrmGrdCdx()

        Dim alternatingCellStyleMar As New DataGridViewCellStyle
        alternatingCellStyleMar.BackColor = Color.WhiteSmoke
        grdPlu.AlternatingRowsDefaultCellStyle = alternatingCellStyleMar
        grdPlu.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdPlu.RowHeadersVisible = False
        grdPlu.ColumnHeadersVisible = True
        grdPlu.BorderStyle = BorderStyle.Fixed3D
        grdPlu.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdPlu.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdPlu.AllowUserToResizeColumns = False
        grdPlu.AllowUserToResizeRows = False
        grdPlu.AllowUserToAddRows = False
    End Sub

    Private Sub Exhibir_Mensaje()
        Cursor.Current = Cursors.WaitCursor
        Dim obj As New frmPos_Mensaje
        obj.ShowDialog()
        obj.Dispose() : obj = Nothing
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Cargar_OtrosBotones()
        ' btnSalir is the only button that rows of vwBas can restyle.
        intB7(1) = btnSalir
    End Sub

    Private Sub Exhibir_OtrosBotones()

        Leer_BtnBas7()
        ' intI is a field, not a local, because Asignar_Boton reads it to pick the current row of
        ' davBas7.
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = davBas7(intI)("aBtn")
            Catch ex As Exception
                ' A missing or unreadable aBtn counts as 0, and such rows are skipped.
                intBtn = 0
            End Try
            Select Case intBtn
                ' Only button code 58 is used, and it maps to intB7(1), the exit button.
                Case 58
                    intBtn = 1
                    Asignar_Boton()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Reads the style columns of the current row; a missing, null or unconvertible value falls
    ''' back to a default: no text or image, text shown, white letters, size 4, bold.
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

        Asignar_BotonPan()

    End Sub

    Private Sub Asignar_BotonPan()
        Dim colorImg As Color
        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try

        Try
            ' colorImg is never assigned, so this sets an empty Color before the real one is
            ' applied below.
            intB7(intBtn).BackColor = colorImg
        Catch ex As Exception
        End Try

        Try
            ' 0 gives black letters and 1 white; any other value keeps the current colour.
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try

        ' A value that does not start with a drive letter and ":\" is read as a colour name, such
        ' as "Red". Otherwise it is loaded as an image file.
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
            ' 0 shows the row's text and 1 hides it; any other value leaves the text as it was.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try

        ' The font size is aTamLet plus 6, so the default 4 gives a 10-point font.
        intTam = intTamLet + 6

        ' 0 gives a regular font and 1 bold, both in the shared family mFuente; a failure keeps
        ' the old font.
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
            ' PreparaStr turns 7 into the quoted literal '7'; rows come back in aBtn order, and
            ' any error is swallowed, leaving davBas7 as it was.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet()
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")

            If Not dasBas7 Is Nothing Then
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
    ''' Blank or all-space input gives the bare word NULL; otherwise single quotes are doubled and
    ''' the trimmed text is wrapped in quotes, so "  ab'c " gives "'ab''c'".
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

    Private Sub BindWebColors()
        ' Set the owner draw properties
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        ' Fills the list with every KnownColor name, sorted, each drawn with a swatch.
        cmbWebColor.ItemHeight = 20

        ' Get array of named colors
        Dim webColors As String() = [Enum].GetNames(GetType(KnownColor))

        ' Add items to combobox and sort
        cmbWebColor.Items.AddRange(webColors)
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        ' Index is -1 when there is no item to draw, such as an empty list.
        If e.Index = -1 Then Exit Sub

        ' Draw the background color from the string color - corresponds to list items
        Dim brsh As Brush = New SolidBrush(Color.FromName(cmbWebColor.Items(e.Index)))

        ' draw the color swatch inside the item RECT
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(brsh, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        brsh.Dispose()

        ' draw the text next to the color
        e.Graphics.DrawString(cmbWebColor.Items(e.Index), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)

        ' just uses the default RECT
        e.DrawFocusRectangle()
    End Sub

    Private Sub Leer_Color()
        ' Nothing and an empty string compare equal here, so a blank value gives an empty Color.
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If

        Try
            ' The name must match a list entry exactly; when no item ends up selected,
            ' SelectedIndex is -1, the Items lookup throws and strColor becomes Nothing.
            cmbWebColor.SelectedItem = strImgX
        Catch ex As Exception
        End Try
        Try
            strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
        Catch ex As Exception
            strColor = Nothing
        End Try

    End Sub

End Class
