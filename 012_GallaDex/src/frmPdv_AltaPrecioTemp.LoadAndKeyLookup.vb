' Sets up a point-of-sale form and handles key-by-key entry of an item code, a board number and a
' count. Load runs the setup routines and clears bLoad, because the TextChanged handlers act only
' while it is False; it then applies resizing, the logo and the icon. When the code reaches
' MaxLength, Proceso_Cve rejects the prefix 97, looks the item up through Leer_Plu and
' bolExistePlu, and turns parameter controls on or off by prefix. With chkAut checked, Enter or
' Down in the count box saves the current grid row through Proceso_grabar, then moves to the next
' row of davPlu and reloads the code box.
Option Explicit On
Partial Public Class frmPdv_AltaPrecioTemp
    Inherits System.Windows.Forms.Form

#Region "Load"
    Private Sub frmPdv_AltaPrecioTemp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar_Campos()
        chkAut.Checked = False
        Exhibe_Plu()
        ' bLoad is cleared only after Exhibe_Plu, so any text that routine writes into txtCve or
        ' txtTab cannot start a lookup through the TextChanged handlers.
        bLoad = False
        Carga_controles()
        Autoriza_Opciones()
        Autoriza_botones()
        ' Resizing happens only when mRes is 1, using mWidht and mHeight; grdPlu is stored in mGrd
        ' just before ResizeGrid is called.
        If mRes = 1 Then
            Dim myResize As New claseResizeForm
            myResize.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdPlu
            myResize.ResizeGrid()
            Me.CenterToScreen()
        End If
        Dim Logo As New claseLogoSierra
        Logo.clase_ExhibeLogo()
        ' A failure to get the logo image or the icon is swallowed, and the form keeps its default
        ' image or icon instead of failing to open.
        Try
            Me.PicLogo.Image = Logo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = Logo.clase_icon
        Catch ex As Exception

        End Try
        txtCve.Focus()
    End Sub
#End Region

