' Validates the cubeta combo text typed in txtNomL against board records in the database, and
' drives the modifier, open-price and timed-price check boxes of the PLU entry form. It also
' enables menu items and a toolbar button from an options string. State moves through shared form
' fields: the validators set strCveTab, read the results of Leer_Tab and Leer_Tbc through
' bolExisteTab and davTbc, and report failure by leaving bolStaCmbCub True with strMsg filled. The
' check box handlers write single characters into the mVecPlu flag string at fixed positions, and
' raise bolMod, bolPluAbi and bolPluTie while they change other controls. Carga_controles must
' fill ctrlMenu before Autoriza_Opciones indexes it.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports ControlTextBoxEntero
Imports ControlTextBoxString
Imports ZipForge
Imports System.Drawing.Printing

Partial Public Class frmPdv_AltaPlu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks that txtNomL holds exactly six characters with a semicolon in the fourth place, as in
    ''' "015;10". It then checks that the first three characters name an existing board and that no
    ''' PLU of that board is flagged as combo macro, combo or combo cubeta. bolStaCmbCub is reset to
    ''' False here and set True with strMsg filled on the first failure. Only the flag failures also
    ''' put the message on the error provider of txtNomL.
    ''' </summary>
    Private Sub Validar_CmbCub()
        Try
            ' If reading the trimmed text throws, an empty string is used instead, and it then
            ' fails the length test below.
            strVec = txtNomL.Text.Trim
        Catch ex As Exception
            strVec = ""
        End Try
        bolStaCmbCub = False
        intLen = Len(strVec)
        ' Length is counted after trimming, so "015;10" passes while "15;10" or "015;100" fails.
        If intLen <> 6 Then
            Beep()
            strMsg = "Estructura inválida para combo cubeta (Ejemplo: 015;10  ttt;nn)"
            bolStaCmbCub = True
            Exit Sub
        End If
        Try
            ' With exactly six characters Mid always returns one character here, so this tests
            ' only the separator: "015,10" fails.
            If Mid(strVec, 4, 1) <> ";" Then
                Beep()
                strMsg = "Estructura inválida para combo cubeta (Ejemplo: 015;10  ttt;nn)"
                bolStaCmbCub = True
                Exit Sub
            End If
        Catch ex As Exception
            Beep()
            strMsg = "Estructura inválida para combo cubeta (Ejemplo: 015;10  ttt;nn)"
            bolStaCmbCub = True
            Exit Sub
        End Try
        ' The board key is the three characters before the semicolon ("015" for "015;10").
        ' Leer_Tab reads it from strCveTab, so it must be set before the call.
        strCveTab = Mid(strVec, 1, 3)
        ' The connection is opened just around the single lookup and closed right after it;
        ' Leer_Tab expects cnnBDPlu to be open already.
        cnnBDPlu.ConnectionString = modstrcnnBDPdv
        cnnBDPlu.Open()
        Leer_Tab()
        cnnBDPlu.Close()
        cnnBDPlu.Dispose()
        ' Leer_Tab leaves bolExisteTab False when its query throws, so a database error ends here
        ' the same way as a missing board, after Leer_Tab has shown its own message box.
        If Not bolExisteTab Then
            Beep()
            strMsg = "No existe el tablero " & strCveTab
            bolStaCmbCub = True
            Exit Sub
        End If
        '-Se leen los PdvTbc-------------------------------------------------
        strCveTab = Mid(strVec, 1, 3)
        ' Leer_Tbc fills davTbc with the vwTbc rows whose aTab equals strCveTab.
        cnnBDTbc.ConnectionString = modstrcnnBDPdv
        cnnBDTbc.Open()
        Leer_Tbc()
        cnnBDTbc.Close()
        cnnBDTbc.Dispose()
        ' Rows are checked in order and the first flagged PLU stops the loop. Rows without a PLU
        ' key are skipped. An empty view runs no iterations and leaves bolStaCmbCub False.
        For intJ = 0 To davTbc.Count - 1
            Try
                strCvePlu = davTbc(intJ).Item("aPlu")
            Catch ex As Exception
                strCvePlu = ""
            End Try
            If strCvePlu = "" Then Continue For
            Try
                strVecPlu = davTbc(intJ).Item("aVecPlu")
            Catch ex As Exception
                ' A missing or unreadable flag string becomes 200 zeros, so that row passes every
                ' flag test below.
                strVecPlu = StrDup(200, "0")
            End Try
            ' These are 1-based Mid positions in the PLU's flag string: a "1" at 22 is reported as
            ' combo macro, at 53 as combo and at 40 as combo cubeta. The first set flag in this
            ' test order decides the message.
            If Mid(strVecPlu, 22, 1) = "1" Then
                Beep()
                strMsg = "El plu " & strCvePlu & " del tablero " & strCveTab & " es combo macro"
                ErrorProv.SetError(txtNomL, strMsg)
                bolStaCmbCub = True
                Exit Sub
            End If
            If Mid(strVecPlu, 53, 1) = "1" Then
                Beep()
                strMsg = "El plu " & strCvePlu & " del tablero " & strCveTab & " es combo"
                ErrorProv.SetError(txtNomL, strMsg)
                bolStaCmbCub = True
                Exit Sub
            End If
            If Mid(strVecPlu, 40, 1) = "1" Then
                Beep()
                strMsg = "El plu " & strCvePlu & " del tablero " & strCveTab & " es combo cubeta"
                ErrorProv.SetError(txtNomL, strMsg)
                bolStaCmbCub = True
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs the same board lookup and PLU flag checks as Validar_CmbCub, but without its
    ''' six-character and semicolon layout test. Afterwards, unless position 49 of the form's own
    ''' mVecPlu is "1", a PLU key cut from characters 8 to 12 of the text must also exist.
    ''' </summary>
    Private Sub Validar_CmbCubPro()
        Try
            strVec = txtNomL.Text.Trim
        Catch ex As Exception
            strVec = ""
        End Try
        bolStaCmbCub = False
        Try
            ' Mid does not throw on a short string, so a text shorter than three characters gives
            ' a shorter key, which Leer_Tab looks up as it stands.
            strCveTab = Mid(strVec, 1, 3)
        Catch ex As Exception
            strCveTab = ""
        End Try
        cnnBDPlu.ConnectionString = modstrcnnBDPdv
        cnnBDPlu.Open()
        Leer_Tab()
        cnnBDPlu.Close()
        cnnBDPlu.Dispose()
        If Not bolExisteTab Then
            Beep()
            strMsg = "No existe el tablero " & strCveTab
            bolStaCmbCub = True
            Exit Sub
        End If
        '-Se leen los PdvTbc-------------------------------------------------
        cnnBDTbc.ConnectionString = modstrcnnBDPdv
        cnnBDTbc.Open()
        Leer_Tbc()
        cnnBDTbc.Close()
        cnnBDTbc.Dispose()
        For intJ = 0 To davTbc.Count - 1
            Try
                strCvePlu = davTbc(intJ).Item("aPlu")
            Catch ex As Exception
                strCvePlu = ""
            End Try
            If strCvePlu = "" Then Continue For
            Try
                strVecPlu = davTbc(intJ).Item("aVecPlu")
            Catch ex As Exception
                strVecPlu = StrDup(200, "0")
            End Try
            If Mid(strVecPlu, 22, 1) = "1" Then
                Beep()
                strMsg = "El plu " & strCvePlu & " del tablero " & strCveTab & " es combo macro"
                ErrorProv.SetError(txtNomL, strMsg)
                bolStaCmbCub = True
                Exit Sub
            End If
            If Mid(strVecPlu, 53, 1) = "1" Then
                Beep()
                strMsg = "El plu " & strCvePlu & " del tablero " & strCveTab & " es combo"
                ErrorProv.SetError(txtNomL, strMsg)
                bolStaCmbCub = True
                Exit Sub
            End If
            If Mid(strVecPlu, 40, 1) = "1" Then
                Beep()
                strMsg = "El plu " & strCvePlu & " del tablero " & strCveTab & " es combo cubeta"
                ErrorProv.SetError(txtNomL, strMsg)
                bolStaCmbCub = True
                Exit Sub
            End If
        Next
        ' A "1" at position 49 of mVecPlu skips the PLU existence check entirely.
        If Not Mid(mVecPlu, 49, 1) = "1" Then
            Try
                ' For "015;10 12345" this takes "12345". A text of seven or fewer characters gives
                ' an empty key, and the check below is skipped.
                strCvePlu = Mid(strVec, 8, 5)
            Catch ex As Exception
                strCvePlu = ""
            End Try
            If Not strCvePlu = "" Then
                cnnBDPlu.ConnectionString = modstrcnnBDPdv
                cnnBDPlu.Open()
                Leer_Plu2()
                cnnBDPlu.Close()
                cnnBDPlu.Dispose()
                ' Unlike the flag failures above, this failure sets strMsg but no error provider
                ' text.
                If Not bolExistePlu2 Then
                    Beep()
                    strMsg = "No existe el plu " & strPluX
                    bolStaCmbCub = True
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up strCveTab in PdvTbt. The key goes in as a command parameter, not concatenated into
    ''' the SQL, and a null key is sent as an empty string. Only existence is used: bolExisteTab
    ''' becomes True when one row reads. The caller must have cnnBDPlu open.
    ''' </summary>
    Private Sub Leer_Tab()
        Try
            ' Reset before the query so that an exception leaves it False.
            bolExisteTab = False
            strPlu = "SELECT * FROM PdvTbt WHERE PdvTbt_Cve = @Cve"
            cmdPlu = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            cmdPlu.Parameters.AddWithValue("@Cve", If(strCveTab, ""))
            dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand.Parameters.AddWithValue("@Cve", If(strCveTab, ""))
            darPlu = cmdPlu.ExecuteReader
            If darPlu.HasRows Then
                If darPlu.Read Then
                    bolExisteTab = True
                End If
            End If
        Catch ex As Exception
            ' The error is shown and swallowed; callers see only bolExisteTab False.
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPlu.Dispose()
            dapPlu.Dispose()
            ' The reader is closed here so the caller can close the connection right after. The
            ' Nothing test avoids a call on a reader that was never assigned.
            If Not darPlu Is Nothing Then darPlu.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads every vwTbc row whose aTab equals strCveTab into a DataSet table named tabTbc, and
    ''' exposes its default view through davTbc, which the validators walk by index. Callers open
    ''' cnnBDTbc first, and Fill leaves the connection in the state it found it.
    ''' </summary>
    Private Sub Leer_Tbc()
        Try
            strTbc = "SELECT * FROM vwTbc WHERE aTab = @Tab"
            dapTbc.SelectCommand = New SqlClient.SqlCommand(strTbc, cnnBDTbc)
            dapTbc.SelectCommand.Parameters.AddWithValue("@Tab", If(strCveTab, ""))
            dasTbc = New DataSet()
            dapTbc.Fill(dasTbc, "tabTbc")
            datTbc = dasTbc.Tables("tabTbc")
            If dasTbc IsNot Nothing Then
                davTbc = New DataView()
                davTbc = dasTbc.Tables("tabTbc").DefaultView
            End If
        Catch ex As Exception
            ' The error is shown and swallowed, and davTbc is not reset on this path.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTbc.Dispose()
            dasTbc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Si el chkBox se palomea se activa textBox para lectura de id de tableros de 
    ''' modificadores. El id es de 3 posiciones y se lee en mod_Valores.
    ''' </summary>
    Private Sub chkMod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMod.CheckedChanged
        ' bolPluTie is True while chkPluTie_CheckedChanged runs. Revisar_Campos, called from
        ' there, unchecks chkMod, and this guard keeps that change from running the modifier
        ' logic.
        If bolPluTie Then Exit Sub
        ' For a PLU already read, with a key present, the change goes to Actualizar_Modificador
        ' before the form is adjusted.
        If bolExistePlu Then
            If txtCve.Text <> "" Then
                Actualizar_Modificador()
            End If
        End If
        ' bolMod is True only inside Habilitar_ModFalse and Habilitar_ModTrue. A change made there
        ' skips the field reset and Proceso_Cve below, but chkHabPreMod is still updated.
        If bolMod Then
        Else
            ' Checking clears the fields, locks the other modifier-type options and opens txtTab
            ' for the board id. Unchecking reloads through Proceso_Cve and unlocks those options.
            If chkMod.Checked = True Then
                Inicializa_Campos2()
                chkPluMod.Enabled = False
                chkPluModAbi.Enabled = False
                chkPerCmbPluRes.Enabled = False
                txtTab.Enabled = True
            Else
                Proceso_Cve()
                chkPluMod.Enabled = True
                chkPluModAbi.Enabled = True
                chkPerCmbPluRes.Enabled = True
            End If
        End If
        ' chkHabPreMod follows chkMod: enabled while it is checked, otherwise cleared and disabled
        ' so no stale value remains.
        If chkMod.Checked = True Then
            chkHabPreMod.Enabled = True
        Else
            chkHabPreMod.Checked = False
            chkHabPreMod.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Resets the form for a modifier PLU. It clears the board, inventory, tax and price fields,
    ''' disables and unchecks the option boxes, unchecks the weekday boxes and clears error marks.
    ''' It restores the price labels and price boxes 2 to 9 that Plu_DeTiempo relabels and disables.
    ''' chkMod stays enabled so the choice can be undone.
    ''' </summary>
    Private Sub Inicializa_Campos2()
        txtTab.Text = ""
        lblTab.Text = ""
        txtInv.Text = ""
        txtTabIva.Text = ""
        lblIva.Text = ""
        Inicializa_TxtPre()
        chkCombo.Checked = False
        Inicializar_combos()
        lblTabMod.Text = "Tablero de modificadores"
        txtCve.Enabled = False
        Try
            ' Keys whose first three characters are "888" get txtNomL disabled; any other key
            ' leaves it editable.
            If Mid(txtCve.Text, 1, 3) = "888" Then
                txtNomL.Enabled = False
            Else
                txtNomL.Enabled = True
            End If
        Catch ex As Exception
            txtNomL.Enabled = True
        End Try
        txtNomC.Enabled = True
        Asignar_fraPlat()
        cmbImg.Enabled = True
        btnAsigImg.Enabled = True
        chkMod.Enabled = True
        ' txtTab is disabled here, but chkMod_CheckedChanged enables it again right after this
        ' call when chkMod is checked.
        txtTab.Enabled = False
        txtInv.Enabled = False
        txtTabIva.Enabled = False
        chkSolProp.Enabled = False
        chkSolCom.Enabled = False
        chkPluAbi.Enabled = False
        chkNoDesc.Enabled = False
        chkPluTie.Enabled = False
        chkSolPerAut.Enabled = False
        chkNotDup.Enabled = False
        chkVel.Enabled = False
        chkInvLin.Enabled = False
        chkPluAgo.Enabled = False
        chkPagMayDeb.Enabled = False
        chkRedEnt.Enabled = False
        chkSolPesBas.Enabled = False
        chkSolTarjCre.Enabled = False
        chkSujPagCms.Enabled = False
        chkCanCmbCub.Enabled = False
        chkAgrCcmbCub.Enabled = False
        chkSujPagBon.Enabled = False
        chkNoAcumPtos.Enabled = False
        chkCmbMac.Enabled = False
        chkCmbMacCan.Enabled = False
        chkCmbCub.Enabled = False
        chkCmbCubPro.Enabled = False
        chkPreZro.Enabled = False
        chkSolRef.Enabled = False
        chkAsiCli.Enabled = False
        chkSolImp.Enabled = False
        chkDscPre1.Enabled = False
        chkMonExt.Enabled = False
        chkPagWeb.Enabled = False
        chkPagApp.Enabled = False
        chkCmbMacAut.Enabled = False
        chkMacPaq.Enabled = False
        chkAsigPreEnCM.Enabled = False
        fraPrecios.Enabled = False
        fraAdi.Enabled = False
        btnAdi.Visible = False
        chkHabPreMod.Enabled = False
        chkSolProp.Checked = False
        chkSolCom.Checked = False
        chkSolPerAut.Checked = False
        chkNotDup.Checked = False
        chkVel.Checked = False
        chkInvLin.Checked = False
        chkPluAgo.Checked = False
        chkPagMayDeb.Checked = False
        chkRedEnt.Checked = False
        chkSolPesBas.Checked = False
        chkSolTarjCre.Checked = False
        chkSujPagCms.Checked = False
        chkCanCmbCub.Checked = False
        chkAgrCcmbCub.Checked = False
        chkSujPagBon.Checked = False
        chkNoAcumPtos.Checked = False
        chkCmbMac.Checked = False
        chkCmbMacCan.Checked = False
        chkCmbCub.Checked = False
        chkCmbCubPro.Checked = False
        chkSolCom.Checked = False
        chkPluAbi.Checked = False
        chkNoDesc.Checked = False
        chkPluTie.Checked = False
        chkPreZro.Checked = False
        chkSolRef.Checked = False
        chkAsiCli.Checked = False
        chkSolImp.Checked = False
        chkDscPre1.Checked = False
        chkMonExt.Checked = False
        chkPagWeb.Checked = False
        chkPagApp.Checked = False
        chkCmbMacAut.Checked = False
        chkMacPaq.Checked = False
        chkAsigPreEnCM.Checked = False
        chkTieAir.Checked = False
        chkLun.Checked = False
        chkMar.Checked = False
        chkMie.Checked = False
        chkJue.Checked = False
        chkVie.Checked = False
        chkSab.Checked = False
        chkDom.Checked = False
        chkCombo.Enabled = False
        ActivarInactivar_combos(False)
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtNomL, "")
        ErrorProv.SetError(txtNomC, "")
        ErrorProv.SetError(cmbImg, "")
        ErrorProv.SetError(txtTab, "")
        ErrorProv.SetError(txtInv, "")
        ErrorProv.SetError(txtCombo1, "")
        ErrorProv.SetError(txtCombo2, "")
        ErrorProv.SetError(txtCombo3, "")
        ErrorProv.SetError(txtCombo4, "")
        lblPre1.Text = "Precio 1"
        lblPre2.Text = "Precio 2"
        lblPre3.Text = "Precio 3"
        lblPre9.Text = "Precio 9"
        lblPre1.ForeColor = Color.Black
        lblPre2.ForeColor = Color.Black
        lblPre3.ForeColor = Color.Black
        lblPre9.ForeColor = Color.Black
        txtPre2.Enabled = True
        txtPre3.Enabled = True
        txtPre4.Enabled = True
        txtPre5.Enabled = True
        txtPre6.Enabled = True
        txtPre7.Enabled = True
        txtPre8.Enabled = True
        txtPre9.Enabled = True
    End Sub

    ''' <summary>
    ''' Changes chkMod without the handler's reset path: bolMod is raised around the assignment, so
    ''' chkMod_CheckedChanged skips Inicializa_Campos2 and Proceso_Cve but still runs its save and
    ''' chkHabPreMod steps.
    ''' </summary>
    Private Sub Habilitar_ModFalse()
        bolMod = True
        chkMod.Checked = False
        bolMod = False
    End Sub

    ''' <summary>
    ''' Same as Habilitar_ModFalse but checks chkMod. No event is raised if chkMod is already
    ''' checked.
    ''' </summary>
    Private Sub Habilitar_ModTrue()
        bolMod = True
        chkMod.Checked = True
        bolMod = False
    End Sub

    ''' <summary>
    ''' Fills ctrlMenu slots 1 to 9. Autoriza_Opciones picks the option position by slot number, so
    ''' this order must match its Select Case.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = ConsultarTablasDeIvaToolStripMenuItem
        ctrlMenu(2) = AltaTablasDeIvaToolStripMenuItem
        ctrlMenu(3) = AltaDeTablerosToolStripMenuItem
        ctrlMenu(4) = ConsultarTablerosToolStripMenuItem
        ctrlMenu(5) = ConsultarPlusToolStripMenuItem
        ctrlMenu(6) = ToolStripMenuItem2
        ctrlMenu(7) = ToolStripMenuItem1
        ctrlMenu(8) = ToolStripMenuItem3
        ctrlMenu(9) = ToolStripMenuItem4
    End Sub

    ''' <summary>
    ''' Walks slots 1 to intMaxOpc and sets each listed slot from one character of modOpciones: slot
    ''' 1 uses position 15, slot 2 position 8, and slots 3, 5, 6, 7 and 8 share position 22. Slots 4
    ''' and 9, and any slot above 9, are left untouched.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 15
                    Autoriza_opcion()
                Case 2
                    intAut = 8
                    Autoriza_opcion()
                Case 3, 5, 6, 7, 8
                    intAut = 22
                    Autoriza_opcion()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Reads intJ and intAut as set by Autoriza_Opciones. Only "1" enables; any other character, or
    ''' a position past the end of modOpciones, disables. For example, a "0" at position 22 disables
    ''' slots 3, 5, 6, 7 and 8 together.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    Private Sub Autoriza_botones()
        ' Position 9 of modOpciones enables or disables PlusToolStripButton by the same rule.
        If Mid(modOpciones, 9, 1) = "1" Then
            PlusToolStripButton.Enabled = True
        Else
            PlusToolStripButton.Enabled = False
        End If
    End Sub


