''' <summary>
''' The routines frmPdv_AltaPos calls and no piece holds: the grid of terminals, the read of one
''' terminal into the form (the columns its Proceso_grabar writes), the boards check before saving,
''' and the check boxes folded into mVecPos. Its working objects are declared without New, so they
''' are created before its Load runs.
''' </summary>
Partial Public Class frmPdv_AltaPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The base OnLoad raises the Load event, so calling Crear_Objetos before it means any Load
    ''' handler already finds the form's working objects created.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Crear_Objetos(Me)
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>The terminals (vwPos) in grdPos.</summary>
    Private Sub Exhibe_grid()
        ' Fill opens and closes a closed connection on its own, so no Open is needed here. davPos
        ' is kept so grdPos_Click can map the grid's current row index back to a row of this same
        ' view.
        Dim cnnBD As New SqlConnection(modstrcnnBDPdv)
        Try
            Dim dat As New DataTable
            Dim dap As New SqlDataAdapter("SELECT * FROM vwPos ORDER BY aCve", cnnBD)
            dap.Fill(dat)
            davPos = dat.DefaultView
            grdPos.DataSource = davPos
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBD.Close() : cnnBD.Dispose()
        End Try
    End Sub

    ''' <summary>Reads terminal strCvePos: bolExistePos, and its columns into the fields Proceso_grabar saves.</summary>
    Private Sub Leer_Pos()
        ' Cleared before the query so a missing row or a failed read leaves it False, which is
        ' what ValidaBaja checks after calling this method.
        bolExistePos = False
        Dim cnnBD As New SqlConnection(modstrcnnBDPdv)
        Try
            cnnBD.Open()
            Dim cmd As New SqlCommand("SELECT * FROM PdvPos WHERE PdvPos_Cve = @Cve", cnnBD)
            cmd.Parameters.AddWithValue("@Cve", strCvePos)
            Using dar As SqlDataReader = cmd.ExecuteReader
                If dar.Read Then
                    bolExistePos = True
                    ' Gives Nothing both for a database null and for a column the row lacks
                    ' (GetOrdinal throws and is caught), so each If below falls back to its
                    ' default. For example, a null PdvPos_Sta becomes "1" and chkAct ends checked.
                    Dim Campo = Function(strCol As String) As Object
                                    Try : Return If(dar.IsDBNull(dar.GetOrdinal(strCol)), Nothing, dar(strCol)) : Catch ex As Exception : Return Nothing : End Try
                                End Function
                    ' While bLoad is True the TextChanged handlers skip their lookups, so filling
                    ' the boxes does not query boards or beep.
                    bLoad = True
                    txtDes.Text = CStr(If(Campo("PdvPos_Des"), "")).Trim
                    txtTabIni.Text = CStr(If(Campo("PdvPos_TabIni"), "")).Trim
                    txtTabPag.Text = CStr(If(Campo("PdvPos_TabPag"), "")).Trim
                    mStaPos = CStr(If(Campo("PdvPos_Sta"), "1"))
                    chkAct.Checked = (mStaPos = "1")
                    ' The fallback is 250 zeros, the same length Asignar_CheckBox pads the vector
                    ' to.
                    mVecPos = CStr(If(Campo("PdvPos_Vec"), StrDup(250, "0")))
                    txtLoc.Text = CStr(If(Campo("PdvPos_Loc"), "")).Trim
                    txtNomCom.Text = CStr(If(Campo("PdvPos_NomCom"), "")).Trim
                    txtUrl.Text = CStr(If(Campo("PdvPos_Url"), "")).Trim
                    txtForNot.Text = CStr(If(Campo("PdvPos_ForNot"), "")).Trim
                    ' Each control is set in its own Try because an out-of-range NumericUpDown
                    ' value or combo index throws; the control keeps its previous value and the
                    ' remaining columns still load.
                    Try : nudPanPre.Value = CInt(If(Campo("PdvPos_PanPre"), 0)) : Catch ex As Exception : End Try
                    Try : nudBascula.Value = CInt(If(Campo("PdvPos_Bascula"), 0)) : Catch ex As Exception : End Try
                    Try : nudSec.Value = CInt(If(Campo("PdvPos_Sec"), 1)) : Catch ex As Exception : End Try
                    Try : cmbBascula.SelectedIndex = CInt(If(Campo("PdvPos_ModeloBascula"), 0)) : Catch ex As Exception : End Try
                    ' Only the text box is filled here; decLimCta, which Verificar_CambiosSeg
                    ' compares, is not set by this method.
                    txtLimCta.Text = CStr(If(Campo("PdvPos_LimCta"), "0")).Trim
                    txtPropInc.Text = CStr(If(Campo("PdvPos_Caj2"), "")).Trim
                    ' The stored type is one-based and the combo is zero-based: 2 selects the
                    ' second item, and a null becomes 1 and selects the first.
                    Try : cmbTpo.SelectedIndex = CInt(If(Campo("PdvPos_Tpo"), 1)) - 1 : Catch ex As Exception : End Try
                    txtProp.Text = CStr(If(Campo("PdvPos_Prop"), "")).Trim
                    bLoad = False
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBD.Close() : cnnBD.Dispose()
        End Try
    End Sub

    ''' <summary>The options vector keeps the positions read with the terminal (no check box maps to them on this screen).</summary>
    Private Sub Asignar_CheckBox()
        ' Nothing or an empty vector becomes 250 zeros; a short one is padded on the right, so
        ' "101" becomes "101" followed by 247 zeros. A longer vector is kept as it is.
        If mVecPos Is Nothing OrElse mVecPos = "" Then mVecPos = StrDup(250, "0")
        If Len(mVecPos) < 250 Then mVecPos = mVecPos.PadRight(250, "0"c)
    End Sub

    ''' <summary>The initial and payment boards must exist (PdvTbt) when given.</summary>
    Private Function ValidaTableros() As Boolean
        ' Each box's old error mark is cleared first so a corrected box loses it. A blank box
        ' skips the query, so an empty board is accepted. txtTabIni is checked first, and the
        ' first missing board stops the loop and takes the focus.
        For Each txt As TextBox In {txtTabIni, txtTabPag}
            ErrorProv.SetError(txt, "")
            If txt.Text.Trim = "" Then Continue For
            Dim cnnBD As New SqlConnection(modstrcnnBDPdv)
            Try
                cnnBD.Open()
                Dim cmd As New SqlCommand("SELECT COUNT(*) FROM PdvTbt WHERE PdvTbt_Cve = @Cve", cnnBD)
                cmd.Parameters.AddWithValue("@Cve", txt.Text.Trim)
                If CInt(cmd.ExecuteScalar) = 0 Then
                    Beep() : ErrorProv.SetError(txt, "No existe el tablero") : txt.Focus()
                    Return False
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' A database error also returns False, so the save is blocked rather than allowed
                ' unchecked.
                Return False
            Finally
                cnnBD.Close() : cnnBD.Dispose()
            End Try
        Next
        Return True
    End Function

    ''' <summary>A terminal can be removed when it exists (Proceso_Borrar asks the user).</summary>
    Private Function ValidaBaja() As Boolean
        ' Leer_Pos reads strCvePos, which must already hold the key. As a side effect the form's
        ' boxes are refilled from the stored row.
        Leer_Pos()
        If Not bolExistePos Then
            Beep() : ErrorProv.SetError(txtCve, "No existe la terminal")
            Return False
        End If
        Return True
    End Function

    ' ---- The owner's events with no handler joined, after the txtTabIni_* handlers.

    Private Sub txtTabPag_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTabPag.TextChanged
        ' The lookup runs only when the box is full and no load is under way. Leer_Tablero is
        ' given the code through strCveTab, and its answer is read from bolExisteTab and
        ' strNomTab.
        If bLoad = False AndAlso Len(txtTabPag.Text) = txtTabPag.MaxLength Then
            strCveTab = txtTabPag.Text
            Leer_Tablero()
            If bolExisteTab = False Then
                Beep()
                ErrorProv.SetError(txtTabPag, "El tablero no existe")
            Else
                lblTabPag.Text = strNomTab
                ErrorProv.SetError(txtTabPag, "")
            End If
        End If
    End Sub

    Private Sub txtTabPag_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtTabPag.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtTabPag.Text) > 0 Then
                ' Left-pads to three characters, so "7" becomes "007". The new text raises
                ' TextChanged, which looks up the board when the padded length equals MaxLength.
                txtTabPag.Text = StrDup(3 - Len(txtTabPag.Text), "0") & txtTabPag.Text
                txtLoc.Focus()
            Else
                txtTabPag.Focus()
            End If
        End If
    End Sub

    Private Sub txtLoc_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtLoc.TextChanged
        If bLoad = False AndAlso Len(txtLoc.Text) = txtLoc.MaxLength Then
            ' No code is handed over here, unlike the board lookup; only bolExisteLoc is read
            ' back.
            Leer_Localizacion()
            If bolExisteLoc = False Then
                Beep()
                ErrorProv.SetError(txtLoc, "La localización no existe")
            Else
                ErrorProv.SetError(txtLoc, "")
            End If
        End If
    End Sub

    Private Sub txtLoc_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtLoc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtForNot.Focus()
    End Sub

    ''' <summary>The note format has no table: a full box moves on.</summary>
    Private Sub txtForNot_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtForNot.TextChanged
        If bLoad = False AndAlso Len(txtForNot.Text) = txtForNot.MaxLength Then txtLimCta.Focus()
    End Sub

    Private Sub txtForNot_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtForNot.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Pads to the box's MaxLength, so with a length of 4 "12" becomes "0012". An empty box
            ' stays empty, and the focus moves on anyway.
            If Len(txtForNot.Text) > 0 Then txtForNot.Text = StrDup(txtForNot.MaxLength - Len(txtForNot.Text), "0") & txtForNot.Text
            txtLimCta.Focus()
        End If
    End Sub

    Private Sub txtLimCta_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtLimCta.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtNomCom.Focus()
    End Sub

    ''' <summary>The code boxes take digits only; Enter, Tab and Escape stay out of the text (as txtTabIni_KeyPress).</summary>
    Private Sub txtDigitos_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtTabPag.KeyPress, txtLoc.KeyPress, txtForNot.KeyPress
        ' Enter, Tab and Escape are swallowed so they insert nothing; moving the focus is left to
        ' the KeyDown handlers. Backspace passes as a control character.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>The limit per account takes an amount: digits and one point.</summary>
    Private Sub txtLimCta_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtLimCta.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = "."c AndAlso Not txtLimCta.Text.Contains("."))) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>A click on a terminal in the grid reads it into the form.</summary>
    Private Sub grdPos_Click(ByVal sender As Object, ByVal e As EventArgs) Handles grdPos.Click
        ' Leaves when nothing is selected, the grid was never filled, or the index lies past the
        ' view.
        If grdPos.CurrentRowIndex < 0 OrElse davPos Is Nothing OrElse grdPos.CurrentRowIndex >= davPos.Count Then Exit Sub
        txtCve.Text = davPos(grdPos.CurrentRowIndex)("aCve").ToString.Trim
        ' Set before Leer_Pos, which uses strCvePos as its query key.
        strCvePos = txtCve.Text
        Leer_Pos()
    End Sub
End Class