#Region "Plu"
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad = False Then
            ' The lookup fires only when the text length equals MaxLength, which includes the
            ' moment txtCve_KeyDown pads a shorter code with trailing spaces.
            If Len(txtCve.Text) = txtCve.MaxLength Then
                Proceso_Cve()
            End If
        End If

    End Sub
    Private Sub Proceso_Cve()
        ErrorProv.SetError(txtCve, "")
        ' Codes starting with 97 stop here with an error mark. The save button and the field
        ' locking below are left unchanged.
        If Mid(txtCve.Text, 1, 2) = "97" Then
            Beep()
            ErrorProv.SetError(txtCve, "Reservado por el sistema")
            Exit Sub
        Else
            Leer_Plu()
            ' bolExistePlu is set by Leer_Plu. A missing item keeps txtCve editable and focused so
            ' the code can be retyped.
            If bolExistePlu = True Then
                CortarToolStripButton.Enabled = True
                ErrorProv.SetError(txtCve, "")
            Else
                Beep()
                ErrorProv.SetError(txtCve, "No existe el plu")
                txtCve.Focus()
                Exit Sub
            End If
        End If
        GuardarToolStripButton.Enabled = True
        txtCve.Enabled = False
        txtNomL.Enabled = False
        txtNomC.Enabled = False
        ' A padded code such as "123  " trims to three characters, so every parameter control is
        ' disabled and focus goes to the grid; only five-character codes reach the prefix rules.
        If Len(txtCve.Text.Trim) <> 5 Then
            Habilitar_False()
            grdPlu.Focus()
            Exit Sub
        End If

        'HABILITAR PARAMETROS PARA EL TIPO DE PLU
        '--------------------------------------------------------------------------------------------
        Select Case Mid(txtCve.Text, 1, 2)
            Case "89"
                Habilitar_False()
                'tablero de promociones
                lblTabMod.Text = "Tablero de Plus"
                txtTab.Enabled = False
                chkMod.Checked = False
                txtInv.Enabled = False
                txtTabIva.Enabled = False
            Case Else
                ' Every other code starting with 9 gets all parameter controls disabled and chkMod
                ' cleared; the inner Select blocks change nothing.
                If Mid(txtCve.Text, 1, 1) = "9" Then
                    Habilitar_False()
                    'grupo de modificadores
                    chkMod.Checked = False
                    Select Case Mid(txtCve.Text, 1, 5)
                        Case "91102", "91100", "91200", "91500", "91000"
                            'PLUS DE INGRESO  UTILIDAD O PAGO DE UTILIDAD
                    End Select
                    Select Case Mid(txtCve.Text, 1, 3)
                        Case "943" 'SI EL PLU ES DE DESCUENTO NO DEBE RESTAR
                    End Select
                Else
                    Select Case Mid(txtCve.Text, 1, 5)
                        ' 88990 sets chkMod and 88991 clears it, even though Habilitar_False has
                        ' just disabled that checkbox.
                        Case "88990"
                            Habilitar_False()
                            chkMod.Checked = True
                            'grupo de modificadores FORZADOS
                        Case "88991"
                            Habilitar_False()
                            chkMod.Checked = False
                            'grupo de modificadores SELECCIONABLES
                        Case "88999"
                            Habilitar_False()
                            'Plus login
                        Case Else
                            Select Case Mid(txtCve.Text, 1, 4)
                                ' 8895 keeps the price frame and the boxes txtPre4 to txtPre9
                                ' disabled.
                                Case "8895"
                                    Habilitar_False()
                                    fraPrecios.Enabled = False
                                    txtPre4.Enabled = False
                                    txtPre5.Enabled = False
                                    txtPre6.Enabled = False
                                    txtPre7.Enabled = False
                                    txtPre8.Enabled = False
                                    txtPre9.Enabled = False
                                    'Plus logout
                                Case "8896"
                                    ' 8896 re-enables the price frame and relabels the first three
                                    ' price boxes as Precio, Minutos and Adicionales, while
                                    ' txtPre4 to txtPre9 stay disabled.
                                    Habilitar_False()
                                    fraPrecios.Enabled = True
                                    lblPre1.Text = "Precio"
                                    lblPre2.Text = "Minutos"
                                    lblPre3.Text = "Adicionales"
                                    txtPre4.Enabled = False
                                    txtPre5.Enabled = False
                                    txtPre6.Enabled = False
                                    txtPre7.Enabled = False
                                    txtPre8.Enabled = False
                                    txtPre9.Enabled = False
                                    'Plus Hora Feliz
                                Case "8897"
                                    Habilitar_False()
                                    'Plus logout
                                Case "8898"
                                    Habilitar_False()
                                ' Any other code, for example 12345, gets the four parameter
                                ' controls disabled but the price frame enabled, so only prices
                                ' can be edited.
                                Case Else
                                    txtTab.Enabled = False
                                    chkMod.Enabled = False
                                    txtInv.Enabled = False
                                    txtTabIva.Enabled = False
                                    fraPrecios.Enabled = True
                            End Select
                    End Select
                End If
        End Select
        ' Focus moves to the first price for every five-character code, whatever the frame's
        ' state.
        txtPre1.Focus()
    End Sub
    ''' <summary>
    ''' Disables the board, modifier, inventory and tax-board controls together with the price
    ''' frame; callers re-enable single controls afterwards.
    ''' </summary>
    Private Sub Habilitar_False()
        txtTab.Enabled = False
        chkMod.Enabled = False
        txtInv.Enabled = False
        txtTabIva.Enabled = False
        fraPrecios.Enabled = False
    End Sub
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Enter or Down on an empty code keeps focus there. Otherwise the trimmed code is padded
        ' with trailing spaces to five characters, so "12" becomes "12   ".
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) = 0 Then
                txtCve.Focus()
                Exit Sub
            Else
                txtCve.Text = txtCve.Text.Trim & StrDup(5 - Len(txtCve.Text.Trim), " ")
            End If
        End If
    End Sub
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape are marked handled so that they put nothing into the box; after
        ' that, only digit and control characters are accepted.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub
#End Region

