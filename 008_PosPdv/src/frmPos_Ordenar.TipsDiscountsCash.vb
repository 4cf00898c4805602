' Computes the tip and discount totals of an open POS account from the vwPag view and rewrites the
' percentage tip (PLU prefix 929) and discount (prefix 943) rows in PdvPag. It also runs the
' cash-payment button through its checks to Proceso_Pagar and Registrar_Pago. Calcular_decPro and
' Calcular_DscProp open cnnBDSum, keep it open while Calcular_Propina runs its scalar query, and
' then close it. When mNot is not 1 and mPtr differs from strPtrOri, the note's PdvPag rows are
' moved to mPtr before they are summed. The procedures pass state through form fields such as
' strSum, strPluX, decDsc, decImpAnt and mVecPlu, so the order of calls matters.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Data.OleDb
Imports ZXing
Imports ZXing.QrCode
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    'Decimales
    Dim decUniX As Decimal

    ''' <summary>
    ''' Refreshes the tip total, then derives the amount due and the change, both as is and divided
    ''' by mdecTc, before redisplaying the totals.
    ''' </summary>
    Private Sub Calcular_decPro()
        Dim bolNotSepX As Boolean = True
        ' The connection has to be open before Calcular_Propina is called, because that procedure
        ' runs its query on cnnBDSum without opening it.
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        Calcular_Propina()
        cnnBDSum.Close()
        cnnBDSum.Dispose()

        ' Example: account 200, discount -20, decPro929 0 and tips 18 give 200 - 20 + 0 + 18 =
        ' 198. Abs makes the discount subtract whatever sign it is stored with.
        decTotDeb = decTotCta - Abs(decTotDsc) + decPro929 + decTotPro

        ' bolNotSepX is always True, so the second case is just the True case: separate notes add
        ' mdecIva instead of decTotIva.
        Select Case bolNotSep
            Case False
                mdecCamMn = decTotDeb + decTotIva + decTotPag + decTotCor
            Case bolNotSepX
                mdecCamMn = decTotDeb + mdecIva + decTotPag + decTotCor
        End Select
        ' Only zero or negative results are kept as change; any positive result is clamped to 0.
        If mdecCamMn > 0 Then mdecCamMn = 0
        Verificar_CambioSalEfe()
        ' Rounding happens after Verificar_CambioSalEfe, so that call sees the unrounded value.
        mdecCamMn = Round(mdecCamMn, 2)
        Try
            ' If the division throws, for example when mdecTc is zero, the converted change falls
            ' back to 0.
            mdecCamDl = mdecCamMn / mdecTc
        Catch ex As Exception
            mdecCamDl = 0
        End Try
        mdecCamDl = Round(mdecCamDl, 2)
        Exhibir_Totales()
    End Sub

    ''' <summary>
    ''' Sums aPro of vwPag into decTotPro and mdecPro. It needs cnnBDSum already open and leaves its
    ''' query in strSum, replacing any earlier one.
    ''' </summary>
    Private Sub Calcular_Propina()
        Dim mPropXX As Double = Val(mNot)
        ' With a single note (mNot = 1), the whole strPtrOri account is summed with no note
        ' filter.
        If mPropXX = 1 Then
            strSum = "SELECT SUM(aPro) FROM vwPag WHERE aPtr = " & _
                PreparaStr(strPtrOri)
        Else
            ' When the account key has changed, this note's PdvPag rows are first moved from
            ' strPtrOri to mPtr, so the sum below finds them under the new key.
            If mPtr <> strPtrOri Then
                strCta = "UPDATE PdvPag SET PdvPag_Ptr = " & _
                PreparaStr(CStr(mPtr)) & " WHERE PdvPag_Ptr = " & _
                PreparaStr(strPtrOri) & " AND PdvPag_Nota = " & _
                PreparaStr(mNumNota)
                dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
                strDatos = strCta
                Actualiza_datosCta()
                strSum = "SELECT SUM(aPro) FROM vwPag WHERE aPtr = " & _
            PreparaStr(CStr(mPtr)) & " AND aNota = " & _
            PreparaStr(mNumNota)
            Else
                strSum = "SELECT SUM(aPro) FROM vwPag WHERE aPtr = " & _
                PreparaStr(strPtrOri) & " AND aNota = " & _
                PreparaStr(mNumNota)
            End If
        End If
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Dim intPro As Object
        Try
            intPro = cmdSum.ExecuteScalar
            ' A query with no matching rows returns DBNull rather than failing. Both that case and
            ' a failed query leave the total at 0.
            If IsDBNull(intPro) Then
                decTotPro = 0
            Else
                decTotPro = CDec(intPro)
            End If
        Catch ex As Exception
            decTotPro = 0
        End Try
        mdecPro = decTotPro
    End Sub

    ''' <summary>
    ''' Sums the discount rows and then the tips over one open cnnBDSum connection, then redisplays
    ''' the totals.
    ''' </summary>
    Private Sub Calcular_DscProp()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        Proceso_Descuento()
        ' This has to run before Calcular_Propina, which overwrites strSum with the tip query.
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim intDsc As Object = cmdSum.ExecuteScalar
            If IsDBNull(intDsc) Then
                decTotDsc = 0
            Else
                decTotDsc = CDec(intDsc)
            End If
        Catch ex As Exception
            decTotDsc = 0
        End Try
        ' dec94 gets a negated copy only when the sum is positive, so 25 gives -25. A zero or
        ' negative sum leaves dec94 unchanged.
        If decTotDsc > 0 Then dec94 = decTotDsc * -1

        Calcular_Propina()

        cnnBDSum.Close()
        cnnBDSum.Dispose()
        Exhibir_Totales()
    End Sub

    ''' <summary>
    ''' Only builds the discount-sum query into strSum and strDsc; the caller runs it. It uses the
    ''' same branching and PdvPag key move as Calcular_Propina but sums aImp of PLUs starting with
    ''' 94.
    ''' </summary>
    Private Sub Proceso_Descuento()
        Dim mPropXX As Double = Val(mNot)
        If mPropXX = 1 Then
            strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & _
                PreparaStr("94") & " AND aPtr = " & _
                PreparaStr(strPtrOri)
        Else
            If mPtr <> strPtrOri Then
                strCta = "UPDATE PdvPag SET PdvPag_Ptr = " & _
                PreparaStr(CStr(mPtr)) & " WHERE PdvPag_Ptr = " & _
                PreparaStr(strPtrOri) & " AND PdvPag_Nota = " & _
                PreparaStr(mNumNota)
                dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
                strDatos = strCta
                Actualiza_datosCta()
                strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & _
                    PreparaStr("94") & " AND aPtr = " & _
                    PreparaStr(CStr(mPtr)) & " AND aNota = " & _
                    PreparaStr(mNumNota)
            Else
                strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & _
                    PreparaStr("94") & " AND aPtr = " & _
                    PreparaStr(strPtrOri) & " AND aNota = " & _
                    PreparaStr(mNumNota)
            End If
        End If
        strDsc = strSum
    End Sub

    ''' <summary>
    ''' Builds, without running it, a query for every 94 row of mPtr. The note filter is added
    ''' unless mNot is 1.
    ''' </summary>
    Private Sub Leer_Descuento()
        Dim mPropXX As Double = Val(mNot)
        If mPropXX = 1 Then
            strDsc = "SELECT * FROM vwPag WHERE aPtr = " & PreparaStr(CStr(mPtr)) & _
                " AND SUBSTRING(aPlu, 1, 2) = " & PreparaStr("94")
        Else
            strDsc = "SELECT * FROM vwPag WHERE aPtr = " & PreparaStr(CStr(mPtr)) & _
                " AND SUBSTRING(aPlu, 1, 2) = " & PreparaStr("94") & _
                " AND aNota = " & PreparaStr(mNumNota)
        End If
    End Sub

    'Al calcular o agregar descuento
    Private Sub Recalcular_PropInc()
        ' Walks the payment rows in davCdx2 and reprices each 929 tip row and each 943 discount
        ' row. The two flags record which kinds were found.
        bolPlu929 = False
        bol943 = False
        For intR = 0 To davCdx2.Count - 1
            Try
                strPluX = CStr(davCdx2.Item(intR).Item("aPlu"))
            Catch ex As Exception
                strPluX = ""
            End Try
            If strPluX <> "" Then
                strSub = Mid(strPluX, 1, 3)
                Select Case strSub
                    Case "929"
                        bolPlu929 = True
                        strPlu929 = CStr(davCdx2.Item(intR).Item("aPlu"))
                        ' decImpAnt holds the stored amount, so the update routines write only
                        ' when the recomputed value differs. It is reset to 0 after each row.
                        decImpAnt = CDec(davCdx2.Item(intR).Item("aPro"))
                        Actualizar_Plu929()
                        decImpAnt = 0
                    Case "943"
                        bol943 = True
                        strPluX = CStr(davCdx2.Item(intR).Item("aPlu"))
                        Leer_Plu()
                        ' Position 28 of mVecPlu chooses the percentage source: decPre1 from the
                        ' PLU record, or else the two digits after the prefix. For example, PLU
                        ' 94315 gives 15 / 100 = 0.15, and a non-numeric slice gives 0.
                        If Mid(mVecPlu, 28, 1) = "1" Then
                            Try
                                decPorDsc = decPre1 / 100
                            Catch ex As Exception
                                decPorDsc = 0
                            End Try
                        Else
                            Try
                                decPorDsc = CDec(Mid(strPluX, 4, 2)) / 100
                            Catch ex As Exception
                                decPorDsc = 0
                            End Try
                        End If
                        decImpAnt = CDec(davCdx2.Item(intR).Item("aImp"))
                        ' Once the discount is saved, the tip is recomputed, because it is taken
                        ' on the amount net of decDsc. This uses strPlu929 as it was last set.
                        Calcular_Descuento()
                        decDsc = decPag
                        Actualizar_Descuento()
                        Actualizar_Plu929()
                        decImpAnt = 0
                End Select
            End If
        Next
        Exhibe_Pagos()
    End Sub

    ''' <summary>
    ''' Puts into strCdx2 the rows whose PLU starts with 9, filtered by note unless mNot is 1, for
    ''' Exhibir_Pagos to show.
    ''' </summary>
    Private Sub Exhibe_Pagos()
        Dim mPropXX As Double = Val(mNot)
        If mPropXX = 1 Then
            strCdx2 = "SELECT * FROM vwPag WHERE aPtr = " & PreparaStr(CStr(mPtr)) & _
                " AND SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9")
        Else
            strCdx2 = "SELECT * FROM vwPag WHERE aPtr = " & PreparaStr(CStr(mPtr)) & _
                " AND SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9") & _
                " AND aNota = " & PreparaStr(mNumNota)
        End If
        Exhibir_Pagos()
    End Sub

    ''' <summary>
    ''' Recomputes the tip of row strPlu929 from the account net of decDsc, saves it if it changed,
    ''' and mirrors it into davCdx2. strPluX is swapped for Leer_PluProp and restored at the end, so
    ''' the caller keeps its current PLU.
    ''' </summary>
    Private Sub Actualizar_Plu929()
        strPluXA = strPluX
        strPluX = strPlu929
        Leer_PluProp()
        If Mid(mVecPlu, 28, 1) = "1" Then
            Try
                decPorPro = decPre1 / 100
            Catch ex As Exception
                decPorPro = 0
            End Try
        Else
            Try
                decPorPro = CDec(Mid(strPlu929, 4, 2)) / 100
            Catch ex As Exception
                decPorPro = 0
            End Try
        End If
        ' With separate notes, the base is this note's total instead of the whole account.
        If bolNotSep Then
            decTotCta = mdecTotNota
        End If
        ' Example: decTotCta 200, decDsc 20 and 10% give (200 - 20) * 0.10 = 18.
        decPro = (decTotCta - decDsc) * decPorPro
        ' When flags 28 and 113 are both set, decPre1 is a fixed tip amount rather than a
        ' percentage.
        If Mid(mVecPlu, 28, 1) = "1" And Mid(mVecPlu, 113, 1) = "1" Then _
            decPro = decPre1
        ' Round with 0 decimals uses banker's rounding, so 18.5 becomes 18 and 19.5 becomes 20.
        If Mid(mVecPos, 152, 1) = "1" Then decPro = Round(decPro, 0)
        strExtX = Format(decPro, "##0.00").ToString
        If decImpAnt <> decPro Then
            ' The same tip is stored negative in Imp and positive in Pro, for example -18 and 18,
            ' with Ext holding the text 18.00.
            strPlu = "UPDATE PdvPag SET PdvPag_Imp = " & _
                    PreparaStr(CStr(decPro * -1)) & " ,PdvPag_Pro = " & _
                    PreparaStr(CStr(decPro)) & " ,PdvPag_Ext = " & _
                    PreparaStr(strExtX) & " WHERE PdvPag_Ptr = " & _
                    PreparaStr(CStr(mPtr)) & " AND PdvPag_Nota = " & _
                    PreparaStr(mNumNota) & " AND PdvPag_Plu = " & _
                    PreparaStr(strPlu929)
            dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPlu)
            strDatos = strPlu
            Actualiza_datosPlu()
            ' Every in-memory 929 row is updated as well, so the grid matches the database without
            ' a reload. This loop has its own counter, so the caller's intR loop is not disturbed.
            For intII = 0 To davCdx2.Count - 1
                Try
                    strPluY = CStr(davCdx2.Item(intII).Item("aPlu"))
                Catch ex As Exception
                    strPluY = ""
                End Try
                If Mid(strPluY, 1, 3) = "929" Then
                    davCdx2.Item(intII).Item("aExt") = _
                        Format(decPro, "##0.00").ToString
                    davCdx2.Item(intII).Item("aImp") = decPro * -1
                    davCdx2.Item(intII).Item("aPro") = decPro
                End If
            Next intII
        End If
        strPluX = strPluXA
    End Sub

    ''' <summary>
    ''' Saves decDsc as the amount of row strPluX, with Ext as negative text such as -20.00 for 20.
    ''' Nothing is written when decImpAnt already matches.
    ''' </summary>
    Private Sub Actualizar_Descuento()
        strExtX = "-" & Format(decDsc, "##0.00").ToString
        If decImpAnt <> decDsc Then
            strPlu = "UPDATE PdvPag SET PdvPag_Imp = " & _
                    PreparaStr(CStr(decDsc)) & " ,PdvPag_Ext = " & _
                    PreparaStr(strExtX) & " WHERE PdvPag_Ptr = " & _
                    PreparaStr(CStr(mPtr)) & " AND PdvPag_Nota = " & _
                    PreparaStr(mNumNota) & " AND PdvPag_Plu = " & _
                    PreparaStr(strPluX)
            dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPlu)
            strDatos = strPlu
            Actualiza_datosPlu()
        End If
    End Sub

    ''' <summary>
    ''' Clears the captured quantity and returns focus to txtSku. If btn88910 is set, any bolCmb
    ''' flag is set, or intSta97 is 1, only the matching message is shown instead.
    ''' </summary>
    Private Sub btnBorCan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorCan.Click
        If btn88910 Then
            Msg_DebeCobrar()
        ElseIf bolCmb Or bolCmbMac Or bolCmbMacCan Then
            Exhibir_MsgTerminarCmb()
        ElseIf intSta97 = 1 Then
            Exhibir_MsgEntEfeCobrar()
        Else
            Cursor.Current = Cursors.WaitCursor
            strCan = ""
            lblCan.Text = ""
            Cursor.Current = Cursors.Default
            Me.ActiveControl = txtSku
            txtSku.Focus()
        End If
    End Sub

    Private Sub btnEfectivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEfectivo.Click
        btnEfeClic()
    End Sub
    ''' <summary>
    ''' Times the attempt with stw2 and checks that the account is still open and still exists. It
    ''' stops on pending cover flags or btn88910, runs Boton_Efectivo for mWeb 0, and then logs the
    ''' timings.
    ''' </summary>
    Private Sub btnEfeClic()
        stw2.Start()
        davCdxOri = davCdx
        intCdxOri = davCdx.Count
        BolBtnCash = True
        If mbolTieAir AndAlso mTelTieAir = "" Then
            Msg_TiempoAire()
            Me.ActiveControl = txtSku
            txtSku.Focus()
        Else

            Leer_CtaAbi()
            ' If strStaAbi is 1, or later the account no longer exists, the account is deactivated
            ' and the form closes without charging.
            If strStaAbi = "1" Then
                Inactivar_Cuenta2()
                Me.Close()
                Exit Sub
            Else
                Leer_ExisteCta()
                If bolExisteCta = False Then
                    Inactivar_Cuenta3()
                    Me.Close()
                Else
                    mbolCobNotSep = False
                    If (bolCmbCub Or bolCmbCubPro) AndAlso Not bolCmbCubFin Then
                        Exhibir_MsgCmbCub()
                        Me.ActiveControl = txtSku
                        txtSku.Focus()
                    ElseIf btn88910 Then
                        Msg_DebeCobrar()
                    Else
                        ' Only mWeb 0 pays in cash. A value of 1 shows a message and exits before
                        ' logging; any other value skips payment but still logs.
                        Select Case mWeb
                            Case 0
                                Boton_Efectivo()
                            Case 1
                                mMsg1 = "debe ser pago Web"
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                Me.ActiveControl = txtSku
                                txtSku.Focus()
                                Exit Sub
                            Case Else
                        End Select
                        ' intTot leaves out intStw1, which is logged separately as ENT.
                        intTot = intStw2 + intStw3
                        strMsgLog = "ENT:" &
                                     intStw1.ToString & "  Cob:" &
                                     intStw2.ToString & "  Imp:" &
                                     intStw3.ToString & "  TOT:" &
                                     intTot.ToString & "  Plus:" &
                                     davCdx.Count.ToString
                        Grabar_CobLog()
                        Verificar_Alerta()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the payment checks in order; the first one that fails shows its message and nothing is
    ''' charged.
    ''' </summary>
    Private Sub Boton_Efectivo()
        ' A failed server check is ignored and payment continues.
        Try
            Verifica_CnxSvr()
        Catch ex As Exception

        End Try
        Asignar_Imp2()
        If Val(mNot) > 1 Then
            mMsg1 = "No autorizado para notas separadas"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        ElseIf Mid(mVecEmp, 65, 1) = "1" Then
            Exhibir_MsgSoloAutParaOrdenar()
        ElseIf bolCmb Or bolCmbMac Or bolCmbMacCan Then
            Exhibir_MsgTerminarCmb()
        Else
            ' Position 5 of mVecEmp must be 1 for this user to charge.
            If Mid(mVecEmp, 5, 1) <> "1" Then
                mMsg1 = "No está autorizado para cobrar"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                bolPago = False
            Else
                intTipEs = 0
                mTipMsg = 1
                ' With mVecPos flag 36 and mTip 4, the account needs a strNumRep or an explicit
                ' confirmation to be charged without one.
                If Mid(mVecPos, 36, 1) = "1" AndAlso mTip = 4 Then
                    Verificar_PdvRep()
                    If strNumRep <> "" Then
                        If mdecTotCam > 0 Then
                            Imprimir_EntSalEfectivo()
                        End If
                        ' mintBtnRes, as left by the calls above, decides the next step: 0 stops,
                        ' 2 records a cancellation instead of a payment, and any other value
                        ' continues.
                        If mintBtnRes = 0 Then
                            Exit Sub
                        ElseIf mintBtnRes = 2 Then
                            Registrar_CancelacionCuenta()
                            Exit Sub
                        End If
                    Else
                        mMsg1 = "¿ Cobrar cuenta, sin repartidor ?"
                        mMsg1Aut = "DEBE  ASIGNAR  UN  REPARTIDOR"
                        Exhibir_Confirmacion()
                        If mintBtnRes <> 1 Then
                            bolPago = False
                            Me.ActiveControl = txtSku
                            txtSku.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                If Val(lblTot.Text) = 0 AndAlso davCdx.Count = 0 Then
                    Exhibir_MsgRegPlus()
                    Me.ActiveControl = txtSku
                    txtSku.Focus()
                ElseIf Mid(mVecEmp, 65, 1) = "1" Then
                    Exhibir_MsgSoloAutParaOrdenar()
                    Me.ActiveControl = txtSku
                    txtSku.Focus()
                Else
                    Cursor.Current = Cursors.WaitCursor
                    ' A zero total with items is closed as a cancelled account. mBolCancCta makes
                    ' Proceso_Pagar zero the totals, mVecEmp is restored afterwards, and the
                    ' account is deactivated before the form closes.
                    If Val(lblTot.Text) = 0 Then
                        strVecEmpAnt = mVecEmp

                        mBolCancCta = True

                        Borrar_Cta()
                        Proceso_Pagar()

                        mBolCancCta = False
                        mVecEmp = strVecEmpAnt
                        mSalirOrd = 0
                        Inactivar_Cuenta()
                        Me.Close()
                    Else
                        Proceso_Pagar()
                    End If
                    Cursor.Current = Cursors.Default
                    Me.ActiveControl = txtSku
                    txtSku.Focus()
                    Borrar_Archivos_Temp()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Totals the account and chooses the payment PLU, then loads it with Leer_Plu. It sets
    ''' mbolDupCob and mBolDupVel from the PLU's flags and hands off to Registrar_Pago.
    ''' </summary>
    Private Sub Proceso_Pagar()
        Proceso_Total()
        ' When cancelling, every total is zeroed after Proceso_Total, so the payment is registered
        ' for 0.
        If mBolCancCta = True Then
            mdecSub = 0
            decTotCta = 0
            decTotDeb = 0
            decUniX = 0
            mdecTotCta = 0
            mdecTot = 0
        End If
        txtCve.Text = Format(decTotCta, "##0.00").ToString
        Proceso_Enter()
        bolTotal = False
        ' Written again after Proceso_Enter, so the field shows decTotCta whatever that call left
        ' in it.
        txtCve.Text = Format(decTotCta, "##0.00").ToString
        decPag = decTotDeb
        ' With flag 36, a response of 2 pays with mPlu94199 and anything else uses cash PLU 91101.
        ' Without the flag, only mWeb 0 gets a PLU here.
        If Mid(mVecPos, 36, 1) = "1" Then
            If mintBtnRes = 2 Then
                strPluX = mPlu94199
                strNomLX = mNom94199
            Else
                strPluX = "91101"
                Asignar_Efectivo()
            End If
        Else
            Select Case mWeb
                Case 0
                    strPluX = "91101"
                    Asignar_Efectivo()
            End Select
        End If
        Leer_Plu()

        ' Any mWeb other than 1, 2 or 3 calls Asignar_Efectivo again, after Leer_Plu has loaded
        ' the chosen PLU.
        Select Case mWeb
            Case "1", "2"
            Case "3"
            Case Else
                Asignar_Efectivo()
        End Select

        If Mid(mVecPlu, 3, 1) = "1" Then
            mbolDupCob = True
            If Mid(mVecPlu, 8, 1) = "1" Then mBolDupVel = True
        End If
        ' In state intSta97 = 1, the subtotal and totals are replaced by the amount to pay.
        If intSta97 = 1 Then
            mdecSub = decPag
            mdecTot = decPag
            mdecTotCta = decPag
        End If
        ' Resets mdecPro to its type's default before the payment is registered.
        mdecPro = Nothing
        Registrar_Pago()
    End Sub

End Class
