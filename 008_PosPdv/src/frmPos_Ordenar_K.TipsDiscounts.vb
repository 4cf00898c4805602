' Runs the payment step of the order form. On the first press of total, it either sends the items
' and closes the account, or moves the form into payment selection. It then recomputes the
' percentage lines whose PLU begins with 929 and the discount lines whose PLU begins with 943 or
' 94, and refreshes the amount owed and the change. Proceso_Total calls Verificar_PropInc, which
' lists the payment rows, rewrites the 929 and 943 rows through Recalcular_PropInc and ends in
' Calcular_decPro. The methods pass data through form-level fields (mPtr, mNumNota, decTotCta,
' decDsc, decImpAnt, strSum, the connection objects) instead of parameters, so callers must set
' those fields before each call. With mNot equal to 1 the queries filter only by account pointer;
' otherwise they also filter by note number.
Imports System.Data.SqlClient
Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form

    Private Sub Proceso_Total()
        ' bolTotal works as a toggle: the first call prepares payment selection, and a call made
        ' while it is True enters the full amount owed as the payment.
        If bolTotal = False Then
            If mBolCancCta = True Then
                ' Using Mid as a statement overwrites the fifth character of mVecEmp in place with
                ' "1".
                Mid(mVecEmp, 5, 1) = "1"
            End If
            ' With more than one note, the account is checked for unsent items before payment may
            ' start.
            If Val(mNot) > 1 Then
                Try
                    ' If lblTot cannot be parsed, the total becomes 0, which sends the code down
                    ' the send-and-close path below.
                    decTotCta = CDec(lblTot.Text)
                Catch ex As Exception
                    decTotCta = 0
                End Try
                bolPlusSinEnviar = False
                ' Any grid row whose StaEnv cell is not "s" marks the account as having unsent
                ' items, and so does an unreadable cell, which is read as "".
                For intI = 0 To davCdx.Count - 1
                    Try
                        strStaEnv = CStr(grdCdx.Rows(intI).Cells("StaEnv").Value)
                    Catch ex As Exception
                        strStaEnv = ""
                    End Try
                    If strStaEnv <> "s" Then
                        bolPlusSinEnviar = True
                    End If
                Next intI
                ' With unsent items or a zero total, payment is not started: the items are sent,
                ' the account is made inactive and the form closes.
                If bolPlusSinEnviar = True Or decTotCta = 0 Then
                    Boton_Enviar()
                    Inactivar_Cuenta()
                    Me.Close()
                    Exit Sub
                Else
                    If mBolStaImp = False Then
                        If bolNotSep = False Then
                            ' mMasOpc picks the note screen: 10 shows frmPos_Nota unless position
                            ' 68 of mVecPos is "1", 16 shows nothing, and any other value shows
                            ' frmNotas and flags the notes as separate.
                            Select Case mMasOpc
                                Case 10
                                    If Mid(mVecPos, 68, 1) <> "1" Then
                                        Cursor.Current = Cursors.WaitCursor
                                        Dim frmPos_Nota As New frmPos_Nota
                                        frmPos_Nota.ShowDialog()
                                        frmPos_Nota.Dispose()
                                        ' mNumNota is copied from mNota after the dialog closes;
                                        ' the later queries on vwPag and PdvPag filter on it.
                                        mNumNota = mNota
                                        Cursor.Current = Cursors.Default
                                        bolNotSep = False
                                    End If
                                Case 16

                                Case Else
                                    Cursor.Current = Cursors.WaitCursor
                                    Dim nota As New frmNotas
                                    nota.ShowDialog()
                                    nota.Dispose()
                                    Cursor.Current = Cursors.Default
                                    bolNotSep = True
                            End Select
                        Else
                            bolNotSep = False            ' No Notas Separadas
                        End If
                    End If ' mBolStaImp = False
                    ' When mBolStaNR is False, the account total becomes the note total
                    ' mdecTotNota; when it is True, the total is parsed again from lblTot, with 0
                    ' on failure.
                    Select Case mBolStaNR
                        Case False
                            decTotCta = mdecTotNota
                        Case True
                            Try
                                mdecTotCta = CDec(lblTot.Text)
                            Catch ex As Exception
                                mdecTotCta = 0
                            End Try
                            decTotCta = mdecTotCta
                    End Select

                    ' mBtnSalir equal to 1 at this point abandons payment: the account is made
                    ' inactive and the form closes before any totals are computed.
                    If mBtnSalir = 1 Then
                        mSalirOrd = False
                        Inactivar_Cuenta()
                        Me.Close()
                        Exit Sub
                    End If
                    ' The 929 recalculation is skipped here while bolCrea929 is set.
                    If bolCrea929 = False Then
                        Verificar_PropInc()
                    End If
                End If
            Else
                ' For a single note, totals are assigned first so that the percentage lines are
                ' recomputed against them.
                Asignar_Totales()
                Verificar_PropInc()
            End If
            decTotPag = 0
            txtCve.Text = ""
            strCve = ""
            ' The notes frame is hidden only when position 68 of mVecPos is "1" and there are
            ' several notes.
            If Mid(mVecPos, 68, 1) = "1" Then
                If mNot > 1 Then
                    fraNotas.Visible = False
                End If
            End If
            fraTeclado.Visible = False
            lblSelPlu.Text = "SELECCIONAR PAGO"
            ' With mBolStaNR False, the total label takes its own background colour as its text
            ' colour, so the amount is not visible; with True it is shown black on white.
            Select Case mBolStaNR

                Case False
                    lblTitTot.BackColor = Color.LightSteelBlue : lblTot.BackColor = Color.LightSteelBlue
                    lblTitTot.ForeColor = Color.LightSteelBlue : lblTot.ForeColor = Color.LightSteelBlue
                Case True
                    lblTitTot.Text = "TOTAL" : lblSelPlu.Text = "SELECCIONAR PAGO"
                    lblTitTot.BackColor = Color.White : lblTot.BackColor = Color.White
                    lblTitTot.ForeColor = Color.Black : lblTot.ForeColor = Color.Black
            End Select
            ' For a single note, decTotCta is parsed again from lblTot after the recalculation
            ' above; with several notes it keeps the value set earlier.
            If Val(mNot) = 1 Then
                Try
                    decTotCta = CDec(lblTot.Text)
                Catch ex As Exception
                    decTotCta = 0
                End Try
            End If
            decTotPag = 0
            txtCve.Text = ""
            strCve = ""
            ' Points are calculated only when mCnxBdVip is 1. Method "0" and method "1" use
            ' different routines, and any other value leaves decPunPorAcu unchanged.
            If mCnxBdVip = 1 Then
                Select Case mMetAcumPun
                    Case "0"
                        Calcular_Puntos_0()
                        decPunPorAcu = decPunAcum
                    Case "1"
                        Calcular_Puntos_1()
                        decPunPorAcu = decPunAcum
                    Case Else
                End Select
            End If
            bolPago = True
            ' The toggle is set only for a single note, so with several notes each call goes
            ' through the first branch again.
            If Val(mNot) <= 1 Then
                bolTotal = True
            End If
        Else
            ' On the second call, the amount owed is typed into txtCve with two decimals (152.5
            ' becomes "152.50") and processed as an Enter, then the toggle is reset.
            txtCve.Text = Format(decTotDeb, "##0.00").ToString
            Proceso_Enter()
            bolTotal = False
        End If
    End Sub
    ''' <summary>
    ''' Lists the payment rows and recalculates the existing 929 and 943 lines. When position 89 of
    ''' mVecPos is "1" and no row starting with 9 is found, it loads the PLU in mPluProInc and
    ''' registers it; under mMasOpc 16 it zeroes mdecPro instead. It finishes by totalling the
    ''' payments and recomputing the amount owed.
    ''' </summary>
    Private Sub Verificar_PropInc()
        ' Exhibe_Pagos builds strCdx2 and calls Exhibir_Pagos before Recalcular_PropInc walks the
        ' rows in davCdx2.
        Exhibe_Pagos()
        Recalcular_PropInc()
        If Mid(mVecPos, 89, 1) = "1" Then
            ' Leer_929 asks the database again and replaces the bolPlu929 value left by
            ' Recalcular_PropInc.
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
        ' Runs last so that the amount owed includes every line rewritten above.
        Calcular_decPro()
    End Sub
    ''' <summary>
    ''' Sets bolPlu929 to True when vwPag holds at least one row for mPtr, and for mNumNota when
    ''' there are several notes, whose PLU begins with "9" (not only "929"). A query error is shown
    ''' in a message box and leaves the flag False.
    ''' </summary>
    Private Sub Leer_929()
        Try
            bolPlu929 = False
            cnnBDTab.ConnectionString = modstrcnnBDPdv
            cnnBDTab.Open()

            If Val(mNot) = 1 Then
                strTab = "SELECT * FROM vwPag " & _
                    "WHERE aPtr = " & PreparaStr(mPtr) & " " & _
                    "AND SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9")
            Else
                strTab = "SELECT * FROM vwPag " & _
                    "WHERE aPtr = " & PreparaStr(mPtr) & " " & _
                    "AND SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9") & " " & _
                    "AND aNota = " & PreparaStr(mNumNota)
            End If
            cmdTab = New SqlCommand(strTab, cnnBDTab)
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDTab)
            darTab = cmdTab.ExecuteReader()
            If darTab.HasRows = True Then
                If darTab.Read Then
                    bolPlu929 = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The command, adapter, reader and connection are released whether or not the query
            ' succeeded.
            cmdTab.Dispose()
            dapTab.Dispose()
            If Not darTab Is Nothing Then darTab.Close()
            cnnBDTab.Close()
            cnnBDTab.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Opens cnnBDSum because Calcular_Propina runs its scalar query on that connection without
    ''' opening it itself.
    ''' </summary>
    Private Sub Calcular_decPro()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        Calcular_Propina()
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        ' The amount owed adds the account total, the discount sum, decPro929 and the summed aPro
        ' values.
        decTotDeb = decTotCta + decTotDsc + decPro929 + decTotPro
        ' For separate notes, the note's own tax amount mdecIva replaces decTotIva.
        Select Case bolNotSep
            Case False
                mdecCamMn = decTotDeb + decTotIva + decTotPag + decTotCor
            Case True
                mdecCamMn = decTotDeb + mdecIva + decTotPag + decTotCor
        End Select
        ' Only a zero or negative result is kept as change: a sum of 15 becomes 0, while -20 stays
        ' -20.
        If mdecCamMn > 0 Then
            mdecCamMn = 0
        End If
        Verificar_CambioSalEfe()
        mdecCamMn = Math.Round(mdecCamMn, 2)
        ' Example: mdecCamMn of -200 with mdecTc of 20 gives -10. If the division fails, mdecCamDl
        ' becomes 0.
        Try
            mdecCamDl = mdecCamMn / mdecTc
        Catch ex As Exception
            mdecCamDl = 0
        End Try
        mdecCamDl = Math.Round(mdecCamDl, 2)
        Exhibir_Totales()
    End Sub

    ''' <summary>
    ''' Fills decTotPro and mdecPro with the sum of aPro for the account, or for the current note
    ''' when there are several. The caller must have opened cnnBDSum.
    ''' </summary>
    Private Sub Calcular_Propina()
        If Val(mNot) = 1 Then
            strSum = "SELECT SUM(aPro) " & _
                     "FROM vwPag " & _
                     "WHERE aPtr = " & PreparaStr(strPtrOri)
        Else
            ' When the account pointer differs from strPtrOri, the note's PdvPag rows are moved to
            ' mPtr first, so the sum that follows finds them under the new pointer.
            If mPtr <> strPtrOri Then
                strCta = "UPDATE PdvPag " & _
                "SET PdvPag_Ptr = " & PreparaStr(mPtr) & " " & _
                "WHERE PdvPag_Ptr = " & PreparaStr(strPtrOri) & " " & _
                "AND PdvPag_Nota = " & PreparaStr(mNumNota)
                dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
                strDatos = strCta
                Actualiza_datosCta()

                strSum = "SELECT SUM(aPro) " & _
                     "FROM vwPag " & _
                     "WHERE aPtr = " & PreparaStr(mPtr) & " " & _
                     "AND aNota = " & PreparaStr(mNumNota)
            Else
                strSum = "SELECT SUM(aPro) " & _
                     "FROM vwPag " & _
                     "WHERE aPtr = " & PreparaStr(strPtrOri) & " " & _
                     "AND aNota = " & PreparaStr(mNumNota)
            End If
        End If
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Dim mObjeto As Object
        Try
            mObjeto = cmdSum.ExecuteScalar()
            ' SUM over no rows returns DBNull, which is treated as 0; a failed query also gives 0.
            If IsDBNull(mObjeto) Then
                decTotPro = 0
            Else
                decTotPro = mObjeto
            End If
        Catch ex As Exception
            decTotPro = 0
        End Try
        mdecPro = decTotPro
    End Sub
    ''' <summary>
    ''' Sums aImp over the PLUs that begin with "94" into decTotDsc, then refreshes the aPro sum on
    ''' the same open connection before closing it.
    ''' </summary>
    Private Sub Calcular_DscProp()
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()
        Proceso_Descuento()
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Dim mObjeto As Object
        Try
            mObjeto = cmdSum.ExecuteScalar()
            If IsDBNull(mObjeto) Then
                decTotDsc = 0
            Else
                decTotDsc = mObjeto
            End If
        Catch ex As Exception
            decTotDsc = 0
        End Try
        ' dec94 is set only for a positive sum, stored with its sign reversed; a sum of zero or
        ' less leaves dec94 unchanged.
        If decTotDsc > 0 Then
            dec94 = -decTotDsc
        End If
        ' This must run before cnnBDSum is closed, because Calcular_Propina uses that connection.
        Calcular_Propina()
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        Exhibir_Totales()
    End Sub
    ''' <summary>
    ''' Only builds strSum (also copied into strDsc); it does not run it. When the pointer has
    ''' changed, it moves the note's rows to mPtr first, as Calcular_Propina does.
    ''' </summary>
    Private Sub Proceso_Descuento()
        If Val(mNot) = 1 Then
            strSum = "SELECT SUM(aImp) " & _
                     "FROM vwPag " & _
                     "WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("94") & " " & _
                     "AND aPtr = " & PreparaStr(strPtrOri)
        Else
            If mPtr <> strPtrOri Then
                strCta = "UPDATE PdvPag " & _
                             "SET PdvPag_Ptr = " & PreparaStr(mPtr) & " " & _
                             "WHERE PdvPag_Ptr = " & PreparaStr(strPtrOri) & " " & _
                             "AND PdvPag_Nota = " & PreparaStr(mNumNota)
                dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
                strDatos = strCta
                Actualiza_datosCta()
                strSum = "SELECT SUM(aImp) " & _
                     "FROM vwPag " & _
                     "WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("94") & " " & _
                     "AND aPtr = " & PreparaStr(mPtr) & " " & _
                     "AND aNota = " & PreparaStr(mNumNota)
            Else
                strSum = "SELECT SUM(aImp) " & _
                    "FROM vwPag " & _
                    "WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("94") & " " & _
                    "AND aPtr = " & PreparaStr(strPtrOri) & " " & _
                    "AND aNota = " & PreparaStr(mNumNota)
            End If
        End If
        strDsc = strSum
    End Sub
    ''' <summary>
    ''' Only builds the query in strDsc, filtered by mPtr rather than strPtrOri; nothing is run
    ''' here.
    ''' </summary>
    Private Sub Leer_Descuento()
        If Val(mNot) = 1 Then
            strDsc = "SELECT * " & _
                    "FROM vwPag " & _
                    "WHERE aPtr = " & PreparaStr(mPtr) & " " & _
                    "AND SUBSTRING(aPlu, 1, 2) = " & PreparaStr("94")
        Else
            strDsc = "SELECT * " & _
                    "FROM vwPag " & _
                    "WHERE aPtr = " & PreparaStr(mPtr) & " " & _
                    "AND SUBSTRING(aPlu, 1, 2) = " & PreparaStr("94") & " " & _
                    "AND aNota = " & PreparaStr(mNumNota)
        End If
    End Sub
    ''' <summary>
    ''' Walks the payment rows in davCdx2. A row whose PLU starts with 929 has its percentage amount
    ''' recomputed. A row whose PLU starts with 943 has its discount recomputed, and then the 929
    ''' amount is recomputed against the new discount. Rows with an empty or unreadable PLU are
    ''' skipped.
    ''' </summary>
    Private Sub Recalcular_PropInc()
        bolPlu929 = False
        bol943 = False
        For intR = 0 To davCdx2.Count - 1
            Try
                strPluX = CStr(davCdx2(intR)("aPlu"))
            Catch ex As Exception
                strPluX = ""
            End Try
            If strPluX <> "" Then
                strSub = Mid(strPluX, 1, 3)
                Select Case strSub
                    ' The old aPro goes into decImpAnt so that Actualizar_Plu929 can skip the
                    ' update when nothing changed, and it is reset to 0 afterwards.
                    Case "929" : bolPlu929 = True : strPlu929 = CStr(davCdx2(intR)("aPlu"))
                        decImpAnt = CDec(davCdx2(intR)("aPro"))
                        Actualizar_Plu929() : decImpAnt = 0
                    Case "943"
                        bol943 = True                        ' Proceso % descuento por forma de pago
                        strPluX = CStr(davCdx2(intR)("aPlu"))
                        Leer_Plu()
                        ' When position 28 of mVecPlu is "1", the rate comes from decPre1 (10
                        ' gives 0.10). Otherwise it comes from PLU characters 4 and 5: "94310"
                        ' gives 0.10.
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
                        ' The old aImp is kept for the comparison in Actualizar_Descuento.
                        ' Calcular_Descuento leaves its result in decPag, which becomes decDsc.
                        decImpAnt = CDec(davCdx2(intR)("aImp"))  ' Descuento
                        Calcular_Descuento()
                        decDsc = decPag
                        Actualizar_Descuento()
                        Actualizar_Plu929()
                        decImpAnt = 0
                End Select
            End If
        Next intR
        ' The payment list is rebuilt after the loop, so it shows the rewritten rows.
        Exhibe_Pagos()
    End Sub
    Private Sub Exhibe_Pagos()
        If Val(mNot) = 1 Then
            strCdx2 = "SELECT * " & _
                "FROM vwPag " & _
                "WHERE aPtr = " & PreparaStr(mPtr) & " " & _
                "AND SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9")
        Else
            strCdx2 = "SELECT * " & _
                "FROM vwPag " & _
                "WHERE aPtr = " & PreparaStr(mPtr) & " " & _
                "AND SUBSTRING(aPlu, 1, 1) = " & PreparaStr("9") & " " & _
                "AND aNota = " & PreparaStr(mNumNota)
        End If
        Exhibir_Pagos()
    End Sub
    ''' <summary>
    ''' Recomputes the percentage amount of the row strPlu929 from PLU characters 4 and 5 applied to
    ''' the account total less decDsc. It writes the amount to PdvPag only when it differs from
    ''' decImpAnt.
    ''' </summary>
    Private Sub Actualizar_Plu929()
        Try
            ' "92915" gives 0.15; unreadable characters give a rate of 0.
            decPorPro = CDec(Mid(strPlu929, 4, 2)) / 100
        Catch ex As Exception
            decPorPro = 0
        End Try
        If bolNotSep = True Then
            decTotCta = mdecTotNota
        End If
        ' Example: decTotCta of 200, decDsc of 0 and a rate of 0.15 give 30, stored as Imp -30,
        ' Pro 30 and Ext "30.00".
        decPro = (decTotCta - decDsc) * decPorPro
        strExtX = Format(decPro, "##0.00").ToString
        If decImpAnt <> decPro Then
            strPlu = "UPDATE PdvPag " & _
                        "SET PdvPag_Imp = " & PreparaStr(-decPro) & " " & _
                        ",PdvPag_Pro = " & PreparaStr(decPro) & " " & _
                        ",PdvPag_Ext = " & PreparaStr(strExtX) & " " & _
                        "WHERE PdvPag_Ptr = " & PreparaStr(mPtr) & " " & _
                        "AND PdvPag_Nota = " & PreparaStr(mNumNota) & " " & _
                        "AND PdvPag_Plu = " & PreparaStr(strPlu929)
            dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPlu)
            strDatos = strPlu
            Actualiza_datosPlu()
            ' Every cached row in davCdx2 whose PLU starts with 929 receives the same values, so
            ' the view matches the database without another query.
            For intII = 0 To davCdx2.Count - 1
                Try
                    strPluY = CStr(davCdx2(intII)("aPlu"))
                Catch ex As Exception
                    strPluY = ""
                End Try
                If Mid(strPluY, 1, 3) = "929" Then
                    davCdx2(intII)("aExt") = Format(decPro, "##0.00").ToString
                    davCdx2(intII)("aImp") = -decPro
                    davCdx2(intII)("aPro") = decPro
                End If
            Next intII
        End If
    End Sub
    ''' <summary>
    ''' Writes decDsc as the Imp of the row strPluX, with Ext shown as "-" plus the amount (12.5
    ''' gives "-12.50"). It relies on strPluX still holding the 943 PLU that the loop set.
    ''' </summary>
    Private Sub Actualizar_Descuento()
        strExtX = "-" & Format(decDsc, "##0.00").ToString
        If decImpAnt <> decDsc Then
            strPlu = "UPDATE PdvPag " & _
                        "SET PdvPag_Imp = " & PreparaStr(decDsc) & " " & _
                        ",PdvPag_Ext = " & PreparaStr(strExtX) & " " & _
                        "WHERE PdvPag_Ptr = " & PreparaStr(mPtr) & " " & _
                        "AND PdvPag_Nota = " & PreparaStr(mNumNota) & " " & _
                        "AND PdvPag_Plu = " & PreparaStr(strPluX)
            dapPlu.UpdateCommand = New SqlCommand(strPlu, cnnBDPlu)
            strDatos = strPlu
            Actualiza_datosPlu()
        End If
    End Sub
    Private Sub btnBorCan_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnBorCan.Click
        ' Clearing is refused while the 88/89/10 state, an exchange or status 97 is pending; each
        ' of these shows its own message instead.
        If btn88910 = True Then
            Msg_DebeCobrar()
        ElseIf bolCmb = True Or bolCmbMac = True Then
            Exhibir_MsgTerminarCmb()
        ElseIf intSta97 = 1 Then
            Exhibir_MsgEntEfeCobrar()
        Else
            Cursor.Current = Cursors.WaitCursor
            lblCan.Text = ""
            strCan = ""
            Cursor.Current = Cursors.Default
            Me.ActiveControl = txtSku
            txtSku.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Starts stopwatch stw2 and checks the account state first; if Leer_CtaAbi reports status "1",
    ''' the account is made inactive and the form closes without taking payment.
    ''' </summary>
    Private Sub btnEfectivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEfectivo.Click
        stw2.Start()
        Leer_CtaAbi()
        If strStaAbi = "1" Then
            Inactivar_Cuenta2()
            Me.Close()
            Exit Sub
        End If

        mbolCobNotSep = False
        ' An unfinished covered exchange blocks cash payment and returns focus to the SKU box.
        If bolCmbCub = True Or bolCmbCubPro = True Then
            If bolCmbCubFin = False Then
                Exhibir_MsgCmbCub()
                Me.ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
            End If
        End If
        If btn88910 = True Then
            Msg_DebeCobrar()
            Exit Sub
        End If

        ' mWeb 0 takes cash, and 1 shows a message that the payment must be made on the web. Any
        ' other value takes no payment but still writes the log below.
        Select Case mWeb
            Case 0
                Boton_Efectivo()
            Case 1
                mMsg1 = "debe ser pago Web"
                mMsg1Aut = "NO  AUTORIZADO" : mintMsgAut = 0
                Exhibir_Mensaje()
                Me.ActiveControl = txtSku
                txtSku.Focus()
                Exit Sub
        End Select
        ' The log line records the timers and the number of rows, for example "ENT:5  Cob:3  Imp:2
        ' TOT:5  Plus:4".
        intTot = intStw2 + intStw3
        strMsgLog = "ENT:" & intStw1.ToString & "  Cob:" & intStw2.ToString & "  Imp:" & intStw3.ToString & "  TOT:" & intTot.ToString & "  Plus:" & davCdx.Count.ToString
        Grabar_CobLog()
    End Sub
End Class