#Region "Tablero"
    Private Sub txtTab_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab.TextChanged
        If bLoad = False Then
            If Len(txtTab.Text) = txtTab.MaxLength Then
                ' Leer_Tablero sets bolExisteTab. A missing board only shows an error mark and
                ' does not block the rest of the form.
                Leer_Tablero()
                If bolExisteTab = False Then
                    Beep()
                    ErrorProv.SetError(txtTab, "El tablero no existe")
                Else
                    ErrorProv.SetError(txtTab, "")
                End If
            End If
        End If
    End Sub
    Private Sub txtTab_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' A board number that is not empty is padded to three digits; an empty one keeps focus.
            If Len(txtTab.Text) > 0 Then
                ' Pads with leading zeros to three characters, so "7" becomes "007"; the changed
                ' text fires txtTab_TextChanged again.
                txtTab.Text = StrDup(3 - Len(txtTab.Text), "0") & txtTab.Text
            Else
                txtTab.Focus()
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same key filter as the code box: Enter, Tab and Escape are swallowed, and only
    ''' digits and control characters get through.
    ''' </summary>
    Private Sub txtTab_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTab.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub
#End Region

#Region "Inventario"
    Private Sub txtInv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInv.KeyDown
        Dim bolIncPlu As Boolean = True
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' In automatic mode, a code box that does not hold five characters after trimming ends
            ' the run with a message.
            If chkAut.Checked = True Then
                Try
                    strCvePlu = txtCve.Text.Trim
                Catch ex As Exception
                    strCvePlu = ""
                End Try
                If Len(strCvePlu) <> 5 Then
                    Beep()
                    MessageBox.Show("Fin de actualización automática.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtCve.Focus()
                    Exit Sub
                End If
            End If
            Try
                ' Text that cannot be converted, such as an empty box or "abc", gives a count of 0
                ' instead of an error.
                intInv = CInt(txtInv.Text)
            Catch ex As Exception
                intInv = 0
            End Try
            ' With chkAut cleared, focus stays in the count box. The Case bolIncPlu branch matches
            ' True, so only an automatic run goes on past this Select.
            Select Case chkAut.Checked
                Case False
                    txtInv.Focus()
                    Exit Sub
                Case bolIncPlu
                Case Else
                    Exit Sub
            End Select

            ' Automatic run: save the current row's count, then move to the next row and load its
            ' code. The save must come before the row index changes so the count goes to the item
            ' it was entered for. On the last row the count is saved and the run ends with a
            ' message.
            If grdPlu.CurrentRowIndex <> davPlu.Count - 1 Then
                Try
                    strPluX = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim
                Catch ex As Exception
                    strPluX = ""
                End Try
                ' A row whose aCve is not five characters is skipped without saving: the grid
                ' moves down one row, errors while moving are swallowed, and txtCve is not
                ' reloaded.
                If Len(strPluX) = 5 Then
                    Proceso_grabar()
                    grdPlu.UnSelect(grdPlu.CurrentRowIndex)
                    grdPlu.CurrentRowIndex = grdPlu.CurrentRowIndex + 1
                    grdPlu.Select(grdPlu.CurrentRowIndex)
                    ' Setting txtCve.Text fires txtCve_TextChanged, which looks up the new row's
                    ' item when the length matches MaxLength.
                    txtCve.Text = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim
                    txtInv.Focus()
                Else
                    Try
                        grdPlu.UnSelect(grdPlu.CurrentRowIndex)
                        grdPlu.CurrentRowIndex = grdPlu.CurrentRowIndex + 1
                    Catch ex As Exception

                    End Try
                End If
            Else
                Try
                    strPluX = davPlu.Item(grdPlu.CurrentRowIndex).Item("aCve").ToString.Trim
                Catch ex As Exception
                    strPluX = ""
                End Try
                ' On the last row the save happens only for a five-character key, and the
                ' end-of-list message is shown either way.
                If Len(strPluX) = 5 Then
                    Proceso_grabar()
                End If
                Beep()
                MessageBox.Show("Fin de lista...", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
#End Region

End Class
