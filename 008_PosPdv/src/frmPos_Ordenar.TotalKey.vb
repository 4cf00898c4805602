' Moves the order form between the ordering board and the payment board. The order grid and the
' payment grid share one screen, and the Total and initial-board buttons switch between them.
' btnTotal_Click runs a chain of gates and then hands off to Btn_Total, Boton_Total and
' Proceso_Total. That last step loads the payment board, picks the account or note total, and
' calls Verificar_PropInc, which queries vwPag through Leer_929. Most gates read single characters
' of the position-coded flag strings mVecEmp, mVecPos, mVecPdv and mVecPlu. All methods share
' form-level fields such as strCveTab, bolTotal, bolPago and bolNotSep, so the order in which the
' handlers run changes what the next press does.
Imports PosPdv.Buscar
Imports PosPdv.Cifrar
Imports PosPdv.Funciones
Imports PosPdv.Leer
Imports PosPdv.Seguridad
Imports PosPdv.Constantes

Imports Microsoft.VisualBasic.DateAndTime

Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends one row to davIva2, copying aDes and aTot from strDes and strTot, which the caller
    ''' must fill first. Any failure is swallowed, so the row is simply not added.
    ''' </summary>
    Private Sub Asignar_GridIva()
        Try
            Dim drvNew As DataRowView = davIva2.AddNew
            drvNew.BeginEdit()
            drvNew("aDes") = strDes
            drvNew("aTot") = strTot
            drvNew.EndEdit()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as Asignar_GridIva, for davFir: one row whose aDes comes from strDesFir.
    ''' </summary>
    Private Sub Asignar_GridFirma()
        Try
            Dim drvNew As DataRowView = davFir.AddNew
            drvNew.BeginEdit()
            drvNew("aDes") = strDesFir
            drvNew.EndEdit()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes strDesCli twice: first straight into the mdatCli table, then through davCli.AddNew.
    ''' Each write has its own Try, so a failure in the first does not stop the second.
    ''' </summary>
    Private Sub Asignar_GridCli()
        Try
            Dim datCHis As DataRow
            datCHis = mdatCli.NewRow
            datCHis("aDes") = strDesCli
            mdatCli.Rows.Add(datCHis)
        Catch ex As Exception
        End Try
        Try
            Dim drvNew As DataRowView = davCli.AddNew
            drvNew.BeginEdit()
            drvNew("aDes") = strDesCli
            drvNew.EndEdit()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Repaints every grdCdx row. A row whose Vod cell is "V" turns yellow. Otherwise, if character
    ''' 25 of the row's Vec string is "1" and Nomcx starts with ".", the row turns MistyRose. Every
    ''' other row gets alternating stripes: row 2 gives 2 Mod 2 = 0, so White; row 3 gives 1, so
    ''' WhiteSmoke.
    ''' </summary>
    Private Sub Asignar_colorAmarillo()
        grdCdx.ClearSelection()
        Dim intNumReg As Int32
        For intI = 0 To davNot.Count - 1
            Try
                strVodX = grdCdx.Rows(intI).Cells("Vod").Value
            Catch ex As Exception
                ' The fallback "." can never equal "V", so a row whose Vod cell cannot be read is
                ' never painted yellow.
                strVodX = "."
            End Try
            Try
                strPluX = grdCdx.Rows(intI).Cells("Plu").Value
            Catch ex As Exception
                strPluX = ""
            End Try
            Try
                strNomCX = grdCdx.Rows(intI).Cells("Nomcx").Value
            Catch ex As Exception
                strNomCX = ""
            End Try
            Try
                mVecPlu = grdCdx.Rows(intI).Cells("Vec").Value
            Catch ex As Exception
                ' The fallback of 200 zeros makes Mid(...,25,1) return "0", so an unreadable Vec
                ' cell sends the row to plain striping.
                mVecPlu = StrDup(200, "0")
            End Try
            If strVodX = "V" Then
                grdCdx.Rows(intI).DefaultCellStyle.BackColor = Color.Yellow
            Else
                ' Mid is 1-based, so this tests the 25th character of the row's flag string.
                If Mid(mVecPlu, 25, 1) = "1" Then
                    Select Case Mid(strNomCX, 1, 1)
                        Case "."
                            Try
                                grdCdx.Rows(intI).DefaultCellStyle.BackColor = Color.MistyRose
                            Catch ex As Exception
                            End Try
                        Case Else
                            Try
                                intNumReg = intI Mod 2
                                If intNumReg = 0 Then
                                    grdCdx.Rows(intI).DefaultCellStyle.BackColor = Color.White
                                Else
                                    grdCdx.Rows(intI).DefaultCellStyle.BackColor = Color.WhiteSmoke
                                End If
                                ' Clears the selection again after each recolor, so the highlight
                                ' of a selected row does not hide the new back color.
                                grdCdx.ClearSelection()
                            Catch ex As Exception
                            End Try
                    End Select
                Else
                    Try
                        intNumReg = intI Mod 2
                        If intNumReg = 0 Then
                            grdCdx.Rows(intI).DefaultCellStyle.BackColor = Color.White
                        Else
                            grdCdx.Rows(intI).DefaultCellStyle.BackColor = Color.WhiteSmoke
                        End If
                        grdCdx.ClearSelection()
                    Catch ex As Exception
                    End Try
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds strDes and strTot as one row directly to the mdatProSug table. Errors are dropped
    ''' silently, as in the other Asignar_ helpers.
    ''' </summary>
    Private Sub Asignar_PropSug()
        Try
            Dim datPro As DataRow
            datPro = mdatProSug.NewRow
            datPro("aDes") = strDes
            datPro("aTot") = strTot
            mdatProSug.Rows.Add(datPro)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The order buttons are re-enabled before any gate runs, so they stay enabled even when a gate
    ''' stops the switch. Each pending state shows its message and returns before Boton_Inicial is
    ''' reached.
    ''' </summary>
    Private Sub btnTabIni_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTabIni.Click
        Beep()
        bolNotSep = False
        ActivarInactivar_BotonesOrd(True)
        ' A pending bolCmbCub or bolCmbCubPro blocks the switch only while bolCmbCubFin is still
        ' False.
        If bolCmbCub = True Or bolCmbCubPro = True Then
            If bolCmbCubFin = False Then
                Exhibir_MsgCmbCub()
                ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
        End If
        If btn88910 = True Then
            Msg_DebeCobrar()
            Exit Sub
        End If
        If bolCmb = True Or bolCmbMac = True Or bolCmbMacCan = True Then
            Exhibir_MsgTerminarCmb()
            Exit Sub
        End If
        If intSta97 = 1 Then
            Exhibir_MsgEntEfeCobrar()
            Exit Sub
        End If
        Boton_Inicial()
    End Sub
    ''' <summary>
    ''' Reverses the payment-board switch. It saves the current board key in strUltTab, loads
    ''' mTabIni through Cargar_NuevoTablero, and shows the order grid while hiding the keypad, the
    ''' payment grid and the payments panel. A failed connection check is ignored, so the board
    ''' still changes.
    ''' </summary>
    Private Sub Boton_Inicial()
        Try
            Verifica_CnxSvr()
        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.WaitCursor
        bolPago = False
        strUltTab = strCveTab
        strCveTab = mTabIni
        Cargar_NuevoTablero()
        fraTeclado.Visible = False
        grdCdx.Visible = True
        grdCdx2.Visible = False
        fraTotPagos.Visible = False
        ' fraNotas returns only when position 68 of mVecPos is "1" and there is more than one
        ' note. Proceso_Total hides it under exactly the same test.
        If Mid(mVecPos, 68, 1) = "1" Then
            If mNot > 1 Then
                fraNotas.Visible = True
            End If
        End If
        lblSelPlu.Text = "SELECCIONAR PLU"
        lblTitTot.Text = "TOTAL"
        ' Restores the white and black colors. Proceso_Total painted the total in LightSteelBlue
        ' on LightSteelBlue, which makes it unreadable.
        lblTitTot.BackColor = Color.White
        lblTot.BackColor = Color.White
        lblTitTot.ForeColor = Color.Black
        lblTot.ForeColor = Color.Black
        Cursor.Current = Cursors.Default
        ActiveControl = txtSku
        txtSku.Focus()
    End Sub

    Private Sub btnTotal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTotal.Click
        If fraTeclado.Visible = True Then
            If Mid(mVecPdv, 138, 1) = "1" Then
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO  -  Opción inhabilitada"
                mintMsgAut = 0
                Exhibir_Mensaje()
                ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
        End If
        ' DataView is a reference type, so davCdxOri points at the same view rather than a copy.
        ' Only intCdxOri freezes the row count at this moment.
        davCdxOri = davCdx
        intCdxOri = davCdx.Count
        ' When mbolTieAir is set and no phone is stored yet, the number is asked for twice. The
        ' first dialog (mKont = 0) captures it into strTelTieAir; the second (mKont = 1) must
        ' return the same value. Closing either dialog or a mismatch clears mTelTieAir, so the
        ' next press asks again from the start.
        If mbolTieAir Then
            If mTelTieAir = "" Then
                mbolCerTieAir = False
                Cursor.Current = Cursors.WaitCursor
                mKont = 0
                Dim fmr As New frmPos_AsignarTel
                fmr.ShowDialog()
                fmr.Dispose()
                strTelTieAir = mTelTieAir
                Cursor.Current = Cursors.Default
                If mbolCerTieAir = True Then
                    mTelTieAir = ""
                    ActiveControl = txtSku
                    txtSku.Focus()
                    Exit Sub
                End If
                If strTelTieAir <> "" Then
                    Cursor.Current = Cursors.WaitCursor
                    mKont = 1
                    Dim fmr2 As New frmPos_AsignarTel
                    fmr2.ShowDialog()
                    fmr2.Dispose()
                    If mbolCerTieAir = True Then
                        mTelTieAir = ""
                        ActiveControl = txtSku
                        txtSku.Focus()
                        Exit Sub
                    End If
                    If strTelTieAir <> mTelTieAir Then
                        mMsg1 = "Los teléfonos no coinciden"
                        mMsg1Aut = "NO AUTORIZADO  -  Teléfonos diferentes"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        mTelTieAir = ""
                        ActiveControl = txtSku
                        txtSku.Focus()
                        Exit Sub
                    End If
                    Cursor.Current = Cursors.Default
                End If
            End If
        End If
        ' An account still flagged open elsewhere (strStaAbi "1") or no longer existing is
        ' inactivated and the form closes. Nothing after this point runs in either case.
        Leer_CtaAbi()
        If strStaAbi = "1" Then
            Inactivar_Cuenta2()
            Me.Close()
            Exit Sub
        End If
        Leer_ExisteCta()
        If bolExisteCta = False Then
            Inactivar_Cuenta3()
            Me.Close()
            Exit Sub
        End If
        ' Order buttons are disabled here. Later gates that exit early leave them disabled; only
        ' the zero-total path in Btn_Total turns them back on.
        ActivarInactivar_BotonesOrd(False)
        If bolCmbCub = True Or bolCmbCubPro = True Then
            If bolCmbCubFin = False Then
                Exhibir_MsgCmbCub()
                ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
        End If
        If btn88910 = True Then
            Msg_DebeCobrar()
            Exit Sub
        End If
        ' Btn_Total runs when the order grid is still shown. On the payment screen it runs only if
        ' the keypad is open.
        If grdCdx2.Visible = False Then
            Btn_Total()
        Else
            If fraTeclado.Visible = True Then
                Btn_Total()
            End If
        End If
        ' When position 122 of mVecEmp is "1", Verificar_PluEspecial is skipped and the 88910
        ' button stays visible.
        If Mid(mVecEmp, 122, 1) = "1" Then
            Exit Sub
        End If
        Verificar_PluEspecial()
    End Sub

    ''' <summary>
    ''' Scans the first 50 board entries and hides the button whose PLU is "88910". Buttons are
    ''' 1-based, so entry 0 maps to intB(1). Entries past davTab's end read as "" and are left
    ''' alone.
    ''' </summary>
    Private Sub Verificar_PluEspecial()
        For intI = 0 To 49
            Try
                strPluXA = davTab.Item(intI).Item("aPlu")
            Catch ex As Exception
                strPluXA = ""
            End Try
            If strPluXA = "88910" Then
                intB(intI + 1).Visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gate chain before totaling: a payment board must be assigned, position 65 and the combo
    ''' flags must be clear, and position 5 of mVecEmp must allow collecting. When position 36 of
    ''' mVecPos is "1", any amount already paid (mdecTotPag &gt; 0) is refused. Resets mMasOpc to 0,
    ''' which sends Proceso_Total to the note-separation case.
    ''' </summary>
    Private Sub Btn_Total()
        mMasOpc = 0
        Asignar_Imp2()
        If mTabPag = "" Then
            mMsg1 = "No tiene asignado tablero de pagos"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            bolPago = False
            Exit Sub
        End If
        If Mid(mVecEmp, 65, 1) = "1" Then
            Exhibir_MsgSoloAutParaOrdenar()
            Exit Sub
        End If
        If bolCmb = True Or bolCmbMac = True Or bolCmbMacCan = True Then
            Exhibir_MsgTerminarCmb()
            Exit Sub
        End If
        If Mid(mVecEmp, 5, 1) <> "1" Then
            mMsg1 = "No está autorizado para cobrar"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            bolPago = False
            Exit Sub
        End If
        Select Case Mid(mVecPos, 36, 1)
            Case "1"
                Verificar_PdvRep()
                If mdecTotPag > 0 Then
                    mMsg1 = "Debe pagar con Efectivo exacto"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    bolPago = False
                    Exit Sub
                End If
        End Select
        bol943 = False
        bol94 = False
        bol929 = False
        If intSta97 = 1 Then
            Exhibir_MsgEntEfeCobrar()
            Exit Sub
        End If
        ' Val reads the leading number of the label, so both "0.00" and an empty label give 0.
        ' Either is treated as an empty order, and the order buttons are re-enabled.
        If Val(lblTot.Text) = 0 Then
            Exhibir_MsgRegPlus()
            ActivarInactivar_BotonesOrd(True)
            ActiveControl = txtSku
            txtSku.Focus()
            Exit Sub
        End If
        ' Clearing mBolStaImp lets Proceso_Total show its note dialogs on the multi-note path.
        mBolStaImp = False
        Boton_Total()
        ActiveControl = txtSku
        txtSku.Focus()
    End Sub
    ''' <summary>
    ''' When position 114 of mVecPlu is "1", a customer must be assigned first. With the keypad
    ''' hidden it announces a credit account (mCre = 1 with mTel and mWeb at 0) and runs
    ''' Proceso_Total. With the keypad open it only prefills txtCve with the amount owed.
    ''' </summary>
    Private Sub Boton_Total()
        Try
            Verifica_CnxSvr()
        Catch ex As Exception
        End Try
        If Mid(mVecEmp, 65, 1) = "1" Then
            Exhibir_MsgSoloAutParaOrdenar()
            Exit Sub
        End If
        If Mid(mVecPlu, 114, 1) = "1" Then
            If mCli = "" Then
                mMsg1 = "No tiene asignado cliente."
                mMsg1Aut = "NO AUTORIZADO  -  Debe asignar un número de cliente."
                mintMsgAut = 1
                Exhibir_Mensaje()
                ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
        End If
        Select Case fraTeclado.Visible
            Case False
                If mCre = 1 And mTel = 0 And mWeb = 0 Then
                    mMsg1 = "Cuenta asignada a crédito  " & mCli
                    mMsg1Aut = "OPERACION  A  CREDITO  -  Se registra en Cuentas por Cobrar"
                    mintMsgAut = 1
                    Exhibir_Mensaje()
                End If
                Cursor.Current = Cursors.WaitCursor
                Proceso_Total()
                Cursor.Current = Cursors.Default
            Case True
                Try
                    decTotCta = lblTot.Text
                Catch ex As Exception
                    decTotCta = 0
                End Try
                Try
                    decTotDeb = lblTotDeb.Text
                Catch ex As Exception
                    decTotDeb = 0
                End Try
                ' With bolDlls, the amount owed is divided by mdecTc. For example, 185.00 / 18.50
                ' shows 10.00. If the division throws, the unconverted amount is shown instead.
                Select Case bolDlls
                    Case False
                        decTem = decTotDeb
                    Case True
                        Try
                            decTem = decTotDeb / mdecTc
                        Catch ex As Exception
                            decTem = decTotDeb
                        End Try
                End Select
                ' "##0.00" keeps at least one integer digit and two decimals: 10 becomes "10.00"
                ' and 0.5 becomes "0.50".
                txtCve.Text = Format(decTem, "##0.00").ToString
        End Select
    End Sub
    ''' <summary>
    ''' bolTotal makes the Total button two-stage. The first press switches to the payment board; a
    ''' press while bolTotal is True instead submits the amount owed through Proceso_Enter. bolTotal
    ''' is set True only when there is at most one note, so with several notes every press repeats
    ''' the switch.
    ''' </summary>
    Private Sub Proceso_Total()
        If bolTotal = False Then
            ' The Mid statement overwrites character 5 of mVecEmp in place. That is the same
            ' collect permission Btn_Total checked.
            If mBolCancCta = True Then
                Mid(mVecEmp, 5, 1) = "1"
            End If
            ' Multi-note path. If any line's aStaEnv is not "s", or the total is 0, the lines are
            ' sent, the account is inactivated and the form closes instead of charging.
            If Val(mNot) > 1 Then
                Try
                    decTotCta = lblTot.Text
                Catch ex As Exception
                    decTotCta = 0
                End Try
                bolPlusSinEnviar = False
                For intI = 0 To davCdx.Count - 1
                    Try
                        ' This grid value is always overwritten by the next Try. Only the aStaEnv
                        ' read from davCdx decides the flag.
                        strStaEnv = grdCdx.Rows(intI).Cells("StaEnv").Value
                    Catch ex As Exception
                        strStaEnv = ""
                    End Try
                    Try
                        strStaEnv = davCdx.Item(intI).Item("aStaEnv")
                    Catch ex As Exception
                        strStaEnv = ""
                    End Try
                    If strStaEnv <> "s" Then
                        bolPlusSinEnviar = True
                    End If
                Next
                If bolPlusSinEnviar = True Or decTotCta = 0 Then
                    Boton_Enviar()
                    Inactivar_Cuenta()
                    Me.Close()
                    Exit Sub
                End If
                ' mMasOpc chooses the dialog. With 10, a single note dialog opens, unless position
                ' 68 is set or strPluX starts with 88 or 89. With 16, no dialog opens. Any other
                ' value opens note separation and sets bolNotSep, so the next pass skips the
                ' dialogs once and resets the flag.
                If mBolStaImp = False Then
                    If bolNotSep = False Then
                        Dim frmNot As frmNotas
                        Dim fmrN As frmPos_Nota
                        Dim frmCno As frmPos_SepararNotas2
                        Select Case mMasOpc
                            Case 10
                                If Mid(mVecPos, 68, 1) = "1" Then
                                Else
                                    Try
                                        If Mid(strPluX, 1, 2) = "88" Or Mid(strPluX, 1, 2) = "89" Then
                                            'Nada
                                        Else
                                            Cursor.Current = Cursors.WaitCursor
                                            fmrN = New frmPos_Nota
                                            fmrN.ShowDialog()
                                            fmrN.Dispose()
                                            mNumNota = mNota
                                            Cursor.Current = Cursors.Default
                                            bolNotSep = False
                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If
                            Case 16
                            Case Else
                                Cursor.Current = Cursors.WaitCursor
                                If Mid(mVecPos, 142, 1) = "1" Then
                                    mBolCobNS = True
                                    frmCno = New frmPos_SepararNotas2
                                    frmCno.ShowDialog()
                                    frmCno.Dispose()
                                    mBolCobNS = False
                                Else
                                    mBolCobNS = False
                                    frmNot = New frmNotas
                                    frmNot.ShowDialog()
                                    frmNot.Dispose()
                                End If
                                Cursor.Current = Cursors.Default
                                bolNotSep = True
                        End Select
                    Else
                        bolNotSep = False
                    End If
                End If
                ' For a mBolStaNR sale the label total is charged. Otherwise mdecTotNota, filled
                ' by the note dialogs, becomes the account total.
                Select Case mBolStaNR 'Si es Nota de Remision
                    Case False
                        decTotCta = mdecTotNota
                    Case True
                        Try
                            mdecTotCta = lblTot.Text
                        Catch ex As Exception
                            mdecTotCta = 0
                        End Try
                        decTotCta = mdecTotCta
                End Select
                ' Me.Close does not end this method, so the method is left right after the form is
                ' asked to close.
                If mBtnSalir = 1 Then
                    mSalirOrd = 0
                    Inactivar_Cuenta()
                    Me.Close()
                    Exit Sub
                End If
                ' On the multi-note path, Verificar_PropInc runs only while bolCrea929 is False.
                ' The single-note path below always runs it.
                If bolCrea929 = False Then
                    Verificar_PropInc()
                End If
            Else
                Asignar_Totales()
                Verificar_PropInc()
            End If
            ' Saves the current board in strUltTab before loading mTabPag, mirroring
            ' Boton_Inicial, so the two boards swap cleanly.
            strUltTab = strCveTab
            strCveTab = mTabPag
            Cargar_NuevoTablero()
            decTotPag = 0
            txtCve.Text = ""
            strCve = ""
            grdCdx.Visible = False
            grdCdx2.Visible = True
            fraTotPagos.Visible = True
            If Mid(mVecPos, 68, 1) = "1" Then
                If mNot > 1 Then
                    fraNotas.Visible = False
                End If
            End If
            fraTeclado.Visible = False
            lblSelPlu.Text = "SELECCIONAR PAGO"
            ' For a non-mBolStaNR sale the total is painted LightSteelBlue on LightSteelBlue,
            ' which hides it while payments are chosen.
            Select Case mBolStaNR 'Si es Nota de Remision
                Case False
                    lblTitTot.BackColor = Color.LightSteelBlue
                    lblTot.BackColor = Color.LightSteelBlue
                    lblTitTot.ForeColor = Color.LightSteelBlue
                    lblTot.ForeColor = Color.LightSteelBlue
                Case True
                    lblTitTot.Text = "TOTAL"
                    lblSelPlu.Text = "SELECCIONAR PAGO"
                    lblTitTot.BackColor = Color.White
                    lblTot.BackColor = Color.White
                    lblTitTot.ForeColor = Color.Black
                    lblTot.ForeColor = Color.Black
            End Select
            ' With exactly one note, the charged total is the label total, replacing any value set
            ' above.
            If Val(mNot) = 1 Then
                Try
                    decTotCta = lblTot.Text
                Catch ex As Exception
                    decTotCta = 0
                End Try
            End If
            decTotPag = 0
            ActivarInactivar_Botones(False)
            txtCve.Text = ""
            strCve = ""
            ' Points are computed only with mCnxBdVip = 1. Any mMetAcumPun other than "0" or "1"
            ' leaves decPunPorAcu unchanged.
            If mCnxBdVip = 1 Then
                Select Case mMetAcumPun
                    Case "0"
                        Calcular_Puntos_0()
                        decPunPorAcu = decPunAcum
                    Case "1"
                        Calcular_Puntos_1()
                        decPunPorAcu = decPunAcum
                End Select
            End If
            bolPago = True
            If Val(mNot) <= 1 Then
                bolTotal = True
            End If
        Else
            ' Second press: the amount owed is written to txtCve and processed as if typed, and
            ' bolTotal goes back to False.
            txtCve.Text = Format(decTotDeb, "##0.00").ToString
            Proceso_Enter()
            bolTotal = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the payments and recalculates. When position 89 of mVecPos is "1" and Leer_929 finds
    ''' no 9-prefixed payment line, it loads mPluProInc through Leer_Plu and registers it, or zeroes
    ''' mdecPro when mMasOpc is 16. strPluX is overwritten here, so its earlier value is lost.
    ''' </summary>
    Private Sub Verificar_PropInc()
        Exhibe_Pagos()
        Recalcular_PropInc()
        If Mid(mVecPos, 89, 1) = "1" Then
            Leer_929()
            If bolPlu929 = False Then
                strPluX = mPluProInc
                Leer_Plu()
                If mMasOpc <> 16 Then
                    Registrar_PropInc()
                Else
                    mdecPro = 0
                End If
            End If
        End If
        Calcular_TotalPagos()
        strCan = ""
        lblCan.Text = strCan
        bolNvoCdx = True
        Calcular_decPro()
    End Sub
    ''' <summary>
    ''' bolPlu929 is reset before the query, so a connection or SQL error, shown in a message box,
    ''' leaves it False. That makes Verificar_PropInc treat the payment as missing.
    ''' </summary>
    Private Sub Leer_929()
        Try
            bolPlu929 = False
            cnnBDTab.ConnectionString = modstrcnnBDPdv
            cnnBDTab.Open()
            ' Val(mNot) of 0 also falls to Case Else and filters by aNota = mNumNota.
            Select Case Val(mNot)
                Case 1
                    strTab = "SELECT * FROM vwPag WHERE aPtr = " & PreparaStr(mPtr) & " AND SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9")
                Case Else
                    strTab = "SELECT * FROM vwPag WHERE aPtr = " & PreparaStr(mPtr) & " AND SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9") & " AND aNota = " & PreparaStr(mNumNota)
            End Select
            cmdTab = New SqlClient.SqlCommand(strTab, cnnBDTab)
            dapTab.SelectCommand = New SqlClient.SqlCommand(strTab, cnnBDTab)
            darTab = cmdTab.ExecuteReader()
            ' One row is enough. bolPlu929 means at least one payment line starting with "9"
            ' exists for mPtr, or for the note when filtered.
            If darTab.HasRows = True Then
                If darTab.Read = True Then
                    bolPlu929 = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            ' The Finally block runs on both success and error, so the reader, command and shared
            ' connection are always released before the next call reopens cnnBDTab.
            If Not cmdTab Is Nothing Then cmdTab.Dispose()
            dapTab.Dispose()
            If Not darTab Is Nothing Then darTab.Close()
            cnnBDTab.Close()
            cnnBDTab.Dispose()
        End Try
    End Sub
End Class
