' Collects item entries into an in-memory grid and controls which menu options and buttons are
' enabled on the form. On a register click, the entered fields are copied into form-level
' variables, then written to the grid view davCdx as a new row or as an update to the current row.
' After each change, the row count decides whether the mode combo and the save button are enabled.
' The seven price boxes normalise their text on Enter, Down and on losing focus. Permission checks
' read single characters of the modOpciones string and enable or disable the matching menu item or
' toolbar button.
Imports System.IO
Imports ControlTextBoxEntero
Partial Public Class frmPdv_AltaMulPlu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only checks whether the query in strIva returns at least one row; the result is the flag
    ''' bolExisteIva, which stays False when the query fails or returns nothing. The reader is
    ''' closed in Finally, so no row values are kept after this method.
    ''' </summary>
    Private Sub Leer_Iva()

        ' Reset first so a failed open or query reports "not found" instead of keeping an earlier
        ' result.
        bolExisteIva = False
        Try
            cnnBDPdvIva.ConnectionString = modstrcnnBDPdv
            cnnBDPdvIva.Open()
            cmdIva = New SqlClient.SqlCommand(strIva, cnnBDPdvIva)
            dapIva.SelectCommand = New SqlClient.SqlCommand(strIva, cnnBDPdvIva)
            darIva = cmdIva.ExecuteReader 'EJECUTA LA INSTRUCION 'SELECT...'
            If darIva.HasRows Then 'Si hay filas con datos
                If darIva.Read Then 'Se posiciona en la fila 0 de datos y los lee
                    bolExisteIva = True
                End If
            End If

        Catch ex As Exception
            ' Errors are only shown to the user, so callers must rely on bolExisteIva and not on
            ' an exception.
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Every object used here is disposed or closed on both the success path and the error
            ' path.
            cmdIva.Dispose()
            dapIva.Dispose()
            If Not darIva Is Nothing Then darIva.Close()
            cnnBDPdvIva.Close()
            cnnBDPdvIva.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Opens the tax-table form as a modal dialog, so this form waits until it closes, then
    ''' disposes it and restores the cursor.
    ''' </summary>
    Private Sub AltaTablasDeIvaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim frmForma As New frmPdv_AltaTablaIva
        frmForma.ShowDialog()
        frmForma.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Checks the long-name box as a list of three-character board keys separated by semicolons,
    ''' for example "015;022;018". On the first failure it puts the reason in strMsg and sets
    ''' bolStaCmbMac to True; on success bolStaCmbMac is False and strMsg is left unchanged.
    ''' </summary>
    Private Sub Validar_ComboMacro()

        ' Opened before the key lookups below and closed and disposed on every exit path,
        ' including both early Exit Sub branches.
        cnnBDPlu.ConnectionString = modstrcnnBDPdv
        cnnBDPlu.Open()
        Try
            ' If txtNomL cannot be cast to a TextBox, an empty string is checked instead, which
            ' passes both loops because no groups are found.
            strVec = CType(txtNomL, TextBox).Text.Trim
        Catch ex As Exception
            strVec = ""
        End Try

        intLen = Len(strVec)
        ' Each full group plus its separator takes four characters. For "015;022;018", length 11
        ' gives Fix(11/4) = 2, so positions 4 and 8 must be ";". The last key has no trailing
        ' separator and is not checked here.
        intNumPlus = Fix(intLen / 4)
        bolStaCmbMac = False
        For intI = 1 To intNumPlus
            ' 3 * intI + intI is the fourth character of group intI, the place where its separator
            ' should be.
            If Mid$(strVec, 3 * intI + intI, 1) <> ";" Then
                strMsg = "Estructura inválida para combo macro (Ejemplo: 015;022;018)"
                bolStaCmbMac = True
                cnnBDPlu.Close()
                cnnBDPlu.Dispose()
                Exit Sub
            End If
        Next intI
        'Verifica las claves de tableros
        strVec = Replace(strVec, ";", "")
        ' After the separators are removed, "015022018" has length 9, which gives three keys:
        ' characters 1-3, 4-6 and 7-9. Any leftover one or two characters are dropped by Fix and
        ' are not looked up.
        intLen = Len(strVec)
        intNumPlus = Fix(intLen / 3)
        bolStaCmbMac = False
        For intI = 1 To intNumPlus
            strCveTab = Mid$(strVec, 3 * (intI - 1) + 1, 3)
            strTabX = strCveTab
            ' Leer_Tablero reports its result through bolExiste, which is copied into bolExisteTab
            ' right away before the next key overwrites it.
            Leer_Tablero()
            bolExisteTab = bolExiste
            If bolExisteTab = False Then
                strMsg = "No existe el tablero " & strCveTab
                bolStaCmbMac = True
                cnnBDPlu.Close()
                cnnBDPlu.Dispose()
                Exit Sub
            End If
        Next intI
        cnnBDPlu.Close()
        cnnBDPlu.Dispose()
    End Sub


    ''' <summary>
    ''' Turns input on or off for the name, tax-table and price boxes together with the register
    ''' button, so the user cannot register with the boxes locked.
    ''' </summary>
    Private Sub Habilitar_Campos(ByVal bolValor As Boolean)

        CType(txtNomL, TextBox).Enabled = bolValor
        CType(txtNomC, TextBox).Enabled = bolValor
        txtTabIva.Enabled = bolValor
        txtPre1.Enabled = bolValor
        txtPre2.Enabled = bolValor
        txtPre3.Enabled = bolValor
        txtPre4.Enabled = bolValor
        txtPre5.Enabled = bolValor
        txtPre6.Enabled = bolValor
        txtPre7.Enabled = bolValor
        btnRegistrar.Enabled = bolValor

    End Sub

    ''' <summary>
    ''' Shows or hides the tax and price inputs, their second column boxes and their labels as a
    ''' single group. The mode combo calls this with False for mode 1, where tax and prices are not
    ''' entered.
    ''' </summary>
    Private Sub Exhibir_Campos(ByVal bolValor As Boolean)

        txtTabIva.Visible = bolValor
        txtPre1.Visible = bolValor
        txtPre2.Visible = bolValor
        txtPre3.Visible = bolValor
        txtPre4.Visible = bolValor
        txtPre5.Visible = bolValor
        txtPre6.Visible = bolValor
        txtPre7.Visible = bolValor

        txtTabIva2.Visible = bolValor
        txtVal1.Visible = bolValor
        txtVal2.Visible = bolValor
        txtVal3.Visible = bolValor
        txtVal4.Visible = bolValor
        txtVal5.Visible = bolValor
        txtVal6.Visible = bolValor
        txtVal7.Visible = bolValor

        Label6.Visible = bolValor
        Label4.Visible = bolValor

        lblPre1.Visible = bolValor
        lblPre2.Visible = bolValor
        lblPre3.Visible = bolValor
        lblPre4.Visible = bolValor
        lblPre5.Visible = bolValor
        lblPre6.Visible = bolValor
        lblPre7.Visible = bolValor


    End Sub

    ''' <summary>
    ''' Clears only the text of the name, tax and price boxes; the decimal variables and the txtVal
    ''' boxes keep their values.
    ''' </summary>
    Private Sub Inicia_Campos()


        CType(txtNomL, TextBox).Text = ""
        CType(txtNomC, TextBox).Text = ""
        txtTabIva.Text = ""
        txtPre1.Text = ""
        txtPre2.Text = ""
        txtPre3.Text = ""
        txtPre4.Text = ""
        txtPre5.Text = ""
        txtPre6.Text = ""
        txtPre7.Text = ""

    End Sub

    ''' <summary>
    ''' The order matters: the description is validated first, then Asignar_Campos fills strNomLx,
    ''' strTabIva, decPre1 and the other variables that Registra_EnGrid writes. Registra_EnGrid
    ''' still reads txtCve.Text, so the key box may only be cleared after it has run.
    ''' </summary>
    Private Sub btnRegistrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegistrar.Click


        If ValidaDesc() = False Then
            CType(txtNomL, TextBox).Focus()
            Exit Sub
        End If

        Asignar_Campos()
        Registra_EnGrid()
        txtCve.Text = ""
        Finalizar()

    End Sub

    ''' <summary>
    ''' Writes one item into davCdx. bolExistePlu, set beforehand by Buscar_Plu, decides between
    ''' adding a new row and overwriting the row at the grid's current index. Afterwards it
    ''' refreshes the row count and the combo and save states.
    ''' </summary>
    Private Sub Registra_EnGrid()

        'Body
        Select Case cmbPluMod2.SelectedIndex
            ' In mode 0, empty tax-table or mode values default to "0" so the grid never receives
            ' an empty string.
            Case 0
                If strTabIva = "" Then
                    strTabIva = "0"
                End If
                If strModX = "" Then
                    strModX = "0"
                End If
            ' Mode 1 always stores tax table "0" and mode "1", whatever the hidden tax box holds.
            Case 1
                strTabIva = "0"
                strModX = "1"
        End Select
        Select Case bolExistePlu
            Case False
                'Registra en el grid
                Try
                    ' AddNew returns a new row view; BeginEdit/EndEdit make the values commit
                    ' together when EndEdit is called.
                    With davCdx.AddNew
                        .BeginEdit()
                        .Item("aCve") = txtCve.Text
                        .Item("aNomL") = strNomLx
                        .Item("aNomC") = strNomCx
                        .Item("aTabIva") = strTabIva
                        .Item("aMod") = strModX
                        .Item("aPre1") = decPre1
                        .Item("aPre2") = decPre2
                        .Item("aPre3") = decPre3
                        .Item("aPre4") = decPre4
                        .Item("aPre5") = decPre5
                        .Item("aPre6") = decPre6
                        .Item("aPre7") = decPre7

                        .EndEdit()
                    End With
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try


            Case True
                'Actualiza miembro seleccionado
                Try
                    ' The update uses the grid's current row index as the view index, so it
                    ' assumes the selected grid row is the one whose key matched in Buscar_Plu and
                    ' that the grid rows line up with davCdx.
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve") = txtCve.Text
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aNomL") = strNomLx
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aNomC") = strNomCx
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aTabIva") = strTabIva
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aMod") = strModX
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aPre1") = decPre1
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aPre2") = decPre2
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aPre3") = decPre3
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aPre4") = decPre4
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aPre5") = decPre5
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aPre6") = decPre6
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aPre7") = decPre7
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

        End Select
        'Objetos externos
        lblTot.Text = davCdx.Count.ToString

        ' Called after every add or update so that the first row locks the mode combo and enables
        ' saving.
        Verificar_CmbMod()
        Verificar_Grabar()


    End Sub

    ''' <summary>
    ''' On Enter or Down arrow, parses the price and moves focus to the next box. Text that does not
    ''' parse becomes 0, and 0 is shown as an empty box. Other values are shown with two decimals,
    ''' so "5" becomes "5.00" and "1234.5" becomes "1234.50".
    ''' </summary>
    Private Sub txtVal1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVal1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decVal1 = CDec(Me.txtVal1.Text)
            Catch ex As Exception
                decVal1 = 0.0
            End Try
            If decVal1 = 0.0 Then
                txtVal1.Text = ""
            Else
                txtVal1.Text = Format((decVal1), "##0.00")
            End If
            txtVal2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are consumed so they do not reach the box; KeyDown above already
    ''' handles Enter. Digits, control keys, "." and "-" are let through, and any other character is
    ''' blocked. Text such as "1-2" can still be typed and then falls back to 0 when parsed.
    ''' </summary>
    Private Sub txtVal1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVal1.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "."c Or e.KeyChar = "-"c Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Applies the same parse and format as the KeyDown handler, so a value left by mouse or Tab is
    ''' normalised too.
    ''' </summary>
    Private Sub txtVal1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVal1.LostFocus

        Try
            decVal1 = CDec(Me.txtVal1.Text)
        Catch ex As Exception
            decVal1 = 0.0
        End Try
        If decVal1 = 0.0 Then
            txtVal1.Text = ""
        Else
            txtVal1.Text = Format((decVal1), "##0.00")
        End If

    End Sub

    ''' <summary>
    ''' Same parse and format as txtVal1; focus moves on to txtVal3.
    ''' </summary>
    Private Sub txtVal2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVal2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decVal2 = CDec(Me.txtVal2.Text)
            Catch ex As Exception
                decVal2 = 0.0
            End Try
            If decVal2 = 0.0 Then
                txtVal2.Text = ""
            Else
                txtVal2.Text = Format((decVal2), "##0.00")
            End If
            txtVal3.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as txtVal1.
    ''' </summary>
    Private Sub txtVal2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVal2.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "."c Or e.KeyChar = "-"c Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Same normalisation on leaving the box as txtVal1.
    ''' </summary>
    Private Sub txtVal2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVal2.LostFocus

        Try
            decVal2 = CDec(Me.txtVal2.Text)
        Catch ex As Exception
            decVal2 = 0.0
        End Try
        If decVal2 = 0.0 Then
            txtVal2.Text = ""
        Else
            txtVal2.Text = Format((decVal2), "##0.00")
        End If


    End Sub

    ''' <summary>
    ''' Same parse and format as txtVal1; focus moves on to txtVal4.
    ''' </summary>
    Private Sub txtVal3_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVal3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decVal3 = CDec(Me.txtVal3.Text)
            Catch ex As Exception
                decVal3 = 0.0
            End Try
            If decVal3 = 0.0 Then
                txtVal3.Text = ""
            Else
                txtVal3.Text = Format((decVal3), "##0.00")
            End If
            txtVal4.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as txtVal1.
    ''' </summary>
    Private Sub txtVal3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVal3.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "."c Or e.KeyChar = "-"c Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same normalisation on leaving the box as txtVal1.
    ''' </summary>
    Private Sub txtVal3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVal3.LostFocus

        Try
            decVal3 = CDec(Me.txtVal3.Text)
        Catch ex As Exception
            decVal3 = 0.0
        End Try
        If decVal3 = 0.0 Then
            txtVal3.Text = ""
        Else
            txtVal3.Text = Format((decVal3), "##0.00")
        End If


    End Sub

    ''' <summary>
    ''' Same parse and format as txtVal1; focus moves on to txtVal5.
    ''' </summary>
    Private Sub txtVal4_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVal4.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decVal4 = CDec(Me.txtVal4.Text)
            Catch ex As Exception
                decVal4 = 0.0
            End Try
            If decVal4 = 0.0 Then
                txtVal4.Text = ""
            Else
                txtVal4.Text = Format((decVal4), "##0.00")
            End If
            txtVal5.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as txtVal1.
    ''' </summary>
    Private Sub txtVal4_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVal4.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "."c Or e.KeyChar = "-"c Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same normalisation on leaving the box as txtVal1.
    ''' </summary>
    Private Sub txtVal4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVal4.LostFocus

        Try
            decVal4 = CDec(Me.txtVal4.Text)
        Catch ex As Exception
            decVal4 = 0.0
        End Try
        If decVal4 = 0.0 Then
            txtVal4.Text = ""
        Else
            txtVal4.Text = Format((decVal4), "##0.00")
        End If


    End Sub


    ''' <summary>
    ''' Same parse and format as txtVal1; focus moves on to txtVal6.
    ''' </summary>
    Private Sub txtVal5_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVal5.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decVal5 = CDec(Me.txtVal5.Text)
            Catch ex As Exception
                decVal5 = 0.0
            End Try
            If decVal5 = 0.0 Then
                txtVal5.Text = ""
            Else
                txtVal5.Text = Format((decVal5), "##0.00")
            End If
            txtVal6.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as txtVal1.
    ''' </summary>
    Private Sub txtVal5_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVal5.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "."c Or e.KeyChar = "-"c Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same normalisation on leaving the box as txtVal1.
    ''' </summary>
    Private Sub txtVal5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVal5.LostFocus

        Try
            decVal5 = CDec(Me.txtVal5.Text)
        Catch ex As Exception
            decVal5 = 0.0
        End Try
        If decVal5 = 0.0 Then
            txtVal5.Text = ""
        Else
            txtVal5.Text = Format((decVal5), "##0.00")
        End If


    End Sub

    ''' <summary>
    ''' Same parse and format as txtVal1; focus moves on to txtVal7.
    ''' </summary>
    Private Sub txtVal6_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVal6.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decVal6 = CDec(Me.txtVal6.Text)
            Catch ex As Exception
                decVal6 = 0.0
            End Try
            If decVal6 = 0.0 Then
                txtVal6.Text = ""
            Else
                txtVal6.Text = Format((decVal6), "##0.00")
            End If
            txtVal7.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as txtVal1.
    ''' </summary>
    Private Sub txtVal6_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVal6.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "."c Or e.KeyChar = "-"c Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same normalisation on leaving the box as txtVal1.
    ''' </summary>
    Private Sub txtVal6_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVal6.LostFocus

        Try
            decVal6 = CDec(Me.txtVal6.Text)
        Catch ex As Exception
            decVal6 = 0.0
        End Try
        If decVal6 = 0.0 Then
            txtVal6.Text = ""
        Else
            txtVal6.Text = Format((decVal6), "##0.00")
        End If

    End Sub

    ''' <summary>
    ''' The last price box sends focus back to txtCve, which closes the entry loop for the next
    ''' item.
    ''' </summary>
    Private Sub txtVal7_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVal7.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decVal7 = CDec(Me.txtVal7.Text)
            Catch ex As Exception
                decVal7 = 0.0
            End Try
            If decVal7 = 0.0 Then
                txtVal7.Text = ""
            Else
                txtVal7.Text = Format((decVal7), "##0.00")
            End If
            txtCve.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as txtVal1.
    ''' </summary>
    Private Sub txtVal7_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVal7.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "."c Or e.KeyChar = "-"c Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same normalisation on leaving the box as txtVal1.
    ''' </summary>
    Private Sub txtVal7_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVal7.LostFocus

        Try
            decVal7 = CDec(Me.txtVal7.Text)
        Catch ex As Exception
            decVal7 = 0.0
        End Try
        If decVal7 = 0.0 Then
            txtVal7.Text = ""
        Else
            txtVal7.Text = Format((decVal7), "##0.00")
        End If
    End Sub

    ''' <summary>
    ''' Index 0 shows the tax and price fields and sets mode "0"; index 1 hides them and sets mode
    ''' "1". Any other index leaves both unchanged.
    ''' </summary>
    Private Sub cmbPluMod2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPluMod2.SelectedIndexChanged

        Select Case cmbPluMod2.SelectedIndex
            Case 0
                Exhibir_Campos(True)
                strModX = "0"
            Case 1
                Exhibir_Campos(False)
                strModX = "1"
        End Select


    End Sub

    ''' <summary>
    ''' Because the combo is locked while rows exist, every row in the grid is entered under the
    ''' same mode selection.
    ''' </summary>
    Private Sub Verificar_CmbMod()
        'Objetivo:
        'Inhabilita el combo para cambiar de modalidad, si existen datos en el grid
        If davCdx.Count > 0 Then
            cmbPluMod2.Enabled = False
        Else
            cmbPluMod2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The save button follows the row count: off at 0 rows, on at 1 or more.
    ''' </summary>
    Private Sub Verificar_Grabar()
        'Objetivo:
        'Inhabilita el menú grabar y el botón grabar si no existen datos en el grid
        If davCdx.Count = 0 Then
            GuardarToolStripButton.Enabled = False
        Else
            With Me
                .GuardarToolStripButton.Enabled = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' Linear search of davCdx for a key equal to txtCve.Text; the result goes into bolExistePlu,
    ''' which Registra_EnGrid uses to choose add or update. The comparison is exact and
    ''' case-sensitive, with no trimming, so "015" and "015 " count as different keys.
    ''' </summary>
    Private Sub Buscar_Plu()
        bolExistePlu = False

        For intI = 0 To davCdx.Count - 1
            strPluX = CType(Me.davCdx.Item(intI).Item("aCve"), String)
            If Me.txtCve.Text = strPluX Then
                bolExistePlu = True
                Exit For
            End If
        Next
    End Sub


    ''' <summary>
    ''' Setting SelectedIndex to 0 raises SelectedIndexChanged when the index actually changes,
    ''' which shows the fields again and sets strModX to "0". The two checks at the end re-apply the
    ''' combo and save states from the current row count.
    ''' </summary>
    Private Sub Proceso_Cancelar()
        txtCve.Text = ""
        GroupBox10.Enabled = False
        cmbPluMod2.SelectedIndex = 0
        Inicializar_Constantes()
        Finalizar()
        Verificar_CmbMod()
        Verificar_Grabar()
    End Sub

    ''' <summary>
    ''' Fills ctrlMenu by option number for Autoriza_Opciones. Slots 1 and 2 both hold the same
    ''' item, and the permission loop leaves those two slots alone.
    ''' </summary>
    Private Sub Carga_controles()

        ctrlMenu(1) = Me.ToolStripMenuItem5  'ARCHIVO
        ctrlMenu(2) = Me.ToolStripMenuItem5  'PLU
        ctrlMenu(3) = Me.AltaDeTablerosToolStripMenuItem  'ALTA DE TABLEROS
        ctrlMenu(4) = Me.ConsultarTablerosToolStripMenuItem  'CONSULTAR TABLEROS
        ctrlMenu(5) = Me.ConsultarPlusToolStripMenuItem 'CONSULTAR PLUS/CONSULT/PRECIO
        ctrlMenu(6) = Me.ToolStripMenuItem2  'ALTA DE DEPARTAMENTOS
        ctrlMenu(7) = Me.ToolStripMenuItem1   'ALTA DE CLIENTES
        ctrlMenu(8) = Me.ToolStripMenuItem3  'REPRESENTANTES
        ctrlMenu(9) = Me.ToolStripMenuItem4   'CONSULTA REPRESENTANTE

    End Sub

    ''' <summary>
    ''' For each option number intJ from 1 to intMaxOpc, picks the position intAut in modOpciones
    ''' that controls it and applies it. Several options share position 22, so they are always
    ''' enabled or disabled together.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        'Body
        For intJ = 1 To intMaxOpc
            Select Case intJ 'Número de opción
                Case 1 'N/A
                Case 2 'N/A
                Case 3 'Tableros
                    intAut = 8
                    Autoriza_opcion()
                Case 4 'Consulta tableros
                    intAut = 22
                    Autoriza_opcion()
                Case 5 'Consulta Plus existentes
                    intAut = 20
                    Autoriza_opcion()
                Case 6 'Departamentos
                    intAut = 22
                    Autoriza_opcion()
                Case 7 'Clientes
                    intAut = 22
                    Autoriza_opcion()
                Case 8 'Representantes
                    intAut = 22
                    Autoriza_opcion()
                Case 9 'Consulta Representantes
                    intAut = 22
                    Autoriza_opcion()
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Depends on the shared intJ and intAut set by the loop in Autoriza_Opciones, so it only works
    ''' when called from there. If modOpciones is shorter than intAut, Mid returns an empty string
    ''' and the item is disabled.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled() = True
        Else
            ctrlMenu(intJ).Enabled() = False
        End If
    End Sub

    ''' <summary>
    ''' Each toolbar button is enabled only when its fixed position in modOpciones (1, 6, 5, 50, 51)
    ''' holds "1". A string shorter than 51 characters disables the import buttons.
    ''' </summary>
    Private Sub Autoriza_botones()

        If Mid(modOpciones, 1, 1) = "1" Then
            PlusToolStripButton.Enabled = True
        Else
            PlusToolStripButton.Enabled = False
        End If

        If Mid(modOpciones, 6, 1) = "1" Then
            CortarToolStripButton.Enabled = True
        Else
            CortarToolStripButton.Enabled = False
        End If

        If Mid(modOpciones, 5, 1) = "1" Then
            PreciosToolStripButton.Enabled = True
        Else
            PreciosToolStripButton.Enabled = False
        End If

        If Mid(modOpciones, 50, 1) = "1" Then
            ImportarPluToolStripButton1.Enabled = True
        Else
            ImportarPluToolStripButton1.Enabled = False
        End If


        If Mid(modOpciones, 51, 1) = "1" Then
            ImportarTabToolStripButton2.Enabled = True
        Else
            ImportarTabToolStripButton2.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Appends one line to an error log on the drive of the current directory; the first two
    ''' characters of CurDir, such as "C:", form the start of the path. Each line is an upper-cased
    ''' timestamp followed by strMsgLog.
    ''' </summary>
    Private Sub Grabar_ErrLog()
        Dim MyStreamF As StreamWriter = Nothing
        Try
            ' True opens the file in append mode, so earlier entries are kept.
            MyStreamF = My.Computer.FileSystem.OpenTextFileWriter(Mid$(CurDir(), 1, 2) & "\NovaDocs\Pdv\TablerosErr.log", True)
            MyStreamF.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
        Catch ex As Exception
        Finally
            ' Errors while opening or writing are ignored, so a logging failure never stops the
            ' caller, and the writer is still closed.
            If MyStreamF IsNot Nothing Then MyStreamF.Close()
        End Try
    End Sub

    ''' <summary>
    ''' intMax must be set before this is called; with Step 1, each PerformStep moves the bar one
    ''' unit from 0 toward intMax.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        pbar1.Visible = True
        pbar1.Minimum = 0
        pbar1.Maximum = intMax
        pbar1.Value = 0
        pbar1.Step = 1
    End Sub

End Class
