' Builds the data behind a set of point-of-sale closing reports and then either opens the print
' form or launches an external sales-analysis program, depending on mOpc. The routine talks to the
' rest of the form through shared fields. SQL text goes into strCdx, strTip, strPag, strPag2 or
' strAnv before the matching loader is called. Row values go into strNomLx, strPluX, intCanx,
' decNetx or strNetx before each Asignar_* call. Finished views are placed in the modDataView*
' fields and modRep before frmPdv_ImpReportes is shown. The detailed closing fills its views in a
' fixed order (products, classes, types, payments, payment summary, analysis) and then computes
' tax, tip share and commission.
Imports System.Data.SqlClient

Partial Public Class frmPdv_ReportesPos
    Inherits System.Windows.Forms.Form

#Region " Declaraciones "

#Region "Variables para el grid"


#End Region

#End Region

#Region " Métodos "

#Region "FORMA"

    ''' <summary>
    ''' Entry point for the report options. The exchange-rate caption is formatted with "##0.00", so
    ''' a rate of 17.5 becomes "TC:  17.50".
    ''' </summary>
    Private Sub Rep_30()
        'OBJETIVO: Presentar los tipos de reportes que genera el sistema
        mTc = "TC:  " + Format(mdecTc, "##0.00").ToString

        ' When reports are not being generated in batch, the option dialog is shown modally first.
        ' mOpc is read only after that dialog has closed and been disposed.
        If bolGenRep = False Then
            Dim FrmRepOpc As New frmPdv_AsignarEst
            FrmRepOpc.ShowDialog()
            FrmRepOpc.Dispose()
        End If

        ' Each option sets its own modRep code and its own views before the shared print form is
        ' opened. Options 4 and 5 open no print form at all.
        Select Case mOpc
            ' Option 0 leaves the grid empty and returns without touching any view or report
            ' field.
            Case 0 'Presenta el grid sin datos
                Exit Sub
            Case 1 ' Cortes de caja general

                ' The SQL below groups sales by the first character of the PLU key. It compares
                ' the first two characters as text, so any key starting "88" or higher sorts out.
                ' It also drops rows marked 'V' in Vod or 'f' in Fwd, and keeps only groups whose
                ' character 47 of PdvPlu_Vec is '0'.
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
                ' The query text has to be in strCdx before this call, because the same field is
                ' reused for every query in this routine.
                Exhibe_Ctas()

                Cargar_Grid()


                'CALCULO TOTAL ANALISIS
                decTot = 0
                ' The loop runs to the view's count but reads rows from the underlying table by
                ' position. A row that fails to read is skipped, and an unreadable aSub counts as
                ' zero. For example, aSub values 120.00, 80.50 and an unreadable one give decTot =
                ' 200.50.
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

                ' The totals and the view are set before the report form opens, so the form is
                ' shown only after decTot has been computed.
                Calcular_Conceptos()
                modDataView = davCdx
                Dim frmRep30 As New frmPdv_ImpReportes
                ' In batch generation the report window opens minimized. It is still shown
                ' modally, so the routine waits here until the form closes.
                If bolGenRep = True Then
                    frmRep30.WindowState = FormWindowState.Minimized
                End If
                frmRep30.ShowDialog()
                frmRep30.Dispose()

            Case 2 ' Sistema Análisis DE VENTAS

                ' A non-empty return from the connection test means the analysis database cannot
                ' be reached. The user is warned and nothing further is built.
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
                ' This constant SELECT has no FROM clause, so it returns a single row of literals.
                ' That row defines the columns aPer, aAnt, aAct, aDif and aPor for the view that
                ' follows.
                strCdx = "SELECT '-' AS aPer, 0.00 AS aAnt, 0.00 AS aAct, 0.00 AS aDif, 0.00 AS aPor"
                Exhibe_Ctas()

                ' After the view is loaded, the monthly comparison is read into it before it is
                ' handed to the report form.
                Cargar_DavCdx()

                'LEER LA PÓLIZA DEL MÉS DE ANALISIS
                Cargar_CompVta()

                modDataView = davCdx
                Dim frmRep64 As New frmPdv_ImpReportes
                If bolGenRep = True Then
                    frmRep64.WindowState = FormWindowState.Minimized
                End If
                frmRep64.ShowDialog()
                frmRep64.Dispose()

            Case 3 ' Cortes de caja detallado

                ' The detailed closing clears the employee name and the employee cut line first,
                ' so no values left over from an earlier run reach this report.
                Cursor.Current = Cursors.WaitCursor

                modRep = 67
                mEmpleado = ""
                mCorteEmp = ""


                'OBTENER DATOS DE LA CUENTA A ABRIR
                strTip = "SELECT * FROM vwTip "
                ' The discount types are loaded here into davTip. That view is indexed later, when
                ' the courtesy and discount lines are built.
                Exhibe_Tipos()
                ' This is the same product query as the general closing. Here the result is also
                ' filtered to groups with a positive quantity.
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
                ' The positive-quantity filter is set on davCdx before the view is captured in
                ' modDataView. Each later section reloads davCdx with another query.
                davCdx.RowFilter = "aCan > 0"
                modDataView = davCdx

                strCdx = "SELECT * FROM vwTip "
                Exhibe_Ctas()
                Cargar_GridTipo()
                For intI = 0 To davCdx.Count - 1
                    Try
                        ' Descriptions are upper-cased row by row. A row whose value cannot be
                        ' converted is left as it was.
                        davCdx.Item(intI)("aDes") = davCdx.Item(intI)("aDes").ToUpper
                    Catch ex As Exception
                    End Try
                Next intI
                davCdx.RowFilter = "aCan > 0"
                ' The class view is captured here, before davCdx is reloaded with the vwTpo query.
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
                ' The dollar status and the counters below are reset right before the payment
                ' display and calculation routines read them.
                mStaDlls = 0
                Exhibe_Pagos()
                intTip = 1
                int15 = 0
                intInd = 0

                Calcular_Pagos()

                ' This line sets the wait cursor again, because Windows Forms can reset
                ' Cursor.Current once messages are processed during a long step.
                Cursor.Current = Cursors.WaitCursor
                ' The tip and change summary rows are appended only when payments exist and the
                ' amount is non-zero. aNet carries the amount, and the other money columns are
                ' zeroed so the rows add nothing to them.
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
                            ' If appending the row fails, the error text is shown and the report
                            ' continues without that row.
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

                ' Net cash is the cash collected minus the absolute change and the absolute tips.
                ' For example, 1000.00 collected, change of -50.00 and tips of 30.00 give 1000 -
                ' 50 - 30 = 920.00.
                decEfeTot = (mdecEfeCob - System.Math.Abs(mdecCam)) - System.Math.Abs(mdecPro)
                modDataViewPag = davPag

                'PAGOS DETALLADOS
                strPag2 = "SELECT  '-' As aPlu, '-' As aNomL, 0.00 AS aCan, 0.00 AS aNet, 0.00 AS aDls, 0.00 AS aImp, 0.00 AS aCam, 0.0000 AS aTca, '-' AS Expr1 "
                Leer_Pag2()

                Cursor.Current = Cursors.WaitCursor

                ' Each payment form sets the name, code, count and amount fields before
                ' Asignar_vista2 is called. A form is listed only when its amount is non-zero.
                ' Codes run 91 to 99, and 97 is not used.
                strNomLx = "EFECTIVO"
                strPluX = "91"
                intCanx = int91
                ' The cash line uses the net figure computed above, not the raw collected amount,
                ' so tips and change are already taken out.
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
                    ' If the view is already empty, the failed delete is ignored.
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

                strNomLx = "FOLIOS"
                strNetx = mintFol.ToString
                Asignar_Anv()

                ' A leading two-space indent marks sub-items under the heading row that comes
                ' before them in the analysis list.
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
                ' Averages use "##0.00", so 153.456 is shown as "153.46".
                strNetx = Format(mPromCta, "##0.00").ToString
                Asignar_Anv()

                ' The average service time is computed just before mTiePrm is read for its line.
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
                ' The men and women lines are added only when at least one woman was counted. The
                ' total person count is always listed.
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
                ' The first five discount-type rows are checked. A missing row gives an empty key,
                ' and that row is skipped.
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

                        ' Key "1" through "5" picks the matching mDsc1 to mDsc5 total, which is
                        ' shown under the type's own description.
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
                ' The card tip percentage is rounded to one decimal before the "%" is added, so
                ' 12.34 is shown as "12.3%".
                mdecPorProp = System.Math.Round(mdecPorProp, 1)
                strNetx = mdecPorProp.ToString + "%"
                Asignar_Anv()

                ' The audit block is added only when at least one of the three counts is positive.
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
                ' The analysis view is captured only after the placeholder delete, so the report
                ' receives the real rows alone.
                modDataViewAnv = davAnv

                'IVAX
                cnnBDSum.ConnectionString = modstrcnnBDPdv
                cnnBDSum.Open()
                ' This query sums IVA for rows where aStaAbi = '1', grouped by aStaEsEfe and kept
                ' only for group '0'. ExecuteScalar returns the first column of the first row. A
                ' failed query or a value that cannot be converted leaves zero.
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
                ' The employee's share is computed only when an employee has been set by this
                ' point.
                If mEmpleado <> "" Then
                    ' When character 128 of mVecPdv is "1", courtesy and discount amounts (code
                    ' 94) are left out of the base. For example, cash 500, cards 300 and tips 20
                    ' give a base of 820, and at 10% the pay line shows 82.00.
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

                mdecCms = 0
                ' Commissions are summed over davCms, and a positive sum is turned negative so it
                ' appears as a deduction. For example, 45.00 becomes -45.00.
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
                ' IEPS is summed over non-void lines. Only when it is positive are the subtotal
                ' and IVA replaced by the per-line calculated sums.
                strSum = "SELECT SUM(aIepsCalc) FROM  vwCdx WHERE NOT aVod = " & PreparaStr("V")
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    mdecIeps = cmdSum.ExecuteScalar
                Catch exs As Exception
                    mdecIeps = 0
                End Try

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
                ' The final total is always subtotal plus IVA plus IEPS. It replaces the mdecTot
                ' set by either IVA branch above.
                mdecTot = mdecSub + mdecIvaT + mdecIeps
                cnnBDSum.Dispose()

                ' The analysis routine runs again after the tax figures are settled, then the
                ' report variables and the cash in/out data are prepared, in that order, before
                ' printing.
                Calcular_Analisis()

                Asigna_Variables()

                EntSalEfe()

                Cursor.Current = Cursors.WaitCursor
                Dim frmRep67 As New frmPdv_ImpReportes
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

                ' If a process with this name is already running, this form is only minimized and
                ' no second copy is started.
                Dim prsx As Process() = Process.GetProcessesByName("RalsaLor") 'Detecta si ya existe una instancia en ejecución
                If prsx.Length > 0 Then 'Si ya está una instancia en ejecución, sólo minimiza esta forma
                    Me.WindowState = FormWindowState.Minimized
                Else
                    Try
                        ' The program path is built from two shared directory fields. Argument 3
                        ' selects the mode that option 4 uses. A start failure is reported as the
                        ' program not being installed.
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

                ' Option 5 follows the same steps as option 4 but passes argument 4 to the
                ' external program.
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

#End Region

#End Region

End Class
