' Compares the product's current values against a saved snapshot (the *Seg fields) to raise
' bolCamSeg, and pushes the user, strTipo and strActividad into claRegSeg for logging. It also
' handles seven weekday buttons that set intPluDia to 1–7 and highlight the clicked one, and a
' check box that enables or disables the four txtCombo boxes. Four menu items open
' frmPdv_ConsultarTab modally and copy the shared mCveTab into one combo box. Filling a combo box
' to its MaxLength makes txtCombo1 check the code through Leer_Tablero3 and show the result in
' ErrorProv.
Partial Public Class frmPdv_AltaPlu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' bolCamSeg ends up as the OR of every comparison below: any single mismatch sets it True and
    ''' nothing sets it back to False. For example, if only decPre3 differs from decP3Seg, every
    ''' other test is skipped and the flag still ends True.
    ''' </summary>
    Private Sub Verificar_CambiosSeg()
        ' The reset is needed because the checks below only ever set the flag to True, so a True
        ' left over from an earlier call would otherwise persist.
        bolCamSeg = False

        If strNomLSeg <> strNomLx Then
            bolCamSeg = True
        End If
        If strNomCSeg <> strNomCx Then
            bolCamSeg = True
        End If
        ' The board is compared against the live text box rather than a stored field, so any
        ' unsaved edit in txtTab at the moment of the call counts as a change.
        If strTabSeg <> txtTab.Text Then
            bolCamSeg = True
        End If
        If intInvSeg <> intInv Then
            bolCamSeg = True
        End If
        If strModSeg <> strMod Then
            bolCamSeg = True
        End If


        ' The tax table and the nine prices are compared with <>, so for the decimal prices 10.5
        ' against 10.50 is equal and is not flagged.
        If strTabIvaSeg <> strTabIva Then
            bolCamSeg = True
        End If
        If decP1Seg <> decPre1 Then
            bolCamSeg = True
        End If
        If decP2Seg <> decPre2 Then
            bolCamSeg = True
        End If
        If decP3Seg <> decPre3 Then
            bolCamSeg = True
        End If
        If decP4Seg <> decPre4 Then
            bolCamSeg = True
        End If
        If decP5Seg <> decPre5 Then
            bolCamSeg = True
        End If
        If decP6Seg <> decPre6 Then
            bolCamSeg = True
        End If
        If decP7Seg <> decPre7 Then
            bolCamSeg = True
        End If
        If decP8Seg <> decPre8 Then
            bolCamSeg = True
        End If
        If decP9Seg <> decPre9 Then
            bolCamSeg = True
        End If

        ' mVecPlu is compared with strVecSeg one position at a time. Mid returns an empty string
        ' when the start is past the end of the string, so if both strings are too short for a
        ' position they compare equal. If only one is too short, a difference is flagged; for
        ' example, lengths 50 and 60 differ at position 51.
        If Mid(mVecPlu, 1, 1) <> Mid(strVecSeg, 1, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 2, 1) <> Mid(strVecSeg, 2, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 3, 1) <> Mid(strVecSeg, 3, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 4, 1) <> Mid(strVecSeg, 4, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 5, 1) <> Mid(strVecSeg, 5, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 6, 1) <> Mid(strVecSeg, 6, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 7, 1) <> Mid(strVecSeg, 7, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 8, 1) <> Mid(strVecSeg, 8, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 9, 1) <> Mid(strVecSeg, 9, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 10, 1) <> Mid(strVecSeg, 10, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 11, 1) <> Mid(strVecSeg, 11, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 12, 1) <> Mid(strVecSeg, 12, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 13, 1) <> Mid(strVecSeg, 13, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 14, 1) <> Mid(strVecSeg, 14, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 15, 1) <> Mid(strVecSeg, 15, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 16, 1) <> Mid(strVecSeg, 16, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 17, 1) <> Mid(strVecSeg, 17, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 18, 1) <> Mid(strVecSeg, 18, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 19, 1) <> Mid(strVecSeg, 19, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 20, 1) <> Mid(strVecSeg, 20, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 21, 1) <> Mid(strVecSeg, 21, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 22, 1) <> Mid(strVecSeg, 22, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 23, 1) <> Mid(strVecSeg, 23, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 24, 1) <> Mid(strVecSeg, 24, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 25, 1) <> Mid(strVecSeg, 25, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 26, 1) <> Mid(strVecSeg, 26, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 27, 1) <> Mid(strVecSeg, 27, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 28, 1) <> Mid(strVecSeg, 28, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 29, 1) <> Mid(strVecSeg, 29, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 30, 1) <> Mid(strVecSeg, 30, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 31, 1) <> Mid(strVecSeg, 31, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 32, 1) <> Mid(strVecSeg, 32, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 33, 1) <> Mid(strVecSeg, 33, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 34, 1) <> Mid(strVecSeg, 34, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 35, 1) <> Mid(strVecSeg, 35, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 36, 1) <> Mid(strVecSeg, 36, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 37, 1) <> Mid(strVecSeg, 37, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 38, 1) <> Mid(strVecSeg, 38, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 39, 1) <> Mid(strVecSeg, 39, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 40, 1) <> Mid(strVecSeg, 40, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 41, 1) <> Mid(strVecSeg, 41, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 42, 1) <> Mid(strVecSeg, 42, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 43, 1) <> Mid(strVecSeg, 43, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 44, 1) <> Mid(strVecSeg, 44, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 45, 1) <> Mid(strVecSeg, 45, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 46, 1) <> Mid(strVecSeg, 46, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 47, 1) <> Mid(strVecSeg, 47, 1) Then
            bolCamSeg = True
        End If

        ' Position 52 is never compared, so a difference there alone leaves bolCamSeg unchanged.
        If Mid(mVecPlu, 48, 1) <> Mid(strVecSeg, 48, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 49, 1) <> Mid(strVecSeg, 49, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 50, 1) <> Mid(strVecSeg, 50, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 51, 1) <> Mid(strVecSeg, 51, 1) Then
            bolCamSeg = True
        End If

        If Mid(mVecPlu, 53, 1) <> Mid(strVecSeg, 53, 1) Then
            bolCamSeg = True
        End If
        ' From position 54 the string is compared in 3-character groups: 54–56, 57–59, 60–62 and
        ' 63–65. A change anywhere inside a group flags it as a whole.
        If Mid(mVecPlu, 54, 3) <> Mid(strVecSeg, 54, 3) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 57, 3) <> Mid(strVecSeg, 57, 3) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 60, 3) <> Mid(strVecSeg, 60, 3) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 63, 3) <> Mid(strVecSeg, 63, 3) Then
            bolCamSeg = True
        End If
        ' Positions 66–100 are compared in seven 5-character groups (66, 71, 76, 81, 86, 91, 96),
        ' each covering start through start+4.
        If Mid(mVecPlu, 66, 5) <> Mid(strVecSeg, 66, 5) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 71, 5) <> Mid(strVecSeg, 71, 5) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 76, 5) <> Mid(strVecSeg, 76, 5) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 81, 5) <> Mid(strVecSeg, 81, 5) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 86, 5) <> Mid(strVecSeg, 86, 5) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 91, 5) <> Mid(strVecSeg, 91, 5) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 96, 5) <> Mid(strVecSeg, 96, 5) Then
            bolCamSeg = True
        End If
        ' Positions 101–103 are compared one character each.
        If Mid(mVecPlu, 101, 1) <> Mid(strVecSeg, 101, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 102, 1) <> Mid(strVecSeg, 102, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 103, 1) <> Mid(strVecSeg, 103, 1) Then
            bolCamSeg = True
        End If
        ' Positions 104–112 and anything after 116 are not compared, so edits there do not set
        ' bolCamSeg.
        If Mid(mVecPlu, 113, 1) <> Mid(strVecSeg, 113, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 114, 1) <> Mid(strVecSeg, 114, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 115, 1) <> Mid(strVecSeg, 115, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecPlu, 116, 1) <> Mid(strVecSeg, 116, 1) Then
            bolCamSeg = True
        End If


    End Sub
    ''' <summary>
    ''' Public, so callers outside this part can log an entry. strTipo and strActividad must already
    ''' hold the entry's type and text before the call. The user name and activity are trimmed, so
    ''' padding is not stored.
    ''' </summary>
    Public Sub Registra_seguridad()

        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        ' This call comes last because it sends whatever the four properties above hold at that
        ' moment.
        claRegSeg.Registra_Seguridad()

    End Sub
    ''' <summary>
    ''' The weekday handlers all follow one pattern. Asignar_ColorBlanco runs first, and then the
    ''' clicked button gets the highlight image and white text, so the highlight is applied after
    ''' that reset. intPluDia is 1 here and rises to 7 for btnDom.
    ''' </summary>
    Private Sub btnLun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLun.Click
        Asignar_ColorBlanco()
        intPluDia = 1
        Try
            ' Image.FromFile throws if the file is missing or is not a valid image. The catch then
            ' clears the background, so the click still records the day and sets white text.
            btnLun.BackgroundImage = Image.FromFile(strPathBtnCua & "\" & "40.bmp")

        Catch ex As Exception
            btnLun.BackgroundImage = Nothing
        End Try
        btnLun.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Same pattern as btnLun_Click, with intPluDia = 2.
    ''' </summary>
    Private Sub btnMar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMar.Click
        Asignar_ColorBlanco()
        intPluDia = 2
        Try
            btnMar.BackgroundImage = Image.FromFile(strPathBtnCua & "\" & "40.bmp")

        Catch ex As Exception
            btnMar.BackgroundImage = Nothing
        End Try
        btnMar.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Same pattern, with intPluDia = 3.
    ''' </summary>
    Private Sub btnMie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMie.Click
        Asignar_ColorBlanco()
        intPluDia = 3
        Try
            btnMie.BackgroundImage = Image.FromFile(strPathBtnCua & "\" & "40.bmp")

        Catch ex As Exception
            btnMie.BackgroundImage = Nothing
        End Try
        btnMie.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Same pattern, with intPluDia = 4.
    ''' </summary>
    Private Sub btnJue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJue.Click
        Asignar_ColorBlanco()
        intPluDia = 4
        Try
            btnJue.BackgroundImage = Image.FromFile(strPathBtnCua & "\" & "40.bmp")

        Catch ex As Exception
            btnJue.BackgroundImage = Nothing
        End Try
        btnJue.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Same pattern, with intPluDia = 5.
    ''' </summary>
    Private Sub btnVie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVie.Click
        Asignar_ColorBlanco()
        intPluDia = 5
        Try
            btnVie.BackgroundImage = Image.FromFile(strPathBtnCua & "\" & "40.bmp")

        Catch ex As Exception
            btnVie.BackgroundImage = Nothing
        End Try
        btnVie.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Same pattern, with intPluDia = 6.
    ''' </summary>
    Private Sub btnSab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSab.Click
        Asignar_ColorBlanco()
        intPluDia = 6
        Try
            btnSab.BackgroundImage = Image.FromFile(strPathBtnCua & "\" & "40.bmp")

        Catch ex As Exception
            btnSab.BackgroundImage = Nothing
        End Try
        btnSab.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Same pattern, with intPluDia = 7, the last day value any button assigns.
    ''' </summary>
    Private Sub btnDom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDom.Click
        Asignar_ColorBlanco()
        intPluDia = 7
        Try
            btnDom.BackgroundImage = Image.FromFile(strPathBtnCua & "\" & "40.bmp")

        Catch ex As Exception
            btnDom.BackgroundImage = Nothing
        End Try
        btnDom.ForeColor = Color.White
    End Sub

    Private Sub chkCombo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCombo.CheckedChanged
        ' Both branches pass the check box state straight to ActivarInactivar_combos.
        Select Case chkCombo.Checked
            Case False
                ActivarInactivar_combos(False)
            Case True
                ActivarInactivar_combos(True)
        End Select
        ' Inicializar_combos runs after every toggle, whether checked or unchecked, and after the
        ' enable or disable step.
        Inicializar_combos()
    End Sub

    ''' <summary>
    ''' This item fills txtCombo1 (ToolStripMenuItem1 fills txtCombo2). The dialog reports its
    ''' choice only through the shared mCveTab, which is read after ShowDialog returns.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm_ConsultarTab As New frmPdv_ConsultarTab
        frm_ConsultarTab.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' it is no longer needed.
        frm_ConsultarTab.Dispose()
        ' An empty mCveTab is taken as no selection. The box then keeps its text and only gets
        ' focus.
        If mCveTab = "" Then
            txtCombo1.Focus()
        Else
            ' Setting Text raises txtCombo1_TextChanged, so a code of full length is checked
            ' against the boards right away when the check box is ticked.
            txtCombo1.Text = mCveTab
        End If

        Cursor.Current = Cursors.Default


    End Sub

    ''' <summary>
    ''' Same flow as ToolStripMenuItem2_Click, but the result goes to txtCombo2.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm_ConsultarTab As New frmPdv_ConsultarTab
        frm_ConsultarTab.ShowDialog()
        frm_ConsultarTab.Dispose()
        If mCveTab = "" Then
            txtCombo2.Focus()
        Else
            txtCombo2.Text = mCveTab
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same flow, but the result goes to txtCombo3.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm_ConsultarTab As New frmPdv_ConsultarTab
        frm_ConsultarTab.ShowDialog()
        frm_ConsultarTab.Dispose()
        If mCveTab = "" Then
            txtCombo3.Focus()
        Else
            txtCombo3.Text = mCveTab
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same flow, but the result goes to txtCombo4.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm_ConsultarTab As New frmPdv_ConsultarTab
        frm_ConsultarTab.ShowDialog()
        frm_ConsultarTab.Dispose()
        If mCveTab = "" Then
            txtCombo4.Focus()
        Else
            txtCombo4.Text = mCveTab
        End If

        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' The code is checked only when bLoad is False, the text length equals MaxLength, and chkCombo
    ''' is ticked. For example, with MaxLength 4, typing "12" does nothing and "1234" triggers the
    ''' lookup.
    ''' </summary>
    Private Sub txtCombo1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCombo1.TextChanged
        If bLoad = False Then
            If Len(txtCombo1.Text) = txtCombo1.MaxLength Then

                If chkCombo.Checked = True Then
                    ' strTabX is set just before Leer_Tablero3, and bolExisteTab is read right
                    ' after it. The key and the result of the lookup pass through these fields, so
                    ' keep this order.
                    strTabX = txtCombo1.Text
                    Leer_Tablero3()
                    If bolExisteTab = False Then
                        ' For an unknown code the user gets a beep and an error icon, but the text
                        ' is left as typed.
                        Beep()


                        ErrorProv.SetError(txtCombo1, "El tablero no existe")
                    Else
                        ' Setting an empty message removes the error icon from the box. A code
                        ' shorter than MaxLength never reaches this line, so an earlier error
                        ' stays shown until a full-length valid code is entered.
                        ErrorProv.SetError(txtCombo1, "")
                    End If
                End If
            End If
        End If
    End Sub


End Class
