' Lets the operator pick an employee from a grid loaded from vwEmp: a promoter, delivery driver,
' seller or other staff member, depending on mTipAut. The grid is filtered by a key typed on the
' physical keyboard or on on-screen letter and digit buttons. Load builds the grid and closes at
' once when it is empty. Otherwise it styles the on-screen keys from vwBas tables 7 and 3, through
' a chain of methods that pass values in shared fields such as intI, strAdj, intLet and intTamLet
' rather than as parameters. Every key press rewrites txtCve, and its text drives a RowFilter on
' the grid's DataView. Clicking a row copies the employee's key and names into module-level
' globals, asks for confirmation in a modal form, and reports the outcome through mAct and mSalir
' when this form closes.
Imports System.Data
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D

Public Class frmPos_ConsultarEmp
    ''' <summary>
    ''' Each connection is opened, closed and disposed inside one query method: cnnBDPlu by
    ''' Exhibe_grid, cnnBDBas7 by Leer_BtnBas7 and cnnBDBas by Leer_BtnTeclado.
    ''' </summary>
    Dim cnnBDPlu As New SqlClient.SqlConnection
    Dim cnnBDBas7 As New SqlClient.SqlConnection
    Dim cnnBDBas As New SqlClient.SqlConnection

    Dim dapBas As New SqlClient.SqlDataAdapter
    Dim dasBas As New DataSet
    Dim darBas As SqlClient.SqlDataReader
    Dim cmdBas As New SqlClient.SqlCommand
    Dim strBas As String
    Dim davBas As New DataView
    Dim datBas As New DataTable

    Dim dapBas7 As New SqlClient.SqlDataAdapter
    Dim dasBas7 As New DataSet
    Dim darBas7 As SqlClient.SqlDataReader
    Dim cmdBas7 As New SqlClient.SqlCommand
    Dim strBas7 As String
    Dim davBas7 As New DataView
    Dim datBas7 As New DataTable

    Dim dapPlu As New SqlClient.SqlDataAdapter
    Dim dasPlu As New DataSet
    Dim cmdPlu As New SqlClient.SqlCommand
    Dim strPlu As String
    ''' <summary>
    ''' davPlu is the view bound to grdPlu. Its current order and RowFilter decide which employee a
    ''' grid row index refers to in grdPlu_CellClick.
    ''' </summary>
    Dim davPlu As New DataView
    Dim datPlu As New DataTable
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilCmb As String
    Dim strImg As String
    ''' <summary>
    ''' Starts True and is the first thing Load clears. Text changes raised before Load, such as
    ''' those during designer initialisation, therefore skip the grid refresh that later changes
    ''' trigger.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' Two slots. Slot 1 holds btnSalir, the only button styled from table 7 (row aBtn 58), and
    ''' slot 0 is never filled.
    ''' </summary>
    Dim intB7(1) As Button
    ''' <summary>
    ''' Slots 1 to 28 hold the letter keys, Ñ and the space bar in the order Cargar_Btn sets; slot 0
    ''' stays empty.
    ''' </summary>
    Dim btn(28) As Button
    ''' <summary>
    ''' Indexed directly by the aBtn value of a table-3 row. Slots 1 to 10 are the digits 0 to 9 and
    ''' slot 12 is backspace, while slots 0, 11 and 13 stay Nothing.
    ''' </summary>
    Dim intB3(13) As Button
    ''' <summary>
    ''' Shared loop cursor. The loops in Load, Exhibir_OtrosBotones and Exhibe_Teclado set it, and
    ''' Asignar_Boton, Asignar_Boton7 and Exhibe_BtnRep read it to know which row or button to work
    ''' on.
    ''' </summary>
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
    Dim strTxtT As String
    Dim strTxt7 As String
    ''' <summary>
    ''' Mirror of txtCve.Text that the on-screen keys append to and backspace trims.
    ''' txtCve_TextChanged copies typed text back into it so both stay in step.
    ''' </summary>
    Dim strCve As String
    ''' <summary>
    ''' Result of Leer_Color. Nothing here is Color.Empty, which returns a button to its default
    ''' back colour when assigned.
    ''' </summary>
    Dim strColor As Color
    ''' <summary>
    ''' Bounds the loop in Load that styles btn(1) through btn(28), the same slots Cargar_Btn fills.
    ''' </summary>
    Dim intMaxRep As Integer = 28 'Entero Maximo de repartidores
    Private Sub frmPos_ConsultarEmp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bLoad = False
        ' Both flags start at 0, so a form that closes because the list is empty reports mAct = 0.
        mSalir = 0
        mAct = 0
        Select Case mTipAut
            Case "3"
                btnSalir.Visible = True
                ' Mid(CurDir(), 1, 2) keeps only the drive of the current directory, so with a
                ' current directory of D:\Apps the image is looked for on D:. A missing or
                ' unreadable file leaves the button without an image.
                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\Cancelarasignacion2.png"
                Try
                    btnSalir.BackgroundImage = Image.FromFile(strImg)
                Catch ex As Exception
                    btnSalir.BackgroundImage = Nothing
                End Try
                ' mSelProRep chooses both this label and, in Exhibe_grid, which value of character
                ' 84 of aVec is matched.
                Select Case mSelProRep
                    Case 0
                        Label1.Text = "Seleccionar promotor"
                    Case 1
                        Label1.Text = "Seleccionar repartidor"
                End Select
            Case "6"
                btnSalir.Visible = True
                Label1.Text = "Seleccionar vendedor"
                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\Salir.png"
                Try
                    btnSalir.BackgroundImage = Image.FromFile(strImg)
                Catch ex As Exception
                    btnSalir.BackgroundImage = Nothing
                End Try
            Case Else
                btnSalir.Visible = True
                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\Salir.png"
                Try
                    btnSalir.BackgroundImage = Image.FromFile(strImg)
                Catch ex As Exception
                    btnSalir.BackgroundImage = Nothing
                End Try
                Label1.Text = "Seleccionar empleado"
        End Select

        ' Must run before the count test below, because it is what fills davPlu.
        Exhibe_grid()

        ' With no rows, modes 3 and 6 show a message before closing with mAct = 0. For any other
        ' mTipAut the form closes without a message.
        If davPlu.Count = 0 Then
            Select Case mTipAut
                Case "3"
                    Select Case mSelProRep
                        Case 0
                            mMsg1 = "No hay promotores..."
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                        Case 1
                            mMsg1 = "No hay repartidores..."
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                    End Select

                Case "6"
                    mMsg1 = "No hay vendedores..."
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
            End Select

            mAct = 0
            Me.Close()
        Else
            bLoad = False
            Tool_tips()

            Asignar_PrmGrdCdx()


            ' The on-screen keys are restyled only when the 61st character of mVecPos is "1" and
            ' mExisteBotPer is True. Otherwise they keep their designer look.
            If Mid(mVecPos, 61, 1) = "1" AndAlso mExisteBotPer Then
                ' Asignar_Boton7 styles only while intSta is 0.
                intSta = 0
                ' Must come before any styling, because Leer_Color finds colour names by selecting
                ' them in the list this fills.
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
                Cargar_teclado()
                Exhibe_Teclado()
                Cargar_Btn()
                ' Exhibe_BtnRep reads the strAdj and intLet left by the two passes above. The
                ' letter keys therefore take their background from the last table-3 row read and
                ' their fore colour from the table-7 row 58.
                For intI = 1 To intMaxRep
                    Exhibe_BtnRep()
                Next
            End If


            ' When mRes is 1, the form and then the grid (through mGrdView) are handed to
            ' claseResizeForm with mWidht and mHeight, and the form is re-centred afterwards.
            If mRes = 1 Then
                Dim objResize As New claseResizeForm
                objResize.ResizeForm(Me, mWidht, mHeight)
                mGrdView = Me.grdPlu
                objResize.ResizeGridView(mGrdView)
                Me.CenterToScreen()
            End If
            ' Focus goes to txtCve so physical typing starts filtering straight away.
            Me.ActiveControl = txtCve
            txtCve.Focus()
        End If
    End Sub


    ''' <summary>
    ''' RowIndex -1 is the column header row, whose clicks sort instead of selecting an employee.
    ''' </summary>
    Private Sub grdPlu_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPlu.CellClick
        If e.RowIndex <> -1 Then
            Dim frm As frmPos_Confirmar
            Select Case mTipAut
                Case "3"
                    ' The grid is bound to davPlu, so CurrentRow.Index addresses the same row of
                    ' the view after a RowFilter or header sort. ToString.Trim turns a NULL column
                    ' into an empty string rather than an error.
                    mPro = CStr(davPlu.Item(grdPlu.CurrentRow.Index)("aCve").ToString.Trim)
                    mNomPro = CStr(davPlu.Item(grdPlu.CurrentRow.Index)("aNomc").ToString.Trim)
                    mNomProL = CStr(davPlu.Item(grdPlu.CurrentRow.Index)("aNomL").ToString.Trim)
                    mMsg1 = mPro & "   " & mNomPro
                Case "6"
                    mVen = CStr(davPlu.Item(grdPlu.CurrentRow.Index)("aCve").ToString.Trim)
                    mNomVen = CStr(davPlu.Item(grdPlu.CurrentRow.Index)("aNomc").ToString.Trim)
                    mMsg1 = mVen & "   " & mNomVen
                    mPro = mVen 'Se identifica como Vendedor
                Case Else
                    mPro = CStr(davPlu.Item(grdPlu.CurrentRow.Index)("aCve").ToString.Trim)
                    mNomPro = CStr(davPlu.Item(grdPlu.CurrentRow.Index)("aNomc").ToString.Trim)
                    mNomProL = CStr(davPlu.Item(grdPlu.CurrentRow.Index)("aNomL").ToString.Trim)
                    mMsg1 = mPro & "   " & mNomPro
            End Select
            ' mMsg1 and mMsg1Aut are set just before frmPos_Confirmar opens.
            Select Case mTipAut
                Case "3"
                    Select Case mSelProRep
                        Case 0
                            mMsg1Aut = " CONFIRMAR PROMOTOR"
                        Case 1
                            mMsg1Aut = " CONFIRMAR REPARTIDOR"
                    End Select
                Case "6"
                    mMsg1Aut = " CONFIRMAR VENDEDOR"
                Case Else
                    mMsg1Aut = " CONFIRMAR NUMERO"
            End Select
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' The confirmation runs modally and its answer comes back in mintBtnRes.
            frm = New frmPos_Confirmar
            frm.ShowDialog()
            frm.Dispose()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            ' Only an answer of 1 closes this form with mAct = 1. Any other answer leaves the grid
            ' open for another choice.
            If mintBtnRes = 1 Then
                mAct = 1
                Me.Close()
            End If
        End If
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdPlu, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Queries vwEmp once, binds the table's DefaultView to grdPlu and shows the row count in
    ''' lblReg.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            Select Case mTipAut
                Case "3"
                    Select Case mSelProRep
                        Case 0
                            ' Mode 3 splits employees whose aAut is '3' by character 84 of aVec:
                            ' '0' when mSelProRep is 0 (promoters), '1' when it is 1 (delivery
                            ' drivers).
                            strPlu = "SELECT * FROM vwEmp WHERE aAut = " & PreparaStr(mTipAut) & " AND SUBSTRING(aVec, 84, 1) = " & PreparaStr("0")
                        Case 1
                            strPlu = "SELECT * FROM vwEmp WHERE aAut = " & PreparaStr(mTipAut) & " AND SUBSTRING(aVec, 84, 1) = " & PreparaStr("1")
                    End Select
                Case "6"
                    strPlu = "SELECT * FROM vwEmp WHERE aAut = " & PreparaStr(mTipAut)
                Case Else
                    ' Lists every employee whose aAut is not '0', '3', '6' or '7'. A NULL aAut
                    ' makes each NOT test unknown in SQL, so such rows are left out too.
                    strPlu = "SELECT * FROM vwEmp WHERE Not aAut = " & PreparaStr("0") & " AND NOT aAut = " & PreparaStr("3") & " AND NOT aAut = " & PreparaStr("6") & " AND NOT aAut = " & PreparaStr("7")
            End Select

            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet

            dapPlu.Fill(dasPlu, "tabPlu")

            datPlu = dasPlu.Tables("tabPlu")

            If Not dasPlu Is Nothing Then
                davPlu = New DataView
                ' davPlu is replaced by the new table's DefaultView, so any earlier RowFilter is
                ' dropped.
                davPlu = dasPlu.Tables("tabPlu").DefaultView
                grdPlu.DataSource = davPlu
            End If
        Catch ex As Exception
            ' On failure the message is shown and davPlu keeps whatever it held before.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Disposing the adapter and DataSet does not discard the DataTable's rows, which the
            ' grid keeps using through davPlu.
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try

        lblReg.Text = davPlu.Count.ToString
    End Sub

    ''' <summary>
    ''' Builds a SQL literal. A blank or whitespace value gives the unquoted word NULL; anything
    ''' else is trimmed and wrapped in single quotes with embedded quotes doubled, so O'Neil becomes
    ''' 'O''Neil'. An integer such as 7 is converted to "7" and comes back as '7'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return ("NULL")
        Else
            'Si la cadena contiene caracteres de comillas las duplica
            'para que sean aceptadas por SQL

            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'")
        End If
    End Function

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If bLoad Then
        Else
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Re-binding davPlu after its RowFilter changes keeps grdPlu on the current view, and lblReg
    ''' shows the filtered count.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdPlu.DataSource = davPlu

        lblReg.Text = davPlu.Count.ToString
    End Sub


    Private Sub Ejecuta_Proceso()
        ' This is a contains match on the long name: "ANA" gives aNomL LIKE '*ANA*'. Quotes are
        ' doubled and "[", "%" and "*" dropped so the filter expression stays valid. With the default
        ' DataTable.CaseSensitive=False, upper-case keys match mixed-case names.
        strFilNombre = "(aNomL LIKE '*" & txtCve.Text.Replace("'", "''").Replace("[", "").Replace("%", "").Replace("*", "") & "*')"
        strFiltro = ""
        ' An empty key clears the filter, so every row from the query shows again.
        If txtCve.Text = "" Then
        Else
            strFiltro = strFilNombre
        End If
        davPlu.RowFilter = strFiltro
    End Sub


    ''' <summary>
    ''' Cancel path. For modes 3 and 6 it clears the chosen code and short name; mNomProL and other
    ''' modes are left as they are. It closes with mSalir = 1 and mAct = 1, which tells a cancel
    ''' apart from a confirmed choice (mAct = 1, mSalir = 0) and from an empty list (mAct = 0).
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Select Case mTipAut
            Case "3"
                mPro = ""
                mNomPro = ""
            Case "6"
                mVen = ""
                mNomVen = ""
        End Select

        mSalir = 1
        mAct = 1
        Me.Close()
    End Sub

    Private Sub Asignar_PrmGrdCdx()
        Dim dgvCellStyle As New DataGridViewCellStyle()
        dgvCellStyle.BackColor = Color.WhiteSmoke
        grdPlu.AlternatingRowsDefaultCellStyle = dgvCellStyle
        grdPlu.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdPlu.RowHeadersVisible = False
        grdPlu.ColumnHeadersVisible = True
        grdPlu.BorderStyle = BorderStyle.Fixed3D
        grdPlu.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdPlu.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdPlu.AllowUserToResizeColumns = False
        grdPlu.AllowUserToResizeRows = False
        ' With no new-row line, every grid row corresponds to a row of davPlu, which the click
        ' handler relies on.
        grdPlu.AllowUserToAddRows = False
    End Sub


    ''' <summary>
    ''' Load sets mMsg1, mMsg1Aut and mintMsgAut immediately before calling this. The wait cursor
    ''' covers the modal display.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frm As New frmPos_Mensaje
        frm.ShowDialog()
        frm.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    'Botones de la tabla 7 (para teclado)
    Private Sub Cargar_OtrosBotones()
        ' Exhibir_OtrosBotones maps aBtn 58 to index 1, so btnSalir is the button it styles.
        intB7(1) = btnSalir
    End Sub

    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                ' A NULL or non-numeric aBtn falls back to 0, which matches no case, and the row
                ' is skipped.
                intBtn = davBas7.Item(intI)("aBtn")
            Catch Exs As Exception
                intBtn = 0
            End Try

            Select Case intBtn
                ' Only row 58 is used. It is remapped to slot 1 before Asignar_Boton reads the row
                ' that is still at intI.
                Case 58
                    intBtn = 1
                    Asignar_Boton()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Reads row intI of the table-7 view into shared fields. A NULL column makes the conversion
    ''' throw and the default is used: text and image empty, aExhTxt 0 (show text), aLet 1 (white),
    ''' aTamLet 4 and aNorNeg 1 (bold).
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = davBas7.Item(intI)("aTxt").Trim
        Catch exs As Exception
            strTxt = ""
        End Try
        Try
            strAdj = davBas7.Item(intI)("aImg").Trim
        Catch exs As Exception
            strAdj = ""
        End Try

        Try
            intExhTxt = davBas7.Item(intI)("aExhTxt")
        Catch exs As Exception
            intExhTxt = 0
        End Try

        Try
            intLet = davBas7.Item(intI)("aLet")
        Catch exs As Exception
            intLet = 1
        End Try

        Try
            intTamLet = davBas7.Item(intI)("aTamLet")
        Catch exs As Exception
            intTamLet = 4
        End Try

        Try
            intNorNeg = davBas7.Item(intI)("aNorNeg")
        Catch exs As Exception
            intNorNeg = 1
        End Try

        Asignar_BotonPan()
    End Sub

    ''' <summary>
    ''' Styles intB7(intBtn) from the fields Asignar_Boton filled. Each step has its own Try, so an
    ''' empty slot or bad value skips only that step.
    ''' </summary>
    Private Sub Asignar_BotonPan()
        Try
            ' Clearing the image and colour first removes any earlier look before the new one is
            ' applied.
            intB7(intBtn).BackgroundImage = Nothing
        Catch exs As Exception
        End Try

        Try
            intB7(intBtn).BackColor = Nothing
        Catch exs As Exception
        End Try

        Try
            Select Case intLet
                Case 0
                    'Propiedades del botón
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    'Propiedades del botón
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch exs As Exception
        End Try

        ' aImg is read as a file path only when it starts with a drive letter and ":\". Anything
        ' else is taken as a colour name.
        If Mid(strAdj, 2, 2) <> ":\" Then
            'Propiedades del botón
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch exs As Exception
            End Try
            ' strImgX is the input Leer_Color reads, and strColor is its output.
            strImgX = strAdj
            Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch exs As Exception
            End Try
        Else
            Try
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch exs As Exception
            End Try
        End If

        Try
            Select Case intExhTxt
                Case 0
                    'Propiedades del botón
                    intB7(intBtn).Text = strTxt
                Case 1
                    'Propiedades del botón
                    intB7(intBtn).Text = ""
            End Select
        Catch exs As Exception
        End Try

        ' The font size is aTamLet + 6 points, so the default of 4 gives 10 points and a stored 8
        ' gives 14.
        intTam = intTamLet + 6

        Try
            Select Case intNorNeg
                Case 0
                    'Propiedades del botón
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    'Propiedades del botón
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch exs As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Loads the vwBas rows with aTab '7', ordered by aBtn, into davBas7. Errors are swallowed
    ''' without a message, leaving davBas7 as it was.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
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

    ''' <summary>
    ''' Fills cmbWebColor with every KnownColor name, sorted, at a fixed 20-pixel item height.
    ''' Leer_Color looks colour names up in this list.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim array As String() = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(array)
        cmbWebColor.Sorted = True
    End Sub

    ''' <summary>
    ''' Draws a black-outlined 30-pixel swatch filled with the named colour at the left of the item,
    ''' then the name at x 35. An index of -1 means there is no item to draw.
    ''' </summary>
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
        'Color String appears in Color Dropdown  
        If e.Index = -1 Then
            Return
        Else
            Dim br As Brush = New SolidBrush(Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))
            e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
            e.Graphics.FillRectangle(br, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
            br.Dispose()
            e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
            e.DrawFocusRectangle()
        End If
    End Sub

    ''' <summary>
    ''' Turns strImgX into strColor by selecting it in cmbWebColor. SelectedItem matches the text
    ''' exactly, so "Red" finds its entry and gives Color.Red. "red" or an unknown name leaves
    ''' SelectedIndex at -1, Items(-1) throws, and strColor becomes Nothing.
    ''' </summary>
    Private Sub Leer_Color()
        ' An empty strImgX also equals Nothing in VB string comparison, so an empty aImg resets
        ' the colour.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Resetting to -1 first ensures a name that is not found cannot fall back on the
                ' previous selection.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch Exs As Exception
            End Try
            Try
                strColor = Color.FromName(CStr(cmbWebColor.Items(cmbWebColor.SelectedIndex)))
            Catch Exs As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

    'Teclado PDV
    'Teclado por medio de dos Tablas la Bas(tab=3), el boton 58 sigue estando en la tabla bas7 (tab=7) por compatibilidad
    'Tabla 7-Llamada de botones x posición (1 al 58) para identificar si se deben exhibir o no
    'Tabla 3-Llamada de los botones para el teclado indicando la configuracion de formato
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        ' Every on-screen key works the same way: it appends its character to strCve and pushes
        ' the result into txtCve through Asignar_txtCve.
        strCve = strCve + "1"
        Asignar_txtCve()
    End Sub
    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        strCve = strCve + "2"
        Asignar_txtCve()
    End Sub
    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        strCve = strCve + "3"
        Asignar_txtCve()
    End Sub
    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        strCve = strCve + "4"
        Asignar_txtCve()
    End Sub
    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        strCve = strCve + "5"
        Asignar_txtCve()
    End Sub
    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        strCve = strCve + "6"
        Asignar_txtCve()
    End Sub
    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        strCve = strCve + "7"
        Asignar_txtCve()
    End Sub
    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        strCve = strCve + "8"
        Asignar_txtCve()
    End Sub
    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        strCve = strCve + "9"
        Asignar_txtCve()
    End Sub
    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        strCve = strCve + "0"
        Asignar_txtCve()
    End Sub
    Private Sub btnQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQ.Click
        strCve = strCve + "Q"
        Asignar_txtCve()
    End Sub
    Private Sub btnW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnW.Click
        strCve = strCve + "W"
        Asignar_txtCve()
    End Sub
    Private Sub btnE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnE.Click
        strCve = strCve + "E"
        Asignar_txtCve()
    End Sub
    Private Sub btnR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR.Click
        strCve = strCve + "R"
        Asignar_txtCve()
    End Sub
    Private Sub btnT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnT.Click
        strCve = strCve + "T"
        Asignar_txtCve()
    End Sub
    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY.Click
        strCve = strCve + "Y"
        Asignar_txtCve()
    End Sub
    Private Sub btnU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnU.Click
        strCve = strCve + "U"
        Asignar_txtCve()
    End Sub
    Private Sub btnI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnI.Click
        strCve = strCve + "I"
        Asignar_txtCve()
    End Sub
    Private Sub btnO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnO.Click
        strCve = strCve + "O"
        Asignar_txtCve()
    End Sub
    Private Sub btnP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnP.Click
        strCve = strCve + "P"
        Asignar_txtCve()
    End Sub
    Private Sub btnA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnA.Click
        strCve = strCve + "A"
        Asignar_txtCve()
    End Sub
    Private Sub btnS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS.Click
        strCve = strCve + "S"
        Asignar_txtCve()
    End Sub
    Private Sub btnD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnD.Click
        strCve = strCve + "D"
        Asignar_txtCve()
    End Sub
    Private Sub btnF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF.Click
        strCve = strCve + "F"
        Asignar_txtCve()
    End Sub
    Private Sub btnG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG.Click
        strCve = strCve + "G"
        Asignar_txtCve()
    End Sub
    Private Sub btnH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnH.Click
        strCve = strCve + "H"
        Asignar_txtCve()
    End Sub
    Private Sub btnJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJ.Click
        strCve = strCve + "J"
        Asignar_txtCve()
    End Sub
    Private Sub btnK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnK.Click
        strCve = strCve + "K"
        Asignar_txtCve()
    End Sub
    Private Sub btnL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnL.Click
        strCve = strCve + "L"
        Asignar_txtCve()
    End Sub
    Private Sub btnZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZ.Click
        strCve = strCve + "Z"
        Asignar_txtCve()
    End Sub
    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        strCve = strCve + "X"
        Asignar_txtCve()
    End Sub
    Private Sub bn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC.Click
        strCve = strCve + "C"
        Asignar_txtCve()
    End Sub
    Private Sub btnV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnV.Click
        strCve = strCve + "V"
        Asignar_txtCve()
    End Sub
    Private Sub btnB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnB.Click
        strCve = strCve + "B"
        Asignar_txtCve()
    End Sub
    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN.Click
        strCve = strCve + "N"
        Asignar_txtCve()
    End Sub
    Private Sub btnNN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNN.Click
        strCve = strCve + "Ñ"
        Asignar_txtCve()
    End Sub
    Private Sub btnM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnM.Click
        strCve = strCve + "M"
        Asignar_txtCve()
    End Sub
    Private Sub btnBarra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBarra.Click
        strCve = strCve + " "
        Asignar_txtCve()
    End Sub
    ''' <summary>
    ''' Setting Text raises txtCve_TextChanged, which copies the text back and calls this method
    ''' again. The second assignment sets the same text, so no further event fires and the chain
    ''' stops, after the filter has run twice.
    ''' </summary>
    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        If bLoad Then
        Else
            Procesa_grid()
        End If
        Cursor_AlFinal()
    End Sub

    ''' <summary>
    ''' After DeselectAll the selection length is 0, so for "ANA" SelectionStart becomes 3 and the
    ''' caret sits after the last letter.
    ''' </summary>
    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub

    ''' <summary>
    ''' Removes the last character, so "ANA" becomes "AN" and a single "A" becomes "". An empty key
    ''' does nothing.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If Len(strCve) <> 0 Then
            strCve = Mid(strCve, 1, Len(strCve) - 1)
            txtCve.Text = strCve
            If bLoad Then
            Else
                Procesa_grid()
            End If
            Cursor_AlFinal()
        End If
    End Sub

    ''' <summary>
    ''' Styles btn(intI) for the current step of the loop in Load. It uses the intLet, strAdj and
    ''' intTamLet left by the table passes rather than values of its own.
    ''' </summary>
    Private Sub Exhibe_BtnRep()
        Try
            btn(intI).BackgroundImage = Nothing
        Catch exs As Exception
        End Try

        Try
            btn(intI).BackColor = Nothing
        Catch exs As Exception
        End Try


        Select Case intLet
            Case 0
                'Propiedades del botón
                btn(intI).ForeColor = Color.Black
            Case 1
                'Propiedades del botón
                btn(intI).ForeColor = Color.White
        End Select

        If Mid(strAdj, 2, 2) <> ":\" Then
            'Propiedades del botón
            strImgX = strAdj
            Leer_Color()
            Try
                btn(intI).BackColor = strColor
            Catch exs As Exception
                btn(intI).BackColor = Nothing
            End Try
        Else
            Try
                btn(intI).BackgroundImage = Image.FromFile(strAdj)
            Catch exs As Exception
                btn(intI).BackgroundImage = Nothing
            End Try
        End If

        intTam = intTamLet + 6
        ' The computed size is overwritten, so every letter key gets 12-point bold whatever
        ' aTamLet held.
        intTam = 12

        Try
            btn(intI).Font = New Font(mFuente, intTam, FontStyle.Bold)
        Catch exs As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Slot numbers 1 to 28 are what the loop in Load walks, so this order decides which key each
    ''' step styles.
    ''' </summary>
    Private Sub Cargar_Btn()
        btn(1) = btnA
        btn(2) = btnB
        btn(3) = btnC
        btn(4) = btnD
        btn(5) = btnE
        btn(6) = btnF
        btn(7) = btnG
        btn(8) = btnH
        btn(9) = btnI
        btn(10) = btnJ
        btn(11) = btnK
        btn(12) = btnL
        btn(13) = btnM
        btn(14) = btnN
        btn(15) = btnO
        btn(16) = btnP
        btn(17) = btnQ
        btn(18) = btnR
        btn(19) = btnS
        btn(20) = btnT
        btn(21) = btnU
        btn(22) = btnV
        btn(23) = btnW
        btn(24) = btnX
        btn(25) = btnY
        btn(26) = btnZ
        btn(27) = btnNN
        btn(28) = btnBarra
    End Sub

    ''' <summary>
    ''' A table-3 row styles intB3(aBtn) directly. aBtn 1 styles btn0, aBtn 10 styles btn9 and aBtn
    ''' 12 styles btnBack.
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
        intB3(12) = btnBack
    End Sub

    ''' <summary>
    ''' Reads each table-3 row with the same defaults as the table-7 pass and applies it to the key
    ''' whose slot matches aBtn.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()

        For intI = 0 To davBas.Count - 1
            Try
                intBtn = davBas.Item(intI)("aBtn")
            Catch exs As Exception
                intBtn = 0
            End Try

            Try
                strTxtT = davBas.Item(intI)("aTxt").Trim
            Catch exs As Exception
                strTxtT = ""
            End Try

            Try
                strAdj = davBas.Item(intI)("aImg").Trim
            Catch exs As Exception
                strAdj = ""
            End Try

            Try
                intExhTxt = davBas.Item(intI)("aExhTxt")
            Catch exs As Exception
                intExhTxt = 0
            End Try

            Try
                ' aLet is kept in intNegBla here, so intLet keeps the value from the table-7 pass
                ' for Exhibe_BtnRep.
                intNegBla = davBas.Item(intI)("aLet")
            Catch exs As Exception
                intNegBla = 1
            End Try

            Try
                intTamLet = davBas.Item(intI)("aTamLet")
            Catch exs As Exception
                intTamLet = 4
            End Try

            Try
                intNorNeg = davBas.Item(intI)("aNorNeg")
            Catch exs As Exception
                intNorNeg = 1
            End Try

            Asignar_BotonPanTeclado()

        Next intI
    End Sub

    ''' <summary>
    ''' Loads the vwBas rows with aTab '3', ordered by aBtn, into davBas. Failures are swallowed
    ''' without a message.
    ''' </summary>
    Private Sub Leer_BtnTeclado()
        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(3) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")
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

    ''' <summary>
    ''' Applies one table-3 row to intB3(intBtn). An aBtn outside 0 to 13, or one that points at an
    ''' empty slot, makes every access throw, and all of these are caught, so such rows change
    ''' nothing.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()
        Try
            intB3(intBtn).BackgroundImage = Nothing
        Catch exs As Exception
        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch exs As Exception
        End Try
        Try
            ' Same rule as for button 58: only a drive letter and ":\" prefix is treated as an image
            ' file, and anything else as a colour name.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch exs As Exception
                End Try
                'Propiedades del botón
                strImgX = strAdj
                Leer_Color()
                Try
                    intB3(intBtn).BackColor = strColor
                Catch exs As Exception
                End Try
            Else
                Try
                    intB3(intBtn).BackgroundImage = Image.FromFile(strAdj)
                Catch exs As Exception
                End Try
            End If
            Try
                Select Case intNegBla
                    Case 0
                        'Propiedades del botón
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        'Propiedades del botón
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch exs As Exception
            End Try
            intTam = intTamLet + 6
            Try
                Select Case intNorNeg
                    Case 0
                        'Propiedades del botón
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Case 1
                        'Propiedades del botón
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch exs As Exception
            End Try
        Catch exs As Exception
        End Try
        ' aExhTxt 0 shows aTxt and 1 blanks the text. Any other value leaves the text as designed.
        Select Case intExhTxt
            Case 0
                Try
                    intB3(intBtn).Text = strTxtT
                Catch exs As Exception
                End Try

            Case 1
                Try
                    intB3(intBtn).Text = ""
                Catch exs As Exception
                End Try
        End Select

    End Sub

    ''' <summary>
    ''' Reads row intI of the table-7 view with the same defaults as Asignar_Boton, keeping the text
    ''' in strTxt7. It styles the button only while intSta is 0, the value Load sets.
    ''' </summary>
    Private Sub Asignar_Boton7()
        Try
            strTxt7 = davBas7.Item(intI)("aTxt").Trim
        Catch exs As Exception
            strTxt7 = ""
        End Try
        Try
            strAdj = davBas7.Item(intI)("aImg").Trim
        Catch exs As Exception
            strAdj = ""
        End Try

        Try
            intExhTxt = davBas7.Item(intI)("aExhTxt")
        Catch exs As Exception
            intExhTxt = 0
        End Try

        Try
            intLet = davBas7.Item(intI)("aLet")
        Catch exs As Exception
            intLet = 1
        End Try

        Try
            intTamLet = davBas7.Item(intI)("aTamLet")
        Catch exs As Exception
            intTamLet = 4
        End Try

        Try
            intNorNeg = davBas7.Item(intI)("aNorNeg")
        Catch exs As Exception
            intNorNeg = 1
        End Try
        'Corrección para que no aparezacn los botones de categorian en la pantalla pos
        If intSta = 0 Then Asignar_BotonPan()
        'Por el momento solo jalan los btn de la base 7

    End Sub

    ''' <summary>
    ''' Runs for physical typing as well as for text set by Asignar_txtCve. Copying into strCve
    ''' first lets the on-screen keys and backspace continue from whatever was typed. Any error from
    ''' the refresh is swallowed.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        Try
            strCve = txtCve.Text
            Asignar_txtCve()
        Catch exs As Exception
        End Try
    End Sub
End Class