#Region "   PLU ABIERTO"
    '=== Caracteristicas plu abierto ======================================================
    Private Sub chkPluAbi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPluAbi.CheckedChanged
        ' Position 24 of mVecPlu holds this flag as "0" or "1", and the Mid assignment replaces
        ' that one character in place.
        Const intInd As Integer = 24
        bolPluAbi = True
        Select Case chkPluAbi.Checked
            Case False
                Mid(mVecPlu, intInd, 1) = "0"
                ' chkNoDesc is usable only while this box is checked, so clearing it also clears
                ' and locks chkNoDesc.
                chkNoDesc.Checked = False
                chkNoDesc.Enabled = False
            Case True
                Mid(mVecPlu, intInd, 1) = "1"
                chkNoDesc.Enabled = True
        End Select
        Plu_Abierto()
        bolPluAbi = False
    End Sub

    ''' <summary>
    ''' When checked, the fields and prices are reset through Inicializar_CamposPrecios. When
    ''' unchecked, cnnBDPlu is closed and Proceso_Cve reloads the form.
    ''' </summary>
    Private Sub Plu_Abierto()
        If chkPluAbi.Checked = True Then
            Inicializar_CamposPrecios()
        Else
            '---Cerrar conexion con el servidor
            Try
                ' The connection is closed so it is not left open when Proceso_Cve runs. The empty
                ' catch ignores a connection that is already closed or disposed.
                cnnBDPlu.Close()
                cnnBDPlu.Dispose()
            Catch ex As Exception
            End Try
            Proceso_Cve()
        End If
    End Sub

    ''' <summary>
    ''' Timed mode is cleared and locked first. Because chkPluTie is then unchecked, Revisar_Campos
    ''' also blanks prices 1 to 3.
    ''' </summary>
    Private Sub Inicializar_CamposPrecios()
        chkPluTie.Enabled = False
        chkPluTie.Checked = False
        Revisar_Campos()
        lblPre1.Text = "Precio 1"
        lblPre2.Text = "Precio 2"
        lblPre3.Text = "Precio 3"
        lblPre9.Text = "Precio 9"
        lblPre1.ForeColor = Color.Black
        lblPre2.ForeColor = Color.Black
        lblPre3.ForeColor = Color.Black
        lblPre9.ForeColor = Color.Black
        txtPre2.Enabled = True
        txtPre3.Enabled = True
        txtPre4.Enabled = True
        txtPre5.Enabled = True
        txtPre6.Enabled = True
        txtPre7.Enabled = True
        txtPre8.Enabled = True
        txtPre9.Enabled = True
    End Sub

    ''' <summary>
    ''' Blanks the board, tax and price fields, then leaves the name and image controls and
    ''' chkSolPerAut editable, with chkMod unchecked and disabled. Prices 1 to 3 are kept while
    ''' chkPluTie is checked, because Plu_DeTiempo uses those boxes for price, minutes and
    ''' additional amounts.
    ''' </summary>
    Private Sub Revisar_Campos()
        txtTab.Text = ""
        ' This raises chkMod_CheckedChanged. When the call comes from chkPluTie_CheckedChanged,
        ' the bolPluTie guard stops that handler at once.
        chkMod.Checked = False
        lblTab.Text = ""
        txtInv.Text = ""
        txtTabIva.Text = ""
        lblIva.Text = ""
        If chkPluTie.Checked = False Then
            txtPre1.Text = ""
            txtPre2.Text = ""
            txtPre3.Text = ""
        End If
        txtPre4.Text = ""
        txtPre5.Text = ""
        txtPre6.Text = ""
        txtPre7.Text = ""
        txtPre8.Text = ""
        txtPre9.Text = ""
        chkCombo.Checked = False
        Inicializar_combos()
        lblTabMod.Text = "Tablero de modificadores"
        txtCve.Enabled = False
        txtNomL.Enabled = True
        txtNomC.Enabled = True
        Asignar_fraPlat()
        cmbImg.Enabled = True
        btnAsigImg.Enabled = True
        txtTab.Enabled = False
        txtInv.Enabled = False
        txtTabIva.Enabled = False
        chkSolProp.Enabled = False
        chkSolCom.Enabled = False
        chkMod.Enabled = False
        chkSolPerAut.Enabled = True
        chkNotDup.Enabled = False
        chkVel.Enabled = False
        chkInvLin.Enabled = False
        chkPluAgo.Enabled = False
        chkPagMayDeb.Enabled = False
        chkRedEnt.Enabled = False
        chkSolPesBas.Enabled = False
        chkSolTarjCre.Enabled = False
        chkSujPagCms.Enabled = False
        chkCanCmbCub.Enabled = False
        chkAgrCcmbCub.Enabled = False
        chkSujPagBon.Enabled = False
        chkNoAcumPtos.Enabled = False
        chkCmbMac.Enabled = False
        chkCmbMacCan.Enabled = False
        chkCmbCub.Enabled = False
        chkCmbCubPro.Enabled = False
        chkPreZro.Enabled = False
        chkSolRef.Enabled = False
        chkAsiCli.Enabled = False
        chkSolImp.Enabled = False
        chkDscPre1.Enabled = False
        chkMonExt.Enabled = False
        chkPagWeb.Enabled = False
        chkPagApp.Enabled = False
        chkCmbMacAut.Enabled = False
        chkMacPaq.Enabled = False
        chkAsigPreEnCM.Enabled = False
        fraPrecios.Enabled = False
        fraAdi.Enabled = False
        btnAdi.Visible = False
        chkHabPreMod.Enabled = False
        chkSolProp.Checked = False
        chkSolCom.Checked = False
        chkMod.Enabled = False
        chkNotDup.Checked = False
        chkVel.Checked = False
        chkInvLin.Checked = False
        chkPluAgo.Checked = False
        chkPagMayDeb.Checked = False
        chkRedEnt.Checked = False
        chkSolPesBas.Checked = False
        chkSolTarjCre.Checked = False
        chkSujPagCms.Checked = False
        chkCanCmbCub.Checked = False
        chkAgrCcmbCub.Checked = False
        chkSujPagBon.Checked = False
        chkNoAcumPtos.Checked = False
        chkCmbMac.Checked = False
        chkCmbMacCan.Checked = False
        chkCmbCub.Checked = False
        chkCmbCubPro.Checked = False
        chkPreZro.Checked = False
        chkSolRef.Checked = False
        chkAsiCli.Checked = False
        chkSolImp.Checked = False
        chkDscPre1.Checked = False
        chkMonExt.Checked = False
        chkPagWeb.Checked = False
        chkPagApp.Checked = False
        chkCmbMacAut.Checked = False
        chkMacPaq.Checked = False
        chkAsigPreEnCM.Checked = False
        chkCombo.Enabled = False
        ActivarInactivar_combos(False)
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtNomL, "")
        ErrorProv.SetError(txtNomC, "")
        ErrorProv.SetError(cmbImg, "")
        ErrorProv.SetError(txtTab, "")
        ErrorProv.SetError(txtInv, "")
        ErrorProv.SetError(txtCombo1, "")
        ErrorProv.SetError(txtCombo2, "")
        ErrorProv.SetError(txtCombo3, "")
        ErrorProv.SetError(txtCombo4, "")
    End Sub

