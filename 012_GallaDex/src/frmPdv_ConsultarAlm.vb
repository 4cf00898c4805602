' Lists the rows of the vwAlm view in a grid and lets the user narrow them by typing a prefix of
' aDes. A confirmed row click hands that row's aCve and aDes back through the shared mGpo and
' mNomGpo values with mSalir set to 0. The exit button clears both values and leaves mSalir at 1.
' When character 61 of mVecPos is "1", the exit button is restyled from the vwBas rows whose aTab
' is 7. Styling passes state through fields: the loop index intI and slot intBtn set in
' Exhibir_OtrosBotones are read by Asignar_Boton and Asignar_BotonPan.
Imports System.Data.SqlClient

Public Class frmPdv_ConsultarAlm

    Private cnnBDPlu As New SqlConnection
    Private cnnBDBas7 As New SqlConnection
    Private dapBas7 As New SqlDataAdapter
    Private dasBas7 As New DataSet
    Private darBas7 As SqlDataReader
    Private cmdBas7 As New SqlCommand
    Private strBas7 As String
    Private davBas7 As New DataView
    Private datBas7 As New DataTable
    Private dapPlu As New SqlDataAdapter
    Private dasPlu As New DataSet
    Private cmdPlu As New SqlCommand
    Private strPlu As String
    Private davPlu As New DataView
    Private datPlu As New DataTable

    Private strFiltro As String
    Private strFilNombre As String
    Private strFilCmb As String
    Private strImg As String
    ''' <summary>
    ''' While True, this blocks TextChanged filtering. Load sets it to False at its very start, so a
    ''' text change made during Load already runs the filter.
    ''' </summary>
    Private bLoad As Boolean = True

    ''' <summary>
    ''' Slot 1 holds the exit button and is addressed through intBtn when the button is styled.
    ''' </summary>
    Private intB7(1) As Button
    Private intI As Integer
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

    Private strColor As Color

    Private Sub frmPdv_ConsultarAlm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bLoad = False
        ' Starts at 1, so any close other than a confirmed row click reports that nothing was
        ' chosen.
        mSalir = 1
        '----------------------------------------------------------------------------
        strImg = Mid(CurDir(), 1, 2) & "\DatosTienda\Pdv\Botones\Base\BaseSistema\Salir.png"
        Try
            btnSalir.BackgroundImage = System.Drawing.Image.FromFile(strImg)
        Catch ex As Exception
            btnSalir.BackgroundImage = Nothing
        End Try
        '----------------------------------------------------------------------------
        Exhibe_grid()
        ' A query error leaves davPlu as its initial unbound view, so a failure and an empty view
        ' both give Count 0 and close the form.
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
        ' Combo_Colores must fill cmbWebColor and Cargar_OtrosBotones must fill slot 1 before
        ' Exhibir_OtrosBotones. Leer_Color looks colour names up in the combo, and the styling
        ' writes to intB7(1).
        If Mid$(mVecPos, 61, 1) = "1" Then
            Combo_Colores()
            Cargar_OtrosBotones()
            Exhibir_OtrosBotones()
        End If
        If mRes = 1 Then
            Dim oResizeForm As New claseResizeForm()
            oResizeForm.ResizeForm(Me, mWidht, mHeight)
            mGrdView = grdPlu
            oResizeForm.ResizeGridView(mGrdView)
            Me.CenterToScreen()
        End If
        '------------------------
        Dim oLogo As New claseLogoSierra()
        oLogo.clase_ExhibeLogo()
        ' A logo or icon that cannot be assigned is ignored, and the form keeps its existing image
        ' and icon.
        Try
            Me.PicLogo.Image = oLogo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = oLogo.clase_icon
        Catch ex As Exception

        End Try
        txtNombre.Focus()
    End Sub
    Private Sub grdPlu_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPlu.CellClick

        ' Row index -1 is the header row, which sorts the grid instead of selecting.
        If e.RowIndex = -1 Then Exit Sub
        If grdPlu.CurrentCell.RowIndex = -1 Then Exit Sub

        ' The grid is bound to davPlu, so the grid row index points at the same row of the
        ' filtered and sorted view.
        mGpo = davPlu(grdPlu.CurrentRow.Index()).Item("aCve").ToString.Trim
        mNomGpo = davPlu(grdPlu.CurrentRow.Index()).Item("aDes").ToString.Trim
        mMsg1 = mGpo & "   " & mNomGpo
        mMsg1Aut = " SELECCIONAR  ALMACEN"
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmMsg As New GallaDex.frmPdv_Confirmar()
        frmMsg.ShowDialog()
        frmMsg.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Only mintBtnRes = 1 closes the form with a selection. Otherwise mGpo and mNomGpo keep
        ' the clicked row's values, but mSalir stays 1.
        If mintBtnRes = 1 Then
            mSalir = 0
            Me.Close()
        End If
    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdPlu, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    '-----------------------------------------------------------------------------------------------------------------
    Private Sub Exhibe_grid()
        Try
            ' Opens a fresh connection for each call. The Finally block closes it on success and
            ' on error.
            cnnBDPlu.ConnectionString = modstrcnnBDOpe
            cnnBDPlu.Open()
            strPlu = "SELECT * FROM vwAlm "
            dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            ' Fills the whole view into table "tabPlu". Its DefaultView becomes davPlu, which both
            ' the grid and the filter use.
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If Not dasPlu Is Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
                grdPlu.DataSource = davPlu
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
        ' Counts the rows before any filter is applied. The label is not updated when filtering
        ' later.
        lblReg.Text = davPlu.Count.ToString
    End Sub
    '---------------------------------------------------------------------------------------------------
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace-only input returns the bare word NULL without quotes. Other input
        ' has its single quotes doubled and is wrapped in quotes after trimming, for example
        ' "O'Neil " becomes "'O''Neil'".
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad Then Exit Sub
        Procesa_grid()
    End Sub
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdPlu.DataSource = davPlu
    End Sub
    Private Sub Ejecuta_Proceso()
        ' The trailing asterisk makes a prefix match. Typing "Cen" gives "(aDes LIKE 'Cen*')" when
        ' EscapaLike leaves the text unchanged.
        strFilNombre = "(aDes LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtNombre.Text) & "*") & ")"
        strFiltro = ""

        ' Empty text leaves the filter empty, which shows every row again.
        If txtNombre.Text <> "" Then strFiltro = strFilNombre

        ' Setting RowFilter re-evaluates the view at once, and the bound grid follows it.
        davPlu.RowFilter = strFiltro
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' Clears any values left by an earlier unconfirmed click.
        mGpo = ""
        mNomGpo = ""
        mSalir = 1
        Me.Close()
    End Sub
    Private Sub Asignar_PrmGrdCdx()
        Dim objEstiloAlterno As New DataGridViewCellStyle
        objEstiloAlterno.BackColor = Color.WhiteSmoke
        grdPlu.AlternatingRowsDefaultCellStyle = objEstiloAlterno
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
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmMsg As New GallaDex.frmPdv_Mensaje()
        frmMsg.ShowDialog()
        frmMsg.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
    End Sub
    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        ' When Leer_BtnBas7 fails, davBas7 is still its initial empty view and the loop does not
        ' run. intI is a field because Asignar_Boton reads the current row through it.
        For intI = 0 To davBas7.Count - 1
            Try
                ' A missing or non-numeric aBtn counts as 0 and the row is skipped.
                intBtn = davBas7(intI)("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try
            Select Case intBtn
                Case 58
                    ' Button code 58 is mapped to slot 1, the exit button.
                    intBtn = 1
                    Asignar_Boton()
            End Select
        Next
    End Sub
    Private Sub Asignar_Boton()
        Try
            ' Each column is read separately with its own default when absent or unreadable. The
            ' defaults are empty text and image, text shown (0), white letters (1), size 4 and
            ' bold (1).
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
        ' Values other than 0 and 1 leave the current text colour.
        Select Case intLet
            Case 0
                intB7(intBtn).ForeColor = Color.Black
            Case 1
                intB7(intBtn).ForeColor = Color.White
        End Select
        ' A value starting with a drive letter and ":\" is taken as an image path. Anything else
        ' is taken as a colour name. For example, "Red" removes the background image and sets BackColor to Red.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try
            ' Passes the value to Leer_Color through the strImgX field. Leer_Color puts its result
            ' in strColor.
            strImgX = strAdj
            Leer_Color()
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
        ' Values other than 0 and 1 leave the button's text unchanged.
        Select Case intExhTxt
            Case 0
                intB7(intBtn).Text = strTxt
            Case 1
                intB7(intBtn).Text = ""
        End Select
        ' The stored size is offset by 6. For example, the default 4 gives a 10-point font in the
        ' mFuente family.
        intTam = intTamLet + 6
        Select Case intNorNeg
            Case 0
                intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
            Case 1
                intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
        End Select
    End Sub
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            ' PreparaStr turns the number 7 into the quoted text '7'. Rows come back ordered by
            ' aBtn, and any error is silently skipped.
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlClient.SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet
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
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    Private Sub BindWebColors()
        ' Owner-drawn items let each colour name show a swatch. The names come from the KnownColor
        ' enumeration and are kept sorted.
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim Colors() As String = System.Enum.GetNames(GetType(Drawing.KnownColor))
        cmbWebColor.Items.AddRange(Colors)
        cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then
            Exit Sub
        End If
        ' The brush colour is rebuilt from the item's name. The swatch is a 30-pixel black outline
        ' filled one pixel inside, and the name is drawn to its right.
        Dim selBrush As Brush = New SolidBrush(Drawing.Color.FromName(cmbWebColor.Items(e.Index).ToString))
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(selBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        selBrush.Dispose()
        e.Graphics.DrawString(cmbWebColor.Items(e.Index).ToString, cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub
    Private Sub Leer_Color()
        ' In VB, comparing a string with Nothing using = is also true for an empty string. So an
        ' empty aImg gives an empty colour.
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If
        Try
            ' Clearing the selection first means an unmatched name leaves SelectedIndex at -1. The
            ' match is case-sensitive, so "red" does not select "Red".
            cmbWebColor.SelectedIndex = -1
            cmbWebColor.SelectedItem = strImgX
        Catch ex As Exception
        End Try
        Try
            ' With index -1, reading Items throws and strColor falls back to an empty colour.
            strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
        Catch ex As Exception
            strColor = Nothing
        End Try
    End Sub
    Private Sub frmPdv_ConsultarAlm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' The exit button's image was loaded from its file; release it with the form.
        If btnSalir.BackgroundImage IsNot Nothing Then btnSalir.BackgroundImage.Dispose()
    End Sub

End Class
