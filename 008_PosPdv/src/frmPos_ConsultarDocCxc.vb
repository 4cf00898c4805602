' Shows one customer's receivable documents that still carry a balance and lets the user spread
' the payment amount mdecImp across them by clicking grid rows. On load, Exhibe_Docs reads vwDoc
' rows for mCli, and Calcular_saldos fills each row's aAbo and aSal from vwCdx totals. Rows with
' aSal > 0 are then copied into mdatDoc, which the grid displays. Each click writes aPago and aSal
' on one row, and Calcular_SaldoPago recomputes what is left to apply. When nothing is left, the
' form records the customer and closes. txtCve and an on-screen keypad filter the grid by aDoc,
' and rows of vwBas can optionally restyle the keypad and exit button. The methods share form-wide
' state, above all the loop index intI, and rely on the module-level mdatDoc, mdavDoc, mCli and
' mdecImp.
Imports System.Data.SqlClient
Public Class frmPos_ConsultarDocCxc
    Dim cnnBDPlu As New SqlConnection
    Dim cnnBDBas7 As New SqlConnection
    Dim cnnBDBas As New SqlConnection
    Dim cnnBDSum As New SqlConnection
    Dim cnnBDDoc As New SqlConnection
    Dim dapBas As New SqlDataAdapter
    Dim dasBas As New DataSet
    Dim darBas As SqlDataReader
    Dim cmdBas As New SqlCommand
    Dim strBas As String
    Dim davBas As New DataView
    Dim datBas As New DataTable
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
    Dim dapDoc As New SqlDataAdapter
    Dim dasDoc As New DataSet
    Dim cmdDoc As New SqlCommand
    Dim strDoc As String
    Dim strSum As String
    Dim cmdSum As New SqlCommand
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilCmb As String
    ''' <summary>
    ''' Starts True so that text changes raised before Load finishes skip Procesa_grid; Load sets it
    ''' False before anything else runs.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' Style slots for the extra buttons; only index 1 is filled, with btnSalir, by
    ''' Cargar_OtrosBotones.
    ''' </summary>
    Dim intB7(1) As Button
    Dim btn(28) As Button
    ''' <summary>
    ''' Keypad style slots indexed by the aBtn value of vwBas table 3; Cargar_teclado fills 1 to 10
    ''' and 12, and the other indexes stay Nothing.
    ''' </summary>
    Dim intB3(13) As Button
    Dim intI, intTamLet, intNorNeg, intTam, intNegBla As Integer
    Dim intBtn, intExhTxt, intLet, intSta, intJ As Integer
    ''' <summary>
    ''' strCve is the keypad buffer and is kept equal to txtCve.Text in both directions.
    ''' </summary>
    Dim strTxt, strAdj, strImgX, strTxtT, strTxt7, strCve As String
    Dim strColor As System.Drawing.Color
    Dim intMaxRep As Integer = 28
    Dim strClave As String
    Dim strCveDoc As String
    Dim decCar As Decimal
    Dim decAbo As Decimal
    Dim decSal As Decimal
    Dim decSaldo As Decimal
    Dim decPag As Decimal

    ''' <summary>
    ''' Order matters here: balances must be computed before the aSal &gt; 0 filter, and the
    ''' filtered copy must exist before the grid is bound and before the columns are reordered.
    ''' </summary>
    Private Sub frmPos_ConsultarDocCxc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bLoad = False
        Exhibe_Docs()
        Calcular_saldos()
        ' mdatDoc is replaced by a detached copy of the filtered rows, so later edits to aPago and
        ' aSal change the copy and not the table behind mdavDoc; the two keep the same row count,
        ' which Calcular_SaldoPago depends on.
        mdavDoc.RowFilter = "aSal > 0"
        mdatDoc = mdavDoc.ToTable
        grdDoc.DataSource = mdatDoc
        lblReg.Text = mdavDoc.Count.ToString
        decSaldo = 0
        Try
            ' A row whose aSal cannot be converted stops the summing at that point, and the label
            ' shows the partial total.
            For intI = 0 To mdavDoc.Count - 1
                decSaldo = decSaldo + CDec(mdavDoc(intI).Item("aSal"))
            Next
        Catch ex As Exception

        End Try
        lblSaldo.Text = Format(decSaldo, "#,##0.00").ToString
        bLoad = False
        Tool_tips()
        Asignar_PrmGrdCdx()
        Ordenar_Columnas()
        ' Custom button styling runs only when the 61st character of mVecPos is "1" and
        ' mExisteBotPer is set; Combo_Colores must run first because Leer_Color looks color names
        ' up in cmbWebColor.
        If Mid(mVecPos, 61, 1) = "1" And mExisteBotPer Then
            intSta = 0
            Combo_Colores()
            Cargar_OtrosBotones()
            Exhibir_OtrosBotones()
            Cargar_teclado()
            Exhibe_Teclado()
        End If
        ' When mRes is 1, the form and grid are scaled to mWidht by mHeight and then recentred.
        If mRes = 1 Then
            Dim cntform As New claseResizeForm
            cntform.ResizeForm(Me, mWidht, mHeight)
            mGrdView = grdDoc
            cntform.ResizeGridView(mGrdView)
            CenterToScreen()
        End If
        Me.ActiveControl = txtCve
        ' lblAbono starts at the full payment amount and falls as rows absorb it; the click
        ' handler parses it back with CDec.
        lblAbono.Text = Format(mdecImp, "#,##0.00").ToString
        lblNombre.Text = mCli & "  " & mNomCli
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' The grid row index is mapped through DataBoundItem because sorting or filtering the grid
    ''' changes row positions relative to mdatDoc; if the mapping fails, row 0 is used.
    ''' </summary>
    Private Sub grdPlu_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdDoc.CellClick
        If e.RowIndex <> -1 Then
            Try
                intI = mdatDoc.Rows.IndexOf(CType(grdDoc.Rows(e.RowIndex).DataBoundItem, DataRowView).Row)
            Catch ex As Exception
                intI = 0
            End Try
            Try
                mCli = mdatDoc(intI).Item("aCli").ToString.Trim
            Catch ex As Exception
                mCli = ""
            End Try
            Try
                decSal = CDec(mdatDoc(intI).Item("aSal"))
            Catch ex As Exception
                decSal = 0
            End Try
            Try
                decAbo = CDec(mdatDoc(intI).Item("aAbo"))
            Catch ex As Exception
                decAbo = 0
            End Try
            ' A row at zero balance is toggled back: its aPago is cleared and aSal returns to aImp
            ' - aAbo, giving its share back to lblAbono.
            If decSal = 0 Then
                mdatDoc.Rows(intI).Item("aPago") = 0
                mdatDoc.Rows(intI).Item("aSal") = CDec(mdatDoc.Rows(intI).Item("aImp")) - CDec(mdatDoc.Rows(intI).Item("aAbo")) - CDec(mdatDoc.Rows(intI).Item("aPago"))
            Else
                ' Example: with 500 still to apply, a row with aImp 300, aAbo 0 and aSal 300 gets
                ' aPago 300 and aSal 0, leaving 200. A next row with aImp 400, aAbo 100 and aSal
                ' 300 then gets aPago 200 and aSal 100, leaving 0.
                If CDec(lblAbono.Text) > decSal Then
                    mdatDoc.Rows(intI).Item("aPago") = mdatDoc.Rows(intI).Item("aSal")
                    mdatDoc.Rows(intI).Item("aSal") = CDec(mdatDoc.Rows(intI).Item("aImp")) - CDec(mdatDoc.Rows(intI).Item("aAbo")) - CDec(mdatDoc.Rows(intI).Item("aPago"))
                Else
                    mdatDoc.Rows(intI).Item("aPago") = CDec(lblAbono.Text)
                    mdatDoc.Rows(intI).Item("aSal") = CDec(mdatDoc.Rows(intI).Item("aImp")) - CDec(mdatDoc.Rows(intI).Item("aAbo")) - CDec(mdatDoc.Rows(intI).Item("aPago"))
                End If
            End If
            Calcular_SaldoPago()
            ' Once the remaining amount reaches zero or less, mCveCli and mintBtnRes = 1 tell the
            ' caller that the payment was fully allocated, and the form closes.
            If CDec(lblAbono.Text) <= 0 Then
                mCveCli = mCli
                mintBtnRes = 1
                Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Totals aPago and aSal across all rows. The remainder mdecImp minus total paid goes to
    ''' lblAbono, and the summed balance goes to lblSaldo.
    ''' </summary>
    Private Sub Calcular_SaldoPago()
        decPag = 0
        decSaldo = 0
        ' Bounded by mdavDoc.Count but indexed into mdatDoc; this works because mdatDoc was built
        ' from mdavDoc with the same filter and row count.
        For intJ = 0 To mdavDoc.Count - 1
            decPag = decPag + CDec(mdatDoc(intJ).Item("aPago"))
            decSaldo = decSaldo + CDec(mdatDoc(intJ).Item("aSal"))
        Next
        lblAbono.Text = Format(mdecImp - decPag, "#,##0.00").ToString
        lblSaldo.Text = Format(decSaldo, "#,##0.00").ToString
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdDoc, "Doble click en registro para insertar" + Chr(13) + "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Loads every vwDoc row for mCli, ordered by aCve, into mdatDoc and mdavDoc. Any database
    ''' error is swallowed, leaving both unchanged.
    ''' </summary>
    Private Sub Exhibe_Docs()
        '---Leer la tabla de Docs---
        Try
            cnnBDDoc.ConnectionString = modstrcnnBDCxc
            cnnBDDoc.Open()
            strDoc = "SELECT * FROM vwDoc WHERE aCli = @aCli ORDER BY aCve"
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDDoc)
            ' A blank mCli becomes DBNull, and "aCli = NULL" matches no rows, so the grid comes up
            ' empty.
            dapDoc.SelectCommand.Parameters.AddWithValue("@aCli", PreparaParam(mCli))
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            mdatDoc = dasDoc.Tables("tabDoc")
            If Not dasDoc Is Nothing Then
                mdavDoc = New DataView
                mdavDoc = dasDoc.Tables("tabDoc").DefaultView
            End If
        Catch ex As Exception
        Finally
            ' The adapter, DataSet and connection are released even on failure; mdatDoc and
            ' mdavDoc keep references to the filled table.
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDDoc.Close()
            cnnBDDoc.Dispose()
        End Try
        lblReg.Text = mdavDoc.Count.ToString
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the aDoc filter from txtCve, applies it to the grid's default view and shows the
    ''' visible row count.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        ' Should the pattern still be invalid, the grid keeps its last filter instead of failing
        ' the keypad tap.
        Try
            mdatDoc.DefaultView.RowFilter = strFiltro
        Catch ex As Exception
        End Try
        ' A DataTable bound as DataSource is shown through its DefaultView, so the filter set
        ' above takes effect in the grid.
        grdDoc.DataSource = mdatDoc
        lblReg.Text = mdatDoc.DefaultView.Count.ToString
    End Sub
    ''' <summary>
    ''' Builds a contains-match on aDoc. Quotes are doubled and "[", "%" and "*" are removed so that
    ''' user text cannot break the LIKE pattern; for example, A'1* becomes (aDoc LIKE '*A''1*').
    ''' Empty text yields an empty filter, which shows all rows.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        strFilNombre = "(aDoc LIKE '*" & txtCve.Text.Replace("'", "''").Replace("[", "").Replace("%", "").Replace("*", "") & "*')"
        strFiltro = ""
        If txtCve.Text <> "" Then
            strFiltro = strFilNombre
        End If
    End Sub
    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        ' Clearing mCli without setting mintBtnRes marks the exit as a cancel rather than a
        ' completed allocation.
        mCli = ""
        Me.Close()
    End Sub
    Private Sub Asignar_PrmGrdCdx()
        Dim grdStyle As New DataGridViewCellStyle
        grdStyle.BackColor = Color.WhiteSmoke
        grdDoc.AlternatingRowsDefaultCellStyle = grdStyle
        grdDoc.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdDoc.RowHeadersVisible = False
        grdDoc.ColumnHeadersVisible = True
        grdDoc.BorderStyle = BorderStyle.Fixed3D
        grdDoc.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        grdDoc.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        grdDoc.ReadOnly = True
        grdDoc.AllowUserToResizeColumns = False
        grdDoc.AllowUserToResizeRows = False
        grdDoc.AllowUserToAddRows = False
    End Sub
    ''' <summary>
    ''' Columns are found by name without a handler, so a missing name throws out of Load.
    ''' </summary>
    Private Sub Ordenar_Columnas()
        With grdDoc
            .Columns("Plu").DisplayIndex = 0
            .Columns("Cargo").DisplayIndex = 1
            .Columns("Abonos").DisplayIndex = 2
            .Columns("Pago").DisplayIndex = 3
            .Columns("Saldo").DisplayIndex = 4
            .Columns("Ref").DisplayIndex = 5
        End With
    End Sub

    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
    End Sub

    ''' <summary>
    ''' Reads vwBas table 7 and applies styling only from rows whose aBtn is 58, mapping them to
    ''' slot 1 (btnSalir). Asignar_Boton reads the current row through the shared intI, so intI must
    ''' not change inside the loop.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()
        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1
            Try
                intBtn = CInt(davBas7(intI).Item("aBtn"))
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
    ''' Missing or bad columns fall back to defaults: text shown, white lettering, bold, and aTamLet
    ''' 4, which gives a 10-point font.
    ''' </summary>
    Private Sub Asignar_Boton()
        Try
            strTxt = CStr(davBas7(intI).Item("aTxt").Trim)
        Catch ex As Exception
            strTxt = ""
        End Try
        Try
            strAdj = CStr(davBas7(intI).Item("aImg").Trim)
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = CInt(davBas7(intI).Item("aExhTxt"))
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = CInt(davBas7(intI).Item("aLet"))
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = CInt(davBas7(intI).Item("aTamLet"))
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = CInt(davBas7(intI).Item("aNorNeg"))
        Catch ex As Exception
            intNorNeg = 1
        End Try
        Asignar_BotonPan()
    End Sub
    ''' <summary>
    ''' Applies the values gathered by Asignar_Boton to intB7(intBtn). Each step has its own Try, so
    ''' one failing property does not stop the others.
    ''' </summary>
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
        ' An aImg that does not start with a drive letter and ":\" is taken as a KnownColor name
        ' for the back color; otherwise it is loaded as an image file. A failed load is swallowed
        ' and the button keeps no image.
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
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception

        End Try
        ' Font size is aTamLet plus 6; for example, aTamLet 4 gives a 10-point font in the family
        ' mFuente.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New Drawing.Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New Drawing.Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills davBas7 with the vwBas rows of table 7, ordered by aBtn; errors are swallowed and the
    ''' resources are released in Finally.
    ''' </summary>
    Private Sub Leer_BtnBas7()
        Try
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()
            ' PreparaStr turns 7 into the quoted literal '7', so the query compares aTab against a
            ' string.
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
    ''' <summary>
    ''' Builds a SQL string literal: blank input gives unquoted NULL, and otherwise quotes are
    ''' doubled and the trimmed value is wrapped in single quotes; for example, O'Neil becomes
    ''' 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function
    ''' <summary>
    ''' Companion to PreparaStr for parameters: blank input maps to DBNull, and anything else is
    ''' passed trimmed.
    ''' </summary>
    Private Function PreparaParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            PreparaParam = DBNull.Value
        Else
            PreparaParam = strValor.Trim
        End If
    End Function
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub
    ''' <summary>
    ''' Fills cmbWebColor with every KnownColor name in sorted order; Leer_Color uses this list as
    ''' its name lookup.
    ''' </summary>
    Private Sub BindWebColors()
        ' Set the DrawMode to OwnerDrawFixed and increase the ItemHeight.
        cmbWebColor.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim WebColorX() As String = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items().AddRange(WebColorX)
        cmbWebColor.Sorted = True
    End Sub
    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem
        If e.Index = -1 Then Exit Sub
        Dim theBrush As Brush = New SolidBrush(Color.FromName(CStr(cmbWebColor.Items(e.Index))))
        ' Draw a rectangle representing the Color.FromName(colorName)
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(theBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        theBrush.Dispose()
        ' Draw a string representing the Color.FromName(colorName)
        e.Graphics.DrawString(CStr(cmbWebColor.Items(e.Index)), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        ' If the ComboBox has focus, draw a focus rectangle around the selected item.
        e.DrawFocusRectangle()
    End Sub
    ''' <summary>
    ''' Turns strImgX into strColor by selecting it in cmbWebColor. If there is no name, or the
    ''' lookup throws, it falls back to a default Color value.
    ''' </summary>
    Private Sub Leer_Color()
        If strImgX = Nothing Then
            strColor = New System.Drawing.Color
            Exit Sub
        End If
        Try
            cmbWebColor.SelectedItem = strImgX
        Catch ex As Exception
        End Try
        Try
            ' Option Strict is off, so the combo item, an Object, is passed to Color.FromName as a
            ' string.
            strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
        Catch ex As Exception
            strColor = New System.Drawing.Color
        End Try
    End Sub

    ''' <summary>
    ''' Each keypad handler appends its character to strCve and then pushes the buffer to txtCve
    ''' through Asignar_txtCve.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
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

    Private Sub btnQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "Q"
        Asignar_txtCve()
    End Sub

    Private Sub btnW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "W"
        Asignar_txtCve()
    End Sub

    Private Sub btnE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "E"
        Asignar_txtCve()
    End Sub

    Private Sub btnR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "R"
        Asignar_txtCve()
    End Sub

    Private Sub btnT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "T"
        Asignar_txtCve()
    End Sub

    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "Y"
        Asignar_txtCve()
    End Sub

    Private Sub btnU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "U"
        Asignar_txtCve()
    End Sub

    Private Sub btnI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "I"
        Asignar_txtCve()
    End Sub

    Private Sub btnO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "O"
        Asignar_txtCve()
    End Sub

    Private Sub btnP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "P"
        Asignar_txtCve()
    End Sub

    Private Sub btnA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "A"
        Asignar_txtCve()
    End Sub

    Private Sub btnS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "S"
        Asignar_txtCve()
    End Sub

    Private Sub btnD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "D"
        Asignar_txtCve()
    End Sub

    Private Sub btnF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "F"
        Asignar_txtCve()
    End Sub

    Private Sub btnG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "G"
        Asignar_txtCve()
    End Sub

    Private Sub btnH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "H"
        Asignar_txtCve()
    End Sub

    Private Sub btnJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "J"
        Asignar_txtCve()
    End Sub

    Private Sub btnK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "K"
        Asignar_txtCve()
    End Sub

    Private Sub btnL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "L"
        Asignar_txtCve()
    End Sub

    Private Sub btnZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "Z"
        Asignar_txtCve()
    End Sub

    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "X"
        Asignar_txtCve()
    End Sub

    Private Sub bn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "C"
        Asignar_txtCve()
    End Sub

    Private Sub btnV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "V"
        Asignar_txtCve()
    End Sub

    Private Sub btnB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "B"
        Asignar_txtCve()
    End Sub

    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "N"
        Asignar_txtCve()
    End Sub

    Private Sub btnNN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "Ñ"
        Asignar_txtCve()
    End Sub

    Private Sub btnM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + "M"
        Asignar_txtCve()
    End Sub

    Private Sub btnBarra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strCve = strCve + " "
        Asignar_txtCve()
    End Sub
    ''' <summary>
    ''' Setting txtCve.Text raises txtCve_TextChanged, which calls back into this method once. The
    ''' inner call assigns identical text, which raises no further event, so the chain stops there.
    ''' </summary>
    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        If bLoad = False Then
            Procesa_grid()
        End If
        Cursor_AlFinal()
    End Sub
    ''' <summary>
    ''' After DeselectAll, SelectionLength is 0, so the caret lands at the end of the text and
    ''' further keypad input appends.
    ''' </summary>
    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' An empty buffer is ignored; otherwise the last character is dropped, so A12 becomes A1
        ' and the grid is refiltered.
        If Len(strCve) <> 0 Then
            strCve = Mid(strCve, 1, Len(strCve) - 1)
            txtCve.Text = strCve
            If bLoad = False Then
                Procesa_grid()
            End If
            Cursor_AlFinal()
        End If
    End Sub

    ''' <summary>
    ''' Slots 1 to 10 hold digits 0 to 9 and slot 12 holds backspace. Rows of vwBas table 3 with
    ''' other aBtn values hit Nothing or go out of range, and the Try blocks in
    ''' Asignar_BotonPanTeclado absorb that.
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
    ''' Same column defaults as Asignar_Boton, except that lettering color goes into intNegBla.
    ''' Every row of table 3 is applied to the slot its aBtn selects.
    ''' </summary>
    Private Sub Exhibe_Teclado()
        Leer_BtnTeclado()
        For intI = 0 To davBas.Count - 1
            Try
                intBtn = CInt(davBas(intI).Item("aBtn"))
            Catch ex As Exception
                intBtn = 0
            End Try
            Try
                strTxtT = CStr(davBas(intI).Item("aTxt").Trim)
            Catch ex As Exception
                strTxtT = ""
            End Try
            Try
                strAdj = CStr(davBas(intI).Item("aImg").Trim)
            Catch ex As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = CInt(davBas(intI).Item("aExhTxt"))
            Catch ex As Exception
                intExhTxt = 0
            End Try
            Try
                intNegBla = CInt(davBas(intI).Item("aLet"))
            Catch ex As Exception
                intNegBla = 1
            End Try
            Try
                intTamLet = CInt(davBas(intI).Item("aTamLet"))
            Catch ex As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = CInt(davBas(intI).Item("aNorNeg"))
            Catch ex As Exception
                intNorNeg = 1
            End Try
            Asignar_BotonPanTeclado()
        Next
    End Sub
    ''' <summary>
    ''' Same pattern as Leer_BtnBas7, but for table 3 into davBas.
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
    ''' Mirrors Asignar_BotonPan for keypad slots. The outer Try wraps the styling, and the text
    ''' assignment runs after it with its own guards.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()
        Try
            intB3(intBtn).BackgroundImage = Nothing
        Catch ex As Exception

        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception

        End Try
        Try
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch ex As Exception
                End Try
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
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception

            End Try
            intTam = intTamLet + 6
            Try
                Select Case intNorNeg
                    Case 0
                        intB3(intBtn).Font = New Drawing.Font(mFuente, intTam, FontStyle.Regular)
                    Case 1
                        intB3(intBtn).Font = New Drawing.Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
        Select Case intExhTxt
            Case 0
                Try
                    intB3(intBtn).Text = strTxtT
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
    ''' Reads the same columns as Asignar_Boton with the same defaults, and applies styling only
    ''' while intSta is 0, the value Load sets.
    ''' </summary>
    Private Sub Asignar_Boton7()
        Try
            strTxt7 = CStr(davBas7(intI).Item("aTxt").Trim)
        Catch ex As Exception
            strTxt7 = ""
        End Try
        Try
            strAdj = CStr(davBas7(intI).Item("aImg").Trim)
        Catch ex As Exception
            strAdj = ""
        End Try
        Try
            intExhTxt = CInt(davBas7(intI).Item("aExhTxt"))
        Catch ex As Exception
            intExhTxt = 0
        End Try
        Try
            intLet = CInt(davBas7(intI).Item("aLet"))
        Catch ex As Exception
            intLet = 1
        End Try
        Try
            intTamLet = CInt(davBas7(intI).Item("aTamLet"))
        Catch ex As Exception
            intTamLet = 4
        End Try
        Try
            intNorNeg = CInt(davBas7(intI).Item("aNorNeg"))
        Catch ex As Exception
            intNorNeg = 1
        End Try
        If intSta = 0 Then
            Asignar_BotonPan()
        End If
    End Sub

    ''' <summary>
    ''' Copies typed text into strCve so that keypad taps append to what was typed, then filters
    ''' through Asignar_txtCve.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        Try
            strCve = txtCve.Text
            Asignar_txtCve()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens one connection and, for each document, sums aHab from vwCdx for its aCve. The result
    ''' is stored as aAbo, and aSal is set to aImp minus aAbo. Open sits outside any Try, so a
    ''' connection failure propagates into Load.
    ''' </summary>
    Private Sub Calcular_saldos()
        cnnBDSum.ConnectionString = modstrcnnBDCxc
        cnnBDSum.Open()
        ' The rows are edited before any row filter is set, so view positions stay stable;
        ' filtering inside the loop would shrink the view mid-iteration.
        For intI = 0 To mdavDoc.Count - 1
            Try
                strClave = CStr(mdavDoc(intI).Item("aCve").Trim)
            Catch ex As Exception
                strClave = ""
            End Try
            Try
                strCveDoc = CStr(mdavDoc(intI).Item("aDoc").Trim)
            Catch ex As Exception
                strCveDoc = ""
            End Try
            Try
                decCar = CDec(mdavDoc(intI).Item("aImp"))
            Catch ex As Exception
                decCar = 0
            End Try
            strSum = "SELECT SUM(aHab) FROM vwCdx WHERE aCve = @aCve"
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            cmdSum.Parameters.AddWithValue("@aCve", PreparaParam(strClave))
            Try
                ' SUM over no matching rows returns NULL, which cannot convert to Decimal, so the
                ' Catch records 0. For example, aImp 1,000 with payments of 250 gives aAbo 250 and
                ' aSal 750, and with no payments aSal stays 1,000.
                decAbo = cmdSum.ExecuteScalar
            Catch ex As Exception
                decAbo = 0
            End Try
            decSal = decCar - decAbo
            mdavDoc(intI).Item("aAbo") = decAbo
            mdavDoc(intI).Item("aSal") = decSal
        Next
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub
    ''' <summary>
    ''' Shows the wait cursor while the modal message form is open, then disposes it and restores
    ''' the default cursor.
    ''' </summary>
    Private Sub Exhibir_Mensaje()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmMnsj As New frmPos_Mensaje
        frmMnsj.ShowDialog()
        frmMnsj.Dispose()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
End Class
