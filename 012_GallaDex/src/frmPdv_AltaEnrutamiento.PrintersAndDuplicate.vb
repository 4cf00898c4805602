' Validates the alternate printer codes typed for a routing entry, manages the list of POS
' terminals used when routing goes to all terminals, and copies the whole routing of one POS
' terminal onto another. Communication runs through form-level fields rather than parameters. A
' handler sets a key such as strImpX or strCvePos, calls a lookup that sets bolExiste or
' bolExistePos, and then reads that flag. For printers, intImp and strImpSel must also be set
' before ValidaImp runs. The duplicate copy reads every PdvRef row of the source terminal into
' davRef2, optionally deletes the target's rows, and writes each row back with its key re-prefixed
' by the target terminal.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Public Class frmPdv_AltaEnrutamiento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they insert nothing. Digits and control keys such as
    ''' Backspace pass through, and every other character is rejected, so the field only ever holds
    ''' digits.
    ''' </summary>
    Private Sub txtImpA3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImpA3.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True : Exit Sub
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then Exit Sub
        e.Handled = True
    End Sub

    ''' <summary>
    ''' bLoad suppresses validation while the form fills the fields itself. The lookup runs only
    ''' once the text reaches MaxLength. It then checks that the printer exists in PdvImp and that
    ''' the code is not already used in another printer field of this PLU, and only then moves on to
    ''' txtImpA4.
    ''' </summary>
    Private Sub txtImpA3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImpA3.TextChanged
        If bLoad Then Exit Sub
        If Len(txtImpA3.Text) = txtImpA3.MaxLength Then
            strImpX = txtImpA3.Text : strImpSel = strImpX
            Leer_Impresora()
            If bolExiste Then
                ' 5 is this field's slot in strVec, so ValidaImp blanks it and does not compare
                ' the code with itself.
                intImp = 5
                If Not ValidaImp() Then
                    Beep()
                    ErrorProv.SetError(txtImpA3, "El impresor ya está asignado para este PLU")
                    ' A duplicate disables saving until a field validates again, which re-enables
                    ' the button.
                    GuardarToolStripButton.Enabled = False : Exit Sub
                End If
                ErrorProv.SetError(txtImpA3, "")
                GuardarToolStripButton.Enabled = True
                ErrorProv.SetError(txtImpA3, "")
                txtImpA4.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtImpA3, "No existe impresora")
                txtImpA3.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down left-pads the code to three digits, e.g. "7" becomes "007". The new text
    ''' raises TextChanged, which runs the printer lookup when three equals MaxLength. An empty
    ''' field keeps focus instead of advancing.
    ''' </summary>
    Private Sub txtImpA4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImpA4.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtImpA4.Text) = 0 Then txtImpA4.Focus() : Exit Sub
            txtImpA4.Text = StrDup(3 - Len(txtImpA4.Text), "0") & txtImpA4.Text
            txtImpA5.Focus()
        End If
    End Sub

    Private Sub txtImpA4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImpA4.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True : Exit Sub
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then Exit Sub
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same validation as txtImpA3 but using slot 6. On success focus moves to txtImpA5.
    ''' </summary>
    Private Sub txtImpA4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImpA4.TextChanged
        If bLoad Then Exit Sub
        If Len(txtImpA4.Text) = txtImpA4.MaxLength Then
            strImpX = txtImpA4.Text : strImpSel = strImpX
            Leer_Impresora()
            If bolExiste Then
                intImp = 6
                If Not ValidaImp() Then
                    Beep()
                    ErrorProv.SetError(txtImpA4, "El impresor ya está asignado para este PLU")
                    GuardarToolStripButton.Enabled = False : Exit Sub
                End If
                ErrorProv.SetError(txtImpA4, "")
                GuardarToolStripButton.Enabled = True
                ErrorProv.SetError(txtImpA4, "")
                txtImpA5.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtImpA4, "No existe impresora")
                txtImpA4.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pads to three digits like txtImpA4 and then hands focus to txtImp2, ending the
    ''' alternate-printer chain.
    ''' </summary>
    Private Sub txtImpA5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImpA5.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtImpA5.Text) = 0 Then txtImpA5.Focus() : Exit Sub
            txtImpA5.Text = StrDup(3 - Len(txtImpA5.Text), "0") & txtImpA5.Text
            txtImp2.Focus()
        End If
    End Sub

    Private Sub txtImpA5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImpA5.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True : Exit Sub
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then Exit Sub
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same validation using slot 7. On success focus goes to txtImp2.
    ''' </summary>
    Private Sub txtImpA5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImpA5.TextChanged
        If bLoad Then Exit Sub
        If Len(txtImpA5.Text) = txtImpA5.MaxLength Then
            strImpX = txtImpA5.Text : strImpSel = strImpX
            Leer_Impresora()
            If bolExiste Then
                intImp = 7
                If Not ValidaImp() Then
                    Beep()
                    ErrorProv.SetError(txtImpA5, "El impresor ya está asignado para este PLU")
                    GuardarToolStripButton.Enabled = False : Exit Sub
                End If
                ErrorProv.SetError(txtImpA5, "")
                GuardarToolStripButton.Enabled = True
                ErrorProv.SetError(txtImpA5, "")
                txtImp2.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtImpA5, "No existe impresora")
                txtImpA5.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks whether printer strImpX exists in PdvImp and leaves the answer in bolExiste. The flag
    ''' is cleared first, so a connection or query error, which is only shown in a message box,
    ''' counts as "does not exist".
    ''' </summary>
    Private Sub Leer_Impresora()
        Try
            bolExiste = False
            cnnBDImp.ConnectionString = modstrCnnBDPdv
            cnnBDImp.Open()
            strImp = "SELECT * FROM PdvImp WHERE PdvImp_Cve = " & PreparaStr(strImpX)
            cmdImp = New SqlCommand(strImp, cnnBDImp)
            dapImp.SelectCommand = New SqlCommand(strImp, cnnBDImp)
            ' Crear objeto DataReader para ejecutar la sentencia SQL 
            darImp = cmdImp.ExecuteReader
            ' One successful Read is enough; the row's contents are not used.
            If darImp.HasRows = True Then If darImp.Read() = True Then bolExiste = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdImp.Dispose()
            dapImp.Dispose()
            ' darImp is checked for Nothing because the reader is never created if Open or the
            ' command fails.
            If Not darImp Is Nothing Then darImp.Close()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Clears all five alternate printer fields. An empty text is shorter than MaxLength, so none
    ''' of the TextChanged handlers performs a lookup.
    ''' </summary>
    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click
        txtImpA1.Text = "" : txtImpA2.Text = ""
        txtImpA3.Text = "" : txtImpA4.Text = ""
        txtImpA5.Text = ""
    End Sub

    ''' <summary>
    ''' For each row of davCdx whose aVec has "1" at position 22, 30, 40, 41 or 102 (Mid is
    ''' 1-based), or whose aCve starts with "888", copies aNomC from the davPlus row with the same
    ''' key into aPluDes.
    ''' </summary>
    Private Sub Reasignar_NombreLargo()
        For intZ = 0 To davCdx.Count - 1
            Try
                If Mid(davCdx(intZ).Item("aVec"), 22, 1) = "1" Or Mid(davCdx(intZ).Item("aVec"), 30, 1) = "1" Or Mid(davCdx(intZ).Item("aVec"), 40, 1) = "1" Or Mid(davCdx(intZ).Item("aVec"), 41, 1) = "1" Or Mid(davCdx(intZ).Item("aCve"), 1, 3) = "888" Or Mid(davCdx(intZ).Item("aVec"), 102, 1) = "1" Then
                    For intY = 0 To davPlus.Count - 1
                        ' The inner loop does not stop at the first match, so if davPlus held the
                        ' key twice the last row's name would remain. Any error on a row is
                        ' swallowed and the next row is processed.
                        If davCdx(intZ).Item("aPlu") = davPlus(intY).Item("aCve") Then davCdx(intZ).Item("aPluDes") = davPlus(intY).Item("aNomC")
                    Next
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Returns False when strImpSel already appears in one of the seven printer fields other than
    ''' the one being validated. For example, with intImp = 6 and txtImpA4 = "012" equal to txtImp =
    ''' "012", slot 6 is blanked but slot 1 still matches, so the result is False. When bolDup is
    ''' set the check is skipped and True is returned.
    ''' </summary>
    Private Function ValidaImp() As Boolean
        If bolDup Then Return True
        Limpiar_Vec()
        strVec(1) = txtImp.Text
        strVec(2) = txtImp2.Text
        strVec(3) = txtImpA1.Text
        strVec(4) = txtImpA2.Text
        strVec(5) = txtImpA3.Text
        strVec(6) = txtImpA4.Text
        strVec(7) = txtImpA5.Text
        strVec(intImp) = ""
        For intI = 1 To 7
            If strVec(intI) = strImpSel Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Clears slots 0 through 7. Slot 0 is not filled or compared by ValidaImp.
    ''' </summary>
    Private Sub Limpiar_Vec()
        For intI = 0 To 7 : strVec(intI) = "" : Next
    End Sub

    ''' <summary>
    ''' Checking "all terminals" loads the terminal list into grdPos and empties and disables the
    ''' single-terminal field. Unchecking hides the list again but does not clear it.
    ''' </summary>
    Private Sub chkTodPos_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTodPos.CheckedChanged
        If Me.chkTodPos.Checked Then
            Exhibe_Pos() : txtPos.Text = "" : Me.GroupBox4.Visible = True : Me.txtPos.Enabled = False
        Else
            Me.GroupBox4.Visible = False : Me.txtPos.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads every row of vwPos into a new DataSet and binds its default view to grdPos. This
    ''' replaces any rows removed by double-clicking, and the count label shows how many terminals
    ''' are listed.
    ''' </summary>
    Private Sub Exhibe_Pos()
        Try
            dasPos2.Clear()
            cnnBDPos2.ConnectionString = modstrCnnBDPdv
            cnnBDPos2.Open()
            strPos2 = "SELECT * FROM vwPos " : dapPos2.SelectCommand = New SqlCommand(strPos2, cnnBDPos2)
            dasPos2 = New DataSet()
            dapPos2.Fill(dasPos2, "tabPos2") : datPos2 = dasPos2.Tables("tabPos2")
            If dasPos2 IsNot Nothing Then davPos2 = New DataView() : davPos2 = dasPos2.Tables("tabPos2").DefaultView : Me.grdPos.DataSource = davPos2
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPos2.Dispose() : dasPos2.Dispose()
            cnnBDPos2.Close() : cnnBDPos2.Dispose()
        End Try
        lblPos2.Text = davPos2.Count.ToString
    End Sub

    ''' <summary>
    ''' CurrentRowIndex is -1 when the grid has no current row. Otherwise the whole row is
    ''' highlighted on click.
    ''' </summary>
    Private Sub grdPos_Click(sender As Object, e As EventArgs) Handles grdPos.Click
        If grdPos.CurrentRowIndex = -1 Then Exit Sub
        grdPos.Select(grdPos.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Deleting through the DataView hides the row from the default view, so double-clicking a
    ''' terminal drops it from the listed set and the count label falls by one. Errors from the
    ''' delete are ignored.
    ''' </summary>
    Private Sub grdPos_DoubleClick(sender As Object, e As EventArgs) Handles grdPos.DoubleClick
        If grdPos.CurrentRowIndex = -1 Then Exit Sub
        Try
            davPos2.Delete(grdPos.CurrentRowIndex)
        Catch ex As Exception
        End Try
        lblPos2.Text = davPos2.Count.ToString
    End Sub

    ''' <summary>
    ''' Reloads the full terminal list, undoing any rows removed by double-click.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Exhibe_Pos()
    End Sub

    ''' <summary>
    ''' When the source terminal code reaches MaxLength it is checked against the terminals and
    ''' focus moves to the target field. bolPos is cleared only while Leer_Pos runs.
    ''' Verificar_Duplicar runs on every change, so btnDuplicar stays disabled until both codes
    ''' exist.
    ''' </summary>
    Private Sub txtPos1_TextChanged(sender As Object, e As EventArgs) Handles txtPos1.TextChanged
        If Len(txtPos1.Text) = txtPos1.MaxLength Then
            strCvePos = txtPos1.Text : bolPos = False : Leer_Pos()
            If bolExistePos Then
                ErrorProv.SetError(txtPos1, "")
                txtPos2.Focus()
            Else
                Beep() : ErrorProv.SetError(txtPos1, "No existe terminal pos")
                txtPos1.Focus()
            End If
            bolPos = True
        End If
        Verificar_Duplicar()
    End Sub

    Private Sub txtPos1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPos1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter on an empty source field just jumps to the target field. Otherwise the code is
            ' left-padded to two digits, e.g. "5" becomes "05", which raises TextChanged and its
            ' lookup.
            If Len(txtPos1.Text) = 0 Then txtPos2.Focus() : Exit Sub
            txtPos1.Text = StrDup(2 - Len(txtPos1.Text), "0") & txtPos1.Text
        End If
    End Sub

    Private Sub txtPos1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPos1.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True : Exit Sub
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then Exit Sub
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Mirrors txtPos1 for the target terminal, sending focus back to txtPos1 once it validates.
    ''' </summary>
    Private Sub txtPos2_TextChanged(sender As Object, e As EventArgs) Handles txtPos2.TextChanged
        If Len(txtPos2.Text) = txtPos2.MaxLength Then
            strCvePos = txtPos2.Text : bolPos = False : Leer_Pos()
            If bolExistePos Then
                ErrorProv.SetError(txtPos2, "")
                txtPos1.Focus()
            Else
                Beep() : ErrorProv.SetError(txtPos2, "No existe terminal pos")
                txtPos2.Focus()
            End If
            bolPos = True
        End If
        Verificar_Duplicar()
    End Sub

    Private Sub txtPos2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPos2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPos2.Text) = 0 Then txtPos1.Focus() : Exit Sub
            txtPos2.Text = StrDup(2 - Len(txtPos2.Text), "0") & txtPos2.Text
        End If
    End Sub

    Private Sub txtPos2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPos2.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True : Exit Sub
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then Exit Sub
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Re-validates both terminals itself before copying, because the fields may have changed since
    ''' the button was enabled. Either missing terminal stops the process with an error marker.
    ''' </summary>
    Private Sub btnDuplicar_Click(sender As Object, e As EventArgs) Handles btnDuplicar.Click
        Try
            ' When the text is already longer than two characters, StrDup gets a negative count
            ' and throws. The catch then leaves the text as typed.
            txtPos1.Text = StrDup(2 - Len(txtPos1.Text.Trim), "0") & txtPos1.Text
        Catch ex As Exception
        End Try
        strCvePos = txtPos1.Text : bolPos = False : Leer_Pos()
        If bolExistePos Then
            ErrorProv.SetError(txtPos1, "")
        Else
            Beep() : ErrorProv.SetError(txtPos1, "No existe terminal pos") : Exit Sub
        End If
        bolPos = True
        Try
            txtPos2.Text = StrDup(2 - Len(txtPos2.Text.Trim), "0") & txtPos2.Text
        Catch ex As Exception
        End Try
        strCvePos = txtPos2.Text : bolPos = False : Leer_Pos()
        If bolExistePos Then
            ErrorProv.SetError(txtPos2, "")
        Else
            Beep() : ErrorProv.SetError(txtPos2, "No existe terminal pos") : Exit Sub
        End If
        bolPos = True
        ' With chkNoBorrar checked, the target keeps its existing routing and the copied rows are
        ' added to it. Unchecked, the prompt warns that the target's routing is deleted first. In
        ' both cases No is the default button.
        Select Case chkNoBorrar.Checked
            Case True
                Me.Respuesta = MessageBox.Show("Este proceso registra todo el enrutamiento " &
                                   Chr(13) & "de la terminal pos " & Me.txtPos1.Text & Chr(13) & _
                                   "en la terminal pos " & Me.txtPos2.Text & Chr(13) & Chr(13) & "Confirmar...",
                                   "Duplicar enrutamiento.", MessageBoxButtons.YesNo,
                                   MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            Case False
                Me.Respuesta = MessageBox.Show("Este proceso registra todo el enrutamiento " &
                                       Chr(13) & "de la terminal pos " & Me.txtPos1.Text & Chr(13) & _
                                       "en la terminal pos " & Me.txtPos2.Text & Chr(13) & _
                                       "Primero borra enrutamiento de terminal pos " & Me.txtPos2.Text & Chr(13) & Chr(13) &
                                       "Confirmar...",
                                       "Duplicar enrutamiento.", MessageBoxButtons.YesNo,
                                       MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        End Select

        ' MessageBox returns DialogResult, and its Yes has the same value as MsgBoxResult.Yes, so
        ' the comparison works.
        If Respuesta = MsgBoxResult.Yes Then
            Leer_TabRef2()
            ' A source terminal with no routing rows skips all database work. The completion
            ' message is still shown.
            If davRef2.Count > 0 Then
                cnnBDPdv.ConnectionString = modstrCnnBDPdv : cnnBDPdv.Open()
                cnnBDRef.ConnectionString = modstrCnnBDPdv : cnnBDRef.Open()
                ' bolSta is False while the copy is in progress and set back to True when it
                ' finishes or the delete aborts it.
                bolSta = False
                If chkNoBorrar.Checked = False Then
                    ' A failed delete stops the copy, so nothing is added to the target's
                    ' existing routing.
                    Try
                        strRef = "DELETE PdvRef WHERE PdvRef_Pos = " &
                                 PreparaStr(txtPos2.Text)
                        dapPos.DeleteCommand = New SqlCommand(strRef, cnnBDPdv)
                        strDatos = strRef
                        dapPos.DeleteCommand.ExecuteNonQuery()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        bolSta = True : cnnBDPdv.Close() : cnnBDPdv.Dispose()
                        cnnBDRef.Close() : cnnBDRef.Dispose()
                        Exit Sub
                    End Try
                End If
                ' The row count is stored in intMax just before Parametros_ProgressBar is called.
                ' PBar1 then advances one step per source row, including rows skipped for having
                ' no key.
                intMax = davRef2.Count : Parametros_ProgressBar()
                For intI = 0 To davRef2.Count - 1
                    PBar1.PerformStep()
                    Try
                        ' Each column is read in its own Try, so a NULL or missing value, which
                        ' cannot be assigned to a String, falls back to a default. Keys and
                        ' printers become empty, the status becomes "0", and the printer vector
                        ' becomes 50 spaces.
                        strClave = davRef2(intI).Item("PdvRef_Cve")
                    Catch ex As Exception
                        strClave = ""
                    End Try
                    ' Rows without a key are skipped and not written to the target.
                    If strClave <> "" Then
                        ' Replaces the first two characters of the key with the target terminal.
                        ' For example, source key "0112345" with target "05" becomes "0512345".
                        strClave = txtPos2.Text & Mid(strClave, 3)
                        strCveX = txtPos2.Text & Mid(strClave, 3)
                        strPosX = txtPos2.Text
                        Try
                            strPluX = davRef2(intI).Item("PdvRef_Plu")
                        Catch ex As Exception
                            strPluX = ""
                        End Try
                        Try
                            strImpX = davRef2(intI).Item("PdvRef_Imp")
                        Catch ex As Exception
                            strImpX = ""
                        End Try
                        Try
                            strImpCons = davRef2(intI).Item("PdvRef_Imp2")
                        Catch ex As Exception
                            strImpCons = ""
                        End Try
                        Try
                            strSta = davRef2(intI).Item("PdvRef_Sta")
                        Catch ex As Exception
                            strSta = "0"
                        End Try
                        Try
                            strVecImp = davRef2(intI).Item("PdvRef_VecImp")
                        Catch ex As Exception
                            strVecImp = StrDup(50, " ")
                        End Try
                        ' Grabar_TabRef takes no arguments. The row's values are left in the
                        ' form-level fields assigned just above before it is called.
                        Grabar_TabRef()
                    End If
                Next
                PBar1.Visible = False : bolSta = True : cnnBDPdv.Close() : cnnBDPdv.Dispose()
                cnnBDRef.Close() : cnnBDRef.Dispose()
            End If
            ' Exhibe_Cdx runs after the connections are closed.
            Exhibe_Cdx() : Beep()
            MessageBox.Show("Enrutamiento duplicado" & Chr(13) & "Terminal POS " & txtPos1.Text & " --> " & _
                            txtPos2.Text, "Fin de proceso", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' Runs whether or not the copy was confirmed, so the fields are reset either way.
        Inicializar_camposTxt() : txtPos.Focus()
    End Sub

    ''' <summary>
    ''' Enables btnDuplicar only when both the source and target codes exist in PdvPos. It stops at
    ''' the first missing terminal.
    ''' </summary>
    Private Sub Verificar_Duplicar()
        strCvePos = txtPos1.Text : Leer_Pos2()
        If bolExistePos = False Then btnDuplicar.Enabled = False : Exit Sub
        strCvePos = txtPos2.Text : Leer_Pos2()
        If bolExistePos = False Then btnDuplicar.Enabled = False : Exit Sub
        btnDuplicar.Enabled = True
    End Sub

    ''' <summary>
    ''' Sets bolExistePos True only when a PdvPos row with key strCvePos can be read. The flag is
    ''' cleared first, so any error, which is reported in a message box, leaves it False.
    ''' </summary>
    Private Sub Leer_Pos2()
        Try
            bolExistePos = False
            cnnBDPos.ConnectionString = modstrCnnBDPdv : cnnBDPos.Open()
            strPos = "SELECT * FROM PdvPos WHERE PdvPos_Cve = " & PreparaStr(strCvePos)
            cmdPos = New SqlCommand(strPos, cnnBDPos)
            dapPos.SelectCommand = New SqlCommand(strPos, cnnBDPos)
            ' Crear objeto DataReader para ejecutar la sentencia SQL 
            darPos = cmdPos.ExecuteReader
            If darPos.HasRows = True Then
                If darPos.Read() = True Then
                    bolExistePos = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPos.Dispose() : dapPos.Dispose() : darPos.Close()
            cnnBDPos.Close() : cnnBDPos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads every PdvRef row of the source terminal in txtPos1 into davRef2 and also empties
    ''' dasCdx. On an error davRef2 becomes an empty view, so the caller's Count check skips the
    ''' copy.
    ''' </summary>
    Private Sub Leer_TabRef2()
        Try
            dasCdx.Clear()
            cnnBDRef2.ConnectionString = modstrCnnBDPdv
            cnnBDRef2.Open()
            strRef2 = "SELECT * FROM PdvRef WHERE PdvRef_Pos = " & PreparaStr(txtPos1.Text)
            dapRef2.SelectCommand = New SqlCommand(strRef2, cnnBDRef2)
            dasRef2 = New DataSet()
            dapRef2.Fill(dasRef2, "tabRef2") : datRef2 = dasRef2.Tables("tabRef2")
            If dasRef2 IsNot Nothing Then
                davRef2 = New DataView() : davRef2 = dasRef2.Tables("tabRef2").DefaultView
            End If
        Catch ex As Exception
            davRef2 = New DataView()
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRef2.Dispose() : dasRef2.Dispose() : cnnBDRef2.Close() : cnnBDRef2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Leaves the user's answer in Respuesta for the caller. In single-terminal mode an empty
    ''' txtPos sets Respuesta to No without asking. In all-terminals mode the question covers every
    ''' terminal still listed.
    ''' </summary>
    Private Sub Confirmar()
        Beep()
        Select Case Me.chkTodPos.Checked
            Case False
                If txtPos.Text = "" Then
                    Beep() : ErrorProv.SetError(txtPos, "Debe asignar una terminal pos.") : Me.Respuesta = MsgBoxResult.No : Exit Sub
                End If
                ErrorProv.SetError(txtPos, "")
                Me.Respuesta = MessageBox.Show("Desea dar de alta el enrutamiento de todos los plus" & Chr(13) & "que inicien con " & strCvePlu & " " & _
                                Me.lblPlu.Text & Chr(13) & "en la terminal pos " & Me.txtPos.Text & " " & Me.lblPos.Text & " ?." & _
                                Chr(13) & Chr(13), "Confirmar", MessageBoxButtons.YesNo,
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            Case True
                Beep()
                Me.Respuesta = MessageBox.Show("Desea dar de alta el enrutamiento de todos los plus" & Chr(13) & "que inicien con " & strCvePlu & " " & _
                                Me.lblPlu.Text & Chr(13) & "en todas las terminales pos seleccionadas ?." &
                                Chr(13) & Chr(13), "Confirmar", MessageBoxButtons.YesNo,
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        End Select
    End Sub

    ''' <summary>
    ''' Any exception from Proceso_cancelar or from the focus change is ignored, so the button never
    ''' raises an error dialog.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            Proceso_cancelar() : txtPos.Focus()
        Catch ex As Exception
        End Try
    End Sub

End Class
