' Backs a point-of-sale terminal setup form with option checkboxes, lookup menus and permission
' and license checks. Many checkbox handlers keep pairs of options mutually exclusive, or show,
' enable or clear the controls that depend on them. Lookup menu items open a modal search form and
' read the chosen key from a shared variable (mCveTab, mCveEmp, mCvePlu) only after it closes. The
' readers open a form-level connection from modstrcnnBDPdv, fill or read, and close it in Finally.
' Order matters: Carga_controles must fill ctrlMenu before Autoriza_Opciones, and Exhibe_Tpo
' (through Cargar_combo) must load davTpo before Asigna_Plataforma.
Imports System.Data.SqlClient
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports ZXing

Partial Public Class frmPdv_AltaPos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the board lookup modally, and the selection comes back through the shared mCveTab, so
    ''' it is read only after ShowDialog returns. An empty mCveTab means nothing was picked:
    ''' txtTabIni keeps its text and gets focus.
    ''' </summary>
    Private Sub ConsultarTablerosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarTablerosToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmPdv_ConsultarTab_ As New frmPdv_ConsultarTab
        frmPdv_ConsultarTab_.ShowDialog()
        frmPdv_ConsultarTab_.Dispose()

        If mCveTab = "" Then
            txtTabIni.Focus()
        Else
            txtTabIni.Text = mCveTab
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same board lookup as the menu item above, but the chosen key goes into txtTabPag instead of
    ''' txtTabIni.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmPdv_ConsultarTab_ As New frmPdv_ConsultarTab
        frmPdv_ConsultarTab_.ShowDialog()
        frmPdv_ConsultarTab_.Dispose()

        If mCveTab = "" Then
            txtTabPag.Focus()
        Else
            txtTabPag.Text = mCveTab
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the current user's number and trimmed name, plus the form-level strTipo and
    ''' strActividad, into claRegSeg and then records them. Callers must set strTipo and
    ''' strActividad before calling.
    ''' </summary>
    Public Sub Registra_seguridad()

        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()

    End Sub

    ''' <summary>
    ''' chkSolTarEnt and chkHueReq exclude each other. Clearing the other box fires its handler, but
    ''' that handler does nothing while its box is unchecked, so the events do not loop.
    ''' </summary>
    Private Sub chkSolTarEnt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSolTarEnt.CheckedChanged
        If chkSolTarEnt.Checked() = True Then
            chkHueReq.Checked = False
        End If
    End Sub

    Private Sub chkHueReq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHueReq.CheckedChanged
        If chkHueReq.Checked() = True Then
            chkSolTarEnt.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Fills slots 1 to 4 of ctrlMenu. Autoriza_Opciones indexes this array with intJ, so this must
    ''' run first, and the slot order must match its Select Case.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = ConsultarTerminalesPOSToolStripMenuItem
        ctrlMenu(2) = ToolStripMenuItem1
        ctrlMenu(3) = ConsultarLocalizacionesToolStripMenuItem
        ctrlMenu(4) = ConsultarTablerosToolStripMenuItem
    End Sub

    ''' <summary>
    ''' For each menu slot, picks a position in the modOpciones permission string and lets
    ''' Autoriza_opcion enable or disable that item. Slots 2 and 4 both use position 22, so they are
    ''' always enabled together. Only slots 1 to 4 have cases, and any higher intJ up to intMaxOpc
    ''' does nothing.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 24
                    Autoriza_opcion()
                Case 2
                    intAut = 22
                    Autoriza_opcion()
                Case 3
                    intAut = 23
                    Autoriza_opcion()
                Case 4
                    intAut = 22
                    Autoriza_opcion()
            End Select
        Next intJ
    End Sub

    ''' <summary>
    ''' Mid is 1-based: if the 24th character of modOpciones is "1", slot 1 is enabled. Any other
    ''' character disables it, and so does a position past the end of the string, because Mid then
    ''' returns an empty string.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    Private Sub Autoriza_botones()
    End Sub

    ''' <summary>
    ''' On Enter or Down arrow, an empty txtDup sends focus back to txtCve. Otherwise the key is
    ''' left-padded with zeros to two characters before moving to txtDes, e.g. "7" becomes "07". The
    ''' padding changes the text, so txtDup_TextChanged runs again with the full-length key.
    ''' </summary>
    Private Sub txtDup_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDup.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtDup.Text) = 0 Then
                txtCve.Focus()
            Else
                txtDup.Text = StrDup(2 - Len(txtDup.Text), "0") + txtDup.Text
                txtDes.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swallows Enter, Tab and Escape characters so they are never inserted. Accepts only digits
    ''' and control characters such as Backspace, and rejects everything else.
    ''' </summary>
    Private Sub txtDup_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDup.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while bLoad is set. Once the text reaches MaxLength, it is treated as the key
    ''' of the copy: Leer_Pos sets bolExistePos for strCvePos. A key that is taken flags txtDup and
    ''' keeps focus there. A free key re-enables Save and Cut, which chkDup disabled, clears the
    ''' error and blanks txtDes for the new description.
    ''' </summary>
    Private Sub txtDup_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDup.TextChanged
        If Not bLoad Then
            If Len(txtDup.Text) = txtDup.MaxLength Then
                strCvePos = txtDup.Text
                Leer_Pos()
                If bolExistePos = True Then
                    Beep()
                    ErrorProv.SetError(txtDup, "La terminal " + strCvePos + " ya existe...")
                    txtDup.Focus()
                Else
                    GuardarToolStripButton.Enabled() = True
                    CortarToolStripButton.Enabled() = True
                    ErrorProv.SetError(txtDup, "")
                    txtDes.Text = ""
                    txtDes.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles duplicate mode. Checking shows the key box, locks grdPos and disables Save and Cut,
    ''' with bolExistePos False, until txtDup_TextChanged finds an unused key. Unchecking restores
    ''' normal editing with bolExistePos True. Both branches clear txtDup first, so a key from an
    ''' earlier attempt is never reused.
    ''' </summary>
    Private Sub chkDup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDup.CheckedChanged
        Select Case chkDup.Checked
            Case False
                txtDup.Text = ""
                PicDup.Visible = False
                txtDup.Visible = False
                grdPos.Enabled = True
                GuardarToolStripButton.Enabled = True
                CortarToolStripButton.Enabled = True
                bolExistePos = True
                txtDes.Focus()
            Case True
                txtDup.Text = ""
                PicDup.Visible = True
                txtDup.Visible = True
                grdPos.Enabled = False
                GuardarToolStripButton.Enabled = False
                CortarToolStripButton.Enabled = False
                bolExistePos = False
                txtDup.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' chkExhMod and chkImpCons are mutually exclusive in the same one-way way as the pair above.
    ''' </summary>
    Private Sub chkExhMod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExhMod.CheckedChanged
        If chkExhMod.Checked = True Then
            chkImpCons.Checked = False
        End If
    End Sub

    Private Sub chkImpCons_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkImpCons.CheckedChanged
        If chkImpCons.Checked = True Then
            chkExhMod.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Reloads the type list through Exhibe_Tpo and adds each trimmed aDes to cmbTpo. A row whose
    ''' description cannot be trimmed, such as a null, throws and is skipped by the empty Catch. The
    ''' combo can then hold fewer items than davTpo, and its indexes need not match row indexes.
    ''' </summary>
    Private Sub Cargar_combo()
        Exhibe_Tpo()
        For intI = 0 To davTpo.Count - 1
            Try
                strTpoX = davTpo.Item(intI).Item("aDes").Trim
                cmbTpo.Items.Add(strTpoX)
            Catch ex As Exception

            End Try
        Next intI
    End Sub

    ''' <summary>
    ''' Clears dasTpo first so a refill does not append rows to the previous load, then fills it
    ''' from vwTpo and points davTpo at its default view. On an error the message is shown and
    ''' davTpo keeps whatever it referenced before. Finally always closes and disposes the
    ''' connection and adapter.
    ''' </summary>
    Private Sub Exhibe_Tpo()
        Try
            dasTpo.Clear()

            cnnBDTpo.ConnectionString = modstrcnnBDPdv
            cnnBDTpo.Open()

            strTpo = "SELECT * from vwTpo"

            dapTpo.SelectCommand = New SqlCommand(strTpo, cnnBDTpo)
            dapTpo.Fill(dasTpo, "tabTpo")

            If dasTpo IsNot Nothing Then
                davTpo = dasTpo.Tables("tabTpo").DefaultView
            End If

        Catch ex1 As Exception
            MessageBox.Show(ex1.Message.ToString)
        Finally
            dapTpo.Dispose()
            cnnBDTpo.Close()
            cnnBDTpo.Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' chkQrCode depends on chkImpCodBar: checking QR forces barcode printing on, so QR can never
    ''' be on while barcode printing is off.
    ''' </summary>
    Private Sub chkQrCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkQrCode.CheckedChanged
        If chkQrCode.Checked = True Then
            chkImpCodBar.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The reverse rule: turning barcode printing off also turns QR off.
    ''' </summary>
    Private Sub chkImpCodBar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkImpCodBar.CheckedChanged
        If chkImpCodBar.Checked = False Then
            chkQrCode.Checked = False
        End If
    End Sub

    Private Sub chkCtaAlf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCtaAlf.CheckedChanged
        Verificar_CtaAlfa()
    End Sub

    ''' <summary>
    ''' chkExhTec is usable only while chkCtaAlf is checked. Unchecking chkCtaAlf also clears
    ''' chkExhTec, so no disabled box stays selected.
    ''' </summary>
    Private Sub Verificar_CtaAlfa()
        If chkCtaAlf.Checked = True Then
            chkExhTec.Enabled = True
        Else
            chkExhTec.Checked = False
            chkExhTec.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' chkPosMant is allowed only when the first cmbPos entry (index 0) is selected. Any other
    ''' entry, or no selection (-1), unchecks and disables it.
    ''' </summary>
    Private Sub Verificar_PosMant()
        If cmbPos.SelectedIndex = 0 Then
            chkPosMant.Enabled = True
        Else
            chkPosMant.Checked = False
            chkPosMant.Enabled = False

        End If
    End Sub

    Private Sub cmbPos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPos.SelectedIndexChanged
        Verificar_PosMant()
    End Sub

    ''' <summary>
    ''' chkAdmMes and chkVtaTel exclude each other. The warning appears only if the other box was
    ''' already checked, and the other box is then cleared. Its handler then does nothing because it
    ''' is unchecked.
    ''' </summary>
    Private Sub chkAdmMes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdmMes.CheckedChanged
        If chkAdmMes.Checked = True Then
            If chkVtaTel.Checked = True Then
                Beep()
                MessageBox.Show("Se inactivará ventas por teléfono", "Aviso...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            chkVtaTel.Checked = False
        End If
    End Sub

    Private Sub chkVtaTel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVtaTel.CheckedChanged
        If chkVtaTel.Checked = True Then
            If chkAdmMes.Checked = True Then
                Beep()
                MessageBox.Show("Se inactivará administrador de mesas", "Aviso...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            chkAdmMes.Checked = False
        End If
    End Sub

    Private Sub chkPropInc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPropInc.CheckedChanged
        Verificar_PropInc()
    End Sub

    ''' <summary>
    ''' Shows txtPropInc only while chkPropInc is checked. Unchecking also empties it, so a
    ''' previously typed key is not kept.
    ''' </summary>
    Private Sub Verificar_PropInc()
        Select Case chkPropInc.Checked
            Case False
                txtPropInc.Text = ""
                txtPropInc.Visible = False
            Case True
                txtPropInc.Visible = True

        End Select
    End Sub

    Private Sub Leer_Plu()
        Try
            bolExistePlu = False
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()

            strPlu = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = @Cve"
            cmdPlu = New SqlCommand(strPlu, cnnBDPlu)
            cmdPlu.Parameters.AddWithValue("@Cve", txtPropInc.Text)
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand.Parameters.AddWithValue("@Cve", txtPropInc.Text)

            darPlu = cmdPlu.ExecuteReader

            If darPlu.HasRows Then
                If darPlu.Read Then
                    bolExistePlu = True
                End If
            End If
        Catch ex1 As Exception
            MessageBox.Show(ex1.Message.ToString)
        Finally
            ' Releases the command, adapter, reader and connection in that order. The Nothing
            ' checks avoid a second exception when the failure happened before the command or
            ' reader existed.
            If Not cmdPlu Is Nothing Then cmdPlu.Dispose()
            dapPlu.Dispose()
            If Not darPlu Is Nothing Then darPlu.Close()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The backup-server option needs character 7 of mAutPdv to be "1". Without it, the box is
    ''' reverted and an error is flagged. With it, checking the box counts other terminals already
    ''' marked as backup server. Any match means another terminal holds the role, so the box is
    ''' reverted and the local marker file removed. A null or failed count counts as zero, so the
    ''' check is accepted.
    ''' </summary>
    Private Sub chkBakSvr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBakSvr.CheckedChanged
        If Mid(mAutPdv, 7, 1) = "1" Then
            If chkBakSvr.Checked = True Then
                cnnBDSum.ConnectionString = modstrcnnBDPdv
                cnnBDSum.Open()

                ' SUBSTRING in SQL is 1-based, so this tests the 102nd character of PdvPos_Vec
                ' against the PreparaStr("1") literal. The current terminal, txtCve, is excluded
                ' so that it does not block itself.
                strSum = "SELECT COUNT(PdvPos_Cve) FROM PdvPos WHERE SUBSTRING(PdvPos_Vec,102,1) = " + PreparaStr("1") + " AND NOT PdvPos_Cve = @Cve"
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                cmdSum.Parameters.AddWithValue("@Cve", txtCve.Text)

                Try
                    Dim dbSum As Object = cmdSum.ExecuteScalar

                    If IsDBNull(dbSum) Then
                        intPosSvr = 0
                    Else
                        intPosSvr = CInt(dbSum)
                    End If
                Catch ex As Exception
                    intPosSvr = 0
                End Try

                If intPosSvr > 0 Then
                    Beep()
                    MessageBox.Show("Ya está asignada una terminal como servidor de respaldo.", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    chkBakSvr.Checked = False
                    Try
                        ' Removes this machine's marker file. The path is built from the drive of
                        ' the current directory, e.g. a current directory of "D:\Apps" gives
                        ' "D:\SybeDex\Pdv\PosBak.txt".
                        IO.File.Delete(Mid(CurDir(), 1, 2) + "\" + "SybeDex\Pdv" + "\" + "PosBak.txt")
                    Catch ex As Exception

                    End Try
                End If

                cnnBDSum.Close()
                cnnBDSum.Dispose()
            End If
        Else
            Beep()
            chkBakSvr.Checked = False
            ErrorProv.SetError(chkBakSvr, "Esta opción requiere licencia")
        End If
    End Sub

    ''' <summary>
    ''' Mirrors chkBakSvr onto the PosBak.txt marker on the current directory's drive. Checked
    ''' creates the file and closes its stream at once, so no handle stays open. Unchecked deletes
    ''' it. File errors, such as a missing SybeDex\Pdv folder, are ignored.
    ''' </summary>
    Private Sub Verificar_PosBak()
        If chkBakSvr.Checked = True Then
            Try
                IO.File.Create(Mid(CurDir(), 1, 2) + "\" + "SybeDex\Pdv" + "\" + "PosBak.txt").Close()
            Catch ex As Exception

            End Try
        Else
            Try
                IO.File.Delete(Mid(CurDir(), 1, 2) + "\" + "SybeDex\Pdv" + "\" + "PosBak.txt")
            Catch ex As Exception

            End Try
        End If
    End Sub


    ''' <summary>
    ''' chkLogo is offered only when chkRetro is checked. Hiding it also clears it, so no hidden
    ''' logo option stays on.
    ''' </summary>
    Private Sub chkRetro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRetro.CheckedChanged
        Select Case chkRetro.Checked
            Case False
                chkLogo.Checked = False
                chkLogo.Visible = False

            Case True
                chkLogo.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' The kiosk option needs character 9 of mAutPdv to be "1". Without it, the box is reverted and
    ''' an error is flagged. With it, the employee and PLU labels are shown while checked, and
    ''' hidden and emptied when unchecked, so no key is kept. lblEmp is given focus on every path.
    ''' </summary>
    Private Sub chkKio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKio.CheckedChanged
        If Mid(mAutPdv, 9, 1) = "1" Then
            Select Case chkKio.Checked()
                Case False
                    lblEmp.Visible = False
                    lblEmp.Text = ""
                    lblPlu.Visible = False
                    lblPlu.Text = ""
                Case True
                    lblEmp.Visible = True
                    lblPlu.Visible = True
            End Select
        Else
            Beep()
            chkKio.Checked = False
            ErrorProv.SetError(chkKio, "Esta opción requiere licencia")
        End If
        lblEmp.Focus()
    End Sub

    ''' <summary>
    ''' Employee lookup: the chosen key arrives in mCveEmp after the dialog closes. A non-empty key
    ''' fills lblEmp and clears its error flag. An empty key leaves lblEmp unchanged.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmPdv_ConsultarEmp_ As New frmPdv_ConsultarEmp2
        frmPdv_ConsultarEmp_.ShowDialog()

        frmPdv_ConsultarEmp_.Dispose()

        Cursor.Current = Cursors.Default

        If mCveEmp = "" Then
        Else
            lblEmp.Text = mCveEmp
            ErrorProv.SetError(lblEmp, "")
        End If

    End Sub

    ''' <summary>
    ''' Custom base buttons can be turned on only if vwBas returns at least one row, and Leer_vwBas
    ''' rereads the view every time the box is checked. Zero rows clears the box with an error. So
    ''' does a read error, because davBas is then an empty DataView.
    ''' </summary>
    Private Sub chkBtnBasPer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBtnBasPer.CheckedChanged
        If chkBtnBasPer.Checked Then
            Leer_vwBas()
            If davBas.Count = 0 Then
                Beep()
                ErrorProv.SetError(chkBtnBasPer, "Debe dar de alta botones personalizados")
                chkBtnBasPer.Checked = False
            Else
                ErrorProv.SetError(chkBtnBasPer, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a new DataSet on every call and exposes the vwBas table as datBas and davBas, which
    ''' chkBtnBasPer reads right after this returns. On an error, davBas is replaced by an empty
    ''' view, so callers always see a view, never a stale one.
    ''' </summary>
    Private Sub Leer_vwBas()

        Try
            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()
            strBas = "SELECT * FROM vwBas "

            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")
            datBas = dasBas.Tables("tabBas")

            If dasBas IsNot Nothing Then
                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView
            End If

        Catch ex1 As Exception
            davBas = New DataView
            MessageBox.Show(ex1.Message.ToString)
        Finally
            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try

    End Sub

    Private Sub chkImpQRc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkImpQRc.CheckedChanged

    End Sub

    ''' <summary>
    ''' chkQrcta and chkCbCta are mutually exclusive: checking one clears the other.
    ''' </summary>
    Private Sub chkQrcta_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkQrcta.CheckedChanged
        If chkQrcta.Checked = True Then
            chkCbCta.Checked = False
        End If
    End Sub

    Private Sub chkCbCta_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCbCta.CheckedChanged
        If chkCbCta.Checked = True Then
            chkQrcta.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Unchecking chkPlat also clears chkExhPlat. In both states chkExhPlat ends up hidden.
    ''' </summary>
    Private Sub chkPlat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlat.CheckedChanged
        Select Case chkPlat.Checked()
            Case False
                chkExhPlat.Checked = False
                chkExhPlat.Visible = False
            Case True
                chkExhPlat.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' For each davTpo row whose aCve is 1 to 9, sets the matching chkTv box's tooltip to the
    ''' trimmed description. Other keys are ignored, and a row whose description throws on Trim is
    ''' skipped. davTpo must already be loaded. Then Asignar_fraPlat decides which boxes are usable.
    ''' </summary>
    Private Sub Asigna_Plataforma()
        For intI = 0 To davTpo.Count - 1
            Try
                Select Case davTpo.Item(intI).Item("aCve")
                    Case 1
                        ToolTip1.SetToolTip(chkTv1, davTpo.Item(intI).Item("aDes").Trim)
                    Case 2
                        ToolTip1.SetToolTip(chkTv2, davTpo.Item(intI).Item("aDes").Trim)
                    Case 3
                        ToolTip1.SetToolTip(chkTv3, davTpo.Item(intI).Item("aDes").Trim)
                    Case 4
                        ToolTip1.SetToolTip(chkTv4, davTpo.Item(intI).Item("aDes").Trim)
                    Case 5
                        ToolTip1.SetToolTip(chkTv5, davTpo.Item(intI).Item("aDes").Trim)
                    Case 6
                        ToolTip1.SetToolTip(chkTv6, davTpo.Item(intI).Item("aDes").Trim)
                    Case 7
                        ToolTip1.SetToolTip(chkTv7, davTpo.Item(intI).Item("aDes").Trim)
                    Case 8
                        ToolTip1.SetToolTip(chkTv8, davTpo.Item(intI).Item("aDes").Trim)
                    Case 9
                        ToolTip1.SetToolTip(chkTv9, davTpo.Item(intI).Item("aDes").Trim)
                End Select
            Catch ex As Exception

            End Try
        Next intI

        Asignar_fraPlat()

    End Sub

    ''' <summary>
    ''' Disables all nine boxes, then enables only those whose aCve has a non-empty trimmed
    ''' description. Example: a row with aCve 3 and aDes of only spaces trims to "", so chkTv3 stays
    ''' disabled. A null description is caught as "", with the same result, and a key with no row
    ''' stays disabled.
    ''' </summary>
    Private Sub Asignar_fraPlat()
        chkTv1.Enabled = False
        chkTv2.Enabled = False
        chkTv3.Enabled = False
        chkTv4.Enabled = False
        chkTv5.Enabled = False
        chkTv6.Enabled = False
        chkTv7.Enabled = False
        chkTv8.Enabled = False
        chkTv9.Enabled = False

        For intI = 0 To davTpo.Count - 1
            Try
                strDes = davTpo.Item(intI).Item("aDes").Trim
            Catch ex As Exception
                strDes = ""
            End Try
            Try
                Select Case davTpo.Item(intI).Item("aCve")
                    Case 1
                        If strDes = "" Then
                        Else
                            chkTv1.Enabled = True
                        End If
                    Case 2
                        If strDes = "" Then
                        Else
                            chkTv2.Enabled = True
                        End If
                    Case 3
                        If strDes = "" Then
                        Else
                            chkTv3.Enabled = True
                        End If
                    Case 4
                        If strDes = "" Then
                        Else
                            chkTv4.Enabled = True
                        End If
                    Case 5
                        If strDes = "" Then
                        Else
                            chkTv5.Enabled = True
                        End If
                    Case 6
                        If strDes = "" Then
                        Else
                            chkTv6.Enabled = True
                        End If
                    Case 7
                        If strDes = "" Then
                        Else
                            chkTv7.Enabled = True
                        End If
                    Case 8
                        If strDes = "" Then
                        Else
                            chkTv8.Enabled = True
                        End If
                    Case 9
                        If strDes = "" Then
                        Else
                            chkTv9.Enabled = True
                        End If
                End Select
            Catch ex As Exception

            End Try

        Next intI

    End Sub

    ''' <summary>
    ''' PLU lookup. mTipCon and mTip are set before ShowDialog for the lookup form to read. mTip
    ''' goes back to 0 right after, so later lookups do not inherit this mode. A non-empty mCvePlu
    ''' fills lblPlu. An empty one leaves it unchanged.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frmPdv_ConsultarPlu_ As New frmPdv_ConsultarPlu
        mTipCon = 0
        mTip = 1   ' 1=Incorporaciones

        frmPdv_ConsultarPlu_.ShowDialog()
        mTip = 0

        frmPdv_ConsultarPlu_.Dispose()

        Cursor.Current = Cursors.Default

        If mCvePlu = "" Then
        Else
            lblPlu.Text = mCvePlu
        End If
    End Sub

    ''' <summary>
    ''' Clicking the label clears the selected employee key, which is the only way to unset it
    ''' without turning the kiosk option off.
    ''' </summary>
    Private Sub lblEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblEmp.Click
        lblEmp.Text = ""
    End Sub

    ''' <summary>
    ''' Clicking clears the selected PLU key in the same way.
    ''' </summary>
    Private Sub lblPlu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPlu.Click
        lblPlu.Text = ""
    End Sub

    ''' <summary>
    ''' The duplicate-options frame is usable only while chkDupTv is checked, but its inner boxes
    ''' keep their values when it is disabled.
    ''' </summary>
    Private Sub chkDupTv_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDupTv.CheckedChanged
        Select Case chkDupTv.Checked
            Case False
                fraDupTv.Enabled = False
            Case True
                fraDupTv.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Turning auto-enrollment off also unchecks chk1 to chk8 inside fraAut, so no selection stays
    ''' hidden in a disabled frame. Turning it on only re-enables the frame, with all eight boxes
    ''' starting clear.
    ''' </summary>
    Private Sub chkAutoEnr_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoEnr.CheckedChanged
        Select Case chkAutoEnr.Checked
            Case False
                fraAut.Enabled = False
                chk1.Checked = False
                chk2.Checked = False
                chk3.Checked = False
                chk4.Checked = False
                chk5.Checked = False
                chk6.Checked = False
                chk7.Checked = False
                chk8.Checked = False
            Case True
                fraAut.Enabled = True
        End Select
    End Sub


    ''' <summary>
    ''' Starts a new entry: resets the fields through Inicializar_Campos, reloads the grid through
    ''' Exhibe_grid under a wait cursor, then puts focus on the key box.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click 'Alta
        Cursor.Current = Cursors.WaitCursor
        Inicializar_Campos()
        Exhibe_grid()
        Cursor.Current = Cursors.Default
        txtCve.Focus()

    End Sub


End Class
