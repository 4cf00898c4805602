' Loads point-of-sale items (plus) from vwPlu into a DataView that is bound to the grdPlu
' DataGrid, and lets the user rewrite one of nine price tables in that view. The user filters by
' name and picks a key prefix in txtCve and a mode (replace, add an amount, add a percentage). The
' new prices are applied either to every matching row at once or row by row as Enter is pressed.
' These edits stay in the view until the save button writes each row's nine aPre values into the
' PdvPlu_Prk columns. A separate exchange-rate action recomputes the first six tables into the
' aPrk columns and writes them at once, and another button copies aPrk back into aPre. Most
' methods share the same state: grdPlu.CurrentRowIndex is the row cursor, intBtn is the mode, and
' cnnBDPlu must be opened by the caller before Actualiza_datos runs.
Imports System.Data.SqlClient

Public Class frmPdv_ModifPrecios

    ''' <summary>
    ''' Shared connection: Exhibe_Plu opens and closes it around its query, while the save and
    ''' exchange-rate handlers set its ConnectionString and open it once before their loops, because
    ''' Actualiza_datos runs every UPDATE on it.
    ''' </summary>
    Dim cnnBDPlu As New SqlConnection
    Dim dapPlu As New SqlDataAdapter
    Dim dasPlu As New DataSet
    Dim cmdPlu As New SqlCommand
    Dim strPlu As String
    ''' <summary>
    ''' The view bound to grdPlu and the source of every read and write in this form; methods index
    ''' it with grdPlu.CurrentRowIndex, and Exhibe_Plu replaces it on each load.
    ''' </summary>
    Dim davPlu As New DataView
    Dim datPlu As New DataTable
    ''' <summary>
    ''' SQL text that Actualiza_datos runs; it is set just before each call.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilCmb As String
    ''' <summary>
    ''' Key or key prefix taken from txtCve; one to five characters are compared against the start
    ''' of each row's five-character key.
    ''' </summary>
    Dim strCvePlu As String
    Dim strPluX As String
    Dim strMsg As String
    Dim strTab As String
    ''' <summary>
    ''' New price, already formatted to two decimals, that Asignar_precio writes into the selected
    ''' price column.
    ''' </summary>
    Dim strPre As String
    Dim strImp As String
    Dim strPor As String
    ''' <summary>
    ''' Working price: the result of Asignar_strPre, and both the input and the output of
    ''' Calcular_precio.
    ''' </summary>
    Dim decPre As Decimal
    ''' <summary>
    ''' Current price of the row in the selected table, read by Leer_decImp before modes 2 and 3 add
    ''' to it.
    ''' </summary>
    Dim decImp As Decimal
    Dim decPor As Decimal
    ''' <summary>
    ''' Values typed in txtPre, txtImp and txtPor; they are read into these fields before
    ''' Asignar_strPre uses them.
    ''' </summary>
    Dim decPreX As Decimal
    Dim decImpX As Decimal
    Dim decPorX As Decimal
    ''' <summary>
    ''' Per-table prices of one row: Asigna_Valores fills all nine before a save, and the
    ''' exchange-rate handler reuses the first six.
    ''' </summary>
    Dim decPre1 As Decimal
    Dim decPre2 As Decimal
    Dim decPre3 As Decimal
    Dim decPre4 As Decimal
    Dim decPre5 As Decimal
    Dim decPre6 As Decimal
    Dim decPre7 As Decimal
    Dim decPre8 As Decimal
    Dim decPre9 As Decimal
    ''' <summary>
    ''' New exchange rate typed in txtTcNvo; values of 1 or less are refused.
    ''' </summary>
    Dim decTcNvo As Decimal

    ''' <summary>
    ''' Edit mode shared by Actualizar_Grid, btnAct_Click, Asignar_strPre and Asignar_color: 1
    ''' replaces the price, 2 adds an amount, 3 adds a percentage.
    ''' </summary>
    Dim intBtn As Integer
    Dim intI As Integer
    Dim intZ As Integer
    ''' <summary>
    ''' Starts True so that TextChanged on txtNombre does not filter before Inicializar has loaded
    ''' the view.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim intAut As Integer  ' Autorización de opciones del menú
    Dim intJ As Integer ' Lectura de la matriz de opciones
    Dim intMaxOpc As Integer = 1  ' Maximo de opciones del menú para el ciclo
    ''' <summary>
    ''' Only index 1 is filled by Carga_controles and read by Autoriza_opcion.
    ''' </summary>
    Dim ctrlMenu(1) As ToolStripMenuItem  'Maximo de opciones en menús
    ''' <summary>
    ''' Holds the result of each MessageBox.Show; it is compared with MsgBoxResult.Yes, which has
    ''' the same numeric value as DialogResult.Yes.
    ''' </summary>
    Dim Respuesta

    ''' <summary>
    ''' Inicializar loads the data and sets the controls first; Carga_controles must fill ctrlMenu
    ''' before Autoriza_Opciones indexes it, or the menu lookup finds Nothing.
    ''' </summary>
    Private Sub frmPdv_ModifPrecios_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar()
        Carga_controles()
        Autoriza_Opciones()
        Autoriza_botones()

        ' AJUSTAR FORMA A RESOLUCIÓN DE LA PANTALLA ACTUAL
        If mRes = 1 Then
            ' Rescaling runs only when mRes is 1; otherwise the form keeps its designed size.
            Dim FormResize As New claseResizeForm
            FormResize.ResizeForm(Me, mWidht, mHeight)
            ' mGrd is set to this form's grid right before ResizeGrid, which takes no grid
            ' argument.
            mGrd = grdPlu
            FormResize.ResizeGrid()
            Me.CenterToScreen()
        End If

        'Logotipo de la forma & icono del sistema
        Dim LogoSierra As New claseLogoSierra
        ' A logo or icon that cannot be loaded is ignored, and the control keeps its current
        ' image.
        LogoSierra.clase_ExhibeLogo()
        Try
            PicLogo.Image = LogoSierra.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = LogoSierra.clase_icon
        Catch ex As Exception

        End Try


        txtNombre.Focus()
    End Sub

    ''' <summary>
    ''' Click and double-click both copy the clicked row's key and long name into txtCve and lblPlu;
    ''' a CurrentRowIndex of -1 means no row is current, so nothing is copied.
    ''' </summary>
    Private Sub grdPlu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPlu.Click, grdPlu.DoubleClick

        If grdPlu.CurrentRowIndex = -1 Then
            Exit Sub
        End If

        grdPlu.Select(grdPlu.CurrentRowIndex)
        txtCve.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim
        lblPlu.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aNomL").ToString.Trim
        txtCve.Focus()
    End Sub

    Private Sub txtPre_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre.KeyDown
        ' Enter or Down arrow in txtPre either confirms the typed price (manual mode) or applies
        ' it to the current row and steps to the next one (auto mode, chkAut checked).
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If chkAut.Checked = True Then
                Try
                    strCvePlu = txtCve.Text.Trim
                Catch ex As Exception
                    strCvePlu = ""
                End Try
                ' Auto mode needs an exact five-character key; a shorter or empty txtCve ends the
                ' run with a message.
                If Len(strCvePlu) <> 5 Then
                    Beep()
                    MessageBox.Show("Fin de actualización automática.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtCve.Focus()
                    Exit Sub
                End If
            End If
            Try
                ' Text that cannot convert to Decimal, including an empty box, becomes 0.
                decPre = txtPre.Text
            Catch ex As Exception
                decPre = 0
            End Try
            ' The box is rewritten with two decimals, for example "12.5" becomes "12.50".
            txtPre.Text = Format(decPre, "##0.00")
            Select Case chkAut.Checked
                Case False
                    ' In manual mode the user confirms with btnAct, which applies the price to
                    ' every row matching the prefix.
                    btnAct.Focus()
                    Exit Sub
                Case True
                    ' The cursor is still inside the view, so the current row can be updated.
                    If grdPlu.CurrentRowIndex <= davPlu.Count - 1 Then
                        Try
                            strPluX = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim
                        Catch ex As Exception
                            strPluX = ""
                        End Try
                        ' txtCve holds this row's full key, so Actualizar_Grid's five-character
                        ' case matches only this row.
                        If Len(strPluX) = 5 Then
                            Actualizar_Grid()
                            grdPlu.UnSelect(grdPlu.CurrentRowIndex)
                            ' At the last row the end-of-list message is shown and the cursor
                            ' stays on that row.
                            If grdPlu.CurrentRowIndex = davPlu.Count - 1 Then
                                Beep()
                                MessageBox.Show("Fin de lista...", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            ' The next row's key and name are loaded into txtCve and lblPlu, so
                            ' the next Enter in txtPre applies the same price to that row.
                            grdPlu.CurrentRowIndex = grdPlu.CurrentRowIndex + 1
                            grdPlu.Select(grdPlu.CurrentRowIndex)
                            txtCve.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim
                            lblPlu.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aNomL").ToString.Trim
                            txtPre.Focus()
                        Else
                            '  Incrementa el contador del grid
                            Try
                                ' A row whose key is not five characters gets no price; the cursor
                                ' just moves down one row, and the Try absorbs a failure past the
                                ' last row.
                                grdPlu.UnSelect(grdPlu.CurrentRowIndex)
                                grdPlu.CurrentRowIndex = grdPlu.CurrentRowIndex + 1
                            Catch ex As Exception

                            End Try
                        End If
                    Else
                        ' The cursor is past the last row of the view, so the auto run stops here.
                        Beep()
                        MessageBox.Show("Fin de lista...", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
            End Select
        End If
    End Sub

    Private Sub txtPre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre.KeyPress
        ' Enter, Tab and Escape are marked handled so they insert nothing into the box, while
        ' KeyDown still acts on Enter; digits, control keys, "." and "-" pass through and every
        ' other key is blocked.
        If (e.KeyChar = ChrW(13)) Or (e.KeyChar = ChrW(9)) Or (e.KeyChar = ChrW(27)) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) _
            Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the current mode to the grid's current row only, and only when that row's key starts
    ''' with the text in txtCve; it is used by the row-by-row auto mode.
    ''' </summary>
    Private Sub Actualizar_Grid()
        Try
            strCvePlu = txtCve.Text.Trim
        Catch ex As Exception
            strCvePlu = ""
        End Try
        If strCvePlu = "" Then
            Beep()
            MessageBox.Show("Debe ingresar un plu", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtCve.Focus()
            Exit Sub
        End If

        ' Captura mensaje
        Select Case intBtn
            Case 1
                Try
                    decPreX = txtPre.Text
                Catch ex As Exception
                    decPreX = 0
                End Try
                strMsg = "Sustituir por precio  " & Format(decPreX, "##0.00").ToString
            Case 2
                Try
                    decImpX = txtImp.Text
                Catch ex As Exception
                    decImpX = 0
                End Try
                strMsg = "Aumentar precio en importe " & Format(decImpX, "##0.00").ToString
            Case 3
                Try
                    decPorX = txtPor.Text
                Catch ex As Exception
                    decPorX = 0
                End Try
                strMsg = "Aumentar precio en porcentaje  " & Format(decPorX, "##0.00").ToString & "%"
        End Select

        Try
            strPluX = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim
        Catch ex As Exception
            strPluX = ""
        End Try
        ' Rows whose key is not exactly five characters are never changed.
        If Len(strPluX) <> 5 Then
            Exit Sub
        End If
        ' Prefix match on the first N characters of the key: "12" matches "12345" but not "13345".
        ' A txtCve longer than five characters matches no case, so nothing is changed.
        Select Case Len(strCvePlu)
            Case 1
                If strCvePlu <> Mid(strPluX, 1, 1) Then
                    Exit Sub
                Else
                    Asignar_strPre()
                    Exit Sub
                End If
            Case 2
                If strCvePlu <> Mid(strPluX, 1, 2) Then
                    Exit Sub
                Else
                    Asignar_strPre()
                    Exit Sub
                End If
            Case 3
                If strCvePlu <> Mid(strPluX, 1, 3) Then
                    Exit Sub
                Else
                    Asignar_strPre()
                    Exit Sub
                End If
            Case 4
                If strCvePlu <> Mid(strPluX, 1, 4) Then
                    Exit Sub
                Else
                    Asignar_strPre()
                    Exit Sub
                End If
            Case 5
                If strCvePlu <> strPluX Then
                    Exit Sub
                Else
                    Asignar_strPre()
                    Exit Sub
                End If
        End Select
    End Sub
    ''' <summary>
    ''' The grid's tooltip says a click selects a row and a header click sorts it.
    ''' </summary>
    Private Sub Tool_tips()
        ' Tool tips para captura de datos
        Me.ToolTip1.SetToolTip(Me.grdPlu, "Click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    ''' <summary>
    ''' Loads the plus into a fresh DataSet, binds its default view to grdPlu, updates the row
    ''' counter and then swaps in short names where Reasignar_NombreLargo calls for them.
    ''' </summary>
    Private Sub Exhibe_Plu()
        Try
            ' Conectarse a la tabla de plus
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            ' Leaves out rows whose aCve starts with "9", "88" or "89", and rows whose aMod is
            ' "1"; each value goes through PreparaStr, so it appears as a quoted literal.
            strPlu = "SELECT * FROM vwPlu WHERE NOT SUBSTRING(aCve,1,1) = " & PreparaStr("9") & _
                " AND NOT SUBSTRING(aCve,1,2) = " & PreparaStr("89") & " AND NOT aMod = " & PreparaStr("1") & _
                " AND NOT SUBSTRING(aCve,1,2) = " & PreparaStr("88") & _
                " AND NOT SUBSTRING(aCve,1,2) = " & PreparaStr("89")
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            ' Limpia el dataset
            dasPlu = New DataSet
            ' Llena el dataset 
            dapPlu.Fill(dasPlu, "tabPlu")
            ' Construye la tabla
            datPlu = dasPlu.Tables("tabPlu")
            ' Asignar el origen al Data View de la grid
            If Not dasPlu Is Nothing Then
                ' The new DefaultView has no row filter or sort, so the grid shows every loaded
                ' row until txtNombre changes.
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
                ' Asignar el origen al DataGrid
                grdPlu.DataSource = davPlu
            End If

        Catch ex As Exception
            ' A load error is only shown; the counter and the name pass below still run on
            ' whatever davPlu holds.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
        ' Exhibir contador de registros
        lblReg.Text = davPlu.Count.ToString
        ' Runs after every load so flagged rows show their short name in the aNomL column.
        Reasignar_NombreLargo()
    End Sub
    ''' <summary>
    ''' Builds a quoted literal: blank or whitespace input gives the bare word NULL; otherwise
    ''' single quotes are doubled and the trimmed value is wrapped, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
    ' Procesa selección de registros
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' Ignored until Inicializar clears bLoad; after that every edit of the name box refilters
        ' the grid.
        If bLoad = True Then Exit Sub
        Procesa_grid()
    End Sub
    ''' <summary>
    ''' Rebuilds the row filter and binds the view to the grid again.
    ''' </summary>
    Private Sub Procesa_grid()
        '' Proceso para construir los criterios de selección
        Ejecuta_Proceso()
        ' Cargar en el grid
        grdPlu.DataSource = davPlu
    End Sub

    Private Sub Ejecuta_Proceso()
        ' The text is passed through EscapaLike and then "*" is appended, so the filter is a
        ' prefix match on aNomL; because of the appended "*", the argument is never blank and
        ' PreparaStr always quotes it.
        strFilNombre = "(aNomL LIKE " & PreparaStr(frmPDV_ConsultarMsgErr.EscapaLike(txtNombre.Text) & "*") & ")"
        strFiltro = ""

        ' Asignar criterio final de filtro
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        davPlu.RowFilter = strFiltro
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Clears the selected key before closing the form.
        strCvePlu = ""
        Me.Close()
    End Sub
    Private Sub btnM1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnM1.Click
        ' Replace mode: the auto-run checkbox is shown but unchecked, and the whole-number
        ' checkbox is hidden and unchecked.
        intBtn = 1
        chkNoEnt.Visible = False
        chkNoEnt.Checked = False
        chkAut.Checked = False
        chkAut.Visible = True
        lblMsg.Text = "SUSTITUIR PRECIO"
        Asignar_color()
        txtPre.Focus()
    End Sub

    Private Sub btnM2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnM2.Click
        ' Add-amount mode: neither checkbox is shown, so only the batch button applies this mode.
        intBtn = 2
        chkNoEnt.Visible = False
        chkNoEnt.Checked = False
        chkAut.Checked = False
        chkAut.Visible = False
        lblMsg.Text = "SUMAR IMPORTE"
        Asignar_color()
        txtImp.Focus()
    End Sub

    Private Sub btnM3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnM3.Click
        ' Percentage mode: chkNoEnt is shown unchecked, which means results are cut to whole
        ' numbers; chkAut is shown with its checked state left as it was.
        intBtn = 3
        chkNoEnt.Visible = True
        chkNoEnt.Checked = False
        chkAut.Visible = True
        lblMsg.Text = "AUMENTAR PORCENTAJE"
        Asignar_color()
        txtPor.Focus()
    End Sub
    ''' <summary>
    ''' Batch apply: after a confirmation, the selected mode is applied to every row of the current
    ''' view whose five-character key starts with txtCve; only the view changes until the save
    ''' button is used.
    ''' </summary>
    Private Sub btnAct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAct.Click
        Try
            strCvePlu = txtCve.Text.Trim
        Catch ex As Exception
            strCvePlu = ""
        End Try
        If strCvePlu = "" Then
            Beep()
            MessageBox.Show("Debe ingresar un plu", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtCve.Focus()
            Exit Sub
        End If
        ' Captura mensaje
        Select Case intBtn
            Case 1
                Try
                    decPreX = txtPre.Text
                Catch ex As Exception
                    decPreX = 0
                End Try
                strMsg = "Sustituir por precio  " & Format(decPreX, "##0.00").ToString
                ' A negative replacement price is refused and marked on txtPre; a valid value
                ' clears that mark.
                If decPreX < 0 Then
                    Beep()
                    ErrorProv.SetError(txtPre, "No puede ser menor de cero")
                    Exit Sub
                Else
                    ErrorProv.SetError(txtPre, "")
                End If

            Case 2
                Try
                    decImpX = txtImp.Text
                Catch ex As Exception
                    decImpX = 0
                End Try
                ' Modes 2 and 3 accept negative values to lower prices, and only the wording
                ' changes: -10 percent on 200.00 gives 180.00.
                If decImpX < 0 Then
                    strMsg = "Reducir precio en importe " & Format(decImpX, "##0.00").ToString
                Else
                    strMsg = "Aumentar precio en importe " & Format(decImpX, "##0.00").ToString
                End If
            Case 3
                Try
                    decPorX = txtPor.Text
                Catch ex As Exception
                    decPorX = 0
                End Try
                If decPorX < 0 Then
                    strMsg = "Reducir precio en porcentaje  " & Format(decPorX, "##0.00").ToString & "%"
                Else
                    strMsg = "Aumentar precio en porcentaje  " & Format(decPorX, "##0.00").ToString & "%"
                End If
        End Select
        Beep()
        ' The default button is No, and the title reminds the user that this step only edits the
        ' grid.
        Respuesta = MessageBox.Show("¿ Desea Modificar los precios ? " & Chr(13) & Chr(13) & _
        "Método:  " & intBtn.ToString & Chr(13) & _
        "1.  Todos los plus que inicien con  " & strCvePlu & Chr(13) & _
        "2.  Modificar tabla de precios  " & cmbTab.SelectedItem.ToString & Chr(13) & _
        "3.  " & strMsg & Chr(13) & Chr(13) & "Confirmar...", _
        "* NO MODIFICA LA BASE DE DATOS *", _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
        MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            ' Auto mode is turned off so Enter in txtPre does not start stepping after the batch.
            chkAut.Checked = False
            For intI = 0 To davPlu.Count - 1
                ' Moving the grid cursor to row intI is what makes Leer_decImp and Asignar_precio,
                ' which index by CurrentRowIndex, work on this row.
                grdPlu.CurrentRowIndex = intI
                '' Procesa después de filtros
                ' Obtener el plu del grid
                Try
                    strPluX = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim
                Catch ex As Exception
                    strPluX = ""
                End Try
                If Len(strPluX) <> 5 Then
                    Continue For
                End If
                ' The same prefix rule as in Actualizar_Grid; a match updates the row and the loop
                ' moves on to the next row.
                Select Case Len(strCvePlu)
                    Case 1
                        If strCvePlu <> Mid(strPluX, 1, 1) Then
                            Continue For
                        Else
                            Asignar_strPre()
                            Continue For
                        End If
                    Case 2
                        If strCvePlu <> Mid(strPluX, 1, 2) Then
                            Continue For
                        Else
                            Asignar_strPre()
                            Continue For
                        End If
                    Case 3
                        If strCvePlu <> Mid(strPluX, 1, 3) Then
                            Continue For
                        Else
                            Asignar_strPre()
                            Continue For
                        End If
                    Case 4
                        If strCvePlu <> Mid(strPluX, 1, 4) Then
                            Continue For
                        Else
                            Asignar_strPre()
                            Continue For
                        End If
                    Case 5
                        If strCvePlu <> strPluX Then
                            Continue For
                        Else
                            Asignar_strPre()
                            Continue For
                        End If
                End Select
            Next
            If davPlu.Count > 0 Then
                ' The cursor goes back to the first row after the loop has walked to the end.
                grdPlu.CurrentRowIndex = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resets the form: shows the current exchange rate, reloads the plus (dropping unsaved edits)
    ''' and returns to replace mode on the first price table.
    ''' </summary>
    Private Sub Inicializar()
        ' Exhibir el tipo de cambio
        lblTc.Text = Format(mdecTc, "#,##0.00").ToString
        txtTcNvo.Text = ""

        ' Construir la tabla
        bLoad = False
        ' bLoad is already False, so if txtNombre held text, clearing it below fires TextChanged
        ' and sets an empty filter on the newly loaded view.
        Exhibe_Plu()
        bLoad = False  ' Forzar a LOAD=FALSE
        ' Tool_tips
        Tool_tips()
        ' Inicializar controles
        txtCve.Text = ""
        lblPlu.Text = ""
        txtNombre.Text = ""

        ' Defaults match btnM1: replace mode, auto checkbox shown and unchecked, price table 1.
        intBtn = 1
        chkNoEnt.Visible = False
        chkNoEnt.Checked = False
        chkAut.Checked = False
        chkAut.Visible = True
        cmbTab.SelectedIndex = 0
        Asignar_color()
        lblMsg.Text = "SUSTITUIR PRECIO"

    End Sub
    ''' <summary>
    ''' Computes the new price for the grid's current row from intBtn and the typed value, then
    ''' writes it into the selected table through Asignar_precio.
    ''' </summary>
    Private Sub Asignar_strPre()
        Select Case intBtn
            Case 1
                ' Asignar la captura de la pantalla
                strPre = Format(decPreX, "##0.00").ToString
                Asignar_precio()
            Case 2
                ' Lee el importe actual de la tabla de precios y lo suma al precio actual
                Leer_decImp()
                ' Mode 2 adds to the current price: 45.50 plus 4.50 gives 50.00; a missing current
                ' price counts as 0, so the result is just the typed amount.
                decPre = decImp + decImpX
                strPre = Format(decPre, "##0.00").ToString
                Asignar_precio()
            Case 3
                ' Lee el importe actual de la tabla de precios y lo incrementa por el % de la captura
                Leer_decImp()
                ' Mode 3 scales by 1 + percent/100: 99.99 at 5 percent is 104.9895, cut to 104 by
                ' Fix (toward zero) when chkNoEnt is unchecked, or rounded to 104.99 when checked,
                ' with Decimal midpoints rounded to even.
                decPre = decImp * (1 + (decPorX / 100))
                Select Case chkNoEnt.Checked
                    Case False
                        decPre = Fix(decPre)
                    Case True
                        decPre = Math.Round(decPre, 2)
                End Select
                strPre = Format(decPre, "##0.00").ToString
                Asignar_precio()
        End Select
    End Sub
    Private Sub Asignar_precio()
        ' Asignación del precio dependiendo de la tabla de precios
        Select Case cmbTab.SelectedIndex
            Case 0  ' Tab 1
                davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre1") = strPre
            Case 1  ' Tab 2
                davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre2") = strPre
            Case 2  ' Tab 3
                davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre3") = strPre
            Case 3  ' Tab 4
                davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre4") = strPre
            Case 4  ' Tab 5
                davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre5") = strPre
            Case 5  ' Tab 6
                davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre6") = strPre
            Case 6  ' Tab 7
                davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre7") = strPre
            Case 7  ' Tab 8
                davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre8") = strPre
            Case 8  ' Tab 9
                davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre9") = strPre
        End Select
    End Sub
    Private Sub Leer_decImp()
        ' Lee el precio de la tabla de precios
        Select Case cmbTab.SelectedIndex
            Case 0  ' Tab 1
                Try
                    decImp = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre1")
                Catch ex As Exception
                    decImp = 0
                End Try
            Case 1  ' Tab 2
                Try
                    decImp = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre2")
                Catch ex As Exception
                    decImp = 0
                End Try
            Case 2  ' Tab 3
                Try
                    decImp = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre3")
                Catch ex As Exception
                    decImp = 0
                End Try
            Case 3  ' Tab 4
                Try
                    decImp = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre4")
                Catch ex As Exception
                    decImp = 0
                End Try
            Case 4  ' Tab 5
                Try
                    decImp = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre5")
                Catch ex As Exception
                    decImp = 0
                End Try
            Case 5  ' Tab 6
                Try
                    decImp = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre6")
                Catch ex As Exception
                    decImp = 0
                End Try
            Case 6  ' Tab 7
                Try
                    decImp = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre7")
                Catch ex As Exception
                    decImp = 0
                End Try
            Case 7  ' Tab 8
                Try
                    decImp = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre8")
                Catch ex As Exception
                    decImp = 0
                End Try
            Case 8  ' Tab 9
                Try
                    decImp = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre9")
                Catch ex As Exception
                    decImp = 0
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' Copies all nine aPre prices of the current row into decPre1 to decPre9 for Proceso_Grabar; a
    ''' null or unconvertible value becomes 0.
    ''' </summary>
    Private Sub Asigna_Valores()
        Try
            decPre1 = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre1")
        Catch ex As Exception
            decPre1 = 0
        End Try
        Try
            decPre2 = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre2")
        Catch ex As Exception
            decPre2 = 0
        End Try
        Try
            decPre3 = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre3")
        Catch ex As Exception
            decPre3 = 0
        End Try
        Try
            decPre4 = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre4")
        Catch ex As Exception
            decPre4 = 0
        End Try
        Try
            decPre5 = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre5")
        Catch ex As Exception
            decPre5 = 0
        End Try
        Try
            decPre6 = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre6")
        Catch ex As Exception
            decPre6 = 0
        End Try
        Try
            decPre7 = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre7")
        Catch ex As Exception
            decPre7 = 0
        End Try
        Try
            decPre8 = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre8")
        Catch ex As Exception
            decPre8 = 0
        End Try
        Try
            decPre9 = davPlu.Item(grdPlu.CurrentRowIndex).Item("aPre9")
        Catch ex As Exception
            decPre9 = 0
        End Try
    End Sub
    ''' <summary>
    ''' Shows which mode is active by loading button images, clears all three entry boxes and
    ''' enables only the box the mode reads.
    ''' </summary>
    Private Sub Asignar_color()
        Select Case intBtn
            Case 1
                Try
                    ' Images are read from the drive of the current directory: Mid(CurDir(), 1, 2)
                    ' on "C:\App" gives "C:"; a missing file leaves the button without an image.
                    btnM1.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\SustituirPrecio.png")
                Catch ex As Exception
                    btnM1.BackgroundImage = Nothing
                End Try
                Try
                    btnM2.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\SumarImporte4.png")
                Catch ex As Exception
                    btnM2.BackgroundImage = Nothing
                End Try
                Try
                    btnM3.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\AumentarPorcentajeRojo.png")
                Catch ex As Exception
                    btnM3.BackgroundImage = Nothing
                End Try
                ' Switching mode discards any value typed in the other boxes.
                Iniciar_Campos()
                txtPre.Enabled = True
                txtImp.Enabled = False
                txtPor.Enabled = False
            Case 2
                Try
                    btnM1.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\SustituitPRecioRojo.png")
                Catch ex As Exception
                    btnM1.BackgroundImage = Nothing
                End Try
                Try
                    btnM2.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\SumarImporteVerde.png")
                Catch ex As Exception
                    btnM2.BackgroundImage = Nothing
                End Try
                Try
                    btnM3.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\AumentarPorcentajeRojo.png")
                Catch ex As Exception
                    btnM3.BackgroundImage = Nothing
                End Try
                Iniciar_Campos()
                txtPre.Enabled = False
                txtImp.Enabled = True
                txtPor.Enabled = False
            Case 3
                Try
                    btnM1.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\SustituitPRecioRojo.png")
                Catch ex As Exception
                    btnM1.BackgroundImage = Nothing
                End Try
                Try
                    btnM2.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\SumarImporte4.png")
                Catch ex As Exception
                    btnM2.BackgroundImage = Nothing
                End Try
                Try
                    btnM3.BackgroundImage = System.Drawing.Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\AumentarPorcentajeVerde.png")
                Catch ex As Exception
                    btnM3.BackgroundImage = Nothing
                End Try
                Iniciar_Campos()
                txtPre.Enabled = False
                txtImp.Enabled = False
                txtPor.Enabled = True
        End Select
    End Sub
    Private Sub Iniciar_Campos()
        ' Empties the price, amount and percentage boxes.
        txtPre.Text = ""
        txtImp.Text = ""
        txtPor.Text = ""
    End Sub
    ''' <summary>
    ''' Opens the plu lookup dialog and then copies mCvePlu and mNomPlu into txtCve and lblPlu.
    ''' </summary>
    Private Sub ConsultarPlusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarPlusToolStripMenuItem.Click
        ' Consultar plus
        Cursor.Current = Cursors.WaitCursor
        Dim frmC As New frmPdv_ConsultarPlu
        frmC.ShowDialog()
        frmC.Dispose()
        ' An empty mCvePlu means no plu was chosen, so the fields are left as they were.
        If mCvePlu = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = mCvePlu
            lblPlu.Text = mNomPlu
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Builds a parameterized UPDATE that stores the nine values from Asigna_Valores into
    ''' PdvPlu_Prk1 to Prk9 of the row with key strPluX; cnnBDPlu must already be open.
    ''' </summary>
    Private Sub Proceso_Grabar()
        ' Ensamblar grabar plu
        strPlu = "UPDATE PdvPlu SET" & _
                 " PdvPlu_Prk1 = @Prk1" & _
                 " ,PdvPlu_Prk2 = @Prk2" & _
                 " ,PdvPlu_Prk3 = @Prk3" & _
                 " ,PdvPlu_Prk4 = @Prk4" & _
                 " ,PdvPlu_Prk5 = @Prk5" & _
                 " ,PdvPlu_Prk6 = @Prk6" & _
                 " ,PdvPlu_Prk7 = @Prk7" & _
                 " ,PdvPlu_Prk8 = @Prk8" & _
                 " ,PdvPlu_Prk9 = @Prk9" & _
                 " WHERE PdvPlu_Cve = @Cve"
        ' Captura sentencia
        dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPlu)
        ' Ejecutar sentencia
        strDatos = strPlu
        ' strDatos was set just above, because Actualiza_datos builds its command from that field
        ' and not from dapPlu.UpdateCommand.
        Actualiza_datos(New SqlParameter("@Prk1", decPre1), _
                        New SqlParameter("@Prk2", decPre2), _
                        New SqlParameter("@Prk3", decPre3), _
                        New SqlParameter("@Prk4", decPre4), _
                        New SqlParameter("@Prk5", decPre5), _
                        New SqlParameter("@Prk6", decPre6), _
                        New SqlParameter("@Prk7", decPre7), _
                        New SqlParameter("@Prk8", decPre8), _
                        New SqlParameter("@Prk9", decPre9), _
                        New SqlParameter("@Cve", strPluX))
    End Sub
    ''' <summary>
    ''' Runs strDatos on cnnBDPlu with the given parameters; a failure is shown and the command
    ''' disposed, and the caller's loop goes on to the next row.
    ''' </summary>
    Private Sub Actualiza_datos(ByVal ParamArray parametros() As SqlParameter)
        ' Ejecuta los cambios de la tabla en la base de datos
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPlu)
            cmdDatos.Parameters.AddRange(parametros)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Copies the user and the caller's strTipo and strActividad into claRegSeg and writes the
    ''' record, so callers set those two values first.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub
    ''' <summary>
    ''' After confirmation, copies aPrk1 to aPrk9 into aPre1 to aPre9 for every row in the current
    ''' view; the database changes only when the save button is used.
    ''' </summary>
    Private Sub btnTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTemp.Click
        Beep()
        Respuesta = MessageBox.Show("¿ Desea cargar las tablas de precio temporales ? " & Chr(13) & _
                                    Chr(13) & "Confirmar...", _
        "Tabla de precios temporales...", _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
        MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            For intI = 0 To davPlu.Count - 1
                ' Each column has its own Try, so a failed copy leaves that price unchanged
                ' without stopping the other columns or rows.
                Try
                    davPlu.Item(intI).Item("aPre1") = davPlu.Item(intI).Item("aPrk1")
                Catch ex As Exception

                End Try
                Try
                    davPlu.Item(intI).Item("aPre2") = davPlu.Item(intI).Item("aPrk2")
                Catch ex As Exception

                End Try
                Try
                    davPlu.Item(intI).Item("aPre3") = davPlu.Item(intI).Item("aPrk3")
                Catch ex As Exception

                End Try
                Try
                    davPlu.Item(intI).Item("aPre4") = davPlu.Item(intI).Item("aPrk4")
                Catch ex As Exception

                End Try
                Try
                    davPlu.Item(intI).Item("aPre5") = davPlu.Item(intI).Item("aPrk5")
                Catch ex As Exception

                End Try
                Try
                    davPlu.Item(intI).Item("aPre6") = davPlu.Item(intI).Item("aPrk6")
                Catch ex As Exception

                End Try
                Try
                    davPlu.Item(intI).Item("aPre7") = davPlu.Item(intI).Item("aPrk7")
                Catch ex As Exception

                End Try
                Try
                    davPlu.Item(intI).Item("aPre8") = davPlu.Item(intI).Item("aPrk8")
                Catch ex As Exception

                End Try
                Try
                    davPlu.Item(intI).Item("aPre9") = davPlu.Item(intI).Item("aPrk9")
                Catch ex As Exception

                End Try
            Next
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' The key box accepts only digits and control keys; Enter, Tab and Escape are marked
        ' handled.
        If (e.KeyChar = ChrW(13)) Or (e.KeyChar = ChrW(9)) Or (e.KeyChar = ChrW(27)) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the menu array with the items that Autoriza_Opciones enables or disables.
    ''' </summary>
    Private Sub Carga_controles()
        ' Carga los controles por opción del menú
        ctrlMenu(1) = ConsultarPlusToolStripMenuItem

    End Sub

    Private Sub Autoriza_Opciones()
        ' Autoriza y desabilita opciones del menú del form
        ' segun instrucciones de la variable modOpciones
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 20  ' la posición 20 es la opcion del form
                    Autoriza_opcion()
            End Select
        Next
    End Sub
    Private Sub Autoriza_opcion()
        ' Ejecuta la autorización de opciones del menú x opción
        ' según sea el caso (if) de los datos del arreglo modOpciones
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    Private Sub Autoriza_botones()
    End Sub
    Private Sub Reasignar_NombreLargo()
        ' Verificar si se toma el nombre largo o corto del plu
        For intZ = 0 To davPlu.Count - 1
            Try
                If Mid(davPlu.Item(intZ).Item("aVec"), 22, 1) = "1" Or _
                Mid(davPlu.Item(intZ).Item("aVec"), 30, 1) = "1" Or _
                Mid(davPlu.Item(intZ).Item("aVec"), 40, 1) = "1" Or _
                Mid(davPlu.Item(intZ).Item("aVec"), 41, 1) = "1" Or _
                Mid(davPlu.Item(intZ).Item("aCve"), 1, 3) = "888" Or _
                Mid(davPlu.Item(intZ).Item("aVec"), 102, 1) = "1" Then
                    davPlu.Item(intZ).Item("aNomL") = davPlu.Item(intZ).Item("aNomC")
                Else
                    davPlu.Item(intZ).Item("aNomL") = davPlu.Item(intZ).Item("aNomL")
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Reloads from the database, so any edits not yet saved are lost.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        ' Nuevo
        Inicializar()
    End Sub

    ''' <summary>
    ''' After confirmation, writes the nine prices of every row in the current view with a
    ''' five-character key, logs the action and closes the connection.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Beep()
        ' Guardar cambios en la base de datos
        Respuesta = MessageBox.Show("¿ Desea grabar las actualizaciones ? " & Chr(13) & _
            Chr(13) & "Este proceso graba en la base de datos" & Chr(13) & _
            "todos los cambios realizados." & Chr(13) & Chr(13) & "Confirmar...", _
            "* GRABAR EN LA BASE DE DATOS *", _
           MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
           MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            ' The connection is opened once here and used by each Actualiza_datos call in the
            ' loop.
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            ' Actualización de precios
            For intI = 0 To davPlu.Count - 1
                ' The cursor is moved to row intI because Asigna_Valores reads the row at
                ' CurrentRowIndex.
                grdPlu.CurrentRowIndex = intI
                Try
                    strPluX = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim
                Catch ex As Exception
                    strPluX = ""
                End Try
                If Len(strPluX) = 5 Then
                    Asigna_Valores()
                    Proceso_Grabar()
                End If
            Next
            ' Registro de seguridad
            strMsg = "Actualización automática de precios  " & davPlu.Count.ToString & "  Plus"
            ' The logged count is the number of rows in the view, including rows skipped because
            ' their key is not five characters.
            strTipo = "P"
            strActividad = "Modificación de Precios:  " & strMsg
            Registra_seguridad()
            ' Regresa el grid al primer renglón
            If davPlu.Count > 0 Then
                grdPlu.CurrentRowIndex = 0
            End If
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
            Beep()
            MessageBox.Show("Base de Datos actualizada...", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        ' Imprimir
        Cursor.Current = Cursors.WaitCursor
        Try
            ' These shared values and modDataView are set before the report form is shown.
            mintRep = 2
            modRep = 3
            mFiltro = "Plus"
            ' The report gets this same view, so it prints the filtered rows with any unsaved
            ' edits. Errors raised here, including from the report form, are shown.
            modDataView = davPlu
            Dim frmRC As New frmPdv_ImpReportes
            frmRC.ShowDialog()
            frmRC.Dispose()
            strTipo = "R"
            strActividad = "Reporte de precios"
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show("No fue posible generar el reporte." & Chr(13) & ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the table-duplication dialog and then reloads the plus, which drops unsaved edits and
    ''' any name filter on the view.
    ''' </summary>
    Private Sub DuplicarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DuplicarToolStripButton.Click
        ' Duplicar tabla de precios
        Cursor.Current = Cursors.WaitCursor
        Dim frmD As New frmPdv_DupTabPre
        frmD.ShowDialog()
        frmD.Dispose()
        ' Exhibe tabla de plus
        Exhibe_Plu()
        Cursor.Current = Cursors.Default
    End Sub
    ' Actualizar tabla de precios de acuerdo al tipo de cambio
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Shows or hides the exchange-rate panel.
        Select Case fraActualizaTc.Visible
            Case False
                fraActualizaTc.Visible = True
            Case True
                fraActualizaTc.Visible = False
        End Select
    End Sub
    ' Actualizar precios con el TC
    Private Sub btnActPreTc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActPreTc.Click
        ' Recomputes price tables 1 to 6 of every five-character key in the view by the ratio of
        ' the new rate to mdecTc, stores them in aPrk1 to aPrk6 and writes PdvPlu_Prk1 to Prk6 at
        ' once.
        Beep()
        Try
            decTcNvo = txtTcNvo.Text
        Catch ex As Exception
            decTcNvo = 1
        End Try
        ' A value of 1 or less is refused. Text that fails to convert, including an empty
        ' box, is treated as 1 and refused too.
        If decTcNvo <= 1 Then
            Beep()
            MessageBox.Show("Debe ingresar un nuevo tipo de cambio > 1.00", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The default button is No; the example in the text matches Calcular_precio: 90.00 / 18.00
        ' × 18.50 = 92.50.
        Respuesta = MessageBox.Show("Desea actualizar los precios de las primeras 6 tablas " & Chr(13) & _
                    "de acuerdo al nuevo tipo de cambio ?.  " & Chr(13) & Chr(13) & _
                    "Los precios actuales están calculados a " & Format(mdecTc, "#,##0.00").ToString & Chr(13) & _
                    "Está solicitando recalcular precios a " & Format(decTcNvo, "#,##0.00").ToString & Chr(13) & _
                    "Ejemplo: $90.00 a 18.00 --> $92.50 a 18.50" & Chr(13) & _
                    "Nota: Se graba en precios temporales." & Chr(13) & Chr(13) & _
                    "Confirmar...", _
                      "Actualizar precios a " & Format(decTcNvo, "#,##0.00").ToString, _
                      MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                      MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            ' The bar's maximum is the row count, and PerformStep advances it once per row.
            pbar1.Maximum = davPlu.Count  ' Inicializar el maximo de la barra de progreso
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            ' Actualización de precios
            For intI = 0 To davPlu.Count - 1
                pbar1.PerformStep()
                Try
                    ' A null key throws on Trim and is caught as "", so that row is skipped.
                    strPluX = davPlu.Item(intI).Item("aCve").Trim
                Catch ex As Exception
                    strPluX = ""
                End Try
                If Len(strPluX) = 5 Then
                    Try
                        decPre1 = davPlu.Item(intI).Item("aPre1")
                    Catch ex As Exception
                        decPre1 = 0
                    End Try
                    ' Each table goes through decPre because Calcular_precio reads and writes that
                    ' field; the result goes both into decPreN for the UPDATE and into aPrkN in
                    ' the view, while aPre stays unchanged.
                    decPre = decPre1
                    Calcular_precio()
                    decPre1 = decPre
                    davPlu.Item(intI).Item("aPrk1") = decPre1
                    Try
                        decPre2 = davPlu.Item(intI).Item("aPre2")
                    Catch ex As Exception
                        decPre2 = 0
                    End Try
                    decPre = decPre2
                    Calcular_precio()
                    decPre2 = decPre
                    davPlu.Item(intI).Item("aPrk2") = decPre2
                    Try
                        decPre3 = davPlu.Item(intI).Item("aPre3")
                    Catch ex As Exception
                        decPre3 = 0
                    End Try
                    decPre = decPre3
                    Calcular_precio()
                    decPre3 = decPre
                    davPlu.Item(intI).Item("aPrk3") = decPre3
                    Try
                        decPre4 = davPlu.Item(intI).Item("aPre4")
                    Catch ex As Exception
                        decPre4 = 0
                    End Try
                    decPre = decPre4
                    Calcular_precio()
                    decPre4 = decPre
                    davPlu.Item(intI).Item("aPrk4") = decPre4
                    Try
                        decPre5 = davPlu.Item(intI).Item("aPre5")
                    Catch ex As Exception
                        decPre5 = 0
                    End Try
                    decPre = decPre5
                    Calcular_precio()
                    decPre5 = decPre
                    davPlu.Item(intI).Item("aPrk5") = decPre5
                    Try
                        decPre6 = davPlu.Item(intI).Item("aPre6")
                    Catch ex As Exception
                        decPre6 = 0
                    End Try
                    decPre = decPre6
                    Calcular_precio()
                    decPre6 = decPre
                    davPlu.Item(intI).Item("aPrk6") = decPre6

                    If chkAjuEnt.Checked = True Then
                        ' Whole-number rounding uses Decimal's midpoint-to-even rule: 92.50
                        ' becomes 92 and 93.50 becomes 94.
                        decPre1 = Math.Round(decPre1)
                        decPre2 = Math.Round(decPre2)
                        decPre3 = Math.Round(decPre3)
                        decPre4 = Math.Round(decPre4)
                        decPre5 = Math.Round(decPre5)
                        decPre6 = Math.Round(decPre6)
                        davPlu.Item(intI).Item("aPrk1") = decPre1
                        davPlu.Item(intI).Item("aPrk2") = decPre2
                        davPlu.Item(intI).Item("aPrk3") = decPre3
                        davPlu.Item(intI).Item("aPrk4") = decPre4
                        davPlu.Item(intI).Item("aPrk5") = decPre5
                        davPlu.Item(intI).Item("aPrk6") = decPre6
                    End If

                    ' Ensamblar grabar plu
                    strPlu = "UPDATE PdvPlu SET" & _
                             " PdvPlu_Prk1 = @Prk1" & _
                             " ,PdvPlu_Prk2 = @Prk2" & _
                             " ,PdvPlu_Prk3 = @Prk3" & _
                             " ,PdvPlu_Prk4 = @Prk4" & _
                             " ,PdvPlu_Prk5 = @Prk5" & _
                             " ,PdvPlu_Prk6 = @Prk6" & _
                             " WHERE PdvPlu_Cve = @Cve"
                    ' Captura sentencia
                    dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPlu)
                    ' Ejecutar sentencia
                    strDatos = strPlu
                    ' Only the first six temporary columns are written; PdvPlu_Prk7 to Prk9 are
                    ' not part of this UPDATE.
                    Actualiza_datos(New SqlParameter("@Prk1", decPre1), _
                                    New SqlParameter("@Prk2", decPre2), _
                                    New SqlParameter("@Prk3", decPre3), _
                                    New SqlParameter("@Prk4", decPre4), _
                                    New SqlParameter("@Prk5", decPre5), _
                                    New SqlParameter("@Prk6", decPre6), _
                                    New SqlParameter("@Cve", strPluX))
                End If
            Next
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
            pbar1.Visible = False
            strMsg = "Actualización automática de precios. TC Ant: " & Format(mdecTc, "#,##0.00").ToString & _
                        " --> TC Nvo: " & Format(decTcNvo, "#,##0.00").ToString
            strTipo = "P"
            strActividad = "Modificación de Precios TC:  " & strMsg
            Registra_seguridad()
            Beep()
            ' mdecTc is not changed here, so the user is reminded to set the new rate in the
            ' parameters.
            MessageBox.Show("En parámetros debe modificar el tipo de cambio a " & Format(decTcNvo, "#,##0.00").ToString & " cuando entren los nuevos precios", _
            "AVISO!.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            fraActualizaTc.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Converts decPre at the old rate to the new one: 90 with mdecTc 18 and decTcNvo 18.5 gives 90
    ''' / 18 × 18.5 = 92.5. A zero price stays zero, and an error such as mdecTc being 0 gives 0.
    ''' </summary>
    Private Sub Calcular_precio()
        If decPre = 0 Then Exit Sub
        Try
            decPre = (decPre / mdecTc) * decTcNvo
        Catch ex As Exception
            decPre = 0
        End Try
    End Sub

End Class
