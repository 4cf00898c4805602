' Edits the point-of-sale parameters: the screen's values go into shared globals, check boxes go
' into fixed positions of the mVecPdv flag string, and one parameterized UPDATE writes the whole
' set to the PdvPrm row keyed "0001". Two statement runners use strDatos, a shared field the
' caller fills before calling. Actualiza_datos opens and closes cnnBDPdv when it is closed and
' takes optional parameters. Actualiza_datos2 needs cnnBDPdv already open and runs plain text.
' Cargar_Pos loads vwPos into davPos for callers to iterate. The certificates-database test
' records its outcome in position 7 of mVecCnx, and Verifica_BDCer turns it into an ErrorProv mark
' and bolError.
Partial Public Class frmPdv_ManParametros
    Inherits System.Windows.Forms.Form

    ' From its twin in frmPdv_ActualizarTablas.vb.
    ''' <summary>
    ''' Runs strDatos on cnnBDPdv, opening it (and closing it after) when the caller has not: its
    ''' callers here (btnPos, btnRem, grdPunPor's delete) open nothing. Errors are shown and not rethrown.
    ''' </summary>
    Private Sub Actualiza_datos(Optional ByVal parametros() As SqlParameter = Nothing)
        ' Propósito: Actualiza la base de datos
        Dim bolAbrir As Boolean = cnnBDPdv.State <> ConnectionState.Open
        Try
            ' The connection string is assigned only while the connection is closed, because a
            ' SqlConnection refuses a new ConnectionString while it is open.
            If bolAbrir Then cnnBDPdv.ConnectionString = modstrcnnBDPdv : cnnBDPdv.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            ' The SqlParameter objects are added as they are, and a parameter cannot sit in two
            ' commands' collections at once, so each call needs fresh instances.
            If parametros IsNot Nothing Then cmdDatos.Parameters.AddRange(parametros)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' cmdDatos is a shared field, so this guard covers a failure that happens before any
            ' command was ever assigned to it.
            If Not cmdDatos Is Nothing Then cmdDatos.Dispose()
            ' Only a connection this call opened is closed here, so a caller that opened cnnBDPdv
            ' itself keeps it open afterwards.
            If bolAbrir Then cnnBDPdv.Close()
        End Try
    End Sub


    ' From its twin in frmPdv_MenuPrincipal.ReadsAndHousekeeping.vb.
    Private Sub Cargar_Pos()
        Try
            ' The connection string is set again on every call because the Finally block disposes
            ' cnnBDPos each time.
            cnnBDPos.ConnectionString = modstrcnnBDPdv
            cnnBDPos.Open()
            strPos = "SELECT * FROM vwPos "
            dapPos.SelectCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
            dasPos = New DataSet
            dapPos.Fill(dasPos, "tabPos")
            datPos = dasPos.Tables("tabPos")
            If Not dasPos Is Nothing Then
                davPos = New DataView
                ' The DataView created on the line above is replaced by the table's DefaultView,
                ' so davPos lists every row of tabPos with no filter or sort.
                davPos = dasPos.Tables("tabPos").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This block runs on success as well, so cnnBDPos is already closed when callers walk
            ' davPos; they read from the in-memory table.
            dapPos.Dispose()
            dasPos.Dispose()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try
    End Sub


    ' From its twin in frmPdv_MenuPrincipal.DataClearingAndOptions.vb.
   Private Sub Actualiza_datos2()
      Try
         ' Uses the shared cnnBDPdv, which must already be open; any error is swallowed and the
         ' caller is not told.
         cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
         ' No parameters can be passed, so callers embed values in strDatos themselves, as
         ' GuardarToolStripButton does through PreparaStr.
         cmdDatos.ExecuteNonQuery()
      Catch exc As Exception

      Finally
      End Try
   End Sub


    ' Leer_Parametros: the one copy in Module1 (twin of frmPos_MenuPrincipal.ParameterSettings.vb) reads PdvPrm.
    Private Sub Leer_Parametros()
        ' The module's result goes to bolExiste, and strVersionSvr is passed in for the server
        ' version.
        bolExiste = Module1.Leer_Parametros(strVersionSvr)
    End Sub


    ' From its twin in frmPdv_MenuPrincipal.ConnectionTestsAndDailyClose.vb.
    Public Function PruebaConexion_BDCer(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' Flag 7 of mVecCnx is cleared before the test and set to "1" only after a successful
        ' Open. If cnnBDCer is already open, no test runs, so the flag stays "0" while the
        ' function returns "".
        Mid(mVecCnx, 7, 1) = "0"
        If cnnBDCer.State <> ConnectionState.Open Then
            Try
                cnnBDCer.ConnectionString = modstrCnnBDCer
                cnnBDCer.Open()
                Mid(mVecCnx, 7, 1) = "1"
                ' Returning from inside Try still runs Finally, so the connection is closed and
                ' disposed right after it opens; the test only proves that Open succeeds.
                Return ""
            Catch c As Exception
                ' The message is returned instead of shown; callers such as Verifica_BDCer treat
                ' any non-empty result as a failure.
                Return c.Message
            Finally
                cnnBDCer.Close()
                cnnBDCer.Dispose()
            End Try
        End If
        ' This point is reached only when cnnBDCer was already open, and it counts as success.
        Return ""
    End Function

    ' The server's version, as Leer_Parametros hands it back.
    Private strVersionSvr As String

    ' Graba: the screen's values back into the globals and PdvPrm (the check boxes into the
    ' positions of mVecPdv that Exhibe_parametros reads them from).
    Private Sub Grabar_parametros()
        ' A Nothing vector becomes "" so that PadRight below has a string to work on.
        If mVecPdv Is Nothing Then mVecPdv = ""
        ' The Mid statement never lengthens a string and fails when the start position is past the
        ' end. Padding to 250 with "0" keeps every position up to 156 writable: a 100-character
        ' vector would otherwise fail at position 101. Positions not assigned below, such as
        ' 71–98, keep their current characters, so the ticket settings in 71–96 survive a save.
        If Len(mVecPdv) < 250 Then mVecPdv = mVecPdv.PadRight(250, "0"c)
        Mid(mVecPdv, 1, 1) = If(chkExhNotCom.Checked, "1", "0")
        Mid(mVecPdv, 4, 1) = If(chkEnvCta.Checked, "1", "0")
        Mid(mVecPdv, 5, 1) = If(chkCieAut.Checked, "1", "0")
        Mid(mVecPdv, 6, 1) = If(chkExhVta.Checked, "1", "0")
        Mid(mVecPdv, 7, 1) = If(chkNoActImg.Checked, "1", "0")
        Mid(mVecPdv, 8, 1) = If(chkNoDatGrl.Checked, "1", "0")
        Mid(mVecPdv, 9, 1) = If(chkLibCon.Checked, "1", "0")
        Mid(mVecPdv, 10, 1) = If(chkCieMan.Checked, "1", "0")
        Mid(mVecPdv, 11, 1) = If(chkExhBit.Checked, "1", "0")
        Mid(mVecPdv, 12, 1) = If(chkNoExhNomAsig.Checked, "1", "0")
        Mid(mVecPdv, 23, 1) = If(chkNoCms.Checked, "1", "0")
        Mid(mVecPdv, 24, 1) = If(chkBDCer.Checked, "1", "0")
        Mid(mVecPdv, 25, 1) = If(chkBDRec.Checked, "1", "0")
        Mid(mVecPdv, 26, 1) = If(chkBDRfc.Checked, "1", "0")
        Mid(mVecPdv, 27, 1) = If(chkNoCmdCons.Checked, "1", "0")
        Mid(mVecPdv, 29, 1) = If(chkBKnoVta.Checked, "1", "0")
        Mid(mVecPdv, 30, 1) = If(chkNoCieCtaAbi.Checked, "1", "0")
        Mid(mVecPdv, 31, 1) = If(chkBonCms.Checked, "1", "0")
        Mid(mVecPdv, 32, 1) = If(chkNoExhNomAsigCmd.Checked, "1", "0")
        Mid(mVecPdv, 33, 1) = If(chkNoExhTipEnNot.Checked, "1", "0")
        Mid(mVecPdv, 34, 1) = If(chkNoExhTipEnCmd.Checked, "1", "0")
        Mid(mVecPdv, 35, 1) = If(chkEnrAlt.Checked, "1", "0")
        Mid(mVecPdv, 36, 1) = If(chkIniEnrAlt.Checked, "1", "0")
        Mid(mVecPdv, 37, 1) = If(chkAgrCmb.Checked, "1", "0")
        Mid(mVecPdv, 38, 1) = If(chkIvaNo.Checked, "1", "0")
        Mid(mVecPdv, 39, 1) = If(chkIniSvrImp.Checked, "1", "0")
        Mid(mVecPdv, 40, 1) = If(chkActLin.Checked, "1", "0")
        Mid(mVecPdv, 41, 1) = If(chkBdOpe.Checked, "1", "0")
        Mid(mVecPdv, 42, 1) = If(chkBdNom.Checked, "1", "0")
        Mid(mVecPdv, 43, 1) = If(chkEyS.Checked, "1", "0")
        Mid(mVecPdv, 44, 1) = If(chkBdCxc.Checked, "1", "0")
        Mid(mVecPdv, 45, 1) = If(chkExhSuc.Checked, "1", "0")
        Mid(mVecPdv, 46, 1) = If(chkEnvRepAud.Checked, "1", "0")
        Mid(mVecPdv, 47, 1) = If(chkPrgImp.Checked, "1", "0")
        Mid(mVecPdv, 48, 1) = If(chkSvrCmd.Checked, "1", "0")
        Mid(mVecPdv, 49, 1) = If(chkCmdSepNot.Checked, "1", "0")
        Mid(mVecPdv, 50, 1) = If(chkRepCmd.Checked, "1", "0")
        Mid(mVecPdv, 51, 1) = If(chkImpAdi.Checked, "1", "0")
        Mid(mVecPdv, 52, 1) = If(chkBDAnv.Checked, "1", "0")
        Mid(mVecPdv, 53, 1) = If(chkBDAvt.Checked, "1", "0")
        Mid(mVecPdv, 54, 1) = If(chkAlert.Checked, "1", "0")
        Mid(mVecPdv, 55, 1) = If(chkIniFol.Checked, "1", "0")
        Mid(mVecPdv, 56, 1) = If(chkCmdCon.Checked, "1", "0")
        Mid(mVecPdv, 57, 1) = If(chkNoUno.Checked, "1", "0")
        Mid(mVecPdv, 58, 1) = If(chkEstPun.Checked, "1", "0")
        Mid(mVecPdv, 59, 1) = If(chkCtaAlfa.Checked, "1", "0")
        Mid(mVecPdv, 61, 1) = If(chkNoEliCtaZro.Checked, "1", "0")
        Mid(mVecPdv, 62, 1) = If(chkSolEfeArq.Checked, "1", "0")
        Mid(mVecPdv, 64, 1) = If(chkValCer.Checked, "1", "0")
        Mid(mVecPdv, 65, 1) = If(chkValPun.Checked, "1", "0")
        Mid(mVecPdv, 66, 1) = If(chkBakEsp.Checked, "1", "0")
        Mid(mVecPdv, 67, 1) = If(chkActVerPos.Checked, "1", "0")
        Mid(mVecPdv, 68, 1) = If(chkSolHueDig.Checked, "1", "0")
        Mid(mVecPdv, 69, 1) = If(chkMskCer.Checked, "1", "0")
        Mid(mVecPdv, 70, 1) = If(chkMskPun.Checked, "1", "0")
        Mid(mVecPdv, 99, 1) = If(chkNip.Checked, "1", "0")
        Mid(mVecPdv, 100, 1) = If(chkCmd.Checked, "1", "0")
        Mid(mVecPdv, 101, 1) = If(chkImpCie.Checked, "1", "0")
        Mid(mVecPdv, 107, 1) = If(chkResMes.Checked, "1", "0")
        Mid(mVecPdv, 108, 1) = If(chkBdWeb.Checked, "1", "0")
        Mid(mVecPdv, 109, 1) = If(chkAgrCB.Checked, "1", "0")
        Mid(mVecPdv, 110, 1) = If(chkEnr2da.Checked, "1", "0")
        Mid(mVecPdv, 117, 1) = If(chkReEnv.Checked, "1", "0")
        Mid(mVecPdv, 118, 1) = If(chkNoSal.Checked, "1", "0")
        Mid(mVecPdv, 119, 1) = If(chkNoIvaPun.Checked, "1", "0")
        Mid(mVecPdv, 120, 1) = If(chkRes.Checked, "1", "0")
        Mid(mVecPdv, 121, 1) = If(chkPlat.Checked, "1", "0")
        Mid(mVecPdv, 122, 1) = If(chkTodSuc.Checked, "1", "0")
        Mid(mVecPdv, 123, 1) = If(chkSalVen.Checked, "1", "0")
        Mid(mVecPdv, 124, 1) = If(chkBdCxp.Checked, "1", "0")
        Mid(mVecPdv, 125, 1) = If(chkBdCnt.Checked, "1", "0")
        Mid(mVecPdv, 126, 1) = If(chkNomCE.Checked, "1", "0")
        Mid(mVecPdv, 127, 1) = If(chkNbRss.Checked, "1", "0")
        Mid(mVecPdv, 128, 1) = If(chkSolo91Tc.Checked, "1", "0")
        Mid(mVecPdv, 129, 1) = If(chkSolDoc.Checked, "1", "0")
        Mid(mVecPdv, 130, 1) = If(chkNoValRfc.Checked, "1", "0")
        Mid(mVecPdv, 132, 1) = If(chkNoExhDatEnCmd.Checked, "1", "0")
        Mid(mVecPdv, 133, 1) = If(chkAdi.Checked, "1", "0")
        Mid(mVecPdv, 134, 1) = If(chkEpTip.Checked, "1", "0")
        Mid(mVecPdv, 135, 1) = If(chkHabEPT.Checked, "1", "0")
        Mid(mVecPdv, 136, 1) = If(chkNoAbrCaj92.Checked, "1", "0")
        Mid(mVecPdv, 137, 1) = If(chkBorRec.Checked, "1", "0")
        Mid(mVecPdv, 138, 1) = If(chkNoImp.Checked, "1", "0")
        Mid(mVecPdv, 139, 1) = If(ChkNoBakNotas.Checked, "1", "0")
        Mid(mVecPdv, 140, 1) = If(chkEsTab.Checked, "1", "0")
        Mid(mVecPdv, 141, 1) = If(chkPdvC.Checked, "1", "0")
        Mid(mVecPdv, 142, 1) = If(chkPorLoc.Checked, "1", "0")
        Mid(mVecPdv, 143, 1) = If(chkActCto.Checked, "1", "0")
        Mid(mVecPdv, 144, 1) = If(chkBorGpo.Checked, "1", "0")
        Mid(mVecPdv, 145, 1) = If(chkBorIns.Checked, "1", "0")
        Mid(mVecPdv, 146, 1) = If(chkNomSuc.Checked, "1", "0")
        Mid(mVecPdv, 147, 1) = If(chkBorTab.Checked, "1", "0")
        Mid(mVecPdv, 148, 1) = If(chkEnvRep.Checked, "1", "0")
        Mid(mVecPdv, 149, 1) = If(chkSolArq.Checked, "1", "0")
        Mid(mVecPdv, 150, 1) = If(chkNoAgr.Checked, "1", "0")
        Mid(mVecPdv, 151, 1) = If(chkTodEmp.Checked, "1", "0")
        Mid(mVecPdv, 152, 1) = If(chkNoImp09.Checked, "1", "0")
        Mid(mVecPdv, 153, 1) = If(chkEfeCaj.Checked, "1", "0")
        Mid(mVecPdv, 154, 1) = If(ChkNoArq.Checked, "1", "0")
        Mid(mVecPdv, 155, 1) = If(chkNoDocZro.Checked, "1", "0")
        Mid(mVecPdv, 156, 1) = If(chkResEys.Checked, "1", "0")

        ' Val reads up to the first character it cannot parse and gives 0 for empty text, so
        ' commas are stripped first: "1,234.50" becomes 1234.5.
        mdecTc = CDec(Val(Replace(txtTc.Text, ",", "")))
        mdecCobExc = CDec(Val(Replace(txtCobExc.Text, ",", "")))
        mImpSvr = txtImpSvr.Text.Trim
        mintMin1 = CInt(nud1.Value) : mintMin2 = CInt(nud2.Value)
        ' These two fields are not stripped of commas, so "1,000" gives 1 through Val.
        mdecCmsGrl = CDec(Val(txtCmsGrl.Text)) : mdecCmsDsc = CDec(Val(txtCmsDsc.Text))
        mSuc = txtSuc.Text.Trim
        mSvrCer = txtSvrCer.Text.Trim : mSvrRec = txtSvrRec.Text.Trim : mSvrRfc = txtSvrRfc.Text.Trim
        mCodSeg = txtCodSeg.Text.Trim
        mPunReq = CInt(Val(txtPunReq.Text))
        ' SelectedIndex is -1 when nothing is chosen, and Math.Max turns that into 0; the index is
        ' stored as text such as "0" or "1".
        mMetCanjPun = CStr(Math.Max(cmbCanjPun.SelectedIndex, 0)) : mMetAcumPun = CStr(Math.Max(cmbAcumPun.SelectedIndex, 0))
        ' Only the date part is kept; the picker's time of day is dropped.
        mdatFecVta = dtpFecVta.Value.Date
        ' A private connection is used so this save does not depend on, or change, the open state
        ' of the shared cnnBDPdv.
        Dim cnnBD As New SqlConnection(modstrcnnBDPdv)
        Try
            cnnBD.Open()
            ' Only the row keyed "0001" is written. If no such row exists, ExecuteNonQuery affects
            ' 0 rows, which is not checked, and nothing is inserted.
            Dim cmd As New SqlCommand("UPDATE PdvPrm SET PdvPrm_Tca = @Tca, PdvPrm_VecPdv = @Vec, PdvPrm_CobExc = @CobExc, PdvPrm_ImpSvr = @ImpSvr," &
                " PdvPrm_Min1 = @Min1, PdvPrm_Min2 = @Min2, PdvPrm_CmsGrl = @CmsGrl, PdvPrm_CmsDsc = @CmsDsc, PdvPrm_Suc = @Suc," &
                " PdvPrm_SvrCer = @SvrCer, PdvPrm_SvrRec = @SvrRec, PdvPrm_SvrRfc = @SvrRfc, PdvPrm_CodSeg = @CodSeg, PdvPrm_PunReq = @PunReq," &
                " PdvPrm_MetCanjPun = @Canj, PdvPrm_MetAcumPun = @Acum, PdvPrm_FecVta = @FecVta WHERE PdvPrm_Cve = @Cve", cnnBD)
            cmd.Parameters.AddWithValue("@Tca", mdecTc)
            cmd.Parameters.AddWithValue("@Vec", mVecPdv)
            cmd.Parameters.AddWithValue("@CobExc", mdecCobExc)
            cmd.Parameters.AddWithValue("@ImpSvr", mImpSvr)
            cmd.Parameters.AddWithValue("@Min1", mintMin1)
            cmd.Parameters.AddWithValue("@Min2", mintMin2)
            cmd.Parameters.AddWithValue("@CmsGrl", mdecCmsGrl)
            cmd.Parameters.AddWithValue("@CmsDsc", mdecCmsDsc)
            cmd.Parameters.AddWithValue("@Suc", mSuc)
            cmd.Parameters.AddWithValue("@SvrCer", mSvrCer)
            cmd.Parameters.AddWithValue("@SvrRec", mSvrRec)
            cmd.Parameters.AddWithValue("@SvrRfc", mSvrRfc)
            cmd.Parameters.AddWithValue("@CodSeg", mCodSeg)
            cmd.Parameters.AddWithValue("@PunReq", mPunReq)
            cmd.Parameters.AddWithValue("@Canj", mMetCanjPun)
            cmd.Parameters.AddWithValue("@Acum", mMetAcumPun)
            cmd.Parameters.AddWithValue("@FecVta", mdatFecVta)
            cmd.Parameters.AddWithValue("@Cve", "0001")
            cmd.ExecuteNonQuery()
            ' The audit entry is written only after the UPDATE succeeds; an exception jumps past
            ' it to the message box.
            strTipo = "M"
            strActividad = "Modificación de parámetros"
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBD.Close() : cnnBD.Dispose()
        End Try
    End Sub

    ' The certificates database check, as Verifica_BDVip checks its own.
    Private Sub Verifica_BDCer()
        ' An unchecked box clears any earlier mark without testing, so a database the user has
        ' switched off never counts as an error.
        If chkBDCer.Checked Then
            If PruebaConexion_BDCer() <> "" Then
                ErrorProv.SetError(chkBDCer, "No hay conexión a " & modstrBDCer)
                ' bolError is only ever set here, never cleared, so the caller must reset it
                ' before a run of checks.
                bolError = True
            Else
                ErrorProv.SetError(chkBDCer, "")
            End If
        Else
            ErrorProv.SetError(chkBDCer, "")
        End If
    End Sub

End Class
