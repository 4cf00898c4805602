' Handles deleting a point-of-sale terminal and resetting the maintenance form. After a Yes
' confirmation it removes the terminal from PdvPos and its links from PdvPep, logs the removal and
' clears the screen back to key entry. Each SQL statement is placed in the shared strDatos and run
' by Actualiza_datos, which opens, executes and disposes cnnBDPdv for each statement and reports
' failure through bolErrorActualiza. ValidaDesc checks the description and both board keys through
' Leer_Tablero and bolExisteTab, reporting on ErrorProv. The lookup menu items fill the key boxes
' from mCvePos and mCveLoc once their dialogs close.
Imports System.Data.SqlClient
Imports System.Windows.Forms.MessageBox

Partial Public Class frmPdv_AltaPos
    Inherits System.Windows.Forms.Form

    'Variables para manipular la base de datos
    'Adaptador para el catálogo de posiciones 
    'Adaptador para el catálogo de tableros
    'Varibles de seguridad
    Private bolErrorActualiza As Boolean = False

#Region "Procesos del alta de las posiciones del POS "
    Private Sub Proceso_Borrar()
        'Efectuar el borrado de información sólo si el pos es cerrado y no procede el pago adicional 
        Beep()
        ' Button2 makes No the default, so pressing Enter does not delete; the key and trimmed
        ' description show the user which terminal is affected.
        Respuesta = MessageBox.Show("¿ Desea borrar la terminal punto de venta " & strCvePos & " " & txtDes.Text.Trim & " ?" & Chr(13) & Chr(13) & "Confirmar...", "Borrar terminal POS...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            'Revisar con el complemento del punto de venta
            strPos = "DELETE PdvPos WHERE PdvPos_Cve = " & PreparaStr(strCvePos)

            dapTab.DeleteCommand = New SqlCommand(strPos, cnnBDTab)
            ' Actualiza_datos executes whatever text is in strDatos on cnnBDPdv, so this
            ' assignment is what makes the statement run.
            strDatos = strPos

            'Actualizar la base de datos
            Actualiza_datos()
            ' Leaving here on failure skips the PdvPep delete, so no links are removed for a
            ' terminal whose PdvPos row is still present.
            If bolErrorActualiza Then Exit Sub

            ' Actualizar la relacion de puntos de venta en la base de datos del PdvPrv
            strPos = "DELETE PdvPep WHERE PdvPep_Pos = " & PreparaStr(strCvePos)
            dapPos.DeleteCommand = New SqlCommand(strPos, cnnBDPdv)
            strDatos = strPos
            ' This statement's result is not checked and it runs apart from the first delete, so
            ' if it fails the PdvPos row is already gone and the log and reset still follow.
            Actualiza_datos()

            ' These three values describe the removal and are set just before Registra_seguridad
            ' is called.
            strMsg = strCvePos
            strTipo = "B"  'Baja
            strActividad = "Borrar Pos  " & strMsg
            ' The deletion is logged only when the PdvPos delete above succeeded.
            Registra_seguridad()
            Beep()
        End If
        ' Runs whether or not the user confirmed, so the screen returns to key entry in both
        ' cases; a failed PdvPos delete leaves the terminal on screen.
        Inicializar_Campos()

    End Sub

    ''' <summary>
    ''' Runs the one statement in strDatos. Callers must set strDatos first and read
    ''' bolErrorActualiza right after the call, because the next call resets the flag to False.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolErrorActualiza = False
        Try
            'Actualizar la base de datos
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New Data.SqlClient.SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch E As Exception
            ' Errors are shown in a message box and not rethrown; bolErrorActualiza tells the
            ' caller that the statement failed.
            MessageBox.Show(E.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolErrorActualiza = True
        Finally
            ' If Open fails, cmdDatos still holds the command from an earlier call, and that
            ' command is disposed here.
            If Not cmdDatos Is Nothing Then cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when every check passes; it stops at the first failure, so only that
    ''' control shows an error. A description with a leading space such as " Caja" is rejected,
    ''' while a trailing one such as "Caja " is accepted.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or Mid(txtDes.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDes, "Debe ingresar una descripción")
            Return False
        Else
            'Eliminar cualquier mensaje de error en el proveedor
            ErrorProv.SetError(txtDes, "")
        End If

        ' An empty initial board key is not skipped; it goes to Leer_Tablero like any other key,
        ' and the result is read from bolExisteTab.
        strCveTab = txtTabIni.Text
        'Verificar que el tablero exista
        Leer_Tablero()
        If Not bolExisteTab Then
            Beep()
            ErrorProv.SetError(Me.txtTabIni, "El tablero inicial no existe")
            Return False
        Else
            'Eliminar cualquier mensaje de error en el proveedor
            ErrorProv.SetError(txtTabIni, "")
        End If

        ' strCveTab is reused, so once validation finishes it holds the payment board key, or a
        ' blank.
        strCveTab = txtTabPag.Text
        'La clave del tablero de pagos puede estar vacia
        If strCveTab = "" Then
            ' An empty payment board key passes without a lookup; the jump also skips clearing any
            ' earlier error on txtTabPag.
            GoTo ContValidaDesc
        End If
        'Verificar que el tablero exista
        Leer_Tablero()
        If Not bolExisteTab Then
            Beep()
            ErrorProv.SetError(Me.txtTabPag, "El tablero de pagos no existe")
            Return False
        Else
            'Eliminar cualquier mensaje de error en el proveedor
            ErrorProv.SetError(txtTabPag, "")
        End If

ContValidaDesc:
        Return True
    End Function


    ''' <summary>
    ''' Returns the form to its empty key-entry state: every input and flag check box is cleared,
    ''' detail fields are disabled, and only the key box and grid stay usable.
    ''' </summary>
    Private Sub Inicializar_Campos()
        lblPluX.Text = ""
        txtDup.Text = ""
        ' Index 0 requires cmbPos to hold at least one item; the combo is also disabled further
        ' down.
        cmbPos.SelectedIndex = 0
        txtCve.Text = ""
        txtDes.Text = ""
        txtTabIni.Text = ""
        lblTabIni.Text = ""
        txtTabPag.Text = ""
        lblTabPag.Text = ""
        txtLoc.Text = ""
        lblLoc.Text = ""
        txtNomCom.Text = ""
        txtProp.Text = ""
        cmbTpo.SelectedItem = Nothing
        txtUrl.Text = ""
        ' The note format box starts at "000" rather than empty.
        txtForNot.Text = "000"
        nudPanPre.Value = 0
        nudBascula.Value = 0
        ' The section starts at 1, while the other numeric boxes start at 0, so nudSec's minimum
        ' must allow 1.
        nudSec.Value = 1
        cmbBascula.SelectedText = Nothing
        txtLimCta.Text = ""
        ErrorProv.SetError(txtDup, "")
        ErrorProv.SetError(chkBakSvr, "")
        ErrorProv.SetError(chkKio, "")

        Me.chkS1.Checked = False
        Me.chkS2.Checked = False
        Me.chkS3.Checked = False
        Me.chkS4.Checked = False
        Me.chkS5.Checked = False
        Me.chkDup.Checked = False
        Me.chkDup.Visible = False
        Me.PicDup.Visible = False
        Me.txtDup.Visible = False
        Me.grdPos.Enabled = True

        chkAct.Checked = False
        chkHabMsgPorPos.Checked = False
        chkHabNomComPorPos.Checked = False
        chkHabTabPagPorPos.Checked = False
        chkSolTarEnt.Checked = False
        chkHabTotCla.Checked = False
        chkHabProInc.Checked = False
        chkProSugDeb.Checked = False
        chkProSugCob.Checked = False
        chkImpCodBar.Checked = False
        chkFirma.Checked = False
        chkExhMod.Checked = False
        chkExhRep.Checked = False
        chkForNot.Checked = False
        chkTip.Checked = False
        chkSex.Checked = False
        chkImpCons.Checked = False
        chkNoDlls.Checked = False
        chkAdmMes.Checked = False
        chkInfoAm.Checked = False
        chkUsa.Checked = False
        chkNotPer.Checked = False
        chkAsiNotAntOrd.Checked = False
        chkBtnLle.Checked = False
        chkExhImp.Checked = False
        chkImpCmdLoc.Checked = False
        chkRepExiGpo.Checked = False
        chkAutoEnr.Checked = False
        chkQrCode.Checked = False
        chkNoExh887.Checked = False
        chkNoUni.Checked = False
        chkNoUno.Checked = False
        chkImp2V.Checked = False
        chkPreTipEnCtaAut.Checked = False
        chkExhImpSinEnv.Checked = False
        chkExhTec.Checked = False

        chkPosMant.Checked = False
        chkAsiNom.Checked = False
        chkNoSumPluCmb.Checked = False
        chkImpQRc.Checked = False
        chkQrcta.Checked = False
        chkCbCta.Checked = False
        chkExhLin.Checked = False
        chkForCov.Checked = False
        chkNoImp.Checked = False
        chkPer0.Checked = False
        chkArqCaj.Checked = False

        chkNumSku.Checked = False
        chkPropInc.Checked = False
        Me.cmbPos.Enabled = False
        chkTipCam.Checked = False
        chkNoImpBon.Checked = False
        chkCodSeg.Checked = False
        chkCmdEle.Checked = False
        chkCustDisp.Checked = False

        chkMinusc.Checked = False
        chkModPre.Checked = False
        ChkNoZro.Checked = False

        chkNoDoc.Checked = False
        chkCmbCubCan.Checked = False

        chkRayita.Checked = False
        chkNoPluDup.Checked = False
        chkTknImg.Checked = False
        chkHueReq.Checked = False

        chkExhIva.Checked = False
        chkNoExhAsigCta.Checked = False
        chkAsiNomCli.Checked = False
        chkCtaAlf.Checked = False
        chkBtnTab.Checked = False
        chkPreAsiTip.Checked = False
        chkExhCtaAbi.Checked = False
        chkHabImpUnaNota.Checked = False

        chkNoSal.Checked = False
        chkExhProTot.Checked = False
        chkImpPag.Checked = False
        chkBtnRep.Checked = False
        chkVtaTel.Checked = False
        chkNoTab1.Checked = False
        chkEnrTip.Checked = False

        chkBrep.Checked = False
        chkBctaAbi.Checked = False
        chkBctaAut.Checked = False
        chkBvtaTel.Checked = False
        chkBadmMes.Checked = False
        chkBesEfe.Checked = False
        chkBmasOpc.Checked = False
        chkBtraCta.Checked = False
        chkBcre.Checked = False
        chkBpluAgo.Checked = False
        chkBingInv.Checked = False
        chkBdupNot.Checked = False

        chkLibCon.Checked = False
        chkSolExiTrf.Checked = False

        chkEnvPun.Checked = False
        chkEnvCer.Checked = False
        chkEnvCre.Checked = False
        chkTktTot.Checked = False
        chkMul929.Checked = False
        chkEntSal.Checked = False
        chkMin.Checked = False
        chkPreCre.Checked = False
        chkNoPlusCob.Checked = False
        chkAdi.Checked = False
        chkPlat.Checked = False
        chkKio.Checked = False
        chkNoFle.Checked = False
        chkRetro.Checked = False
        chkLogo.Checked = False

        'Opciones dentro del pagote opciones
        chkOenv.Checked = False
        chkOreo.Checked = False
        chkOimp.Checked = False
        chkOmasOpc.Checked = False
        chkOtot.Checked = False
        chkOefe.Checked = False


        chkDupTv.Checked = False
        chkTv1.Checked = False
        chkTv2.Checked = False
        chkTv3.Checked = False
        chkTv4.Checked = False
        chkTv5.Checked = False
        chkTv6.Checked = False
        chkTv7.Checked = False
        chkTv8.Checked = False
        chkTv9.Checked = False

        chkExhRepCtaAbi.Checked = False
        chkLeeCta.Checked = False
        chkBtnBasPer.Checked = False
        chkSepIva.Checked = False
        chkMail.Checked = False
        chkColCta.Checked = False
        chkExhNumImp.Checked = False
        chkImpSvrImp.Checked = False
        txtCve.Enabled = True
        ' txtCve is enabled while the detail fields are disabled, so a key must be typed or picked
        ' before anything else can be edited.
        ActivarInactivar_Campos(False)
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(txtTabIni, "")
        ErrorProv.SetError(txtTabPag, "")
        ErrorProv.SetError(txtLoc, "")
        ErrorProv.SetError(txtUrl, "")
        ErrorProv.SetError(lblEmp, "")

        ' Save and cut are disabled in this cleared state.
        GuardarToolStripButton.Enabled = False
        CortarToolStripButton.Enabled = False

        'Agregado 20/03/07
        Verificar_CtaAlfa()
        'Agregado 20/03/07
        Verificar_PropInc()

    End Sub

    ''' <summary>
    ''' Whitespace-only input returns the unquoted literal NULL. Otherwise apostrophes are doubled
    ''' and the value is trimmed and quoted, so " O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
#End Region


#Region "Verificaciones de los datos"

    Private Sub ConsultarTerminalesPOSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarTerminalesPOSToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Consultar_POS As New frmPdv_ConsultarPos
        Consultar_POS.ShowDialog()
        Consultar_POS.Dispose()
        ' An empty mCvePos after the dialog closes means nothing was chosen, so focus goes back to
        ' the key box.
        If mCvePos = "" Then
            txtCve.Focus()
        Else
            ' A key taken from the catalogue is marked as existing before it is placed in txtCve.
            bolExistePos = True
            txtCve.Text = mCvePos
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ConsultarLocalizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarLocalizacionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Consultar_Loc As New frmPdv_ConsultarLoc
        Consultar_Loc.ShowDialog()
        Consultar_Loc.Dispose()
        ' An empty mCveLoc means no location was chosen; otherwise the location is marked as
        ' existing and focus moves on to the trade-name field.
        If mCveLoc = "" Then
            txtLoc.Focus()
        Else
            Me.bolExisteLoc = True
            txtLoc.Text = mCveLoc
            txtNomCom.Focus()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enables or disables the detail fields together. The check boxes inside the frames and
    ''' GroupBox3 follow their container's Enabled state rather than being set one by one.
    ''' </summary>
    Private Sub ActivarInactivar_Campos(ByVal bolValor As Boolean)
        Me.txtDes.Enabled = bolValor
        Me.txtTabIni.Enabled = bolValor
        Me.txtTabPag.Enabled = bolValor
        Me.txtLoc.Enabled = bolValor
        Me.txtNomCom.Enabled = bolValor
        Me.cmbTpo.Enabled = bolValor
        Me.txtUrl.Enabled = bolValor
        Me.txtProp.Enabled = bolValor
        Me.txtForNot.Enabled = bolValor
        Me.nudPanPre.Enabled = bolValor
        Me.nudBascula.Enabled = bolValor
        Me.nudSec.Enabled = bolValor
        Me.txtLimCta.Enabled = bolValor
        Me.nud1.Enabled = bolValor
        ' chkAct is disabled in both modes, so it can never be edited here.
        chkAct.Enabled = False
        fraChkBox.Enabled = bolValor
        fraChkBox2.Enabled = bolValor
        fraChkBox3.Enabled = bolValor
        GroupBox3.Enabled = bolValor
        chkRetro.Enabled = bolValor
        chkLogo.Enabled = bolValor
        ' Mid is 1-based, so this reads the 38th character of mVecPdv. A "1" there disables
        ' chkSepIva in both modes; otherwise its state is left unchanged. If mVecPdv is shorter
        ' than 38 characters, Mid returns an empty string and nothing is disabled.
        If Mid(mVecPdv, 38, 1) = "1" Then
            chkSepIva.Enabled = False
        End If
        chkMail.Enabled = bolValor
        chkColCta.Enabled = bolValor
        chkExhNumImp.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Clears the snapshot of the terminal's previous values: strings become empty, numbers become
    ''' 0 and the property vector is rebuilt.
    ''' </summary>
    Private Sub Inicializar_VariablesSeg()
        'Este proceso inicializa las variables que almacenan las caracteristicas del mvto original
        'En caso de modificación
        strNomPosSeg = ""
        strNomComSeg = ""
        strTabIniSeg = ""
        strTabPagSeg = ""
        strLocSeg = ""
        strRutSeg = ""
        strForNotSeg = ""
        strRutSeg = ""
        intPanPreSeg = 0
        intBasculaSeg = 0
        intSeccionSeg = 0
        intCmbBasculaSeg = 0
        ' StrDup(200, "0") gives a 200-character string of zeros, so every property position
        ' starts as "0" and any Mid lookup from position 1 to 200 returns a character.
        mVecPos = StrDup(200, "0")  'Inicializar el vector de propiedades
        decLimCtaSeg = 0
        strPropIncSeg = ""
        strPropSeg = ""
    End Sub
#End Region

End Class
