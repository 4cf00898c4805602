' Closes, inserts and audits account, employee and correction rows, each by building SQL text with
' PreparaStr into a shared field (strCta or strTkn) and then calling an update helper. Sizes the
' 50 tile buttons in intB from per-position type codes in strVecTip, with panel "2" mapping
' positions 51 to 100 onto the same 50 buttons. The shared counter intBtn carries the current
' position from the panel loops into Exhibe_Cuadro. Messages go through Exhibir_Mensaje after
' mMsg1, mMsg1Aut and mintMsgAut are filled. Keyboard entry is collected in strCve, and the two
' Inicializar routines reset the form's shared state before a new order.
Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    Private Sub Inactivar_Cuenta()
        Dim vTodasFormasPago As Boolean = True
        Asignar_decTot()
        ' When mNot is above 1, mPtr is set back to strPtrOri before the UPDATE is built, so the
        ' WHERE clause targets that pointer.
        If Val(mNot) > 1 Then
            mPtr = strPtrOri
        End If
        ' State 2 forces the total negative whatever its sign, so 150 and -150 both become -150.
        If intSta97 = 2 Then
            decTot = (-1) * Math.Abs(decTot)
        End If
        Recalcular_decTot()
        ' vTodasFormasPago is always True, so the second case is the bolCob = True path. Only the
        ' False path also writes subtotal and tax.
        Select Case bolCob
            Case False
                strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0") & " ,PdvCta_Sub = " & PreparaStr(decTot) & " ,PdvCta_Iva = " & PreparaStr(decIva) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
            Case vTodasFormasPago
                strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0") & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
        End Select
        Actualizar_Cuenta()
    End Sub

    Private Sub Inactivar_Cuenta2()
        Exhibir_CtaCobrada()
        ' mSalirOrd is reset after Exhibir_CtaCobrada runs and before the account status is
        ' written as "0".
        mSalirOrd = 0
        strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0") & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
        Actualizar_Cuenta()
    End Sub

    Private Sub Inactivar_Emp()
        strCta = "UPDATE PdvEmp SET PdvEmp_Sta = " & PreparaStr("0") & " WHERE PdvEmp_Cve = " & PreparaStr(mEmp)
        ' strDatos receives the same SQL text that was given to the adapter's UpdateCommand,
        ' before Actualiza_datos is called.
        dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos()
    End Sub

    Private Sub Grabar_Cta()
        ' Both fields are zeroed here, so the last two values of this insert are always 0.
        decIepsCalc = 0
        decDscCalcCta = 0
        ' No columns are named, so the value order must match PdvCta. PreparaStr("") gives NULL,
        ' while PreparaStr(0) gives '0'.
        strCta = "INSERT INTO PdvCta VALUES (" & PreparaStr(strHor) & "," & PreparaStr(strFechaG) & "," & PreparaStr(mPos) & "," & PreparaStr(mCta) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(mAbr) & "," & PreparaStr(strAut) & "," & PreparaStr(mCli) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr(strLoc) & "," & PreparaStr("") & "," & PreparaStr("0") & "," & PreparaStr(0) & "," & PreparaStr(mNomCta) & "," & PreparaStr(0) & "," & PreparaStr(mTel) & "," & PreparaStr("0") & "," & PreparaStr(1) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr(intDiaX) & "," & PreparaStr(mTip) & "," & PreparaStr(0) & "," & PreparaStr("0") & "," & PreparaStr(mNumNota) & "," & PreparaStr("0") & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(strFechaG) & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr("0") & "," & PreparaStr(decIepsCalc) & "," & PreparaStr(decDscCalcCta) & ")"
        dapCta.InsertCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datos()
    End Sub

    Private Sub Enviar_ComandaImp()
        ' When character 65 of mVecEmp is "1", the account is deleted and the form closes without
        ' writing any order lines.
        If Mid(mVecEmp, 65, 1) = "1" Then
            Borrar_Cta()
            mSalirOrd = 0
            Me.Close()
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ' With no order lines, the account is removed and the cursor restored before returning.
        If davCdx.Count = 0 Then
            Borrar_Cta()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Set before Grabar_Cdx, so every line it inserts carries "0" in the open-status column.
        strCdxStaAbi = "0"
        Grabar_Cdx()
        Enviar_Comanda()
        ' Asignar_strStaEs runs before the UPDATE is built, which writes intStaEs into
        ' PdvCta_StaEsEfe.
        Asignar_strStaEs()
        strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0") & " ,PdvCta_StaEsEfe = " & PreparaStr(intStaEs.ToString) & " WHERE PdvCta_Con = " & PreparaStr(mPtr)
        Actualizar_Cuenta()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Cuadros_Inicial()
        ' Panel "1" draws positions 1 to 50 and panel "2" draws 51 to 100. Any other strPan value
        ' draws nothing. intBtn must be the loop counter because Exhibe_Cuadro reads it.
        Select Case strPan
            Case "1"
                intBtn = 1
                While intBtn <= 50
                    Exhibe_Cuadro()
                    intBtn = intBtn + 1
                End While
            Case "2"
                intBtn = 51
                While intBtn <= 100
                    Exhibe_Cuadro()
                    intBtn = intBtn + 1
                End While
        End Select
    End Sub

    Private Sub Exhibe_TodosCuadros()
        Select Case strPan
            Case "1"
                intBtn = 1
                While intBtn <= 50
                    ' Only positions whose flag in strVecExh is "0" are redrawn.
                    If Mid(strVecExh, intBtn, 1) = "0" Then
                        Exhibe_Cuadro()
                    End If
                    intBtn = intBtn + 1
                End While
            Case "2"
                intBtn = 51
                While intBtn <= 100
                    If Mid(strVecExh, intBtn, 1) = "0" Then
                        Exhibe_Cuadro()
                    End If
                    intBtn = intBtn + 1
                End While
        End Select
    End Sub

    Private Sub Exhibe_Cuadro()
        ' Positions 51 to 100 reuse buttons 1 to 50. Example: position 63 drives intB(13).
        If intBtn > 50 Then
            intBtnX = intBtn - 50
        Else
            intBtnX = intBtn
        End If
        ' Val of a blank character is 0, so a missing code gives a 120x60 tile. Type 1 doubles
        ' width and hides button +10, type 2 doubles height and hides +1, and type 3 does both and
        ' also hides +11.
        Select Case Val(Mid(strVecTip, intBtn, 1))
            Case 0
                intB(intBtnX).Width = 120
                intB(intBtnX).Height = 60
                intB(intBtnX).BringToFront()
            Case 1
                Select Case intBtnX
                    ' Buttons 41 to 50 are never widened, since button +10 would pass 50.
                    Case 41, 42, 43, 44, 45, 46, 47, 48, 49, 50
                    Case Else
                        If intBtnX + 10 <= 50 Then
                            intB(intBtnX).Width = 240
                            intB(intBtnX).Height = 60
                            intB(intBtnX).BringToFront()
                            intB(intBtnX + 10).SendToBack()
                        End If
                End Select
            Case 2
                Select Case intBtnX
                    ' Buttons 10, 20, 30, 40 and 50 are never made tall, so the button numbered
                    ' one higher is never hidden across them.
                    Case 10, 20, 30, 40, 50
                    Case Else
                        If intBtnX + 1 <= 50 Then
                            intB(intBtnX).Width = 120
                            intB(intBtnX).Height = 120
                            intB(intBtnX).BringToFront()
                            intB(intBtnX + 1).SendToBack()
                        End If
                End Select
            Case 3
                Select Case intBtnX
                    Case 10, 20, 30, 40, 41, 42, 43, 44, 45, 46, 47, 48, 49, 50
                    Case Else
                        ' Type 3 needs button +11 within range. Example: 39 covers 40, 49 and 50.
                        If intBtnX + 11 <= 50 Then
                            intB(intBtnX).Width = 240
                            intB(intBtnX).Height = 120
                            intB(intBtnX).BringToFront()
                            intB(intBtnX + 10).SendToBack()
                            intB(intBtnX + 1).SendToBack()
                            intB(intBtnX + 11).SendToBack()
                        End If
                End Select
        End Select
    End Sub

    Private Sub Inicializa_TodosCuadros()
        ' Every button goes back to a single 120x60 tile with no image, whichever panel was shown.
        intBtn = 1
        While intBtn <= 50
            intB(intBtn).Width = 120
            intB(intBtn).Height = 60
            intB(intBtn).BringToFront()
            Try
                intB(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
                intB(intBtn).BackgroundImage = Nothing
            End Try
            intBtn = intBtn + 1
        End While
    End Sub

    Private Sub Leer_TablaIva()
        ' decPor stays 0 when no row of davIva has aCve equal to strTabIva. Otherwise the first
        ' match wins.
        decPor = 0
        For intK = 0 To davIva.Count - 1
            strTabX = davIva(intK)("aCve")
            If strTabX = strTabIva Then
                decPor = davIva(intK)("aPor")
                Exit For
            End If
        Next
    End Sub

    Private Sub getWeight()
        Dim strPuerto, strEstado, strPeso, strUnidad, strMensaje As String
        ' The port name comes from the number, so 3 gives "COM3".
        strPuerto = "COM" & mComBascula.ToString
        Bascula.getWeightCOMPort(strPuerto, mModBascula.ToString)
        If Bascula.Status = "00" Then
            strEstado = Bascula.Status
            strPeso = Bascula.Weight
            strUnidad = Bascula.Unit
            strMensaje = Bascula.Msg
        Else
            strEstado = Bascula.Status
            strMensaje = Bascula.Msg
        End If
    End Sub

    Private Sub Grabar_Correccion()
        strHor = Now.ToString("HH:mm")
        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        Verificar_strNomCx()
        ' For a String, "= Nothing" is also True for "", so a blank note number becomes "1".
        If strNotX = Nothing Then
            strNotX = "1"
        End If
        ' The values are positional and must match the PdvCor column order.
        strTkn = "INSERT INTO PdvCor VALUES (" & PreparaStr(mPtr) & "," & PreparaStr(strHor) & "," & PreparaStr(strFechaG) & "," & PreparaStr(mPos) & "," & PreparaStr(mLoc) & "," & PreparaStr(mCta) & "," & PreparaStr(strNotX) & "," & PreparaStr(decCanX) & "," & PreparaStr(decUniX) & "," & PreparaStr(decExtX) & "," & PreparaStr(strPluX) & "," & PreparaStr(strNomLX) & "," & PreparaStr(strNomCX) & "," & PreparaStr(mAbr) & "," & PreparaStr(mEmp) & "," & PreparaStr(strCveSku) & ")"
        dapTkn.InsertCommand = New SqlClient.SqlCommand(strTkn, cnnBDTkn)
        strDatos = strTkn
        Actualiza_datosTkn()
    End Sub

    Private Sub Grabar_AudCambioDeTabla()
        ' strTabEp and intTabPre go in as the last two values of the audit row.
        strTab1 = strTabEp
        strTab2 = intTabPre.ToString
        strHor = Now.ToString("HH:mm")
        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        Verificar_strNomCx()
        strTkn = "INSERT INTO PdvAut VALUES (" & PreparaStr(mPtr) & "," & PreparaStr(strHor) & "," & PreparaStr(strFechaG) & "," & PreparaStr(mPos) & "," & PreparaStr(mLoc) & "," & PreparaStr(mCta) & "," & PreparaStr(strNotX) & "," & PreparaStr(decCanX) & "," & PreparaStr(decUniX) & "," & PreparaStr(decExtX) & "," & PreparaStr(strPluX) & "," & PreparaStr(strNomLX) & "," & PreparaStr(strNomCX) & "," & PreparaStr(mAbr) & "," & PreparaStr(mEmp) & "," & PreparaStr(strCveSku) & "," & PreparaStr(strTab1) & "," & PreparaStr(strTab2) & ")"
        dapTkn.InsertCommand = New SqlClient.SqlCommand(strTkn, cnnBDTkn)
        strDatos = strTkn
        ' Unlike Grabar_Correccion, this routine opens cnnBDTkn itself and closes and disposes it
        ' afterwards.
        cnnBDTkn.ConnectionString = modstrcnnBDPdv
        cnnBDTkn.Open()
        Actualiza_datosTkn()
        cnnBDTkn.Close()
        cnnBDTkn.Dispose()
    End Sub

    Private Sub btnAsiNom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAsiNom.Click
        ' While a combo change is pending and not finished, the dialog is refused and focus
        ' returns to txtSku.
        If bolCmbCub Or bolCmbCubPro Then
            If bolCmbCubFin = False Then
                Exhibir_MsgCmbCub()
                Me.ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
        End If
        ' When btn88910 is set, the account must be charged first, and nothing else runs.
        If btn88910 = True Then
            Msg_DebeCobrar()
            Exit Sub
        End If
        ' Character 90 of mVecEmp must be "1" to open the name dialog. mAsiNomDes is cleared
        ' before the dialog is shown.
        Select Case Mid(mVecEmp, 90, 1)
            Case "1"
                Cursor.Current = Cursors.WaitCursor
                mAsiNomDes = 0
                Dim dlgForma As New frmPos_AsignarNombre
                dlgForma.ShowDialog()
                dlgForma.Dispose()
                Cursor.Current = Cursors.Default
            Case Else
                Exhibir_MsgOpcNoAutorizada()
        End Select
    End Sub

    Private Sub Msg_PluNoAutorizadoParaHoy()
        mMsg1 = "Plu no autorizado para hoy " & strDw
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Exhibir_Mensaje()
        Me.ActiveControl = txtSku
        txtSku.Focus()
    End Sub

    Private Sub Msg_ErrCdx()
        mMsg1 = "Error de comunicación"
        ' Failures are shown first, then attempted lines. Example: intKe 1 and intKv 7 give "1/8
        ' PluErr".
        mMsg1Aut = "NO  AUTORIZADO  -  Orden no registrada  -  " & intKe.ToString & "/" & intKe + intKv & " PluErr"
        mintMsgAut = 0
        Exhibir_Mensaje()
        Me.ActiveControl = txtSku
        txtSku.Focus()
    End Sub

    Private Sub Msg_DebeCobrar()
        mMsg1 = "Debe cobrar cuenta"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Exhibir_Mensaje()
    End Sub

    Private Sub Msg_PluAgotado()
        mMsg1 = "Plu Agotado"
        mMsg1Aut = "NO  AUTORIZADO"
        mintMsgAut = 0
        Exhibir_Mensaje()
        ' The pending quantity is also cleared, so the next item starts with no quantity.
        strCan = ""
        lblCan.Text = strCan
        Me.ActiveControl = txtSku
        txtSku.Focus()
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Both Enter and the Down arrow run Boton_Enter.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Boton_Enter()
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Then

        Else
            e.Handled = True
        End If
        ' Accepted keys are marked handled so the TextBox does not insert them. strCve holds the
        ' value, and the text is rewritten from it.
        If e.Handled = False Then
            e.Handled = True
        Else
            Exit Sub
        End If

        Select Case e.KeyChar
            Case ChrW(Keys.Enter)
                Proceso_Enter()
            Case ChrW(Keys.Back)
                ' Backspace on an empty strCve does nothing. Otherwise it drops the last character
                ' and keeps the caret at the end.
                If Len(strCve) <> 0 Then
                    strCve = Mid(strCve, 1, Len(strCve) - 1)
                    txtCve.Text = strCve
                    txtCve.Select(txtCve.Text.Length, 0)
                End If
            Case Else
                strCve = strCve & e.KeyChar.ToString
                txtCve.Text = strCve
                txtCve.Select(txtCve.Text.Length, 0)
        End Select
    End Sub


    Private Sub Inicializar_Variables()
        bolPag = False
        mCodBar = ""
        mCodBarW = ""
        bolCan929 = False
        bolCob = False
        decDsc = 0
        strMsgLog = ""
        bolErrCdx = False
        intRegCmd = 0
        bolCrea929 = False
        bolExcCubPro = False

        mTerBan = ""
        bolPluAgotado = False
        mdecCmbCub = 0
        bolCmbCubFin = False
        bolCmbCub = False
        bolCmbCubPro = False
        bolCmbMac = False
        bolCmbMacAut = False
        strPlu929 = ""
        bolMacPaq = False
        lblTotPro.Text = "0.00"

        mSilla = 0
        mTiempo = 0
        mEnUnaNota = 0

        mdecPro = 0
        bolCta = False
        mNumCert = ""
        mTarjPun = ""
        mNumTc = ""

        ' This runs after mTarjPun, mNumCert and mNumTc are cleared above, so mEmail is emptied
        ' whenever mCli is also blank.
        Verificar_Email()

        mPro = ""
        mMsg = ""
        mMsgCam = ""
        mAct = 0
        lblNom.Text = mEmp & "  " & mAut & "  " & mNomEmpL
        lblPos.Text = mPos
        lblloc.Text = mLoc
        lblPer.Text = mPer & "p"
        lblNot.Text = mNot & "n"
        lblCta.Text = mCta
        txtSku.Text = ""
        Asignar_mNomTip()
        lblTipo.Text = mNomTip
        mExhPre = 0
        bolNoImpCodBar = False
        mBolCancCta = False
        intSta97 = 0
        intStaEs = 0
        bol943 = False
        bol929 = False
        bol94 = False
        strNumVen = ""
        decBono = 0
        decPagCer = 0
        mdecSalPunt = 0
        decPunPorAcu = 0
        bolStaCert = False
        ' Only indexes 1 to 9 of bolStaAcuPun are reset.
        For intI = 1 To 9
            bolStaAcuPun(intI) = False
        Next
        intCertPago = 0
        mCertificado = ""
        mPuntos = ""
        mBasMan = 0

        lblSubTot.Text = ""
        lblIva.Text = ""
        lblTotal.Text = ""
        decIvaX = 0
        strCveSku = ""
        strCveSkuOri = ""
        bolTabPre = False
        bolMod = False
        strNomMod = ""
        ' The price table starts at 1, not 0, for each new order.
        intTabPre = 1
        bolCamTab = False
        bolCmbMac = False
        bolCmbMacAut = False
        mstrEnv = ""
        mMsgKon = ""
        bolMacPluMod = False
        strCmbDes = ""
        bolDlls = False

        mMasOpc = 0
        mBolNotAsig = False
        bolExi = False
        mPluAp = ""
    End Sub

    Private Sub Verificar_Email()
        If mTarjPun = "" And mNumCert = "" And mNumTc = "" And mCli = "" Then
            mEmail = ""
        End If
    End Sub

    Private Sub Inicializar_Variables2()

        ' The Mid statement replaces character 95 in place without changing the string's length.
        If Mid(mVecEmp, 5, 1) = "1" Then
            Mid(mVecEmp, 95, 1) = "1"
        End If

        intPluCub = 0
        intMaxCub = 0
        strPluPro = ""
        strPluPro2 = ""
        strPluPro3 = ""
        decTot = 0
        strCan = ""
        lblCan.Text = strCan
        lblNum.Text = "1"
        mintNumKio = 1
        mNota = "1"
        mMotCanc = "."
        bolNvoCdx = True
        mbolDupCob = False
        mbolDupDeb = False
        mBolDupVel = False
        mBtnSalir = 0
        mBtnImpTod = 0
        mBolStaNR = False
        strCveSku = ""
        bolCmb = False
        bolPluOrd = False
        mCuarto = 0
        intM = 0
    End Sub

    Private Sub Cargar_VistaTipos()
        intI = 0
        ' Exactly five items are always added. A missing davTip row gives a blank item, so combo
        ' indexes 0 to 4 line up with rows 0 to 4.
        For intI = 1 To 5
            Try
                cmbTipo.Items.Add(davTip(intI - 1)("aDes"))
            Catch ex As Exception
                cmbTipo.Items.Add("")
            End Try
        Next
    End Sub

    Private Sub Carga_VistaIva()
        Try
            dasIva2.Clear()
            cnnBDIva2.ConnectionString = modstrcnnBDPdv
            cnnBDIva2.Open()
            ' The filter value is the literal "xxx" passed through PreparaStr.
            strIva2 = "SELECT * FROM vwProSug WHERE aDes = " & PreparaStr("xxx")
            dapIva2.SelectCommand = New SqlClient.SqlCommand(strIva2, cnnBDIva2)
            dapIva2.Fill(dasIva2, "tabIva2")
            davIva2 = New DataView
            davIva2 = dasIva2.Tables("tabIva2").DefaultView
        Catch ex As Exception
            ' Any failure is only logged with the query text, and the Finally block still closes
            ' and disposes the connection.
            strMsgLog = "Carga_VistaIva: " & strIva2 & " - " & ex.ToString
            Grabar_ErrLog()
        Finally
            dapIva2.Dispose()
            cnnBDIva2.Close()
            cnnBDIva2.Dispose()
        End Try
    End Sub

End Class
