' Handles the extra numeric text boxes txtAdi2 to txtAdi9 and the toolbar buttons of the key
' registration form. Each box filters keystrokes, turns its text into a matching decimal field (0
' when CDec fails) and shows it again with two decimals, both on Enter or Down and on losing
' focus, with Enter or Down moving on to the next box. The save button runs a chain of checks
' chosen by checkboxes and key prefixes, and each check can stop the save with an error marker. It
' then calls Proceso_grabar, reloads the grid, can move on to the next row and resets the form.
' Work is passed through form-level fields such as the decAdi values, strCvePlu, intCRI and the
' status flags read after each check.
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class frmPdv_AltaPlu
    Inherits System.Windows.Forms.Form

#Region "Variables locales"
#End Region

    ''' <summary>
    ''' Runs every time the box loses focus, including right after KeyDown has moved focus away.
    ''' CDec throws on empty or non-numeric text, so "", "abc" or "1.2.3" all become 0 and show as
    ''' "0.00". With "##0.00", 5 shows as "5.00", 0.5 as "0.50" and 1234.567 as "1234.57".
    ''' </summary>
    Private Sub txtAdi2_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdi2.LostFocus
        Try
            decAdi2 = CDec(txtAdi2.Text)
        Catch ex As System.Exception
            decAdi2 = 0
        End Try
        txtAdi2.Text = Format(decAdi2, "##0.00")
    End Sub

    ''' <summary>
    ''' Enter or Down commits the value and moves to the next box in the chain. Moving focus then
    ''' raises LostFocus, which parses the already formatted text a second time and gets the same
    ''' value.
    ''' </summary>
    Private Sub txtAdi3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdi3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decAdi3 = CDec(txtAdi3.Text)
            Catch ex As System.Exception
                decAdi3 = 0
            End Try
            txtAdi3.Text = Format(decAdi3, "##0.00")
            txtAdi4.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are marked handled so they add no character to the text. Digits,
    ''' control characters such as Backspace, "." and "-" pass through, and anything else is
    ''' dropped. Position and count are not checked, so "5-" or "1..2" can be typed; CDec then fails
    ''' and the value falls back to 0.
    ''' </summary>
    Private Sub txtAdi3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdi3.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else : e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same parse-or-zero and reformat as the KeyDown path, so leaving the box by mouse or Tab
    ''' still updates decAdi3.
    ''' </summary>
    Private Sub txtAdi3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdi3.LostFocus
        Try
            decAdi3 = CDec(txtAdi3.Text)
        Catch ex As System.Exception
            decAdi3 = 0
        End Try
        txtAdi3.Text = Format(decAdi3, "##0.00")
    End Sub

    ''' <summary>
    ''' Commits decAdi4 and passes focus to txtAdi5.
    ''' </summary>
    Private Sub txtAdi4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdi4.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decAdi4 = CDec(txtAdi4.Text)
            Catch ex As System.Exception
                decAdi4 = 0
            End Try
            txtAdi4.Text = Format(decAdi4, "##0.00")
            txtAdi5.Focus()
        End If
    End Sub

    Private Sub txtAdi4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdi4.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else : e.Handled = True
        End If
    End Sub

    Private Sub txtAdi4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdi4.LostFocus
        Try
            decAdi4 = CDec(txtAdi4.Text)
        Catch ex As System.Exception
            decAdi4 = 0
        End Try
        txtAdi4.Text = Format(decAdi4, "##0.00")
    End Sub

    ''' <summary>
    ''' Commits decAdi5 and passes focus to txtAdi6.
    ''' </summary>
    Private Sub txtAdi5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdi5.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decAdi5 = CDec(txtAdi5.Text)
            Catch ex As System.Exception
                decAdi5 = 0
            End Try
            txtAdi5.Text = Format(decAdi5, "##0.00")
            txtAdi6.Focus()
        End If
    End Sub

    Private Sub txtAdi5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdi5.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else : e.Handled = True
        End If
    End Sub

    Private Sub txtAdi5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdi5.LostFocus
        Try
            decAdi5 = CDec(txtAdi5.Text)
        Catch ex As System.Exception
            decAdi5 = 0
        End Try
        txtAdi5.Text = Format(decAdi5, "##0.00")
    End Sub

    ''' <summary>
    ''' Commits decAdi6 and passes focus to txtAdi7.
    ''' </summary>
    Private Sub txtAdi6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdi6.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decAdi6 = CDec(txtAdi6.Text)
            Catch ex As System.Exception
                decAdi6 = 0
            End Try
            txtAdi6.Text = Format(decAdi6, "##0.00")
            txtAdi7.Focus()
        End If
    End Sub

    Private Sub txtAdi6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdi6.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else : e.Handled = True
        End If
    End Sub

    Private Sub txtAdi6_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdi6.LostFocus
        Try
            decAdi6 = CDec(txtAdi6.Text)
        Catch ex As System.Exception
            decAdi6 = 0
        End Try
        txtAdi6.Text = Format(decAdi6, "##0.00")
    End Sub

    ''' <summary>
    ''' Commits decAdi7 and passes focus to txtAdi8.
    ''' </summary>
    Private Sub txtAdi7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdi7.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decAdi7 = CDec(txtAdi7.Text)
            Catch ex As System.Exception
                decAdi7 = 0
            End Try
            txtAdi7.Text = Format(decAdi7, "##0.00")
            txtAdi8.Focus()
        End If
    End Sub

    Private Sub txtAdi7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdi7.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else : e.Handled = True
        End If
    End Sub

    Private Sub txtAdi7_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdi7.LostFocus
        Try
            decAdi7 = CDec(txtAdi7.Text)
        Catch ex As System.Exception
            decAdi7 = 0
        End Try
        txtAdi7.Text = Format(decAdi7, "##0.00")
    End Sub

    ''' <summary>
    ''' Commits decAdi8 and passes focus to txtAdi9.
    ''' </summary>
    Private Sub txtAdi8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdi8.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decAdi8 = CDec(txtAdi8.Text)
            Catch ex As System.Exception
                decAdi8 = 0
            End Try
            txtAdi8.Text = Format(decAdi8, "##0.00")
            txtAdi9.Focus()
        End If
    End Sub

    Private Sub txtAdi8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdi8.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else : e.Handled = True
        End If
    End Sub

    Private Sub txtAdi8_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdi8.LostFocus
        Try
            decAdi8 = CDec(txtAdi8.Text)
        Catch ex As System.Exception
            decAdi8 = 0
        End Try
        txtAdi8.Text = Format(decAdi8, "##0.00")
    End Sub

    Private Sub txtAdi9_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdi9.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decAdi9 = CDec(txtAdi9.Text)
            Catch ex As System.Exception
                decAdi9 = 0
            End Try
            txtAdi9.Text = Format(decAdi9, "##0.00")
            ' txtAdi9 ends the chain, so focus is set back on itself and Enter or Down only
            ' formats the value.
            txtAdi9.Focus()
        End If
    End Sub

    Private Sub txtAdi9_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdi9.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else : e.Handled = True
        End If
    End Sub

    Private Sub txtAdi9_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdi9.LostFocus
        Try
            decAdi9 = CDec(txtAdi9.Text)
        Catch ex As System.Exception
            decAdi9 = 0
        End Try
        txtAdi9.Text = Format(decAdi9, "##0.00")
    End Sub

    ''' <summary>
    ''' The button caption serves as the toggle state, swapping which frame is visible. A caption
    ''' other than these two exact strings changes nothing.
    ''' </summary>
    Private Sub btnAdi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdi.Click
        Select Case btnAdi.Text
            Case "Adicionales"
                fraPrecios.Visible = False
                fraAdi.Visible = True
                btnAdi.Text = "Precios"
            Case "Precios"
                fraPrecios.Visible = True
                fraAdi.Visible = False
                btnAdi.Text = "Adicionales"
        End Select
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Inicializar_Forma()
    End Sub

    ''' <summary>
    ''' The save runs its checks in a fixed order, and the first one that fails leaves through Exit
    ''' Sub before anything is written.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        ' Grabar Plu
        bolNoHoy = False
        ' The checkbox state is taken before the form is reset at the end and applied again
        ' afterwards, so it lasts across saves.
        If chkNoHoy.Checked Then bolNoHoy = True

        Cursor.Current = Cursors.WaitCursor
        ' When chkDup is checked, the key for the macro check comes from txtDup instead of txtCve.
        Select Case chkDup.Checked
            Case False : Try : strCvePlu = txtCve.Text.Trim : Catch ex As System.Exception : strCvePlu = "" : End Try
            Case True : Try : strCvePlu = txtDup.Text.Trim : Catch ex As System.Exception : strCvePlu = "" : End Try
        End Select
        'Validar plu Macro ************
        If Len(strCvePlu) >= 3 Then
            ' Only keys of at least three characters starting with "888", such as "888120", go
            ' through Validar_Macro. A key such as "88" skips it.
            If Mid(strCvePlu, 1, 3) = "888" Then
                Validar_Macro()
                If bolStaMac Then
                    Beep()
                    ErrorProv.SetError(txtNomL, strMsg)
                    txtNomL.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtNomL, "")
                End If
            End If
        End If

        ' A failed combo check exits quietly, with no beep and no focus change, and leaves
        ' whatever markers are already set. A pass clears the markers on all four combo boxes.
        If chkCombo.Checked Then
            Validar_Combo()
            If bolStaCmb Then : Exit Sub
            Else : ErrorProv.SetError(txtCombo1, "") : ErrorProv.SetError(txtCombo2, "")
                ErrorProv.SetError(txtCombo3, "") : ErrorProv.SetError(txtCombo4, "")
            End If
        End If

        If chkCmbMac.Checked Then
            'Validar plu Combo macros
            Validar_ComboMacro()
            If bolStaCmbMac Then
                Beep()
                ErrorProv.SetError(txtNomL, strMsg)
                txtNomL.Focus()
                Exit Sub
            Else : ErrorProv.SetError(txtNomL, "")
            End If
        End If


        ' chkCmbCubPro chooses which of the two checks runs, and both report through the same
        ' bolStaCmbCub flag.
        If chkCmbCub.Checked Then
            Select Case chkCmbCubPro.Checked
                Case False 'Validar plu 3 piezas x costo
                    Validar_CmbCub()
                Case True 'Validar plu 3 piezas a precio
                    Validar_CmbCubPro()
            End Select

            If bolStaCmbCub Then
                Beep()
                ErrorProv.SetError(txtNomL, strMsg)
                txtNomL.Focus()
                Exit Sub
            Else : ErrorProv.SetError(txtNomL, "")
            End If
        End If

        If chkCmbMacCan.Checked Then
            'Validar plu 3 piezas de cansadas
            Validar_CmbMacCan()
            If bolStaCmbMacCan Then
                Beep()
                ErrorProv.SetError(txtNomL, strMsg)
                txtNomL.Focus()
                Exit Sub
            Else : ErrorProv.SetError(txtNomL, "")
            End If
        End If

        ' This test reads txtCve directly, not strCvePlu. For a key starting with "8895", each of
        ' the seven day labels must hold something other than exactly five spaces.
        If Mid(txtCve.Text, 1, 4) = "8895" Then
            If lblLun.Text = "     " Or lblMar.Text = "     " Or lblMie.Text = "     " Or lblJue.Text = "     " Or lblVie.Text = "     " Or lblSab.Text = "     " Or lblDom.Text = "     " Then
                Beep()
                MessageBox.Show("Debe indicar un plu para cada día de la semana", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        'Validar 89**** debe ser tablero indicado
        strCvePlu = txtCve.Text
        ' From here on strCvePlu holds the untrimmed txtCve text, even when chkDup chose txtDup
        ' above. A key such as "89123" with an empty txtTab is blocked.
        If Mid(strCvePlu, 1, 2) = "89" And txtTab.Text = "" Then
            Beep()
            ErrorProv.SetError(txtTab, "Es plu 89xxx. Debe asignar un tablero")
            Exit Sub
        Else
            ErrorProv.SetError(txtTab, "")
        End If
        ' bolDesc is read right after Proceso_grabar; when it is False the method returns before
        ' the grid is reloaded or the form is reset.
        Proceso_grabar()
        If bolDesc = False Then
            Exit Sub
        End If
        ' The current row is saved before Exhibe_Plu reloads the grid, then restored. A saved -1
        ' (no row) becomes row 0, and an index that no longer exists after the reload is silently
        ' ignored by the empty Catch.
        Try : intCRI = grdPlu.CurrentRowIndex : Catch ex As System.Exception : intCRI = 0 : End Try
        Exhibe_Plu()
        If grdPlu.CurrentRowIndex <> -1 Then
            If intCRI = -1 Then intCRI = 0
            Try
                grdPlu.CurrentRowIndex = intCRI
                grdPlu.UnSelect(intCRI)
                grdPlu.Select(intCRI)
            Catch ex As System.Exception
            End Try
        End If

        ' Auto-advance moves to the row after the saved one unless that was the last row of
        ' davPlu, in which case a message is shown. Keys shorter than five characters, such as
        ' "1234", are also passed through Proceso_Cve; longer ones are only copied into txtCve.
        If chkAut.Checked Then
            If intCRI <> davPlu.Count - 1 Then
                Try
                    grdPlu.UnSelect(grdPlu.CurrentRowIndex)
                    grdPlu.CurrentRowIndex = intCRI + 1
                    grdPlu.Select(grdPlu.CurrentRowIndex)
                    If Len(davPlu(grdPlu.CurrentRowIndex)("aCve").ToString.Trim) < 5 Then
                        txtCve.Text = davPlu(grdPlu.CurrentRowIndex)("aCve").ToString.Trim
                        Proceso_Cve()
                    Else
                        txtCve.Text = davPlu(grdPlu.CurrentRowIndex)("aCve").ToString.Trim
                    End If
                Catch ex As Exception
                End Try
                txtCve.Focus()
            Else
                Beep()
                MessageBox.Show("Fin de lista...", "Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        ' bolCamSeg decides whether Asignar_VecSeg runs after the save.
        If bolCamSeg Then Asignar_VecSeg()

        ' Resets the day assignments, unlocks only the key box and locks the name fields and
        ' fraPlat, ready for the next entry.
        Inicializar_PluPorDia()
        txtCve.Enabled = True : txtNomL.Enabled = False : txtNomC.Enabled = False
        fraPlat.Enabled = False
        Inicializar_Forma()
        If bolNoHoy Then chkNoHoy.Checked = True
        txtCve.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the record for the key in txtCve. Both ValidaBajaSup and ValidaBaja must return True
    ''' before Proceso_Borrar runs.
    ''' </summary>
    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try : strPluX = txtCve.Text.Trim : Catch ex As System.Exception : strPluX = "" : End Try
        If ValidaBajaSup() = False Then Exit Sub
        If ValidaBaja() = False Then Exit Sub
        Proceso_Borrar()
        ' Saves and restores the grid row around the reload, the same way the save path does.
        Try : intCRI = grdPlu.CurrentRowIndex : Catch ex As System.Exception : intCRI = 0 : End Try
        Exhibe_Plu()
        If grdPlu.CurrentRowIndex <> -1 Then
            If intCRI = -1 Then intCRI = 0
            Try
                grdPlu.CurrentRowIndex = intCRI
                grdPlu.UnSelect(intCRI)
                grdPlu.Select(intCRI)
            Catch ex As System.Exception
            End Try
        End If
        ' Clears the fields and locks the editing controls, including the image picker, so nothing
        ' can be edited until a new key is entered.
        Inicializar_Campos()
        Inicializar_PluPorDia()
        txtCve.Enabled = True : txtNomL.Enabled = False : txtNomC.Enabled = False : fraPlat.Enabled = False
        cmbImg.Enabled = False : btnAsigImg.Enabled = False
        Inicializar_Forma() : txtCve.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The dialog is modal, so Exhibe_Plu only reloads the grid after it closes and then shows any
    ''' changes made there. Forms shown with ShowDialog are not disposed on close, hence the
    ''' explicit Dispose.
    ''' </summary>
    Private Sub PlusToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlusToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ifm As New frmPdv_AltaTablerosPlu
        ifm.ShowDialog()
        ifm.Dispose()
        Exhibe_Plu()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same modal-then-reload pattern as the button above, using a different dialog.
    ''' </summary>
    Private Sub TableroToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TableroToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ifm As New frmPdv_AsigTabCat
        ifm.ShowDialog()
        ifm.Dispose()
        Exhibe_Plu()
        Cursor.Current = Cursors.Default
    End Sub
End Class