#End Region

#Region "   PLU DE TIEMPO"
    ''' <summary>
    ''' Position 25 of mVecPlu holds the timed flag. Turning it on sets the three-box price layout,
    ''' writes "1" and calls Leer_Plu3. Turning it off restores the normal price layout and writes
    ''' "0". bolPluTie stays True throughout so chkMod_CheckedChanged ignores changes made along the
    ''' way.
    ''' </summary>
    Private Sub chkPluTie_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPluTie.CheckedChanged
        Const intInd As Integer = 25
        bolPluTie = True
        Select Case chkPluTie.Checked
            Case False
                Inicializar_CamposPrecios()
                Mid(mVecPlu, intInd, 1) = "0"
            Case True
                ' Plu_DeTiempo unchecks chkPluAbi. If it was checked, this raises
                ' chkPluAbi_CheckedChanged, which writes "0" at position 24.
                Plu_DeTiempo()
                Mid(mVecPlu, intInd, 1) = "1"
                Leer_Plu3()
        End Select
        ' In the on case chkPluAbi is already unchecked, so Plu_Abierto closes cnnBDPlu and calls
        ' Proceso_Cve after Leer_Plu3 has run.
        Plu_Abierto()
        bolPluTie = False
    End Sub

    ''' <summary>
    ''' When checked, it relabels price boxes 1 to 3 in red, enables only those three, and
    ''' re-enables fraPrecios, which Revisar_Campos had disabled. When unchecked, it closes the
    ''' connection and reloads through Proceso_Cve, as Plu_Abierto does.
    ''' </summary>
    Private Sub Plu_DeTiempo()
        If chkPluTie.Checked = True Then
            chkPluAbi.Enabled = False
            chkPluAbi.Checked = False
            chkNoDesc.Enabled = False
            chkNoDesc.Checked = False
            Revisar_Campos()
            fraPrecios.Enabled = True
            fraAdi.Enabled = False
            btnAdi.Visible = False
            chkPluTie.Enabled = True
            lblPre1.Text = "Precio"
            lblPre2.Text = "Minutos"
            lblPre3.Text = "Adicionales"
            lblPre1.ForeColor = Color.Red
            lblPre2.ForeColor = Color.Red
            lblPre3.ForeColor = Color.Red
            txtPre1.Enabled = True
            txtPre2.Enabled = True
            txtPre3.Enabled = True
            txtPre4.Enabled = False
            txtPre5.Enabled = False
            txtPre6.Enabled = False
            txtPre7.Enabled = False
            txtPre8.Enabled = False
            txtPre9.Enabled = False
        Else
            '---Cerrar conexion con el servidor
            Try
                cnnBDPlu.Close()
                cnnBDPlu.Dispose()
            Catch ex As Exception
            End Try
            Proceso_Cve()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Both checking and unchecking hand off to Asignar_Precio1.
    ''' </summary>
    Private Sub chkDscPre1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDscPre1.CheckedChanged
        Asignar_Precio1()
    End Sub

End Class
