' Sets up the point-of-sale terminal form on load and runs the lookups for a terminal code and a
' starting board code as they are typed. Load fills the fields and grid first, then clears bLoad,
' which both TextChanged handlers check so that only later input starts a lookup. Each code box
' accepts only digits, pads its value with leading zeros on Enter or Down, and runs its lookup
' once the text reaches the box's MaxLength. When a terminal is found, the cut button and the
' duplicate check box are enabled; in either case the code box is then locked and the edit fields
' are activated.
Partial Public Class frmPdv_AltaPos
    Inherits System.Windows.Forms.Form

    Private Sub frmPdv_AltaPos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Inicializar_Campos()

        Exhibe_grid()

        ' bLoad is cleared only after the fields and grid are filled, so text set during
        ' initialisation starts no terminal or board lookup.
        bLoad = False

        lblAut.Text = mPosAut
        lblTab.Text = mTabAut
        lblCel.Text = mCelAut

        Carga_controles()
        Autoriza_Opciones()
        Autoriza_botones()
        Cargar_combo()

        If mRes = 1 Then

            Dim clase As New claseResizeForm

            clase.ResizeForm(Me, mWidht, mHeight)

            ' mGrd is assigned before ResizeGrid, which takes no grid argument.
            mGrd = grdPos

            clase.ResizeGrid()

            Me.CenterToScreen()

        End If

        Dim clase2 As New claseLogoSierra

        clase2.clase_ExhibeLogo()

        ' A failure reading the logo or the icon is swallowed, and the form keeps its default
        ' picture and icon.
        Try
            PicLogo.Image = clase2.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = clase2.clase_icon
        Catch ex As Exception

        End Try

        Asigna_Plataforma()

        Me.ActiveControl = txtCve
        txtCve.Focus()

    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged

        If bLoad = False Then

            ' The lookup runs only on a complete code; shorter text, including the empty text set
            ' after a rejection, does nothing.
            If Len(Me.txtCve.Text) = Me.txtCve.MaxLength Then

                strCvePos = Me.txtCve.Text

                ' Code "00" is rejected and cleared, and the box stays enabled so another code can
                ' be entered.
                If strCvePos = "00" Then

                    Beep()

                    ErrorProv.SetError(txtCve, "Terminal POS " & strCvePos & " inválida...")

                    txtCve.Text = ""
                    txtCve.Focus()

                    Exit Sub

                Else

                    ErrorProv.SetError(txtCve, "")

                End If

                lblEmp.Visible = False
                lblPlu.Visible = False

                Leer_Pos()

                cmbPos.Enabled = True

                If bolExistePos = True Then
                    Me.CortarToolStripButton.Enabled = True
                    Me.chkDup.Visible = True
                Else
                    Me.CortarToolStripButton.Enabled = False
                    Me.chkDup.Visible = False
                End If

                Me.GuardarToolStripButton.Enabled = True

                ' The code box is locked once a terminal is loaded, so its code cannot change
                ' while its fields are being edited.
                Me.txtCve.Enabled = False

                ActivarInactivar_Campos(True)

                Verificar_PosMant()

                ' Character 48 of mVecPdv controls chkImpSvrImp; any value other than "1" also
                ' unchecks it.
                If Mid(mVecPdv, 48, 1) = "1" Then
                    chkImpSvrImp.Enabled = True
                Else
                    chkImpSvrImp.Checked = False
                    chkImpSvrImp.Enabled = False
                End If

                lblPluX.Text = txtCve.Text & "  " & txtDes.Text

                Me.txtDes.Focus()

            End If

        End If

    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) Then

                ' Pads to two digits, so "5" becomes "05"; setting Text raises TextChanged, which
                ' runs the lookup if the new length equals MaxLength.
                txtCve.Text = StrDup(2 - Len(txtCve.Text), "0") & txtCve.Text

                txtDes.Focus()

            Else

                Me.txtCve.Focus()

            End If

        End If

    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress


        ' Enter, Tab and Escape are marked handled so they add nothing to the text; digits and
        ' other control keys such as Backspace pass through, and all other keys are dropped.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else

            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            Else

                e.Handled = True

            End If

        End If


    End Sub

    Private Sub txtTabIni_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIni.TextChanged

        If bLoad = False Then
            If Len(Me.txtTabIni.Text) = Me.txtTabIni.MaxLength Then

                strCveTab = Me.txtTabIni.Text

                Leer_Tablero()

                ' A missing board keeps its text, so the error stays shown until the code is
                ' edited.
                If bolExisteTab = False Then

                    Beep()

                    ErrorProv.SetError(txtTabIni, "El tablero no existe")

                Else

                    Me.lblTabIni.Text = strNomTab

                    ErrorProv.SetError(txtTabIni, "")

                End If

            End If

        End If

    End Sub

    Private Sub txtTabIni_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTabIni.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' A code that is not empty is padded to three digits and focus moves to txtTabPag.
            ' Otherwise it stays on the box.
            If Len(txtTabIni.Text) > 0 Then

                ' For example, "7" becomes "007" and "42" becomes "042".
                txtTabIni.Text = StrDup(3 - Len(txtTabIni.Text), "0") & txtTabIni.Text

                Me.txtTabPag.Focus()

            Else

                Me.txtTabIni.Focus()

            End If

        End If

    End Sub

    Private Sub txtTabIni_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTabIni.KeyPress

        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else

            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            Else

                e.Handled = True

            End If

        End If

    End Sub

End Class
