' Rep_23..Rep_30, Cargar_Comision and Asignar_ComisionHorario of frmPos_ReportesPos: called by
' buttons 23-30 and btnEnvRepCie and defined in no piece. Rep_30 (with Calcular_Conceptos) is 012's
' frmPdv_ReportesPos.Report30Closings/.SalesAnalysis twin; the others are written from their buttons, the viewer's modRep reports
' (frmPos_ImpReportes: 29 cyrBon, 28 cyrBonPlu, 7 cyrCtaAbi, 53 cyrVtaPluT, 48 cyrCobCaj, 17 cyrAudImp)
' and their siblings Rep_21/Rep_22 and Rep_27B.
Partial Public Class frmPos_ReportesPos

    ''' <summary>012's "generate every report" flag: here the closing reports run (mCorteGte = 1) skip the option dialog.</summary>
    Private ReadOnly Property bolGenRep As Boolean
        Get
            ' Evaluated on every read, so a change to mCorteGte while a report runs changes both
            ' whether the option dialog is skipped and whether the viewers open minimized.
            Return mCorteGte = 1
        End Get
    End Property

    ''' <summary>
    ''' The report to run comes from mOpc, which the frmPos_AsignarEst dialog sets. Each case fills
    ''' a query, loads views into the mod* globals that frmPos_ImpReportes reads, and sets modRep to
    ''' choose the layout. Cases 4 and 5 only start the external sales-analysis program.
    ''' </summary>
    Private Sub Rep_30()
        'OBJETIVO: Presentar los tipos de reportes que genera el sistema
        mTc = "TC:  " + Format(mdecTc, "##0.00").ToString

        ' When closing reports are generated, the dialog is skipped, so mOpc must already hold the
        ' wanted option.
        If bolGenRep = False Then
            Dim FrmRepOpc As New frmPos_AsignarEst
            FrmRepOpc.ShowDialog()
            FrmRepOpc.Dispose()
        End If

        ' Option 0 leaves at once. Values outside 0–5 match no case and fall through to restoring
        ' the cursor.
        Select Case mOpc
            Case 0 'Presenta el grid sin datos
                Exit Sub
            Case 1 ' Cortes de caja general

                ' modRep 18 is the general closing layout. The query sums sales per first digit of
                ' the PLU and leaves out PLUs from "88" up, voided lines (V), forwarded lines (f),
                ' and PLUs whose character 47 of the vector is not "0".
                modRep = 18
                'OBTENER DATOS DE LA CUENTA A ABRIR
                strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 1) AS aCve, '-' AS aDes, SUM(PdvCdx.PdvCdx_Can) AS aCan, " & _
                            "SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) FROM   PdvCdx INNER JOIN " & _
                            "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " & _
                            "WHERE  (NOT " & _
                            "(SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) " & _
                            " AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) " & _
                            "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 1), SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
                            "HAVING (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') ORDER BY aCve"
                Exhibe_Ctas()

                Cargar_Grid()


                'CALCULO TOTAL ANALISIS
                decTot = 0
                ' decTot sums aSub over the loaded grid rows. A null aSub adds 0, and a row that
                ' can't be read is skipped. Calcular_Conceptos divides by decTot, so this loop
                ' must run before it.
                For intI = 0 To davCdx.Count - 1 Step 1
                    Try
                        dr1 = dasCdx.Tables("tabCdx").Rows(intI)
                        Try
                            decTotVta = dr1.Item("aSub")
                        Catch ex As Exception
                            decTotVta = 0
                        End Try
                        decTot += decTotVta
                    Catch exc As Exception
                    End Try
                Next

                Calcular_Conceptos()
                modDataView = davCdx
                ' ShowDialog still blocks when the viewer is minimized, so the closing run waits
                ' for each report window to be closed.
                Dim frmRep30 As New frmPos_ImpReportes
                If bolGenRep = True Then
                    frmRep30.WindowState = FormWindowState.Minimized
                End If
                frmRep30.ShowDialog()
                frmRep30.Dispose()

            Case 2 ' Sistema Análisis DE VENTAS

                ' A non-empty result from PruebaConexion_BDAnv is treated as a failed connection,
                ' and the option stops with the not-authorized message.
                If PruebaConexion_BDAnv("", "", "") <> "" Then
                    Beep()
                    mMsg1 = "No hay conexión a BDAnv"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    Exit Sub
                End If

                'OBTENER DATOS DE LA CUENTA A ABRIR
                modRep = 64
                ' The query returns a single placeholder row that fixes davCdx's column names and
                ' types (aPer, aAnt, aAct, aDif, aPor).
                strCdx = "SELECT '-' AS aPer, 0.00 AS aAnt, 0.00 AS aAct, 0.00 AS aDif, 0.00 AS aPor"
                Exhibe_Ctas()

                Cargar_DavCdx()

                'LEER LA PÓLIZA DEL MÉS DE ANALISIS
                Cargar_CompVta()

                modDataView = davCdx
                Dim frmRep64 As New frmPos_ImpReportes
                If bolGenRep = True Then
                    frmRep64.WindowState = FormWindowState.Minimized
                End If
                frmRep64.ShowDialog()
                frmRep64.Dispose()

            Case 3 ' Cortes de caja detallado

                Cursor.Current = Cursors.WaitCursor

                modRep = 67
                ' Both are cleared here. Unless a routine called in between sets mEmpleado, the
                ' employee cut near the end of this case stays empty.
                mEmpleado = ""
                mCorteEmp = ""


                'OBTENER DATOS DE LA CUENTA A ABRIR
                strTip = "SELECT * FROM vwTip "
                Exhibe_Tipos()
                strCdx = "SELECT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 1) AS aCve, '-' AS aDes, SUM(PdvCdx.PdvCdx_Can) AS aCan, " & _
                          "SUM(PdvCdx.PdvCdx_Sub) AS aSub, 0.00 AS aPor, SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) FROM  PdvCdx INNER JOIN " & _
                          "PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " & _
                          "WHERE  (NOT " & _
                          "(SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88')) " & _
                          " AND (NOT (PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (PdvCdx.PdvCdx_Fwd = 'f')) " & _
                          "GROUP BY SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 1), SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) " & _
                          "HAVING (SUBSTRING(PdvPlu.PdvPlu_Vec, 47, 1) = '0') ORDER BY aCve"
                Exhibe_Ctas()
                Cargar_Grid()
                ' Categories with no quantity are hidden before the view is handed to the report.
                ' The tip and type views below get the same filter.
                davCdx.RowFilter = "aCan > 0"
                modDataView = davCdx

                strCdx = "SELECT * FROM vwTip "
                Exhibe_Ctas()
                Cargar_GridTipo()
                ' Descriptions are uppercased in place. A row whose aDes is null or not text is
                ' left as it is by the empty Catch.
                For intI = 0 To davCdx.Count - 1
                    Try
                        davCdx.Item(intI)("aDes") = davCdx.Item(intI)("aDes").ToUpper
                    Catch ex As Exception
                    End Try
                Next intI
                davCdx.RowFilter = "aCan > 0"
                modDataViewCla = davCdx

                strCdx = "SELECT * FROM vwTpo "
                Exhibe_Ctas()
                Cargar_GridTpo()
                For intI = 0 To davCdx.Count - 1
                    Try
                        davCdx.Item(intI)("aDes") = davCdx.Item(intI)("aDes").ToUpper
                    Catch ex As Exception
                    End Try
                Next intI
                davCdx.RowFilter = "aCan > 0"
                modDataViewTip = davCdx


                'PAGOS
                strPag = "SELECT TOP (100) PERCENT vwPag.aPlu, vwPag.aNomL, COUNT(vwPag.aPlu) AS aCan, 0.00 AS aNet, 0.00 AS aDls, " & _
                         "SUM(vwPag.aImp) AS aImp, SUM(vwCta.aCam) AS aCam, SUM(vwPag.aTca) AS aTca, SUBSTRING(vwPag.aPlu, 1, 3) AS Expr1 " & _
                         "FROM   vwPag INNER JOIN vwCta ON vwPag.aPtr = vwCta.aCon " & _
                         "WHERE (NOT " & _
                         "(vwCta.aFolTxt = 'EntEfe' OR vwCta.aFolTxt = 'Antici' OR vwCta.aFolTxt = 'Certif' OR vwCta.aFolTxt = 'Cancel')) " & _
                         "GROUP BY vwPag.aPlu, vwPag.aNomL, SUBSTRING(vwPag.aPlu, 1, 3) " & _
                         "HAVING (NOT (SUM(vwPag.aImp) = '0')) AND (NOT (SUBSTRING(vwPag.aPlu, 1, 3) = '929')) " & _
                         "ORDER BY vwPag.aPlu"
                Leer_Pag()


                'CALCULAR LOS PAGOS DOLARES Y ADEUDOS
                Cursor.Current = Cursors.WaitCursor
                mStaDlls = 0
                Exhibe_Pagos()
                intTip = 1
                int15 = 0
                intInd = 0

                Calcular_Pagos()

                Cursor.Current = Cursors.WaitCursor
                ' The tips and change rows are appended to the payment view only when there were
                ' payments, and each only when its own amount is nonzero.
                If mdecPagos > 0 Then
                    If mdecPro <> 0 Then
                        Try
                            Dim RenRegTasa As DataRowView
                            RenRegTasa = davPag.AddNew
                            RenRegTasa.BeginEdit()
                            RenRegTasa("aPlu") = ""
                            RenRegTasa("aNoml") = "   Propinas"
                            RenRegTasa("aCan") = intNumPro
                            RenRegTasa("aNet") = mdecPro
                            RenRegTasa("aDls") = 0
                            RenRegTasa("aImp") = 0
                            RenRegTasa("aCam") = 0
                            RenRegTasa("aTca") = 0
                            RenRegTasa.EndEdit()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString)
                        End Try
                    End If
                    If mdecCam <> 0 Then
                        Try
                            Dim RenRegTasaCam As DataRowView
                            RenRegTasaCam = davPag.AddNew
                            RenRegTasaCam.BeginEdit()
                            RenRegTasaCam("aPlu") = ""
                            RenRegTasaCam("aNoml") = "   Cambio"
                            RenRegTasaCam("aCan") = intNumCam
                            RenRegTasaCam("aNet") = mdecCam
                            RenRegTasaCam("aDls") = 0
                            RenRegTasaCam("aImp") = 0
                            RenRegTasaCam("aCam") = 0
                            RenRegTasaCam("aTca") = 0
                            RenRegTasaCam.EndEdit()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString)
                        End Try
                    End If
                End If

                ' Net cash is collected cash less the absolute change and the absolute tips, for
                ' example 1000 − 50 − 30 = 920.
                decEfeTot = (mdecEfeCob - System.Math.Abs(mdecCam)) - System.Math.Abs(mdecPro)
                modDataViewPag = davPag

                'PAGOS DETALLADOS
                strPag2 = "SELECT  '-' As aPlu, '-' As aNomL, 0.00 AS aCan, 0.00 AS aNet, 0.00 AS aDls, 0.00 AS aImp, 0.00 AS aCam, 0.0000 AS aTca, '-' AS Expr1 "
                Leer_Pag2()

                Cursor.Current = Cursors.WaitCursor

                ' Each payment family (91 cash through 99 vouchers) sets strNomLx, strPluX,
                ' intCanx and decNetx as the input to Asignar_vista2, and adds a row only when its
                ' amount is nonzero.
                strNomLx = "EFECTIVO"
                strPluX = "91"
                intCanx = int91
                decNetx = decEfeTot
                If decNetx <> 0 Then
                    Asignar_vista2()
                End If

                strNomLx = "TARJETAS"
                strPluX = "92"
                intCanx = int92
                decNetx = mdec92
                If decNetx <> 0 Then
                    Asignar_vista2()
                End If

                strNomLx = "CREDITO"
                strPluX = "93"
                intCanx = int93
                decNetx = mdec93
                If decNetx <> 0 Then
                    Asignar_vista2()
                End If

                strNomLx = "CORT/DESC"
                strPluX = "94"
                intCanx = int94
                decNetx = mdec94
                If decNetx <> 0 Then
                    Asignar_vista2()
                End If

                strNomLx = "CERTIFICADOS"
                strPluX = "95"
                intCanx = int95
                decNetx = mdec95
                If decNetx <> 0 Then
                    Asignar_vista2()
                End If

                strNomLx = "RECOMPENSAS"
                strPluX = "96"
                intCanx = int96
                decNetx = mdec96
                If decNetx <> 0 Then
                    Asignar_vista2()
                End If

                strNomLx = "CUARTOS"
                strPluX = "98"
                intCanx = int98
                decNetx = mdec98
                If decNetx <> 0 Then
                    Asignar_vista2()
                End If

                strNomLx = "VALES"
                strPluX = "99"
                intCanx = int99
                decNetx = mdec99
                If decNetx <> 0 Then
                    Asignar_vista2()
                End If

                Try
                    ' Index 0 is taken to be the placeholder row produced by the strPag2 query. A
                    ' failure to delete it is ignored.
                    davPag2.Delete(0) ' Eliminamos la primer fila vacia.
                Catch ex As Exception
                End Try
                modDataViewTipPag = davPag2


                '--------------------------------------------------------------------------------------------------------------
                strAnv = "SELECT  '-' As aCve, '-' As aPlu, '-' As aDes, 0.00 AS aCan, '-' AS aSub, '-' AS aVod, 0.00 AS aTot, 0.00 AS aPor "
                Leer_Anv()

                Cursor.Current = Cursors.WaitCursor

                'CALCULAR ANALISIS DE CUENTAS Y PERSONAS
                '******************************************************************************************************************************************
                Calcular_Analisis()

                ' Each analysis line is a label and value pair written through Asignar_Anv. Labels
                ' indented by two spaces appear as details under the heading above them.
                strNomLx = "FOLIOS"
                strNetx = mintFol.ToString
                Asignar_Anv()

                strNomLx = "  Inicial"
                strNetx = mstrFolIni
                Asignar_Anv()

                strNomLx = "  Final"
                strNetx = mstrFolFin
                Asignar_Anv()

                strNomLx = "CUENTAS"
                strNetx = mCtas.ToString
                Asignar_Anv()

                strNomLx = "  Canceladas totalmente"
                strNetx = mintCtaCanc.ToString
                Asignar_Anv()

                strNomLx = "  Con cortesia o descuento"
                strNetx = mintCtaCort.ToString
                Asignar_Anv()

                strNomLx = "  Promedio por cuenta"
                strNetx = Format(mPromCta, "##0.00").ToString
                Asignar_Anv()

                Calcular_TiempoPromedio()

                strNomLx = "  Tiempo promedio"
                strNetx = mTiePrm
                Asignar_Anv()

                strNomLx = "  Notas modificadas"
                strNetx = mintNotSep.ToString
                Asignar_Anv()

                strNomLx = "  Plus separados en notas"
                strNetx = mintPluSepNot.ToString
                Asignar_Anv()

                strNomLx = "PERSONAS"
                strNetx = mPers.ToString
                Asignar_Anv()
                ' The men and women breakdown is printed only when some women were recorded.
                If mMuj > 0 Then
                    strNomLx = "  Hombres"
                    strNetx = mHom.ToString
                    Asignar_Anv()

                    strNomLx = "  Mujeres"
                    strNetx = mMuj.ToString
                    Asignar_Anv()
                End If

                strNomLx = "  Promedio por personas"
                strNetx = Format(mPromPer, "##0.00").ToString
                Asignar_Anv()


                'CORTESIAS Y DESCUENTOS
                strNomLx = "CORTESIAS Y DESCUENTOS"
                strNetx = Format(mdecCortDesc, "##0.00").ToString
                Asignar_Anv()
                ' Reads the first five rows of davTip. A key from "1" to "5" takes the matching
                ' mDsc total. A key outside that range reuses decDsc from the previous pass, and
                ' an empty key writes no line.
                For intI = 0 To 4 Step 1
                    Try
                        strCve = davTip.Item(intI)("aCve")
                    Catch ex As Exception
                        strCve = ""
                    End Try
                    If strCve <> "" Then
                        Try
                            strNomLx = davTip.Item(intI)("aDes").Trim()
                        Catch ex As Exception
                            strNomLx = ""
                        End Try

                        Select Case strCve
                            Case "1"
                                decDsc = mDsc1
                            Case "2"
                                decDsc = mDsc2
                            Case "3"
                                decDsc = mDsc3
                            Case "4"
                                decDsc = mDsc4
                            Case "5"
                                decDsc = mDsc5
                        End Select
                        strNomLx = "  " + strNomLx
                        strNetx = Format(decDsc, "##0.00").ToString
                        Asignar_Anv()
                    End If
                Next

                'CANCELACIONES
                strNomLx = "CANCELACIONES"
                strNetx = Format(mdecCanc, "##0.00").ToString
                Asignar_Anv()
                strNomLx = "  En cuentas"
                strNetx = mintCancCta.ToString
                Asignar_Anv()
                strNomLx = "  Plus cancelados"
                strNetx = mintCancPlu.ToString
                Asignar_Anv()

                'TRANSFERENCIAS
                strNomLx = "TRANSFERENCIAS"
                strNetx = Format(mdecTransf, "##0.00").ToString
                Asignar_Anv()
                strNomLx = "  Cuentas transferidas"
                strNetx = mintTransfCta.ToString
                Asignar_Anv()
                strNomLx = "  Plus transferidos"
                strNetx = mintTransfPlu.ToString
                Asignar_Anv()

                'PROPINAS
                strNomLx = "PROPINAS"
                strNetx = Format(mdecProEje, "##0.00").ToString
                Asignar_Anv()
                strNomLx = "  Porcentaje en tarjetas"
                ' Rounded to one decimal before printing, so 12.345 prints as "12.3%".
                mdecPorProp = System.Math.Round(mdecPorProp, 1)
                strNetx = mdecPorProp.ToString + "%"
                Asignar_Anv()

                ' The audit block appears only when there are canceled folios, modified payment
                ' forms or open accounts.
                If mTotFolCan > 0 Or mintFolMod > 0 Or mintCtaAbi > 0 Then
                    strNomLx = "AUDITORIA"
                    strNetx = " "
                    Asignar_Anv()
                    strNomLx = "  Folios cancelados             " + mTotFolCan.ToString
                    strNetx = Format(mImpFolcan, "##0.00").ToString
                    Asignar_Anv()
                    strNomLx = "  Forma de pago modificada"
                    strNetx = mintFolMod.ToString
                    Asignar_Anv()
                    strNomLx = "  Cuentas abiertas"
                    strNetx = mintCtaAbi.ToString
                    Asignar_Anv()
                End If

                Try
                    davAnv.Delete(0) ' Eliminamos la primer fila vacia.
                Catch ex As Exception
                End Try
                modDataViewAnv = davAnv

                'IVAX
                cnnBDSum.ConnectionString = modstrcnnBDPdv
                cnnBDSum.Open()
                ' Sums VAT of the accounts with status "1" in aStaAbi and aStaEsEfe "0". When no
                ' group matches, the Nothing result leaves mdecIva at 0, and a failed conversion
                ' also gives 0.
                strSum = "SELECT SUM(aIva) AS aIva, aStaEsEfe FROM  vwCta WHERE aStaAbi = " & PreparaStr("1") & " GROUP BY aStaEsEfe HAVING aStaEsEfe = " & PreparaStr("0")
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    mdecIva = cmdSum.ExecuteScalar
                Catch exs As Exception
                    mdecIva = 0
                End Try
                cnnBDSum.Close()
                cnnBDSum.Dispose()

                'CORTES
                'Si el empleado tiene un porcentaje de propinas y se trata de cargos a habitación entonces sólo se toman
                'en cuenta los pagos en efectivo y tarjetas (Pago a contraentrega)
                mCorteEmp = ""
                ' The employee cut is a percentage of cash plus cards plus tips, and also includes
                ' courtesies (mdec94) unless flag 128 is set. For example, 5000 at 10% prints
                ' mPropDes, four spaces, then "500.00".
                If mEmpleado <> "" Then
                    If Mid(mVecPdv, 128, 1) = "1" Then
                        decCorte = mdec91 + mdec92 + mdecPro
                    Else
                        decCorte = mdec91 + mdec92 + mdecPro + mdec94
                    End If
                    If decCorte > 0 Then
                        decPago = decCorte * (mPropPorc / 100)
                        If decPago = 0 Then
                            mCorteEmp = ""
                        Else
                            mCorteEmp = mPropDes + "    " + Format(decPago, "##0.00").ToString
                        End If
                    End If
                End If

                'COMISIÓN
                Calcular_Comision()

                ' Commissions from davCms are totalled and shown as a deduction, so 120.00 becomes
                ' −120.00.
                mdecCms = 0
                For intJ = 0 To davCms.Count - 1 Step 1
                    mdecCms += davCms.Item(intJ)("aCms")
                Next
                If mdecCms > 0 Then
                    mdecCms = -1 * mdecCms
                End If

                'CALCULO TOTAL ANALISIS
                If Mid(mVecPdv, 38, 1) = "1" Then
                    mdecSub = decSubVtax - System.Math.Abs(mdec94)
                    mdecIvaT = decTotIvax
                    mdecTot = mdecSub + mdecIva
                Else
                    decSubNet = decSubVtax - System.Math.Abs(mdec94)
                    mdecSub = decSubNet / (1 + (mPorIva / 100))
                    mdecIvaT = decSubNet - mdecSub
                    mdecTot = decSubNet
                End If

                cnnBDSum.ConnectionString = modstrcnnBDPdv
                cnnBDSum.Open()
                strSum = "SELECT SUM(aIepsCalc) FROM  vwCdx WHERE NOT aVod = " & PreparaStr("V")
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    mdecIeps = cmdSum.ExecuteScalar
                Catch exs As Exception
                    mdecIeps = 0
                End Try

                ' When any IEPS exists, subtotal and VAT are replaced by the sums computed per
                ' line in vwCdx.
                If mdecIeps > 0 Then
                    strSum = "SELECT SUM(aSubCalc) FROM  vwCdx WHERE NOT aVod = " & PreparaStr("V")
                    cmdSum = New SqlCommand(strSum, cnnBDSum)
                    Try
                        mdecSub = cmdSum.ExecuteScalar
                    Catch exs As Exception
                        mdecSub = 0
                    End Try
                    strSum = "SELECT SUM(aIvaCalc) FROM  vwCdx WHERE NOT aVod = " & PreparaStr("V")
                    cmdSum = New SqlCommand(strSum, cnnBDSum)
                    Try
                        mdecIvaT = cmdSum.ExecuteScalar
                    Catch exs As Exception
                        mdecIvaT = 0
                    End Try
                End If

                cnnBDSum.Close()
                ' The total is rebuilt here from mdecSub, mdecIvaT and mdecIeps whichever branch
                ' ran above, so without IEPS it becomes subtotal plus mdecIvaT.
                mdecTot = mdecSub + mdecIvaT + mdecIeps
                cnnBDSum.Dispose()

                ' Calcular_Analisis runs a second time, after the totals above have been set.
                Calcular_Analisis()

                Asigna_Variables()

                EntSalEfe()

                Cursor.Current = Cursors.WaitCursor
                Dim frmRep67 As New frmPos_ImpReportes
                If bolGenRep = True Then
                    frmRep67.WindowState = FormWindowState.Minimized
                End If
                frmRep67.ShowDialog()
                frmRep67.Dispose()

            Case 4 ' ANALISIS DE VENTAS POR PERIODO

                If PruebaConexion_BDAnv("", "", "") <> "" Then
                    Beep()
                    mMsg1 = "No hay conexión a BDAnv"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    Exit Sub
                End If

                Cursor.Current = Cursors.WaitCursor

                ' If RalsaLor is already running, this form only minimizes. Otherwise the program
                ' is started with the option number (3 here, 4 in case 5) as its argument.
                Dim prsx As Process() = Process.GetProcessesByName("RalsaLor") 'Detecta si ya existe una instancia en ejecución
                If prsx.Length > 0 Then 'Si ya está una instancia en ejecución, sólo minimiza esta forma
                    Me.WindowState = FormWindowState.Minimized
                Else
                    Try
                        ' The path is built from strPF and strDirZalvirio. Any failure to start
                        ' the program is reported as not installed.
                        Process.Start(strPF + strDirZalvirio + "\Análisis de ventas\RalsaLor.exe", 3)
                    Catch ex As Exception
                        mMsg1 = "Sistema Análisis de ventas no instalado"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                    End Try
                End If

                Cursor.Current = Cursors.Default

            Case 5

                If PruebaConexion_BDAnv("", "", "") <> "" Then
                    Beep()
                    mMsg1 = "No hay conexión a BDAnv"
                    mMsg1Aut = "NO  AUTORIZADO"
                    mintMsgAut = 0
                    Exhibir_Mensaje()
                    Exit Sub
                End If

                Cursor.Current = Cursors.WaitCursor

                Dim prsx As Process() = Process.GetProcessesByName("RalsaLor") 'Detecta si ya existe una instancia en ejecución
                If prsx.Length > 0 Then 'Si ya está una instancia en ejecución, sólo minimiza esta forma
                    Me.WindowState = FormWindowState.Minimized
                Else
                    Try
                        Process.Start(strPF + strDirZalvirio + "\Análisis de ventas\RalsaLor.exe", 4)
                    Catch ex As Exception
                        mMsg1 = "Sistema Análisis de ventas no instalado"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                    End Try
                End If

                Cursor.Current = Cursors.Default

        End Select
        'OBJETIVO:  Presentar los tipos de reportes que genera el sistema

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs every scalar query of the closing summary on one connection of cnnBDSum. A null sum or
    ''' count fails the conversion and is replaced by 0. Counts and people are given net of canceled
    ''' accounts, and percentages and averages use decTot as computed by Rep_30.
    ''' </summary>
    Private Sub Calcular_Conceptos()

        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()


        strSum = "SELECT SUM(a94) " & _
                 "FROM vwCta "
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mdec94 = CDec(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mdec94 = 0
        End Try
        ' The courtesy amount is made positive to get its percentage of sales and then negated for
        ' the report. For example, 50 over 1000 gives mPorCor 5 and mdec94 −50.
        mdec94 = Math.Abs(mdec94)

        If decTot = 0 Then
            mPorCor = 0
        Else
            mPorCor = (mdec94 / decTot) * 100
        End If
        mdec94 = -1 * mdec94

        strSum = "SELECT COUNT(aCta) AS aCan " & _
                 "FROM vwCta " & _
                 "WHERE aStaEsEfe = " & PreparaStr("0") & _
                 " AND NOT aFwd = " & PreparaStr("f")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mCtas = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mCtas = 0
        End Try

        strSum = "SELECT COUNT(aCta) AS aCan " & _
                         "FROM vwCta " & _
                         "WHERE aFolTxt = " & PreparaStr("Cancel")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            intCtaCanc = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            intCtaCanc = 0
        End Try
        ' Accounts are the non-cash, non-forwarded ones less the canceled ones. People, men and
        ' women below are netted the same way.
        mCtas = mCtas - intCtaCanc

        strSum = "SELECT SUM(aPer) AS aCan " & _
                 "FROM vwCta " & _
                 "WHERE aStaEsEfe = " & PreparaStr("0") & _
                 " AND NOT aFwd = " & PreparaStr("f")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mPers = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mPers = 0
        End Try

        strSum = "SELECT SUM(aPer) AS aCan " & _
                         "FROM vwCta " & _
                         "WHERE aFolTxt = " & PreparaStr("Cancel")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            intPerCanc = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            intPerCanc = 0
        End Try
        mPers = mPers - intPerCanc


        strSum = "SELECT SUM(aHom) AS aCan " & _
                 "FROM vwCta " & _
                 "WHERE aStaEsEfe = " & PreparaStr("0") & _
                 " AND NOT aFwd = " & PreparaStr("f")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mHom = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mHom = 0
        End Try

        strSum = "SELECT SUM(aHom) AS aCan " & _
                         "FROM vwCta " & _
                         "WHERE aFolTxt = " & PreparaStr("Cancel")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            intHomCanc = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            intHomCanc = 0
        End Try
        mHom = mHom - intHomCanc


        strSum = "SELECT SUM(aMuj) AS aCan " & _
                 "FROM vwCta " & _
                 "WHERE aStaEsEfe = " & PreparaStr("0") & _
                 " AND NOT aFwd = " & PreparaStr("f")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            mMuj = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mMuj = 0
        End Try

        strSum = "SELECT SUM(aMuj) AS aCan " & _
                         "FROM vwCta " & _
                         "WHERE aFolTxt = " & PreparaStr("Cancel")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            intMujCanc = CInt(cmdSum.ExecuteScalar)
        Catch ex As Exception
            intMujCanc = 0
        End Try
        mMuj = mMuj - intMujCanc


        If mPers = 0 Then
            mPorHom = Decimal.Zero
            mPorMuj = Decimal.Zero
        Else
            ' Dividing Integers with / gives a fractional result, so 3 men out of 8 people gives
            ' 37.5 rather than 0.
            mPorHom = (mHom / mPers) * 100
            mPorMuj = (mMuj / mPers) * 100
        End If

        ' The zero guards keep an empty day from dividing by zero. For example, decTot 1000 over 4
        ' accounts gives an average of 250.
        If mCtas = 0 Then
            mPromCta = Decimal.Zero
        Else
            mPromCta = decTot / mCtas
        End If

        If mPers = 0 Then
            mPromPer = Decimal.Zero
        Else
            mPromPer = decTot / mPers
        End If


        strSum = "SELECT SUM(aSub) " & _
                 "FROM vwCdx " & _
                 "WHERE aStaAbi = " & PreparaStr("0") & _
                 " AND NOT aVod = " & PreparaStr("V")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            ' mdecTotAbi sums the non-void lines of accounts still open (aStaAbi "0").
            mdecTotAbi = CDec(cmdSum.ExecuteScalar)
        Catch ex As Exception
            mdecTotAbi = Decimal.Zero
        End Try


        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub


    Private Sub Rep_23()
        ' 23 Bonos: each waiter's bonus (quantity x PLU bonus aPre9) over the day, as Rep_21 lists
        ' commissions.
        Cursor.Current = Cursors.WaitCursor
        modRep = 29
        ' Flag 23 of mVecPdv adds aStaCort to the grouping and keeps only lines with aStaCort "0".
        ' Without the flag, every non-void, non-forwarded line counts.
        If Mid(mVecPdv, 23, 1) = "1" Then
            strCdx = "SELECT aAbr, aNomEmpL, aNomEmpC, SUM(aCan) AS aCan, SUM(aSub) AS aSub, SUM(aCan * aPre9) AS aBon, aStaCort, aVod, aFwd FROM vwCdx GROUP BY aAbr, aNomEmpL, aNomEmpC, aStaCort, aVod, aFwd HAVING aStaCort = " & PreparaStr("0") & " AND NOT aVod = " & PreparaStr("V") & " AND (NOT aFwd = " & PreparaStr("f") & ")"
        Else
            strCdx = "SELECT aAbr, aNomEmpL, aNomEmpC, SUM(aCan) AS aCan, SUM(aSub) AS aSub, SUM(aCan * aPre9) AS aBon, aVod, aFwd FROM vwCdx GROUP BY aAbr, aNomEmpL, aNomEmpC, aVod, aFwd HAVING NOT aVod = " & PreparaStr("V") & " AND (NOT aFwd = " & PreparaStr("f") & ")"
        End If
        Exhibe_Ctas()
        Try
            ' Waiters without any bonus are filtered out. If the column is missing, the filter
            ' error is ignored and every row is shown.
            davCdx.RowFilter = "aBon > 0"
        Catch ex As Exception
        End Try
        modDataView = davCdx
        Dim fImp As New frmPos_ImpReportes
        fImp.ShowDialog()
        fImp.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Rep_24()
        ' 24 Bonos por vendedor: one waiter's lines with their bonus, as Rep_22 lists commissions.
        Cursor.Current = Cursors.WaitCursor
        mCaj = ""
        mSta = 1
        ' mTipAut "8" and mSta 1 are set before opening frmPos_AsignarCajero. An empty code is
        ' checked before mSalir, so cancelling without a code still shows the message.
        mTipAut = "8"
        mSelProRep = 0
        mSalir = 0
        Dim fCaj As New frmPos_AsignarCajero
        fCaj.ShowDialog()
        fCaj.Dispose()
        Cursor.Current = Cursors.Default
        If mCaj = "" Then
            mMsg1 = "Debe asignar un número de mesero "
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            Exit Sub
        End If
        If mSalir = 1 Then Exit Sub
        ' Leer_Caj sets bolExiste. An unknown waiter code stops the report and clears strCve.
        Leer_Caj()
        If Not bolExiste Then
            mMsg1 = "Número de mesero inválido."
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            strCve = ""
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        modRep = 28
        ' Only lines that carry a bonus (aPre9 above 0) are listed, with the bonus per line as
        ' quantity times aPre9.
        strCdx = "SELECT aAbr, aNomEmpL, aNomEmpC, aCta, aHor, aCan, aNomPluL, aNomPluC, aSub, aCan * aPre9 AS aBon, aPre9, aVod, aFwdCdx FROM vwCdx WHERE aAbr = " & PreparaStr(mCaj) & " AND aPre9 > " & PreparaStr(0) & " AND NOT aVod = " & PreparaStr("V") & " AND NOT aFwdCdx = " & PreparaStr("f")
        Exhibe_Ctas()
        modDataView = davCdx
        Dim fImp As New frmPos_ImpReportes
        fImp.ShowDialog()
        fImp.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Rep_25()
        ' 25 Cuentas abiertas: the accounts still open.
        Cursor.Current = Cursors.WaitCursor
        modRep = 7
        ' Status "0" in aStaAbi marks an open account. This is the same test
        ' frmPos_ReimprimirComandas uses to list accounts.
        strCdx = "SELECT * FROM vwCta WHERE aStaAbi = " & PreparaStr("0") & " ORDER BY aCta"
        Exhibe_Ctas()
        modDataView = davCdx
        Dim fImp As New frmPos_ImpReportes
        fImp.ShowDialog()
        fImp.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Rep_26()
        ' 26 Ventas por Tipo: PLU sales by sale type (PdvCta_Tip, named in PdvTpo).
        Cursor.Current = Cursors.WaitCursor
        modRep = 53
        ' The LEFT JOIN keeps sale types that have no description in PdvTpo (aDesTip comes back
        ' null). The inner joins drop lines whose account or PLU can't be found.
        strCdx = "SELECT PdvCta.PdvCta_Tip AS aTip, PdvTpo.PdvTpo_Des AS aDesTip, PdvCdx.PdvCdx_Plu AS aPlu, PdvPlu.PdvPlu_NomL AS aNomL, " &
                 "SUM(PdvCdx.PdvCdx_Can) AS aCan, SUM(PdvCdx.PdvCdx_Sub) AS aSub " &
                 "FROM PdvCdx INNER JOIN PdvCta ON PdvCdx.PdvCdx_Ptr = PdvCta.PdvCta_Con " &
                 "INNER JOIN PdvPlu ON PdvCdx.PdvCdx_Plu = PdvPlu.PdvPlu_Cve " &
                 "LEFT JOIN PdvTpo ON PdvCta.PdvCta_Tip = PdvTpo.PdvTpo_Cve " &
                 "WHERE NOT SUBSTRING(PdvCdx.PdvCdx_Plu, 1, 2) >= '88' AND NOT PdvCdx.PdvCdx_Vod = 'V' AND NOT PdvCdx.PdvCdx_Fwd = 'f' " &
                 "GROUP BY PdvCta.PdvCta_Tip, PdvTpo.PdvTpo_Des, PdvCdx.PdvCdx_Plu, PdvPlu.PdvPlu_NomL ORDER BY aTip, aPlu"
        Exhibe_Ctas()
        modDataView = davCdx
        Dim fImp As New frmPos_ImpReportes
        fImp.ShowDialog()
        fImp.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Rep_27()
        ' 27 Ventas del día: the day's sales by category and payment form (Rep_27B, modRep 15).
        Rep_27B()
    End Sub

    Private Sub Rep_28()
        ' 28 Auditoría de Pagos: one cashier's payments (vwPag), asked with the card flag mbolTarj
        ' the button sets.
        Cursor.Current = Cursors.WaitCursor
        mCaj = ""
        mSta = 1
        mSalir = 0
        Dim fCaj As New frmPos_AsignarCajero
        fCaj.ShowDialog()
        fCaj.Dispose()
        Cursor.Current = Cursors.Default
        ' Unlike Rep_24, an empty code or a cancel leaves without any message.
        If mCaj = "" OrElse mSalir = 1 Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        modRep = 48
        strCdx = "SELECT * FROM vwPag WHERE aCaj = " & PreparaStr(mCaj) & " ORDER BY aPlu"
        Exhibe_Ctas()
        modDataView = davCdx
        Dim fImp As New frmPos_ImpReportes
        fImp.ShowDialog()
        fImp.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Rep_29()
        ' 29 Auditoría Impresión cuentas solicitadas > 1: accounts whose bill was printed more than once.
        Cursor.Current = Cursors.WaitCursor
        modRep = 17
        ' aNumImp above 1 selects accounts whose bill was printed more than once.
        strCdx = "SELECT * FROM vwCta WHERE aNumImp > " & PreparaStr(1) & " ORDER BY aCta"
        Exhibe_Ctas()
        modDataView = davCdx
        Dim fImp As New frmPos_ImpReportes
        fImp.ShowDialog()
        fImp.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rep_22's commission per line of one waiter (davCdx rows of vwCdx), as Cargar_ComisionR sums it per
    ''' waiter: a line inside the operating hours counts its bonus (flag 31 of mVecPdv) or its amount times
    ''' the general commission mdecCmsGrl %.
    ''' </summary>
    Private Sub Cargar_Comision()
        ' Writes aCms on every row, so davCdx must contain that column. Lines outside the hours,
        ' and values that can't be read, give 0. For example, aSub 250 at mdecCmsGrl 4 gives
        ' 10.00.
        For intI = 0 To davCdx.Count - 1
            Try
                strHor = davCdx(intI)("aHor")
            Catch ex As Exception
                strHor = ""
            End Try
            Asignar_ComisionHorario()
            decImp = 0
            If bolStaHor Then
                If Mid(mVecPdv, 31, 1) = "1" Then
                    Try
                        decImp = davCdx(intI)("aBon")
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        decImp = (davCdx(intI)("aSub") * mdecCmsGrl) / 100
                    Catch ex As Exception
                    End Try
                End If
            End If
            davCdx(intI)("aCms") = decImp
        Next intI
    End Sub

    ''' <summary>
    ''' bolStaHor: the line's time strHor (HH:mm) falls in the operating hours mHor1..mHor2 read from the
    ''' parameters (00:00 to 24:00 by default; a span past midnight when mHor2 is before mHor1). A line
    ''' without a time counts.
    ''' </summary>
    Private Sub Asignar_ComisionHorario()
        ' Times are trimmed and cut to five characters, so "14:35:10" compares as "14:35". The
        ' ordinal comparison works only for zero-padded HH:mm text.
        Dim strH As String = If(strHor, "").Trim
        If Len(strH) > 5 Then strH = Mid(strH, 1, 5)
        Dim strIni As String = If(String.IsNullOrEmpty(mHor1), "00:00", mHor1)
        Dim strFin As String = If(String.IsNullOrEmpty(mHor2), "24:00", mHor2)
        ' A start not after the end gives a half-open range, so "24:00" admits "23:59". A start
        ' after the end wraps past midnight: from 22:00 to 03:00, "23:10" and "02:00" count and
        ' "12:00" does not. Equal start and end admit no line that has a time.
        If strH = "" Then
            bolStaHor = True
        ElseIf String.CompareOrdinal(strIni, strFin) <= 0 Then
            bolStaHor = String.CompareOrdinal(strH, strIni) >= 0 AndAlso String.CompareOrdinal(strH, strFin) < 0
        Else
            bolStaHor = String.CompareOrdinal(strH, strIni) >= 0 OrElse String.CompareOrdinal(strH, strFin) < 0
        End If
    End Sub

End Class
